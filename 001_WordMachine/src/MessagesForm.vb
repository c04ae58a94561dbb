''' <summary>
''' The program's messages to its user, shown read-only.
''' </summary>
Public Class MessagesForm

End Class
