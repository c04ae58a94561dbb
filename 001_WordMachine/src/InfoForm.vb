''' <summary>
''' An empty class body that adds no fields, methods or event handlers.
''' </summary>
Public Class InfoForm

End Class
