<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PhotoViewerForm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Photo = New System.Windows.Forms.PictureBox()
        CType(Me.Photo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Photo
        '
        Me.Photo.BackColor = System.Drawing.Color.Black
        Me.Photo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Photo.Location = New System.Drawing.Point(0, 0)
        Me.Photo.Name = "Photo"
        Me.Photo.Size = New System.Drawing.Size(640, 480)
        Me.Photo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Photo.TabIndex = 0
        Me.Photo.TabStop = False
        '
        'PhotoViewerForm
        '
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.Photo)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PhotoViewerForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Photo"
        CType(Me.Photo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Photo As System.Windows.Forms.PictureBox
End Class
