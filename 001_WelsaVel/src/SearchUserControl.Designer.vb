<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchUserControl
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
        Me.WavesPanel1 = New WavesPanel()
        Me.PbClose = New System.Windows.Forms.PictureBox()
        Me.TxtSearch = New WavesTextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.WavesPanel1.SuspendLayout()
        CType(Me.PbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WavesPanel1
        '
        Me.WavesPanel1.BackColor = System.Drawing.Color.Gainsboro
        Me.WavesPanel1.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel1.BorderRadius = 20
        Me.WavesPanel1.BorderSize = 0
        Me.WavesPanel1.Controls.Add(Me.PbClose)
        Me.WavesPanel1.Controls.Add(Me.TxtSearch)
        Me.WavesPanel1.Controls.Add(Me.PictureBox1)
        Me.WavesPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel1.Location = New System.Drawing.Point(2, 2)
        Me.WavesPanel1.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel1.Name = "WavesPanel1"
        Me.WavesPanel1.Size = New System.Drawing.Size(390, 36)
        Me.WavesPanel1.TabIndex = 11
        '
        'PbClose
        '
        Me.PbClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PbClose.Image = My.Resources.Resources.close_window_30px
        Me.PbClose.Location = New System.Drawing.Point(359, 7)
        Me.PbClose.Name = "PbClose"
        Me.PbClose.Size = New System.Drawing.Size(27, 23)
        Me.PbClose.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbClose.TabIndex = 4
        Me.PbClose.TabStop = False
        Me.PbClose.Visible = False
        '
        'TxtSearch
        '
        Me.TxtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSearch.BackColor = System.Drawing.Color.Gainsboro
        Me.TxtSearch.BorderColor = System.Drawing.Color.Gainsboro
        Me.TxtSearch.BorderFocusColor = System.Drawing.Color.HotPink
        Me.TxtSearch.BorderRadius = 0
        Me.TxtSearch.BorderSize = 2
        Me.TxtSearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TxtSearch.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSearch.ForeColor = System.Drawing.Color.Black
        Me.TxtSearch.IsFocused = False
        Me.TxtSearch.Location = New System.Drawing.Point(47, 7)
        Me.TxtSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtSearch.MultiLine = False
        Me.TxtSearch.Name = "TxtSearch"
        Me.TxtSearch.Padding = New System.Windows.Forms.Padding(7, 0, 0, 5)
        Me.TxtSearch.PasswordChar = False
        Me.TxtSearch.PlaceHolderColor = System.Drawing.Color.Gray
        Me.TxtSearch.PlaceHolderText = "Search"
        Me.TxtSearch.Size = New System.Drawing.Size(307, 30)
        Me.TxtSearch.TabIndex = 3
        Me.TxtSearch.Texts = ""
        Me.TxtSearch.UnderLinedStyle = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox1.Image = My.Resources.Resources.Search_gray_30
        Me.PictureBox1.Location = New System.Drawing.Point(5, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(33, 27)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'SearchUserControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.WavesPanel1)
        Me.ForeColor = System.Drawing.Color.White
        Me.Name = "SearchUserControl"
        Me.Padding = New System.Windows.Forms.Padding(2)
        Me.Size = New System.Drawing.Size(394, 40)
        Me.WavesPanel1.ResumeLayout(False)
        CType(Me.PbClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WavesPanel1 As WavesPanel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents TxtSearch As WavesTextBox
    Friend WithEvents PbClose As PictureBox
End Class
