<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserGroupControl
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
        Me.PanelMain = New WelsaVel.RoundedPanelClass()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LblDetails = New System.Windows.Forms.Label()
        Me.PbUserSettings = New System.Windows.Forms.PictureBox()
        Me.PbUserDelete = New System.Windows.Forms.PictureBox()
        Me.LblName = New System.Windows.Forms.Label()
        Me.PanelMain.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbUserSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbUserDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.BackColor = System.Drawing.Color.White
        Me.PanelMain.BorderColor = System.Drawing.Color.White
        Me.PanelMain.Controls.Add(Me.PictureBox2)
        Me.PanelMain.Controls.Add(Me.PictureBox1)
        Me.PanelMain.Controls.Add(Me.LblDetails)
        Me.PanelMain.Controls.Add(Me.PbUserSettings)
        Me.PanelMain.Controls.Add(Me.PbUserDelete)
        Me.PanelMain.Controls.Add(Me.LblName)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Edge = 50
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(468, 72)
        Me.PanelMain.TabIndex = 6
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.expand_gray_30
        Me.PictureBox2.Location = New System.Drawing.Point(6, 10)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(28, 52)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 12
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = My.Resources.Resources.Edit_gray_30
        Me.PictureBox1.Location = New System.Drawing.Point(386, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(28, 52)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'LblDetails
        '
        Me.LblDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblDetails.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblDetails.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDetails.ForeColor = System.Drawing.Color.Sienna
        Me.LblDetails.Location = New System.Drawing.Point(42, 39)
        Me.LblDetails.Name = "LblDetails"
        Me.LblDetails.Size = New System.Drawing.Size(248, 23)
        Me.LblDetails.TabIndex = 9
        Me.LblDetails.Text = "User name"
        '
        'PbUserSettings
        '
        Me.PbUserSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PbUserSettings.Image = My.Resources.Resources.Settings_gray_30
        Me.PbUserSettings.Location = New System.Drawing.Point(343, 14)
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
        Me.PbUserDelete.Location = New System.Drawing.Point(429, 14)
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
        Me.LblName.ForeColor = System.Drawing.Color.Sienna
        Me.LblName.Location = New System.Drawing.Point(40, 13)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(248, 23)
        Me.LblName.TabIndex = 1
        Me.LblName.Text = "User name"
        '
        'UserGroupControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.PanelMain)
        Me.Name = "UserGroupControl"
        Me.Size = New System.Drawing.Size(468, 72)
        Me.PanelMain.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbUserSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbUserDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelMain As RoundedPanelClass
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents LblDetails As Label
    Friend WithEvents PbUserSettings As PictureBox
    Friend WithEvents PbUserDelete As PictureBox
    Friend WithEvents LblName As Label
    Friend WithEvents PictureBox2 As PictureBox
End Class
