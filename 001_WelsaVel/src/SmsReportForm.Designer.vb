<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SmsReportForm
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtReport = New System.Windows.Forms.TextBox()
        Me.panelDate = New System.Windows.Forms.Panel()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.txtDate = New System.Windows.Forms.MaskedTextBox()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(12, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(676, 28)
        Me.lblTitle.Text = "SMS REPORT"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtReport
        '
        Me.txtReport.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.txtReport.Location = New System.Drawing.Point(12, 45)
        Me.txtReport.Multiline = True
        Me.txtReport.Name = "txtReport"
        Me.txtReport.ReadOnly = True
        Me.txtReport.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtReport.Size = New System.Drawing.Size(676, 400)
        Me.txtReport.TabIndex = 1
        '
        'panelDate
        '
        Me.panelDate.BackColor = System.Drawing.Color.White
        Me.panelDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDate.Controls.Add(Me.lblDate)
        Me.panelDate.Controls.Add(Me.txtDate)
        Me.panelDate.Location = New System.Drawing.Point(200, 180)
        Me.panelDate.Name = "panelDate"
        Me.panelDate.Size = New System.Drawing.Size(300, 70)
        Me.panelDate.Visible = False
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(10, 24)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(120, 22)
        Me.lblDate.Text = "Report Date"
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(140, 22)
        Me.txtDate.Mask = "00/00/0000"
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(140, 22)
        Me.txtDate.TabIndex = 0
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Visible = False
        '
        'SmsReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 457)
        Me.Controls.Add(Me.panelDate)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtReport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "SmsReportForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SmsReportForm"
        Me.panelDate.ResumeLayout(False)
        Me.panelDate.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtReport As System.Windows.Forms.TextBox
    Friend WithEvents panelDate As System.Windows.Forms.Panel
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents txtDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
End Class
