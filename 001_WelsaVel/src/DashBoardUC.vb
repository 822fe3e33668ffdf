''' <summary>
''' Declares an empty class with no members, fields or behaviour.
''' </summary>
Public Class DashBoardUC

End Class
