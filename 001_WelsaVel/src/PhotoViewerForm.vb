''' <summary>
''' Shows a picture (a ledger's or item's photo, a bill's QR code) large, as a dialog over the list
''' that opened it; Escape, Enter or a click closes it and focus goes back to MeFocusTo.
''' </summary>
Public Class PhotoViewerForm
    Public meCallTo As Form
    Public MeFocusTo As Object

    Private Sub PhotoViewerForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Enter Then Me.Close()
    End Sub

    Private Sub Photo_Click(sender As Object, e As EventArgs) Handles Photo.Click
        Me.Close()
    End Sub

    Private Sub PhotoViewerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If meCallTo IsNot Nothing Then meCallTo.Activate()
        If MeFocusTo IsNot Nothing Then MeFocusTo.Focus()
    End Sub
End Class
