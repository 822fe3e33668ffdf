<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DesktopImageUserControl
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
        Me.imgDesktop = New System.Windows.Forms.PictureBox()
        CType(Me.imgDesktop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imgDesktop
        '
        Me.imgDesktop.BackColor = System.Drawing.Color.White
        Me.imgDesktop.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgDesktop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.imgDesktop.Enabled = False
        Me.imgDesktop.Image = Global.WelsaVel.My.Resources.Resources.waves_logo
        Me.imgDesktop.Location = New System.Drawing.Point(0, 0)
        Me.imgDesktop.Name = "imgDesktop"
        Me.imgDesktop.Size = New System.Drawing.Size(692, 459)
        Me.imgDesktop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgDesktop.TabIndex = 35
        Me.imgDesktop.TabStop = False
        '
        'DesktopImageUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.imgDesktop)
        Me.Name = "DesktopImageUserControl"
        Me.Size = New System.Drawing.Size(692, 459)
        CType(Me.imgDesktop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents imgDesktop As PictureBox
End Class
