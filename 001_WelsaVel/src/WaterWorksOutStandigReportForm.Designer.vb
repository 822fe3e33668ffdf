<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WaterWorksOutStandigReportForm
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
        Me.Label11 = New System.Windows.Forms.Label()
        Me.panelControlReport = New System.Windows.Forms.Panel()
        Me.txtOrderType = New System.Windows.Forms.TextBox()
        Me.txtSign = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDC = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtOrder = New System.Windows.Forms.TextBox()
        Me.txtFormatReport = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnCancelReort = New WelsaVel.WavesButton()
        Me.btnPreviewReport = New WelsaVel.WavesButton()
        Me.btnEmail = New WelsaVel.WavesButton()
        Me.btnExcel = New WelsaVel.WavesButton()
        Me.btnPrintReport = New WelsaVel.WavesButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TxtMonthFrom = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtMonthTo = New System.Windows.Forms.TextBox()
        Me.panelControlReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(125, 257)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(153, 23)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Report Type :"
        '
        'panelControlReport
        '
        Me.panelControlReport.BackColor = System.Drawing.Color.LightCyan
        Me.panelControlReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelControlReport.Controls.Add(Me.Label10)
        Me.panelControlReport.Controls.Add(Me.TxtMonthFrom)
        Me.panelControlReport.Controls.Add(Me.Label12)
        Me.panelControlReport.Controls.Add(Me.TxtMonthTo)
        Me.panelControlReport.Controls.Add(Me.txtOrderType)
        Me.panelControlReport.Controls.Add(Me.txtSign)
        Me.panelControlReport.Controls.Add(Me.Label6)
        Me.panelControlReport.Controls.Add(Me.txtDC)
        Me.panelControlReport.Controls.Add(Me.Label1)
        Me.panelControlReport.Controls.Add(Me.Label2)
        Me.panelControlReport.Controls.Add(Me.txtAmount)
        Me.panelControlReport.Controls.Add(Me.txtFrom)
        Me.panelControlReport.Controls.Add(Me.Label3)
        Me.panelControlReport.Controls.Add(Me.Label11)
        Me.panelControlReport.Controls.Add(Me.txtOrder)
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
        Me.panelControlReport.Size = New System.Drawing.Size(585, 388)
        Me.panelControlReport.TabIndex = 0
        '
        'txtOrderType
        '
        Me.txtOrderType.BackColor = System.Drawing.Color.LightCyan
        Me.txtOrderType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOrderType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderType.ForeColor = System.Drawing.Color.Blue
        Me.txtOrderType.Location = New System.Drawing.Point(461, 218)
        Me.txtOrderType.Name = "txtOrderType"
        Me.txtOrderType.ReadOnly = True
        Me.txtOrderType.Size = New System.Drawing.Size(116, 27)
        Me.txtOrderType.TabIndex = 7
        Me.txtOrderType.Text = "ALL"
        '
        'txtSign
        '
        Me.txtSign.BackColor = System.Drawing.Color.LightCyan
        Me.txtSign.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSign.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSign.ForeColor = System.Drawing.Color.Blue
        Me.txtSign.Location = New System.Drawing.Point(195, 109)
        Me.txtSign.Name = "txtSign"
        Me.txtSign.ReadOnly = True
        Me.txtSign.Size = New System.Drawing.Size(46, 27)
        Me.txtSign.TabIndex = 2
        Me.txtSign.Text = "ALL"
        Me.txtSign.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(125, 182)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(153, 23)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Print DC    :"
        '
        'txtDC
        '
        Me.txtDC.BackColor = System.Drawing.Color.LightCyan
        Me.txtDC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDC.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDC.ForeColor = System.Drawing.Color.Blue
        Me.txtDC.Location = New System.Drawing.Point(284, 182)
        Me.txtDC.Name = "txtDC"
        Me.txtDC.ReadOnly = True
        Me.txtDC.Size = New System.Drawing.Size(177, 27)
        Me.txtDC.TabIndex = 5
        Me.txtDC.Text = "NO"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(92, 109)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(186, 23)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Amount    >=   :"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(92, 147)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(186, 23)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Comp.No. From  :"
        '
        'txtAmount
        '
        Me.txtAmount.BackColor = System.Drawing.Color.LightCyan
        Me.txtAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.ForeColor = System.Drawing.Color.Blue
        Me.txtAmount.Location = New System.Drawing.Point(284, 109)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(80, 27)
        Me.txtAmount.TabIndex = 3
        Me.txtAmount.Text = "0"
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFrom
        '
        Me.txtFrom.BackColor = System.Drawing.Color.LightCyan
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtFrom.Location = New System.Drawing.Point(284, 147)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(80, 27)
        Me.txtFrom.TabIndex = 4
        Me.txtFrom.Text = "1"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(125, 218)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(153, 23)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Order by    :"
        '
        'txtOrder
        '
        Me.txtOrder.BackColor = System.Drawing.Color.LightCyan
        Me.txtOrder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOrder.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrder.ForeColor = System.Drawing.Color.Blue
        Me.txtOrder.Location = New System.Drawing.Point(284, 218)
        Me.txtOrder.Name = "txtOrder"
        Me.txtOrder.ReadOnly = True
        Me.txtOrder.Size = New System.Drawing.Size(177, 27)
        Me.txtOrder.TabIndex = 6
        Me.txtOrder.Text = "COMPUTER NO."
        '
        'txtFormatReport
        '
        Me.txtFormatReport.BackColor = System.Drawing.Color.LightCyan
        Me.txtFormatReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormatReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormatReport.ForeColor = System.Drawing.Color.Blue
        Me.txtFormatReport.Location = New System.Drawing.Point(284, 257)
        Me.txtFormatReport.Name = "txtFormatReport"
        Me.txtFormatReport.ReadOnly = True
        Me.txtFormatReport.Size = New System.Drawing.Size(177, 27)
        Me.txtFormatReport.TabIndex = 8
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
        Me.lblTitle.Size = New System.Drawing.Size(583, 32)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "OUTSTANDING REPORT"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancelReort
        '
        Me.btnCancelReort.BackColor = System.Drawing.Color.White
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelReort.Location = New System.Drawing.Point(442, 314)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(93, 33)
        Me.btnCancelReort.TabIndex = 13
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = False
        '
        'btnPreviewReport
        '
        Me.btnPreviewReport.BackColor = System.Drawing.Color.White
        Me.btnPreviewReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPreviewReport.Location = New System.Drawing.Point(38, 314)
        Me.btnPreviewReport.Name = "btnPreviewReport"
        Me.btnPreviewReport.Size = New System.Drawing.Size(93, 33)
        Me.btnPreviewReport.TabIndex = 9
        Me.btnPreviewReport.Text = "&View"
        Me.btnPreviewReport.UseVisualStyleBackColor = False
        '
        'btnEmail
        '
        Me.btnEmail.BackColor = System.Drawing.Color.White
        Me.btnEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ForeColor = System.Drawing.Color.Blue
        Me.btnEmail.Location = New System.Drawing.Point(341, 314)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(93, 33)
        Me.btnEmail.TabIndex = 12
        Me.btnEmail.Text = "e-&Mail"
        Me.btnEmail.UseVisualStyleBackColor = False
        '
        'btnExcel
        '
        Me.btnExcel.BackColor = System.Drawing.Color.White
        Me.btnExcel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcel.ForeColor = System.Drawing.Color.Blue
        Me.btnExcel.Location = New System.Drawing.Point(240, 314)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(93, 33)
        Me.btnExcel.TabIndex = 11
        Me.btnExcel.Text = "&Excel"
        Me.btnExcel.UseVisualStyleBackColor = False
        '
        'btnPrintReport
        '
        Me.btnPrintReport.BackColor = System.Drawing.Color.White
        Me.btnPrintReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintReport.Location = New System.Drawing.Point(139, 314)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(93, 33)
        Me.btnPrintReport.TabIndex = 10
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(50, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(186, 23)
        Me.Label10.TabIndex = 38
        Me.Label10.Text = "Month From :"
        '
        'TxtMonthFrom
        '
        Me.TxtMonthFrom.BackColor = System.Drawing.Color.LightCyan
        Me.TxtMonthFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtMonthFrom.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMonthFrom.ForeColor = System.Drawing.Color.Blue
        Me.TxtMonthFrom.Location = New System.Drawing.Point(238, 55)
        Me.TxtMonthFrom.Name = "TxtMonthFrom"
        Me.TxtMonthFrom.Size = New System.Drawing.Size(99, 23)
        Me.TxtMonthFrom.TabIndex = 0
        Me.TxtMonthFrom.Text = "April"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(366, 55)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 23)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "To:"
        '
        'TxtMonthTo
        '
        Me.TxtMonthTo.BackColor = System.Drawing.Color.LightCyan
        Me.TxtMonthTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtMonthTo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMonthTo.ForeColor = System.Drawing.Color.Blue
        Me.TxtMonthTo.Location = New System.Drawing.Point(423, 55)
        Me.TxtMonthTo.Name = "TxtMonthTo"
        Me.TxtMonthTo.Size = New System.Drawing.Size(110, 23)
        Me.TxtMonthTo.TabIndex = 1
        Me.TxtMonthTo.Text = "May"
        '
        'WaterWorksOutStandigReportForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(585, 388)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelControlReport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "WaterWorksOutStandigReportForm"
        Me.panelControlReport.ResumeLayout(false)
        Me.panelControlReport.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents panelControlReport As System.Windows.Forms.Panel
    Friend WithEvents txtFormatReport As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnCancelReort As WelsaVel.WavesButton
    Friend WithEvents btnPreviewReport As WelsaVel.WavesButton
    Friend WithEvents btnEmail As WelsaVel.WavesButton
    Friend WithEvents btnExcel As WelsaVel.WavesButton
    Friend WithEvents btnPrintReport As WelsaVel.WavesButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtOrder As System.Windows.Forms.TextBox
    Friend WithEvents txtSign As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDC As System.Windows.Forms.TextBox
    Friend WithEvents txtOrderType As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents TxtMonthFrom As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents TxtMonthTo As TextBox
End Class
