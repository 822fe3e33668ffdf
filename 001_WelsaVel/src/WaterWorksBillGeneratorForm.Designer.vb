Partial Class WaterWorksBillGeneratorForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.panelControlReport = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TxtMonthFrom = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtMonthTo = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.txtLast2 = New System.Windows.Forms.MaskedTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtLast1 = New System.Windows.Forms.MaskedTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDistribution = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDeposite = New System.Windows.Forms.MaskedTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtMultiBy = New System.Windows.Forms.TextBox()
        Me.txtSeriesFrom = New System.Windows.Forms.TextBox()
        Me.txtDevidedBy = New System.Windows.Forms.TextBox()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtOrder = New System.Windows.Forms.TextBox()
        Me.txtDC = New System.Windows.Forms.TextBox()
        Me.TxtDontPrint = New System.Windows.Forms.TextBox()
        Me.txtFormatReport = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnCancelReort = New System.Windows.Forms.Button()
        Me.btnPreviewReport = New System.Windows.Forms.Button()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.panelControlReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(53, 373)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(153, 23)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Report Type :"
        '
        'panelControlReport
        '
        Me.panelControlReport.BackColor = System.Drawing.Color.White
        Me.panelControlReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelControlReport.Controls.Add(Me.Label10)
        Me.panelControlReport.Controls.Add(Me.TxtMonthFrom)
        Me.panelControlReport.Controls.Add(Me.Label12)
        Me.panelControlReport.Controls.Add(Me.TxtMonthTo)
        Me.panelControlReport.Controls.Add(Me.CheckBox1)
        Me.panelControlReport.Controls.Add(Me.txtLast2)
        Me.panelControlReport.Controls.Add(Me.Label4)
        Me.panelControlReport.Controls.Add(Me.txtLast1)
        Me.panelControlReport.Controls.Add(Me.Label3)
        Me.panelControlReport.Controls.Add(Me.txtDistribution)
        Me.panelControlReport.Controls.Add(Me.Label13)
        Me.panelControlReport.Controls.Add(Me.txtDeposite)
        Me.panelControlReport.Controls.Add(Me.Label14)
        Me.panelControlReport.Controls.Add(Me.Label7)
        Me.panelControlReport.Controls.Add(Me.Label8)
        Me.panelControlReport.Controls.Add(Me.Label2)
        Me.panelControlReport.Controls.Add(Me.txtMultiBy)
        Me.panelControlReport.Controls.Add(Me.txtSeriesFrom)
        Me.panelControlReport.Controls.Add(Me.txtDevidedBy)
        Me.panelControlReport.Controls.Add(Me.txtFrom)
        Me.panelControlReport.Controls.Add(Me.Label1)
        Me.panelControlReport.Controls.Add(Me.txtTo)
        Me.panelControlReport.Controls.Add(Me.Label5)
        Me.panelControlReport.Controls.Add(Me.Label6)
        Me.panelControlReport.Controls.Add(Me.Label9)
        Me.panelControlReport.Controls.Add(Me.Label11)
        Me.panelControlReport.Controls.Add(Me.txtOrder)
        Me.panelControlReport.Controls.Add(Me.txtDC)
        Me.panelControlReport.Controls.Add(Me.TxtDontPrint)
        Me.panelControlReport.Controls.Add(Me.txtFormatReport)
        Me.panelControlReport.Controls.Add(Me.lblTitle)
        Me.panelControlReport.Controls.Add(Me.btnCancelReort)
        Me.panelControlReport.Controls.Add(Me.btnPreviewReport)
        Me.panelControlReport.Controls.Add(Me.btnExcel)
        Me.panelControlReport.Controls.Add(Me.btnPrintReport)
        Me.panelControlReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelControlReport.Location = New System.Drawing.Point(0, 0)
        Me.panelControlReport.Name = "panelControlReport"
        Me.panelControlReport.Size = New System.Drawing.Size(573, 582)
        Me.panelControlReport.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(54, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(186, 23)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "Month From :"
        '
        'TxtMonthFrom
        '
        Me.TxtMonthFrom.BackColor = System.Drawing.Color.LightCyan
        Me.TxtMonthFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtMonthFrom.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMonthFrom.ForeColor = System.Drawing.Color.Blue
        Me.TxtMonthFrom.Location = New System.Drawing.Point(242, 55)
        Me.TxtMonthFrom.Name = "TxtMonthFrom"
        Me.TxtMonthFrom.Size = New System.Drawing.Size(99, 23)
        Me.TxtMonthFrom.TabIndex = 0
        Me.TxtMonthFrom.Text = "April"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(370, 55)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 23)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "To:"
        '
        'TxtMonthTo
        '
        Me.TxtMonthTo.BackColor = System.Drawing.Color.LightCyan
        Me.TxtMonthTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtMonthTo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMonthTo.ForeColor = System.Drawing.Color.Blue
        Me.TxtMonthTo.Location = New System.Drawing.Point(427, 55)
        Me.TxtMonthTo.Name = "TxtMonthTo"
        Me.TxtMonthTo.Size = New System.Drawing.Size(110, 23)
        Me.TxtMonthTo.TabIndex = 1
        Me.TxtMonthTo.Text = "May"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(36, 465)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(18, 17)
        Me.CheckBox1.TabIndex = 30
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'txtLast2
        '
        Me.txtLast2.BackColor = System.Drawing.Color.LightCyan
        Me.txtLast2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLast2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLast2.ForeColor = System.Drawing.Color.Blue
        Me.txtLast2.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtLast2.Location = New System.Drawing.Point(295, 228)
        Me.txtLast2.Mask = "00-00-00"
        Me.txtLast2.Name = "txtLast2"
        Me.txtLast2.Size = New System.Drawing.Size(130, 27)
        Me.txtLast2.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(66, 228)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(224, 23)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Last Date Cash    :"
        '
        'txtLast1
        '
        Me.txtLast1.BackColor = System.Drawing.Color.LightCyan
        Me.txtLast1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLast1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLast1.ForeColor = System.Drawing.Color.Blue
        Me.txtLast1.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtLast1.Location = New System.Drawing.Point(295, 190)
        Me.txtLast1.Mask = "00-00-00"
        Me.txtLast1.Name = "txtLast1"
        Me.txtLast1.Size = New System.Drawing.Size(130, 27)
        Me.txtLast1.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(66, 190)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(224, 23)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Last Date Cheque  :"
        '
        'txtDistribution
        '
        Me.txtDistribution.BackColor = System.Drawing.Color.LightCyan
        Me.txtDistribution.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDistribution.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDistribution.ForeColor = System.Drawing.Color.Blue
        Me.txtDistribution.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDistribution.Location = New System.Drawing.Point(295, 152)
        Me.txtDistribution.Mask = "00-00-00"
        Me.txtDistribution.Name = "txtDistribution"
        Me.txtDistribution.Size = New System.Drawing.Size(130, 27)
        Me.txtDistribution.TabIndex = 3
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(66, 152)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(224, 23)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "Distribution Date :"
        '
        'txtDeposite
        '
        Me.txtDeposite.BackColor = System.Drawing.Color.LightCyan
        Me.txtDeposite.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDeposite.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeposite.ForeColor = System.Drawing.Color.Blue
        Me.txtDeposite.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDeposite.Location = New System.Drawing.Point(293, 114)
        Me.txtDeposite.Mask = "00-00-00"
        Me.txtDeposite.Name = "txtDeposite"
        Me.txtDeposite.Size = New System.Drawing.Size(130, 27)
        Me.txtDeposite.TabIndex = 2
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(66, 114)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(224, 23)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Deposite Date     :"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(318, 417)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(153, 30)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "Multiply By :"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(53, 418)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(153, 26)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "Devided By  :"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(30, 266)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(186, 23)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Comp.No. From  :"
        '
        'txtMultiBy
        '
        Me.txtMultiBy.BackColor = System.Drawing.Color.LightCyan
        Me.txtMultiBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMultiBy.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMultiBy.ForeColor = System.Drawing.Color.Blue
        Me.txtMultiBy.Location = New System.Drawing.Point(475, 417)
        Me.txtMultiBy.Name = "txtMultiBy"
        Me.txtMultiBy.Size = New System.Drawing.Size(80, 27)
        Me.txtMultiBy.TabIndex = 13
        Me.txtMultiBy.Text = "1"
        '
        'txtSeriesFrom
        '
        Me.txtSeriesFrom.BackColor = System.Drawing.Color.LightCyan
        Me.txtSeriesFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSeriesFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeriesFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtSeriesFrom.Location = New System.Drawing.Point(480, 304)
        Me.txtSeriesFrom.Name = "txtSeriesFrom"
        Me.txtSeriesFrom.Size = New System.Drawing.Size(80, 27)
        Me.txtSeriesFrom.TabIndex = 9
        Me.txtSeriesFrom.Text = "1"
        '
        'txtDevidedBy
        '
        Me.txtDevidedBy.BackColor = System.Drawing.Color.LightCyan
        Me.txtDevidedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDevidedBy.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDevidedBy.ForeColor = System.Drawing.Color.Blue
        Me.txtDevidedBy.Location = New System.Drawing.Point(210, 418)
        Me.txtDevidedBy.Name = "txtDevidedBy"
        Me.txtDevidedBy.Size = New System.Drawing.Size(80, 27)
        Me.txtDevidedBy.TabIndex = 12
        Me.txtDevidedBy.Text = "1"
        '
        'txtFrom
        '
        Me.txtFrom.BackColor = System.Drawing.Color.LightCyan
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtFrom.Location = New System.Drawing.Point(218, 266)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(80, 27)
        Me.txtFrom.TabIndex = 6
        Me.txtFrom.Text = "1"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(346, 266)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 23)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "To :"
        '
        'txtTo
        '
        Me.txtTo.BackColor = System.Drawing.Color.LightCyan
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTo.ForeColor = System.Drawing.Color.Blue
        Me.txtTo.Location = New System.Drawing.Point(403, 266)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(77, 27)
        Me.txtTo.TabIndex = 7
        Me.txtTo.Text = "0"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(53, 304)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(153, 23)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Order By    :"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(53, 338)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(153, 23)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Print DC    :"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(53, 461)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(153, 23)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Don't Print :"
        '
        'txtOrder
        '
        Me.txtOrder.BackColor = System.Drawing.Color.LightCyan
        Me.txtOrder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOrder.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrder.ForeColor = System.Drawing.Color.Blue
        Me.txtOrder.Location = New System.Drawing.Point(212, 304)
        Me.txtOrder.Name = "txtOrder"
        Me.txtOrder.ReadOnly = True
        Me.txtOrder.Size = New System.Drawing.Size(213, 27)
        Me.txtOrder.TabIndex = 8
        Me.txtOrder.Text = "COMPUTER NO."
        '
        'txtDC
        '
        Me.txtDC.BackColor = System.Drawing.Color.LightCyan
        Me.txtDC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDC.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDC.ForeColor = System.Drawing.Color.Blue
        Me.txtDC.Location = New System.Drawing.Point(212, 338)
        Me.txtDC.Name = "txtDC"
        Me.txtDC.ReadOnly = True
        Me.txtDC.Size = New System.Drawing.Size(290, 27)
        Me.txtDC.TabIndex = 10
        Me.txtDC.Text = "NO"
        '
        'TxtDontPrint
        '
        Me.TxtDontPrint.BackColor = System.Drawing.Color.LightCyan
        Me.TxtDontPrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtDontPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDontPrint.ForeColor = System.Drawing.Color.Blue
        Me.TxtDontPrint.Location = New System.Drawing.Point(210, 461)
        Me.TxtDontPrint.Name = "TxtDontPrint"
        Me.TxtDontPrint.ReadOnly = True
        Me.TxtDontPrint.Size = New System.Drawing.Size(290, 27)
        Me.TxtDontPrint.TabIndex = 14
        Me.TxtDontPrint.Text = "OUT=0"
        '
        'txtFormatReport
        '
        Me.txtFormatReport.BackColor = System.Drawing.Color.LightCyan
        Me.txtFormatReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormatReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormatReport.ForeColor = System.Drawing.Color.Blue
        Me.txtFormatReport.Location = New System.Drawing.Point(212, 373)
        Me.txtFormatReport.Name = "txtFormatReport"
        Me.txtFormatReport.ReadOnly = True
        Me.txtFormatReport.Size = New System.Drawing.Size(290, 27)
        Me.txtFormatReport.TabIndex = 11
        Me.txtFormatReport.Text = "DOT MATRIX"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(571, 32)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "GENERATE BILLS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancelReort
        '
        Me.btnCancelReort.BackColor = System.Drawing.Color.White
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelReort.Location = New System.Drawing.Point(396, 505)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(93, 33)
        Me.btnCancelReort.TabIndex = 18
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = False
        '
        'btnPreviewReport
        '
        Me.btnPreviewReport.BackColor = System.Drawing.Color.White
        Me.btnPreviewReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPreviewReport.Location = New System.Drawing.Point(81, 505)
        Me.btnPreviewReport.Name = "btnPreviewReport"
        Me.btnPreviewReport.Size = New System.Drawing.Size(93, 33)
        Me.btnPreviewReport.TabIndex = 15
        Me.btnPreviewReport.Text = "&View"
        Me.btnPreviewReport.UseVisualStyleBackColor = False
        '
        'btnExcel
        '
        Me.btnExcel.BackColor = System.Drawing.Color.White
        Me.btnExcel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcel.ForeColor = System.Drawing.Color.Blue
        Me.btnExcel.Location = New System.Drawing.Point(291, 505)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(93, 33)
        Me.btnExcel.TabIndex = 17
        Me.btnExcel.Text = "&Excel"
        Me.btnExcel.UseVisualStyleBackColor = False
        '
        'btnPrintReport
        '
        Me.btnPrintReport.BackColor = System.Drawing.Color.White
        Me.btnPrintReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintReport.Location = New System.Drawing.Point(186, 505)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(93, 33)
        Me.btnPrintReport.TabIndex = 16
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = False
        '
        'WaterWorksBillGeneratorForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(573, 582)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelControlReport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "WaterWorksBillGeneratorForm"
        Me.panelControlReport.ResumeLayout(False)
        Me.panelControlReport.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnPrintReport As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents txtDistribution As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtDeposite As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtLast2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLast1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOrder As System.Windows.Forms.TextBox
    Friend WithEvents txtSeriesFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDC As System.Windows.Forms.TextBox
    Friend WithEvents btnExcel As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMultiBy As System.Windows.Forms.TextBox
    Friend WithEvents txtDevidedBy As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtDontPrint As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtMonthFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TxtMonthTo As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents panelControlReport As Panel
    Friend WithEvents txtFormatReport As TextBox
    Friend WithEvents lblTitle As Label
    Friend WithEvents btnCancelReort As Button
    Friend WithEvents btnPreviewReport As Button
End Class
