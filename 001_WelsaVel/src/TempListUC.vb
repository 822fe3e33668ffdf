''' <summary>
''' Darkens Panel1 to DimGray when the mouse rests on it, and turns it back to Gray when the mouse
''' leaves.
''' </summary>
Public Class TempListUC

    Private Sub Panel1_MouseHover(sender As Object, e As EventArgs) Handles Panel1.MouseHover
        Panel1.BackColor = Color.DimGray
    End Sub

    Private Sub Panel1_MouseLeave(sender As Object, e As EventArgs) Handles Panel1.MouseLeave
        Panel1.BackColor = Color.Gray
    End Sub
End Class
