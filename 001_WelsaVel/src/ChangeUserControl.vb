''' <summary>
''' Clicking the eye picture box flips password masking on the user password box and swaps its icon,
''' while the login button turns a different colour whenever it has focus.
''' </summary>
Public Class ChangeUserControl

    Private Sub PbPass_Click(sender As Object, e As EventArgs) Handles PbPass.Click
        If TxtUserPass.PasswordChar = True Then
            TxtUserPass.PasswordChar = False
            PbPass.Image = My.Resources.eyehide
        Else
            TxtUserPass.PasswordChar = True
            PbPass.Image = My.Resources.EyeShowNew
        End If
    End Sub

    ''' <summary>
    ''' Enter and Leave work as a pair, so the colour set here lasts only until focus moves away.
    ''' </summary>
    Private Sub BtnLogin_Enter(sender As Object, e As EventArgs) Handles BtnLogin.Enter
        BtnLogin.BackColor = Color.MediumPurple
    End Sub

    Private Sub BtnLogin_Leave(sender As Object, e As EventArgs) Handles BtnLogin.Leave
        BtnLogin.BackColor = Color.MediumSlateBlue
    End Sub
End Class
