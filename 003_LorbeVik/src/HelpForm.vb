''' <summary>
''' Form class that declares no fields, methods or event handlers of its own.
''' </summary>
Public Class HelpForm

End Class
