<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangeUserControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.WavesPanel1 = New WelsaVel.WavesPanel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PbPass = New System.Windows.Forms.PictureBox()
        Me.TxtUserPass = New WelsaVel.WavesTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PbUser = New System.Windows.Forms.PictureBox()
        Me.TxtUserName = New WelsaVel.WavesTextBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.WavesToggleButton1 = New WelsaVel.WavesToggleButton()
        Me.LblChangePass = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BtnLogin = New WelsaVel.WavesButton()
        Me.WavesPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PbPass, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PbUser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'WavesPanel1
        '
        Me.WavesPanel1.BackColor = System.Drawing.Color.White
        Me.WavesPanel1.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel1.BorderRadius = 40
        Me.WavesPanel1.BorderSize = 0
        Me.WavesPanel1.Controls.Add(Me.lblTitle)
        Me.WavesPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.WavesPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel1.Location = New System.Drawing.Point(0, 0)
        Me.WavesPanel1.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel1.Name = "WavesPanel1"
        Me.WavesPanel1.Size = New System.Drawing.Size(350, 405)
        Me.WavesPanel1.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.MediumVioletRed
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(1, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(352, 40)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "Prove Your Authority"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnLogin, 0, 8)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 43)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(331, 328)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PbPass)
        Me.Panel2.Controls.Add(Me.TxtUserPass)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(10, 153)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(311, 44)
        Me.Panel2.TabIndex = 7
        '
        'PbPass
        '
        Me.PbPass.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PbPass.BackColor = System.Drawing.Color.Transparent
        Me.PbPass.Image = Global.WelsaVel.My.Resources.Resources.EyeShowNew
        Me.PbPass.Location = New System.Drawing.Point(277, 10)
        Me.PbPass.Name = "PbPass"
        Me.PbPass.Size = New System.Drawing.Size(25, 24)
        Me.PbPass.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbPass.TabIndex = 1
        Me.PbPass.TabStop = False
        '
        'TxtUserPass
        '
        Me.TxtUserPass.BackColor = System.Drawing.SystemColors.Window
        Me.TxtUserPass.BorderColor = System.Drawing.Color.MediumSlateBlue
        Me.TxtUserPass.BorderFocusColor = System.Drawing.Color.HotPink
        Me.TxtUserPass.BorderRadius = 10
        Me.TxtUserPass.BorderSize = 2
        Me.TxtUserPass.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtUserPass.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUserPass.ForeColor = System.Drawing.Color.DimGray
        Me.TxtUserPass.IsFocused = False
        Me.TxtUserPass.Location = New System.Drawing.Point(0, 0)
        Me.TxtUserPass.Margin = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.TxtUserPass.MultiLine = False
        Me.TxtUserPass.Name = "TxtUserPass"
        Me.TxtUserPass.Padding = New System.Windows.Forms.Padding(7)
        Me.TxtUserPass.PasswordChar = True
        Me.TxtUserPass.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtUserPass.PlaceHolderText = "Enter password"
        Me.TxtUserPass.Size = New System.Drawing.Size(311, 41)
        Me.TxtUserPass.TabIndex = 0
        Me.TxtUserPass.Texts = ""
        Me.TxtUserPass.UnderLinedStyle = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PbUser)
        Me.Panel1.Controls.Add(Me.TxtUserName)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 53)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(311, 44)
        Me.Panel1.TabIndex = 6
        '
        'PbUser
        '
        Me.PbUser.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PbUser.BackColor = System.Drawing.Color.Transparent
        Me.PbUser.Image = Global.WelsaVel.My.Resources.Resources.checkmark_48px
        Me.PbUser.Location = New System.Drawing.Point(277, 10)
        Me.PbUser.Name = "PbUser"
        Me.PbUser.Size = New System.Drawing.Size(25, 24)
        Me.PbUser.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbUser.TabIndex = 1
        Me.PbUser.TabStop = False
        Me.PbUser.Visible = False
        '
        'TxtUserName
        '
        Me.TxtUserName.BackColor = System.Drawing.SystemColors.Window
        Me.TxtUserName.BorderColor = System.Drawing.Color.MediumSlateBlue
        Me.TxtUserName.BorderFocusColor = System.Drawing.Color.HotPink
        Me.TxtUserName.BorderRadius = 10
        Me.TxtUserName.BorderSize = 2
        Me.TxtUserName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtUserName.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUserName.ForeColor = System.Drawing.Color.DimGray
        Me.TxtUserName.IsFocused = False
        Me.TxtUserName.Location = New System.Drawing.Point(0, 0)
        Me.TxtUserName.Margin = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.TxtUserName.MultiLine = False
        Me.TxtUserName.Name = "TxtUserName"
        Me.TxtUserName.Padding = New System.Windows.Forms.Padding(7)
        Me.TxtUserName.PasswordChar = False
        Me.TxtUserName.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtUserName.PlaceHolderText = "Enter user name"
        Me.TxtUserName.Size = New System.Drawing.Size(311, 41)
        Me.TxtUserName.TabIndex = 0
        Me.TxtUserName.Texts = ""
        Me.TxtUserName.UnderLinedStyle = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.WavesToggleButton1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblChangePass, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(10, 230)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(311, 50)
        Me.TableLayoutPanel2.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(40, 0)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(105, 28)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Rememer Me"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'WavesToggleButton1
        '
        Me.WavesToggleButton1.Location = New System.Drawing.Point(3, 3)
        Me.WavesToggleButton1.MinimumSize = New System.Drawing.Size(0, 20)
        Me.WavesToggleButton1.Name = "WavesToggleButton1"
        Me.WavesToggleButton1.OffBackColor = System.Drawing.Color.LightGray
        Me.WavesToggleButton1.OffToggleColor = System.Drawing.Color.White
        Me.WavesToggleButton1.OnBackColor = System.Drawing.Color.Green
        Me.WavesToggleButton1.OnToggleColor = System.Drawing.Color.PaleGreen
        Me.WavesToggleButton1.Size = New System.Drawing.Size(34, 20)
        Me.WavesToggleButton1.TabIndex = 0
        Me.WavesToggleButton1.Text = "WavesToggleButton1"
        Me.WavesToggleButton1.UseVisualStyleBackColor = True
        '
        'LblChangePass
        '
        Me.LblChangePass.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblChangePass.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblChangePass.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LblChangePass.Location = New System.Drawing.Point(151, 0)
        Me.LblChangePass.Name = "LblChangePass"
        Me.LblChangePass.Size = New System.Drawing.Size(157, 39)
        Me.LblChangePass.TabIndex = 1
        Me.LblChangePass.TabStop = True
        Me.LblChangePass.Text = "Change Password?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Ctrl+C)"
        Me.LblChangePass.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(15, 30)
        Me.Label1.Margin = New System.Windows.Forms.Padding(15, 0, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(117, 20)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "User Name "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(15, 130)
        Me.Label2.Margin = New System.Windows.Forms.Padding(15, 0, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(117, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Password "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnLogin
        '
        Me.BtnLogin.BackColor = System.Drawing.Color.MediumSlateBlue
        Me.BtnLogin.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnLogin.BorderRadius = 20
        Me.BtnLogin.BorderSize = 0
        Me.BtnLogin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnLogin.FlatAppearance.BorderSize = 0
        Me.BtnLogin.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MediumPurple
        Me.BtnLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnLogin.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnLogin.ForeColor = System.Drawing.Color.White
        Me.BtnLogin.Location = New System.Drawing.Point(10, 280)
        Me.BtnLogin.Margin = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.BtnLogin.Name = "BtnLogin"
        Me.BtnLogin.Size = New System.Drawing.Size(311, 50)
        Me.BtnLogin.TabIndex = 2
        Me.BtnLogin.Text = "Login"
        Me.BtnLogin.UseVisualStyleBackColor = False
        '
        'ChangeUserControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.Controls.Add(Me.WavesPanel1)
        Me.MinimumSize = New System.Drawing.Size(350, 405)
        Me.Name = "ChangeUserControl"
        Me.Size = New System.Drawing.Size(350, 405)
        Me.WavesPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.PbPass, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.PbUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents WavesPanel1 As WavesPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Public WithEvents lblTitle As Label
    Public WithEvents Label1 As Label
    Public WithEvents Label2 As Label
    Friend WithEvents TxtUserName As WavesTextBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents WavesToggleButton1 As WavesToggleButton
    Friend WithEvents BtnLogin As WavesButton
    Public WithEvents Label3 As Label
    Friend WithEvents LblChangePass As LinkLabel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents PbPass As PictureBox
    Friend WithEvents TxtUserPass As WavesTextBox
    Friend WithEvents PbUser As PictureBox
End Class
