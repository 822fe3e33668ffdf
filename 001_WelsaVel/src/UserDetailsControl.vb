''' <summary>
''' Exposes a public Double UserId starting at 0, and its Load handler does nothing.
''' </summary>
Public Class UserDetailsControl
    Public UserId As Double = 0

    Private Sub UserDetailsControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
End Class
