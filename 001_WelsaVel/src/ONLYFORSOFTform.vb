''' <summary>
''' Shown instead of the format screens to a user whose format pass is not set (formats are only
''' for the software provider). It opens nothing: Enter, Esc or Ok close it and give the calling
''' form (meLoadFromForm, or the main window from the menu) back.
''' </summary>
Public Class ONLYFORSOFTform
    ''' <summary>
    ''' meLoadFor names the screen the caller asked for: "list" (format list) or "format".
    ''' </summary>
    Public meLoadFromForm As Form, meLoadFor As String

    Private Sub ONLYFORSOFTform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblMessage.Text = "Print " & If(meLoadFor = "list", "format list", "formats") & " can be changed by the software provider only." & vbCrLf & "Please contact your software provider."
        btnOk.Focus()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        CloseForm()
    End Sub

    Private Sub ONLYFORSOFTform_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Enter Then CloseForm()
    End Sub

    Private Sub CloseForm()
        Dim backTo As Form = If(meLoadFromForm, CType(mainform, Form))
        meLoadFromForm = Nothing
        Me.Close()
        ShadowForm.Close()
        backTo.Enabled = True
        backTo.Focus()
    End Sub
End Class
