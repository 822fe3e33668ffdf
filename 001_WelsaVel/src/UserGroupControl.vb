''' <summary>
''' Exposes a public Double GroupId that starts at 0 until a caller assigns it.
''' </summary>
Public Class UserGroupControl
    Public GroupId As Double = 0

End Class
