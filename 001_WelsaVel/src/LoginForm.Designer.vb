<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoginForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public ToolTip1 As ToolTip
    Public WithEvents TxtInput As TextBox
    Public WithEvents ImgLoginLogo As PictureBox
    Dim components As ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TxtInput = New System.Windows.Forms.TextBox()
        Me.ImgLoginLogo = New System.Windows.Forms.PictureBox()
        Me.panelLogin = New System.Windows.Forms.Panel()
        Me.LblUser = New System.Windows.Forms.Label()
        Me.PbLogin = New System.Windows.Forms.PictureBox()
        Me.PbChecked = New System.Windows.Forms.PictureBox()
        Me.PbEye = New System.Windows.Forms.PictureBox()
        Me.PbError = New System.Windows.Forms.PictureBox()
        Me.LblError = New System.Windows.Forms.Label()
        Me.PbInput = New System.Windows.Forms.PictureBox()
        Me.ChkRemeber = New System.Windows.Forms.CheckBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        CType(Me.ImgLoginLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelLogin.SuspendLayout()
        CType(Me.PbLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbChecked, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbEye, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TxtInput
        '
        Me.TxtInput.AcceptsReturn = True
        Me.TxtInput.BackColor = System.Drawing.Color.White
        Me.TxtInput.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtInput.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtInput.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtInput.ForeColor = System.Drawing.Color.Gray
        Me.TxtInput.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtInput.Location = New System.Drawing.Point(107, 264)
        Me.TxtInput.MaxLength = 0
        Me.TxtInput.Name = "TxtInput"
        Me.TxtInput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtInput.Size = New System.Drawing.Size(187, 31)
        Me.TxtInput.TabIndex = 5
        Me.TxtInput.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ImgLoginLogo
        '
        Me.ImgLoginLogo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ImgLoginLogo.Cursor = System.Windows.Forms.Cursors.Default
        Me.ImgLoginLogo.Image = My.Resources.Resources.logo_Circle_only
        Me.ImgLoginLogo.Location = New System.Drawing.Point(154, 175)
        Me.ImgLoginLogo.Name = "ImgLoginLogo"
        Me.ImgLoginLogo.Size = New System.Drawing.Size(265, 245)
        Me.ImgLoginLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ImgLoginLogo.TabIndex = 12
        Me.ImgLoginLogo.TabStop = False
        Me.ImgLoginLogo.Visible = False
        '
        'panelLogin
        '
        Me.panelLogin.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.panelLogin.BackgroundImage = My.Resources.Resources.Login_Screen
        Me.panelLogin.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.panelLogin.Controls.Add(Me.LblUser)
        Me.panelLogin.Controls.Add(Me.PbLogin)
        Me.panelLogin.Controls.Add(Me.PbChecked)
        Me.panelLogin.Controls.Add(Me.PbEye)
        Me.panelLogin.Controls.Add(Me.PbError)
        Me.panelLogin.Controls.Add(Me.LblError)
        Me.panelLogin.Controls.Add(Me.TxtInput)
        Me.panelLogin.Controls.Add(Me.PbInput)
        Me.panelLogin.Controls.Add(Me.ChkRemeber)
        Me.panelLogin.Location = New System.Drawing.Point(437, 73)
        Me.panelLogin.Name = "panelLogin"
        Me.panelLogin.Size = New System.Drawing.Size(394, 472)
        Me.panelLogin.TabIndex = 13
        Me.panelLogin.Visible = False
        '
        'LblUser
        '
        Me.LblUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblUser.BackColor = System.Drawing.Color.Transparent
        Me.LblUser.Font = New System.Drawing.Font("Roboto", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblUser.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblUser.Location = New System.Drawing.Point(114, 137)
        Me.LblUser.Name = "LblUser"
        Me.LblUser.Size = New System.Drawing.Size(150, 15)
        Me.LblUser.TabIndex = 20
        Me.LblUser.Text = "ALEX"
        Me.LblUser.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblUser.Visible = False
        '
        'PbLogin
        '
        Me.PbLogin.BackColor = System.Drawing.Color.Transparent
        Me.PbLogin.Cursor = System.Windows.Forms.Cursors.Default
        Me.PbLogin.Image = My.Resources.Resources.Next_Button
        Me.PbLogin.Location = New System.Drawing.Point(146, 371)
        Me.PbLogin.Name = "PbLogin"
        Me.PbLogin.Size = New System.Drawing.Size(112, 25)
        Me.PbLogin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbLogin.TabIndex = 17
        Me.PbLogin.TabStop = False
        '
        'PbChecked
        '
        Me.PbChecked.BackColor = System.Drawing.Color.Transparent
        Me.PbChecked.Cursor = System.Windows.Forms.Cursors.Default
        Me.PbChecked.Image = My.Resources.Resources.Remeber_me
        Me.PbChecked.Location = New System.Drawing.Point(99, 327)
        Me.PbChecked.Name = "PbChecked"
        Me.PbChecked.Size = New System.Drawing.Size(186, 20)
        Me.PbChecked.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbChecked.TabIndex = 16
        Me.PbChecked.TabStop = False
        '
        'PbEye
        '
        Me.PbEye.BackColor = System.Drawing.Color.Transparent
        Me.PbEye.Cursor = System.Windows.Forms.Cursors.Default
        Me.PbEye.Image = My.Resources.Resources.eyeshow
        Me.PbEye.Location = New System.Drawing.Point(265, 263)
        Me.PbEye.Name = "PbEye"
        Me.PbEye.Size = New System.Drawing.Size(29, 27)
        Me.PbEye.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbEye.TabIndex = 15
        Me.PbEye.TabStop = False
        Me.PbEye.Visible = False
        '
        'PbError
        '
        Me.PbError.BackColor = System.Drawing.Color.Transparent
        Me.PbError.Cursor = System.Windows.Forms.Cursors.Default
        Me.PbError.Image = My.Resources.Resources.high_priority_48px
        Me.PbError.Location = New System.Drawing.Point(99, 298)
        Me.PbError.Name = "PbError"
        Me.PbError.Size = New System.Drawing.Size(21, 17)
        Me.PbError.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbError.TabIndex = 13
        Me.PbError.TabStop = False
        Me.PbError.Visible = False
        '
        'LblError
        '
        Me.LblError.BackColor = System.Drawing.Color.Transparent
        Me.LblError.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblError.ForeColor = System.Drawing.Color.Red
        Me.LblError.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblError.Location = New System.Drawing.Point(121, 298)
        Me.LblError.Name = "LblError"
        Me.LblError.Size = New System.Drawing.Size(207, 17)
        Me.LblError.TabIndex = 11
        Me.LblError.Text = "Couldn't find your Waves Account"
        Me.LblError.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblError.Visible = False
        '
        'PbInput
        '
        Me.PbInput.BackColor = System.Drawing.Color.Transparent
        Me.PbInput.Image = My.Resources.Resources.UsertNamebox_black
        Me.PbInput.Location = New System.Drawing.Point(99, 240)
        Me.PbInput.Name = "PbInput"
        Me.PbInput.Size = New System.Drawing.Size(206, 55)
        Me.PbInput.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbInput.TabIndex = 6
        Me.PbInput.TabStop = False
        '
        'ChkRemeber
        '
        Me.ChkRemeber.AutoSize = True
        Me.ChkRemeber.BackColor = System.Drawing.Color.Transparent
        Me.ChkRemeber.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkRemeber.ForeColor = System.Drawing.Color.Gray
        Me.ChkRemeber.Location = New System.Drawing.Point(99, 331)
        Me.ChkRemeber.Name = "ChkRemeber"
        Me.ChkRemeber.Size = New System.Drawing.Size(18, 17)
        Me.ChkRemeber.TabIndex = 10
        Me.ChkRemeber.UseVisualStyleBackColor = False
        '
        'LoginForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(93, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(93, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(922, 598)
        Me.ControlBox = False
        Me.Controls.Add(Me.ImgLoginLogo)
        Me.Controls.Add(Me.panelLogin)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(3, 21)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LoginForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "AA"
        CType(Me.ImgLoginLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelLogin.ResumeLayout(False)
        Me.panelLogin.PerformLayout()
        CType(Me.PbLogin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbChecked, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbEye, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panelLogin As Panel
    Friend WithEvents PbInput As PictureBox
    Public WithEvents PbError As PictureBox
    Friend WithEvents LblError As Label
    Friend WithEvents ChkRemeber As CheckBox
    Public WithEvents PbEye As PictureBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Public WithEvents PbChecked As PictureBox
    Public WithEvents PbLogin As PictureBox
    Friend WithEvents LblUser As Label
End Class
