<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PendingKOTPrintForm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PendingKOTPrintForm))
        Me.LblStatus = New System.Windows.Forms.Label()
        Me.LblProgress = New System.Windows.Forms.Label()
        Me.LblMessage = New System.Windows.Forms.Label()
        Me.BgwPrint = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'LblStatus
        '
        Me.LblStatus.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblStatus.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStatus.Location = New System.Drawing.Point(203, 143)
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Size = New System.Drawing.Size(394, 26)
        Me.LblStatus.TabIndex = 0
        Me.LblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblProgress
        '
        Me.LblProgress.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblProgress.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblProgress.Location = New System.Drawing.Point(203, 213)
        Me.LblProgress.Name = "LblProgress"
        Me.LblProgress.Size = New System.Drawing.Size(394, 26)
        Me.LblProgress.TabIndex = 1
        Me.LblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblMessage
        '
        Me.LblMessage.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblMessage.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMessage.Location = New System.Drawing.Point(203, 283)
        Me.LblMessage.Name = "LblMessage"
        Me.LblMessage.Size = New System.Drawing.Size(394, 26)
        Me.LblMessage.TabIndex = 2
        Me.LblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BgwPrint
        '
        Me.BgwPrint.WorkerReportsProgress = True
        Me.BgwPrint.WorkerSupportsCancellation = True
        '
        'PendingKOTPrintForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 453)
        Me.Controls.Add(Me.LblMessage)
        Me.Controls.Add(Me.LblProgress)
        Me.Controls.Add(Me.LblStatus)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 500)
        Me.Name = "PendingKOTPrintForm"
        Me.Text = "Pending KOT Print"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblStatus As Label
    Friend WithEvents LblProgress As Label
    Friend WithEvents LblMessage As Label
    Friend WithEvents BgwPrint As System.ComponentModel.BackgroundWorker
End Class
