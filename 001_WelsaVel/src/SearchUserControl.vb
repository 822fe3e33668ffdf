''' <summary>
''' Shows the close picture box only while the search text has non-blank characters; clicking it
''' clears the text and hides the box again.
''' </summary>
Public Class SearchUserControl
    Private Sub TxtSearch_TextChanged(sender As Object, e As EventArgs) Handles TxtSearch._TextChanged
        ' Trim makes text of only spaces count as empty, so "   " keeps PbClose hidden.
        If TxtSearch.Texts.Trim().Length > 0 Then
            PbClose.Visible = True
        Else
            PbClose.Visible = False
        End If
    End Sub

    Private Sub TxtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSearch.KeyDown
    End Sub

    Private Sub PbClose_Click(sender As Object, e As EventArgs) Handles PbClose.Click
        ' When the inner TextBox1 has focus, the text is cleared directly on it; otherwise it is
        ' cleared through the Texts property.
        If TxtSearch.TextBox1.Focused Then
            TxtSearch.TextBox1.Text = String.Empty
        Else
            TxtSearch.Texts = String.Empty
        End If
        PbClose.Visible = False
    End Sub
End Class
