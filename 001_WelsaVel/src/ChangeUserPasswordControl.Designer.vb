<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangeUserPasswordControl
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtUserName = New WelsaVel.WavesTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtUserPass = New WelsaVel.WavesTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtNewPass = New WelsaVel.WavesTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtConfPass = New WelsaVel.WavesTextBox()
        Me.BtnCancel = New WelsaVel.WavesButton()
        Me.WavesPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.WavesPanel1.Size = New System.Drawing.Size(350, 550)
        Me.WavesPanel1.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.MediumVioletRed
        Me.lblTitle.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(1, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(352, 40)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "Change Password"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtUserName, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtUserPass, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtNewPass, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtConfPass, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnCancel, 0, 9)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 50)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 10
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(331, 410)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Margin = New System.Windows.Forms.Padding(15, 0, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 20)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "User Name "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.TxtUserName.Margin = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.TxtUserName.MultiLine = False
        Me.TxtUserName.Name = "TxtUserName"
        Me.TxtUserName.Padding = New System.Windows.Forms.Padding(7)
        Me.TxtUserName.PasswordChar = False
        Me.TxtUserName.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtUserName.PlaceHolderText = "Enter user name"
        Me.TxtUserName.Size = New System.Drawing.Size(311, 44)
        Me.TxtUserName.TabIndex = 0
        Me.TxtUserName.Texts = ""
        Me.TxtUserName.UnderLinedStyle = False
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Margin = New System.Windows.Forms.Padding(15, 0, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 20)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Old Password "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.TxtUserPass.Margin = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.TxtUserPass.MultiLine = False
        Me.TxtUserPass.Name = "TxtUserPass"
        Me.TxtUserPass.Padding = New System.Windows.Forms.Padding(7)
        Me.TxtUserPass.PasswordChar = True
        Me.TxtUserPass.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtUserPass.PlaceHolderText = "Enter old password"
        Me.TxtUserPass.Size = New System.Drawing.Size(311, 44)
        Me.TxtUserPass.TabIndex = 1
        Me.TxtUserPass.Texts = ""
        Me.TxtUserPass.UnderLinedStyle = False
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Margin = New System.Windows.Forms.Padding(15, 0, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(200, 20)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "New Password "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtNewPass
        '
        Me.TxtNewPass.BackColor = System.Drawing.SystemColors.Window
        Me.TxtNewPass.BorderColor = System.Drawing.Color.MediumSlateBlue
        Me.TxtNewPass.BorderFocusColor = System.Drawing.Color.HotPink
        Me.TxtNewPass.BorderRadius = 10
        Me.TxtNewPass.BorderSize = 2
        Me.TxtNewPass.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtNewPass.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNewPass.ForeColor = System.Drawing.Color.DimGray
        Me.TxtNewPass.IsFocused = False
        Me.TxtNewPass.Margin = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.TxtNewPass.MultiLine = False
        Me.TxtNewPass.Name = "TxtNewPass"
        Me.TxtNewPass.Padding = New System.Windows.Forms.Padding(7)
        Me.TxtNewPass.PasswordChar = True
        Me.TxtNewPass.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtNewPass.PlaceHolderText = "Enter new password"
        Me.TxtNewPass.Size = New System.Drawing.Size(311, 44)
        Me.TxtNewPass.TabIndex = 2
        Me.TxtNewPass.Texts = ""
        Me.TxtNewPass.UnderLinedStyle = False
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Margin = New System.Windows.Forms.Padding(15, 0, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(200, 20)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Confirm Password "
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtConfPass
        '
        Me.TxtConfPass.BackColor = System.Drawing.SystemColors.Window
        Me.TxtConfPass.BorderColor = System.Drawing.Color.MediumSlateBlue
        Me.TxtConfPass.BorderFocusColor = System.Drawing.Color.HotPink
        Me.TxtConfPass.BorderRadius = 10
        Me.TxtConfPass.BorderSize = 2
        Me.TxtConfPass.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtConfPass.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtConfPass.ForeColor = System.Drawing.Color.DimGray
        Me.TxtConfPass.IsFocused = False
        Me.TxtConfPass.Margin = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.TxtConfPass.MultiLine = False
        Me.TxtConfPass.Name = "TxtConfPass"
        Me.TxtConfPass.Padding = New System.Windows.Forms.Padding(7)
        Me.TxtConfPass.PasswordChar = True
        Me.TxtConfPass.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtConfPass.PlaceHolderText = "Re-type new password"
        Me.TxtConfPass.Size = New System.Drawing.Size(311, 44)
        Me.TxtConfPass.TabIndex = 3
        Me.TxtConfPass.Texts = ""
        Me.TxtConfPass.UnderLinedStyle = False
        '
        'BtnCancel
        '
        Me.BtnCancel.BackColor = System.Drawing.Color.MediumSlateBlue
        Me.BtnCancel.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnCancel.BorderRadius = 20
        Me.BtnCancel.BorderSize = 0
        Me.BtnCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnCancel.FlatAppearance.BorderSize = 0
        Me.BtnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MediumPurple
        Me.BtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnCancel.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCancel.ForeColor = System.Drawing.Color.White
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(311, 50)
        Me.BtnCancel.TabIndex = 4
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = False
        '
        'ChangeUserPasswordControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.Controls.Add(Me.WavesPanel1)
        Me.MinimumSize = New System.Drawing.Size(350, 550)
        Me.Name = "ChangeUserPasswordControl"
        Me.Size = New System.Drawing.Size(350, 550)
        Me.WavesPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents WavesPanel1 As WavesPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Public WithEvents lblTitle As Label
    Public WithEvents Label1 As Label
    Friend WithEvents TxtUserName As WavesTextBox
    Public WithEvents Label2 As Label
    Friend WithEvents TxtUserPass As WavesTextBox
    Public WithEvents Label3 As Label
    Friend WithEvents TxtNewPass As WavesTextBox
    Public WithEvents Label4 As Label
    Friend WithEvents TxtConfPass As WavesTextBox
    Friend WithEvents BtnCancel As WavesButton
End Class
