''' <summary>
''' WordMachine's license agreement, shown read-only.
''' </summary>
Public Class LicenseAgreementForm

End Class
