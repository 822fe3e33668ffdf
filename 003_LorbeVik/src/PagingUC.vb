''' <summary>
''' Declares an empty class body: no fields, methods or event handlers are defined.
''' </summary>
Public Class PagingUC

End Class
