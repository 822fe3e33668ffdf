<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UserDetailsControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.PanelMain = New WelsaVel.RoundedPanelClass()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LblMobile = New System.Windows.Forms.Label()
        Me.LblDetails = New System.Windows.Forms.Label()
        Me.PbUserSettings = New System.Windows.Forms.PictureBox()
        Me.PbUserDelete = New System.Windows.Forms.PictureBox()
        Me.LblName = New System.Windows.Forms.Label()
        Me.UserPic = New WelsaVel.WavesPicBox()
        Me.PanelMain.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbUserSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbUserDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.BackColor = System.Drawing.Color.White
        Me.PanelMain.BorderColor = System.Drawing.Color.White
        Me.PanelMain.Controls.Add(Me.PictureBox1)
        Me.PanelMain.Controls.Add(Me.LblMobile)
        Me.PanelMain.Controls.Add(Me.LblDetails)
        Me.PanelMain.Controls.Add(Me.PbUserSettings)
        Me.PanelMain.Controls.Add(Me.PbUserDelete)
        Me.PanelMain.Controls.Add(Me.LblName)
        Me.PanelMain.Controls.Add(Me.UserPic)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Edge = 50
        Me.PanelMain.Location = New System.Drawing.Point(3, 3)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(478, 82)
        Me.PanelMain.TabIndex = 5
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = My.Resources.Resources.Edit_gray_30
        Me.PictureBox1.Location = New System.Drawing.Point(396, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(28, 52)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'LblMobile
        '
        Me.LblMobile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblMobile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblMobile.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMobile.ForeColor = System.Drawing.Color.DimGray
        Me.LblMobile.Location = New System.Drawing.Point(84, 32)
        Me.LblMobile.Name = "LblMobile"
        Me.LblMobile.Size = New System.Drawing.Size(258, 23)
        Me.LblMobile.TabIndex = 10
        Me.LblMobile.Text = "User name"
        '
        'LblDetails
        '
        Me.LblDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblDetails.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblDetails.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDetails.ForeColor = System.Drawing.Color.DimGray
        Me.LblDetails.Location = New System.Drawing.Point(84, 57)
        Me.LblDetails.Name = "LblDetails"
        Me.LblDetails.Size = New System.Drawing.Size(258, 23)
        Me.LblDetails.TabIndex = 9
        Me.LblDetails.Text = "User name"
        '
        'PbUserSettings
        '
        Me.PbUserSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PbUserSettings.Image = My.Resources.Resources.Settings_gray_30
        Me.PbUserSettings.Location = New System.Drawing.Point(353, 14)
        Me.PbUserSettings.Name = "PbUserSettings"
        Me.PbUserSettings.Size = New System.Drawing.Size(28, 52)
        Me.PbUserSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbUserSettings.TabIndex = 8
        Me.PbUserSettings.TabStop = False
        '
        'PbUserDelete
        '
        Me.PbUserDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PbUserDelete.Image = My.Resources.Resources.delete_gray_30
        Me.PbUserDelete.Location = New System.Drawing.Point(439, 14)
        Me.PbUserDelete.Name = "PbUserDelete"
        Me.PbUserDelete.Size = New System.Drawing.Size(28, 52)
        Me.PbUserDelete.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbUserDelete.TabIndex = 7
        Me.PbUserDelete.TabStop = False
        '
        'LblName
        '
        Me.LblName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblName.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblName.ForeColor = System.Drawing.Color.Black
        Me.LblName.Location = New System.Drawing.Point(84, 7)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(258, 23)
        Me.LblName.TabIndex = 1
        Me.LblName.Text = "User name"
        '
        'UserPic
        '
        Me.UserPic.BorderCapStyle = System.Drawing.Drawing2D.DashCap.Flat
        Me.UserPic.BorderColor = System.Drawing.Color.RoyalBlue
        Me.UserPic.BorderColor2 = System.Drawing.Color.HotPink
        Me.UserPic.BorderLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.UserPic.BorderSize = 2
        Me.UserPic.GradientAngle = 50.0!
        Me.UserPic.Image = My.Resources.Resources.user_30px
        Me.UserPic.Location = New System.Drawing.Point(4, 8)
        Me.UserPic.Name = "UserPic"
        Me.UserPic.Size = New System.Drawing.Size(70, 67)
        Me.UserPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.UserPic.TabIndex = 6
        Me.UserPic.TabStop = False
        '
        'UserDetailsControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.PanelMain)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "UserDetailsControl"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Size = New System.Drawing.Size(484, 88)
        Me.PanelMain.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbUserSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbUserDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelMain As RoundedPanelClass
    Friend WithEvents LblName As Label
    Friend WithEvents UserPic As WavesPicBox
    Friend WithEvents PbUserDelete As PictureBox
    Friend WithEvents PbUserSettings As PictureBox
    Friend WithEvents LblDetails As Label
    Friend WithEvents LblMobile As Label
    Friend WithEvents PictureBox1 As PictureBox
End Class
