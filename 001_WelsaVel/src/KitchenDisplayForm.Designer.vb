<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KitchenDisplayForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.FlpKot = New System.Windows.Forms.FlowLayoutPanel()
        Me.TimerRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'LblTitle
        '
        Me.LblTitle.BackColor = System.Drawing.Color.Navy
        Me.LblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblTitle.Font = New System.Drawing.Font("Calibri", 16.0!, System.Drawing.FontStyle.Bold)
        Me.LblTitle.ForeColor = System.Drawing.Color.White
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Size = New System.Drawing.Size(1000, 36)
        Me.LblTitle.Text = "Kitchen Display"
        Me.LblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FlpKot
        '
        Me.FlpKot.AutoScroll = True
        Me.FlpKot.BackColor = System.Drawing.Color.Black
        Me.FlpKot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlpKot.Name = "FlpKot"
        '
        'TimerRefresh
        '
        Me.TimerRefresh.Interval = 10000
        '
        'KitchenDisplayForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 640)
        Me.Controls.Add(Me.FlpKot)
        Me.Controls.Add(Me.LblTitle)
        Me.KeyPreview = True
        Me.Name = "KitchenDisplayForm"
        Me.Text = "Kitchen Display"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents FlpKot As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TimerRefresh As System.Windows.Forms.Timer
End Class
