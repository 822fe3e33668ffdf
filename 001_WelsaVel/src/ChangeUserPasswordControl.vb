''' <summary>
''' The change-password panel of the lock screen (changeuserform): user name, old password, new
''' password and its confirmation, and Cancel, which the lock screen handles. Enter moves to the
''' next box and Escape presses Cancel.
''' </summary>
Public Class ChangeUserPasswordControl

    Private Sub Txt_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtUserName.KeyDown, TxtUserPass.KeyDown, TxtNewPass.KeyDown, TxtConfPass.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Dim boxes() As WavesTextBox = {TxtUserName, TxtUserPass, TxtNewPass, TxtConfPass}
            Dim i = Array.IndexOf(boxes, sender)
            If i < boxes.Length - 1 Then boxes(i + 1).TextBox1.Focus() Else BtnCancel.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            e.SuppressKeyPress = True
            BtnCancel.PerformClick()
        End If
    End Sub

    Private Sub BtnCancel_Enter(sender As Object, e As EventArgs) Handles BtnCancel.Enter
        BtnCancel.BackColor = Color.MediumPurple
    End Sub

    ''' <summary>Restores the designer's MediumSlateBlue.</summary>
    Private Sub BtnCancel_Leave(sender As Object, e As EventArgs) Handles BtnCancel.Leave
        BtnCancel.BackColor = Color.MediumSlateBlue
    End Sub
End Class
