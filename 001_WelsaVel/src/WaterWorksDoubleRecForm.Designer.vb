<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WaterWorksDoubleRecForm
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
    Me.txtFormatReport = New System.Windows.Forms.TextBox()
    Me.lblTitle = New System.Windows.Forms.Label()
    Me.btnCancelReort = New System.Windows.Forms.Button()
    Me.btnPreviewReport = New System.Windows.Forms.Button()
    Me.btnEmail = New System.Windows.Forms.Button()
    Me.panelControlReport = New System.Windows.Forms.Panel()
    Me.Label11 = New System.Windows.Forms.Label()
    Me.btnExcel = New System.Windows.Forms.Button()
    Me.btnPrintReport = New System.Windows.Forms.Button()
    Me.panelControlReport.SuspendLayout()
    Me.SuspendLayout()
    '
    'txtFormatReport
    '
    Me.txtFormatReport.BackColor = System.Drawing.Color.LightCyan
    Me.txtFormatReport.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtFormatReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtFormatReport.ForeColor = System.Drawing.Color.Navy
    Me.txtFormatReport.Location = New System.Drawing.Point(281, 57)
    Me.txtFormatReport.Name = "txtFormatReport"
    Me.txtFormatReport.ReadOnly = True
    Me.txtFormatReport.Size = New System.Drawing.Size(182, 22)
    Me.txtFormatReport.TabIndex = 3
    Me.txtFormatReport.Text = "DOT MATRIX"
    '
    'lblTitle
    '
    Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
    Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTitle.ForeColor = System.Drawing.Color.White
    Me.lblTitle.Location = New System.Drawing.Point(0, 0)
    Me.lblTitle.Name = "lblTitle"
    Me.lblTitle.Size = New System.Drawing.Size(585, 32)
    Me.lblTitle.TabIndex = 4
    Me.lblTitle.Text = "DOUBLE RECEIPT REPORT"
    Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'btnCancelReort
    '
    Me.btnCancelReort.BackColor = System.Drawing.Color.White
    Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
    Me.btnCancelReort.Location = New System.Drawing.Point(448, 117)
    Me.btnCancelReort.Name = "btnCancelReort"
    Me.btnCancelReort.Size = New System.Drawing.Size(93, 33)
    Me.btnCancelReort.TabIndex = 8
    Me.btnCancelReort.Text = "&Cancel"
    Me.btnCancelReort.UseVisualStyleBackColor = False
    '
    'btnPreviewReport
    '
    Me.btnPreviewReport.BackColor = System.Drawing.Color.White
    Me.btnPreviewReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnPreviewReport.ForeColor = System.Drawing.Color.Blue
    Me.btnPreviewReport.Location = New System.Drawing.Point(44, 117)
    Me.btnPreviewReport.Name = "btnPreviewReport"
    Me.btnPreviewReport.Size = New System.Drawing.Size(93, 33)
    Me.btnPreviewReport.TabIndex = 4
    Me.btnPreviewReport.Text = "&View"
    Me.btnPreviewReport.UseVisualStyleBackColor = False
    '
    'btnEmail
    '
    Me.btnEmail.BackColor = System.Drawing.Color.White
    Me.btnEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnEmail.ForeColor = System.Drawing.Color.Blue
    Me.btnEmail.Location = New System.Drawing.Point(347, 117)
    Me.btnEmail.Name = "btnEmail"
    Me.btnEmail.Size = New System.Drawing.Size(93, 33)
    Me.btnEmail.TabIndex = 7
    Me.btnEmail.Text = "e-&Mail"
    Me.btnEmail.UseVisualStyleBackColor = False
    '
    'panelControlReport
    '
    Me.panelControlReport.BackColor = System.Drawing.Color.LightCyan
    Me.panelControlReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.panelControlReport.Controls.Add(Me.Label11)
    Me.panelControlReport.Controls.Add(Me.txtFormatReport)
    Me.panelControlReport.Controls.Add(Me.lblTitle)
    Me.panelControlReport.Controls.Add(Me.btnCancelReort)
    Me.panelControlReport.Controls.Add(Me.btnPreviewReport)
    Me.panelControlReport.Controls.Add(Me.btnEmail)
    Me.panelControlReport.Controls.Add(Me.btnExcel)
    Me.panelControlReport.Controls.Add(Me.btnPrintReport)
    Me.panelControlReport.Dock = System.Windows.Forms.DockStyle.Fill
    Me.panelControlReport.Location = New System.Drawing.Point(0, 0)
    Me.panelControlReport.Name = "panelControlReport"
    Me.panelControlReport.Size = New System.Drawing.Size(587, 180)
    Me.panelControlReport.TabIndex = 3
    '
    'Label11
    '
    Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label11.Location = New System.Drawing.Point(122, 57)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(153, 23)
    Me.Label11.TabIndex = 9
    Me.Label11.Text = "Report Type :"
    '
    'btnExcel
    '
    Me.btnExcel.BackColor = System.Drawing.Color.White
    Me.btnExcel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnExcel.ForeColor = System.Drawing.Color.Blue
    Me.btnExcel.Location = New System.Drawing.Point(246, 117)
    Me.btnExcel.Name = "btnExcel"
    Me.btnExcel.Size = New System.Drawing.Size(93, 33)
    Me.btnExcel.TabIndex = 6
    Me.btnExcel.Text = "&Excel"
    Me.btnExcel.UseVisualStyleBackColor = False
    '
    'btnPrintReport
    '
    Me.btnPrintReport.BackColor = System.Drawing.Color.White
    Me.btnPrintReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnPrintReport.ForeColor = System.Drawing.Color.Blue
    Me.btnPrintReport.Location = New System.Drawing.Point(145, 117)
    Me.btnPrintReport.Name = "btnPrintReport"
    Me.btnPrintReport.Size = New System.Drawing.Size(93, 33)
    Me.btnPrintReport.TabIndex = 5
    Me.btnPrintReport.Text = "&Print"
    Me.btnPrintReport.UseVisualStyleBackColor = False
    '
    'WaterWorksDoubleRecForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    Me.ClientSize = New System.Drawing.Size(587, 180)
    Me.ControlBox = False
    Me.Controls.Add(Me.panelControlReport)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.Name = "WaterWorksDoubleRecForm"
    Me.panelControlReport.ResumeLayout(False)
    Me.panelControlReport.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents txtFormatReport As System.Windows.Forms.TextBox
  Friend WithEvents lblTitle As System.Windows.Forms.Label
  Friend WithEvents btnCancelReort As System.Windows.Forms.Button
  Friend WithEvents btnPreviewReport As System.Windows.Forms.Button
  Friend WithEvents btnEmail As System.Windows.Forms.Button
  Friend WithEvents panelControlReport As System.Windows.Forms.Panel
  Friend WithEvents Label11 As System.Windows.Forms.Label
  Friend WithEvents btnExcel As System.Windows.Forms.Button
  Friend WithEvents btnPrintReport As System.Windows.Forms.Button
End Class
