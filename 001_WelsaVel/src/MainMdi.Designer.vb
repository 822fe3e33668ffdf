<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainMdi
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelHeader = New System.Windows.Forms.Panel()
        Me.PbMyFiles = New System.Windows.Forms.PictureBox()
        Me.LblVersion = New System.Windows.Forms.Label()
        Me.LblUser = New System.Windows.Forms.Label()
        Me.LblCompName = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ssLight = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssCommand = New System.Windows.Forms.ToolStripStatusLabel()
        Me.bgwNotification = New System.ComponentModel.BackgroundWorker()
        Me.bgCalender = New System.ComponentModel.BackgroundWorker()
        Me.backGroundAccounts = New System.ComponentModel.BackgroundWorker()
        Me.PanelHeader.SuspendLayout()
        CType(Me.PbMyFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelHeader
        '
        Me.PanelHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(42, Byte), Integer))
        Me.PanelHeader.Controls.Add(Me.PbMyFiles)
        Me.PanelHeader.Controls.Add(Me.LblVersion)
        Me.PanelHeader.Controls.Add(Me.LblUser)
        Me.PanelHeader.Controls.Add(Me.LblCompName)
        Me.PanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.PanelHeader.Name = "PanelHeader"
        Me.PanelHeader.Size = New System.Drawing.Size(1024, 44)
        Me.PanelHeader.TabIndex = 0
        '
        'PbMyFiles
        '
        Me.PbMyFiles.Dock = System.Windows.Forms.DockStyle.Right
        Me.PbMyFiles.Location = New System.Drawing.Point(740, 0)
        Me.PbMyFiles.Name = "PbMyFiles"
        Me.PbMyFiles.Size = New System.Drawing.Size(44, 44)
        Me.PbMyFiles.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbMyFiles.TabIndex = 3
        Me.PbMyFiles.TabStop = False
        Me.PbMyFiles.Visible = False
        '
        'LblVersion
        '
        Me.LblVersion.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVersion.ForeColor = System.Drawing.Color.White
        Me.LblVersion.Location = New System.Drawing.Point(784, 0)
        Me.LblVersion.Name = "LblVersion"
        Me.LblVersion.Size = New System.Drawing.Size(240, 44)
        Me.LblVersion.TabIndex = 2
        Me.LblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblUser
        '
        Me.LblUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblUser.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUser.ForeColor = System.Drawing.Color.White
        Me.LblUser.Location = New System.Drawing.Point(420, 0)
        Me.LblUser.Name = "LblUser"
        Me.LblUser.Size = New System.Drawing.Size(320, 44)
        Me.LblUser.TabIndex = 1
        Me.LblUser.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblCompName
        '
        Me.LblCompName.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblCompName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCompName.ForeColor = System.Drawing.Color.White
        Me.LblCompName.Location = New System.Drawing.Point(0, 0)
        Me.LblCompName.Name = "LblCompName"
        Me.LblCompName.Size = New System.Drawing.Size(420, 44)
        Me.LblCompName.TabIndex = 0
        Me.LblCompName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ssLight, Me.ssCommand})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 746)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1024, 22)
        Me.StatusStrip1.TabIndex = 2
        '
        'ssLight
        '
        Me.ssLight.Name = "ssLight"
        Me.ssLight.Size = New System.Drawing.Size(0, 17)
        '
        'ssCommand
        '
        Me.ssCommand.Name = "ssCommand"
        Me.ssCommand.Size = New System.Drawing.Size(1009, 17)
        Me.ssCommand.Spring = True
        Me.ssCommand.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MainMdi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.PanelHeader)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Name = "MainMdi"
        Me.Text = "WelsaVel"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelHeader.ResumeLayout(False)
        CType(Me.PbMyFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents PanelHeader As Panel
    Public WithEvents PbMyFiles As PictureBox
    Public WithEvents LblVersion As Label
    Public WithEvents LblUser As Label
    Public WithEvents LblCompName As Label
    Friend WithEvents StatusStrip1 As StatusStrip
    Public WithEvents ssLight As ToolStripStatusLabel
    Public WithEvents ssCommand As ToolStripStatusLabel
    Public WithEvents bgwNotification As System.ComponentModel.BackgroundWorker
    Public WithEvents bgCalender As System.ComponentModel.BackgroundWorker
    Public WithEvents backGroundAccounts As System.ComponentModel.BackgroundWorker
End Class
