' Calls AlignMe once each time the form raises its Load event.
Partial Public Class PersonalDirectoryCreateForm
    Inherits System.Windows.Forms.Form

    Private Sub PersonalDirectoryCreateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AlignMe()
    End Sub

End Class
