''' <summary>
''' The helpline: the dealer (or developer) named in the licence file, with address, phone, email
''' and web, shown when "HELPLINE" is typed as the user name. Any key goes back to the login.
''' </summary>
Public Class DealerNameForm

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub DealerNameForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        lblName.Text = Replace(CoInfo.Name & String.Empty, "&", "&&")
        lblAdd.Text = Trim(CoInfo.Add1 & " " & CoInfo.Add2 & " " & CoInfo.Add3)
        lblCity.Text = CoInfo.City
        lblPhone.Text = Trim("Phone : " & CoInfo.phone.Office1 & " " & CoInfo.phone.Mobile)
        lblEmail.Text = CoInfo.email
        lblWeb.Text = CoInfo.web
    End Sub

    Private Sub DealerNameForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        e.Handled = True
        Me.Close()
        ShadowForm.Close()
        ' The login form was closed when HELPLINE was typed; its default instance starts again.
        LoginForm.FormBorderStyle = FormBorderStyle.None
        LoginForm.Show()
        LoginForm.Enabled = True
        LoginForm.TxtInput.Text = ""
        LoginForm.TxtInput.Focus()
    End Sub
End Class
