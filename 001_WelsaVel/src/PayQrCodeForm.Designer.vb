<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PayQrCodeForm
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
        Me.QrCodeUC1 = New QrCodeUC()
        Me.LblStatus = New System.Windows.Forms.Label()
        Me.btnCheck = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.TimerStatus = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'LblTitle
        '
        Me.LblTitle.BackColor = System.Drawing.Color.Navy
        Me.LblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblTitle.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblTitle.ForeColor = System.Drawing.Color.White
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Size = New System.Drawing.Size(380, 30)
        Me.LblTitle.Text = "Pay AMC Online"
        Me.LblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'QrCodeUC1
        '
        Me.QrCodeUC1.Location = New System.Drawing.Point(12, 40)
        Me.QrCodeUC1.Name = "QrCodeUC1"
        Me.QrCodeUC1.Size = New System.Drawing.Size(356, 420)
        Me.QrCodeUC1.TabIndex = 0
        '
        'LblStatus
        '
        Me.LblStatus.Location = New System.Drawing.Point(12, 466)
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Size = New System.Drawing.Size(356, 40)
        Me.LblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCheck
        '
        Me.btnCheck.Location = New System.Drawing.Point(12, 512)
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(170, 32)
        Me.btnCheck.TabIndex = 1
        Me.btnCheck.Text = "&Check Payment"
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(198, 512)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(170, 32)
        Me.btnQuit.TabIndex = 2
        Me.btnQuit.Text = "&Quit"
        '
        'TimerStatus
        '
        Me.TimerStatus.Interval = 15000
        '
        'PayQrCodeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 556)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.btnCheck)
        Me.Controls.Add(Me.LblStatus)
        Me.Controls.Add(Me.QrCodeUC1)
        Me.Controls.Add(Me.LblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Name = "PayQrCodeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pay AMC Online"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents QrCodeUC1 As QrCodeUC
    Friend WithEvents LblStatus As System.Windows.Forms.Label
    Friend WithEvents btnCheck As System.Windows.Forms.Button
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents TimerStatus As System.Windows.Forms.Timer
End Class
