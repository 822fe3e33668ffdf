<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SmsEngineForm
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
        Me.LblStatus = New System.Windows.Forms.Label()
        Me.TimerSms = New System.Windows.Forms.Timer(Me.components)
        Me.BgwSms = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'LblStatus
        '
        Me.LblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblStatus.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerSms
        '
        Me.TimerSms.Interval = 30000
        '
        'SmsEngineForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 80)
        Me.Controls.Add(Me.LblStatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "SmsEngineForm"
        Me.ShowInTaskbar = False
        Me.Text = "Sms Engine"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LblStatus As System.Windows.Forms.Label
    Friend WithEvents TimerSms As System.Windows.Forms.Timer
    Friend WithEvents BgwSms As System.ComponentModel.BackgroundWorker
End Class
