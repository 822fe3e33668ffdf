Partial Class DailyDiscountStatementForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtPartyReport = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtRoutReport = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtAreaRerpot = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.panelControlReport = New System.Windows.Forms.Panel()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.txtReportFor = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtOther = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMrReport = New System.Windows.Forms.TextBox()
        Me.txtCityReport = New System.Windows.Forms.TextBox()
        Me.txtTotalReport = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtOrderReport = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNumberTo = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtNumberFrom = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtItemsReport = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtFormatReport = New System.Windows.Forms.TextBox()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnCancelReort = New System.Windows.Forms.Button()
        Me.btnPreviewReport = New System.Windows.Forms.Button()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelControlReport.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(49, 330)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(153, 23)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "Station     :"
        Me.Label15.Visible = False
        '
        'txtPartyReport
        '
        Me.txtPartyReport.BackColor = System.Drawing.Color.LightCyan
        Me.txtPartyReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPartyReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPartyReport.ForeColor = System.Drawing.Color.Navy
        Me.txtPartyReport.Location = New System.Drawing.Point(208, 300)
        Me.txtPartyReport.Name = "txtPartyReport"
        Me.txtPartyReport.ReadOnly = True
        Me.txtPartyReport.Size = New System.Drawing.Size(117, 27)
        Me.txtPartyReport.TabIndex = 10
        Me.txtPartyReport.Text = "All"
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(49, 300)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(153, 23)
        Me.Label37.TabIndex = 32
        Me.Label37.Text = "Party       :"
        Me.Label37.Visible = False
        '
        'txtRoutReport
        '
        Me.txtRoutReport.BackColor = System.Drawing.Color.LightCyan
        Me.txtRoutReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRoutReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoutReport.ForeColor = System.Drawing.Color.Navy
        Me.txtRoutReport.Location = New System.Drawing.Point(207, 390)
        Me.txtRoutReport.Name = "txtRoutReport"
        Me.txtRoutReport.ReadOnly = True
        Me.txtRoutReport.Size = New System.Drawing.Size(117, 27)
        Me.txtRoutReport.TabIndex = 13
        Me.txtRoutReport.Text = "All"
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(48, 390)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(153, 23)
        Me.Label44.TabIndex = 31
        Me.Label44.Text = "Rout        :"
        Me.Label44.Visible = False
        '
        'txtAreaRerpot
        '
        Me.txtAreaRerpot.BackColor = System.Drawing.Color.LightCyan
        Me.txtAreaRerpot.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAreaRerpot.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAreaRerpot.ForeColor = System.Drawing.Color.Navy
        Me.txtAreaRerpot.Location = New System.Drawing.Point(208, 360)
        Me.txtAreaRerpot.Name = "txtAreaRerpot"
        Me.txtAreaRerpot.ReadOnly = True
        Me.txtAreaRerpot.Size = New System.Drawing.Size(117, 27)
        Me.txtAreaRerpot.TabIndex = 12
        Me.txtAreaRerpot.Text = "All"
        '
        'Label49
        '
        Me.Label49.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(49, 360)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(153, 23)
        Me.Label49.TabIndex = 30
        Me.Label49.Text = "Area        :"
        Me.Label49.Visible = False
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(48, 270)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(153, 23)
        Me.Label20.TabIndex = 24
        Me.Label20.Text = "Order Total :"
        Me.Label20.Visible = False
        '
        'panelControlReport
        '
        Me.panelControlReport.BackColor = System.Drawing.Color.LightCyan
        Me.panelControlReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelControlReport.Controls.Add(Me.btnEmail)
        Me.panelControlReport.Controls.Add(Me.btnExport)
        Me.panelControlReport.Controls.Add(Me.txtReportFor)
        Me.panelControlReport.Controls.Add(Me.Label3)
        Me.panelControlReport.Controls.Add(Me.Label4)
        Me.panelControlReport.Controls.Add(Me.txtOther)
        Me.panelControlReport.Controls.Add(Me.Label1)
        Me.panelControlReport.Controls.Add(Me.txtMrReport)
        Me.panelControlReport.Controls.Add(Me.txtCityReport)
        Me.panelControlReport.Controls.Add(Me.Label15)
        Me.panelControlReport.Controls.Add(Me.txtPartyReport)
        Me.panelControlReport.Controls.Add(Me.Label37)
        Me.panelControlReport.Controls.Add(Me.txtRoutReport)
        Me.panelControlReport.Controls.Add(Me.Label44)
        Me.panelControlReport.Controls.Add(Me.txtAreaRerpot)
        Me.panelControlReport.Controls.Add(Me.Label49)
        Me.panelControlReport.Controls.Add(Me.Label20)
        Me.panelControlReport.Controls.Add(Me.txtTotalReport)
        Me.panelControlReport.Controls.Add(Me.Label19)
        Me.panelControlReport.Controls.Add(Me.txtOrderReport)
        Me.panelControlReport.Controls.Add(Me.Label5)
        Me.panelControlReport.Controls.Add(Me.txtNumberTo)
        Me.panelControlReport.Controls.Add(Me.Label10)
        Me.panelControlReport.Controls.Add(Me.txtNumberFrom)
        Me.panelControlReport.Controls.Add(Me.Label11)
        Me.panelControlReport.Controls.Add(Me.txtItemsReport)
        Me.panelControlReport.Controls.Add(Me.Label12)
        Me.panelControlReport.Controls.Add(Me.txtFormatReport)
        Me.panelControlReport.Controls.Add(Me.txtDateTo)
        Me.panelControlReport.Controls.Add(Me.Label13)
        Me.panelControlReport.Controls.Add(Me.txtDateFrom)
        Me.panelControlReport.Controls.Add(Me.Label14)
        Me.panelControlReport.Controls.Add(Me.lblTitle)
        Me.panelControlReport.Controls.Add(Me.btnCancelReort)
        Me.panelControlReport.Controls.Add(Me.btnPreviewReport)
        Me.panelControlReport.Controls.Add(Me.btnPrintReport)
        Me.panelControlReport.Controls.Add(Me.DGV)
        Me.panelControlReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelControlReport.Location = New System.Drawing.Point(0, 0)
        Me.panelControlReport.Name = "panelControlReport"
        Me.panelControlReport.Size = New System.Drawing.Size(571, 534)
        Me.panelControlReport.TabIndex = 91
        '
        'btnEmail
        '
        Me.btnEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEmail.BackColor = System.Drawing.Color.White
        Me.btnEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ForeColor = System.Drawing.Color.Blue
        Me.btnEmail.Location = New System.Drawing.Point(337, 481)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(91, 33)
        Me.btnEmail.TabIndex = 18
        Me.btnEmail.Text = "&E-mail"
        Me.btnEmail.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackColor = System.Drawing.Color.White
        Me.btnExport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.Color.Blue
        Me.btnExport.Location = New System.Drawing.Point(239, 481)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(91, 33)
        Me.btnExport.TabIndex = 17
        Me.btnExport.Text = "&Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'txtReportFor
        '
        Me.txtReportFor.BackColor = System.Drawing.Color.LightCyan
        Me.txtReportFor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReportFor.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportFor.ForeColor = System.Drawing.Color.Navy
        Me.txtReportFor.Location = New System.Drawing.Point(207, 117)
        Me.txtReportFor.Name = "txtReportFor"
        Me.txtReportFor.ReadOnly = True
        Me.txtReportFor.Size = New System.Drawing.Size(301, 27)
        Me.txtReportFor.TabIndex = 4
        Me.txtReportFor.Text = "SALE - S/R - S/W"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(48, 117)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(163, 23)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Report For  :"
        Me.Label3.Visible = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(48, 148)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(153, 23)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "Others      :"
        Me.Label4.Visible = False
        '
        'txtOther
        '
        Me.txtOther.BackColor = System.Drawing.Color.LightCyan
        Me.txtOther.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOther.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOther.ForeColor = System.Drawing.Color.Navy
        Me.txtOther.Location = New System.Drawing.Point(207, 148)
        Me.txtOther.Name = "txtOther"
        Me.txtOther.ReadOnly = True
        Me.txtOther.Size = New System.Drawing.Size(113, 27)
        Me.txtOther.TabIndex = 5
        Me.txtOther.Text = "NO"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(49, 420)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 23)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Sal.Man     :"
        Me.Label1.Visible = False
        '
        'txtMrReport
        '
        Me.txtMrReport.BackColor = System.Drawing.Color.LightCyan
        Me.txtMrReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMrReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMrReport.ForeColor = System.Drawing.Color.Navy
        Me.txtMrReport.Location = New System.Drawing.Point(208, 420)
        Me.txtMrReport.Name = "txtMrReport"
        Me.txtMrReport.ReadOnly = True
        Me.txtMrReport.Size = New System.Drawing.Size(117, 27)
        Me.txtMrReport.TabIndex = 14
        Me.txtMrReport.Text = "All"
        '
        'txtCityReport
        '
        Me.txtCityReport.BackColor = System.Drawing.Color.LightCyan
        Me.txtCityReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCityReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCityReport.ForeColor = System.Drawing.Color.Navy
        Me.txtCityReport.Location = New System.Drawing.Point(208, 330)
        Me.txtCityReport.Name = "txtCityReport"
        Me.txtCityReport.ReadOnly = True
        Me.txtCityReport.Size = New System.Drawing.Size(117, 27)
        Me.txtCityReport.TabIndex = 11
        Me.txtCityReport.Text = "All"
        '
        'txtTotalReport
        '
        Me.txtTotalReport.BackColor = System.Drawing.Color.LightCyan
        Me.txtTotalReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalReport.ForeColor = System.Drawing.Color.Navy
        Me.txtTotalReport.Location = New System.Drawing.Point(207, 270)
        Me.txtTotalReport.Name = "txtTotalReport"
        Me.txtTotalReport.ReadOnly = True
        Me.txtTotalReport.Size = New System.Drawing.Size(128, 27)
        Me.txtTotalReport.TabIndex = 9
        Me.txtTotalReport.Text = "No"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(48, 240)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(153, 23)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "Order By    :"
        Me.Label19.Visible = False
        '
        'txtOrderReport
        '
        Me.txtOrderReport.BackColor = System.Drawing.Color.LightCyan
        Me.txtOrderReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOrderReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderReport.ForeColor = System.Drawing.Color.Navy
        Me.txtOrderReport.Location = New System.Drawing.Point(207, 240)
        Me.txtOrderReport.Name = "txtOrderReport"
        Me.txtOrderReport.ReadOnly = True
        Me.txtOrderReport.Size = New System.Drawing.Size(128, 27)
        Me.txtOrderReport.TabIndex = 8
        Me.txtOrderReport.Text = "Date"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(332, 87)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 23)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "To :"
        Me.Label5.Visible = False
        '
        'txtNumberTo
        '
        Me.txtNumberTo.BackColor = System.Drawing.Color.LightCyan
        Me.txtNumberTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumberTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberTo.ForeColor = System.Drawing.Color.Navy
        Me.txtNumberTo.Location = New System.Drawing.Point(384, 87)
        Me.txtNumberTo.Name = "txtNumberTo"
        Me.txtNumberTo.Size = New System.Drawing.Size(113, 27)
        Me.txtNumberTo.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(48, 87)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 23)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Number From :"
        Me.Label10.Visible = False
        '
        'txtNumberFrom
        '
        Me.txtNumberFrom.BackColor = System.Drawing.Color.LightCyan
        Me.txtNumberFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumberFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtNumberFrom.Location = New System.Drawing.Point(207, 87)
        Me.txtNumberFrom.Name = "txtNumberFrom"
        Me.txtNumberFrom.Size = New System.Drawing.Size(113, 27)
        Me.txtNumberFrom.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(48, 179)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(153, 23)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Report Type :"
        Me.Label11.Visible = False
        '
        'txtItemsReport
        '
        Me.txtItemsReport.BackColor = System.Drawing.Color.LightCyan
        Me.txtItemsReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemsReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemsReport.ForeColor = System.Drawing.Color.Navy
        Me.txtItemsReport.Location = New System.Drawing.Point(207, 210)
        Me.txtItemsReport.Name = "txtItemsReport"
        Me.txtItemsReport.ReadOnly = True
        Me.txtItemsReport.Size = New System.Drawing.Size(128, 27)
        Me.txtItemsReport.TabIndex = 7
        Me.txtItemsReport.Text = "No"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(48, 210)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(153, 23)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "With Item   :"
        Me.Label12.Visible = False
        '
        'txtFormatReport
        '
        Me.txtFormatReport.BackColor = System.Drawing.Color.LightCyan
        Me.txtFormatReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormatReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormatReport.ForeColor = System.Drawing.Color.Navy
        Me.txtFormatReport.Location = New System.Drawing.Point(207, 179)
        Me.txtFormatReport.Name = "txtFormatReport"
        Me.txtFormatReport.ReadOnly = True
        Me.txtFormatReport.Size = New System.Drawing.Size(290, 27)
        Me.txtFormatReport.TabIndex = 6
        Me.txtFormatReport.Text = "Detail"
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.LightCyan
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.Navy
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(394, 57)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(114, 27)
        Me.txtDateTo.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(332, 57)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 23)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "To :"
        Me.Label13.Visible = False
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.LightCyan
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(207, 57)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(114, 27)
        Me.txtDateFrom.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(48, 57)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(153, 23)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Report From :"
        Me.Label14.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(569, 32)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "Controls"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancelReort
        '
        Me.btnCancelReort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelReort.BackColor = System.Drawing.Color.White
        Me.btnCancelReort.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnCancelReort.FlatAppearance.BorderSize = 2
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelReort.Location = New System.Drawing.Point(435, 481)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(91, 33)
        Me.btnCancelReort.TabIndex = 19
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = False
        '
        'btnPreviewReport
        '
        Me.btnPreviewReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPreviewReport.BackColor = System.Drawing.Color.White
        Me.btnPreviewReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPreviewReport.Location = New System.Drawing.Point(43, 481)
        Me.btnPreviewReport.Name = "btnPreviewReport"
        Me.btnPreviewReport.Size = New System.Drawing.Size(91, 33)
        Me.btnPreviewReport.TabIndex = 15
        Me.btnPreviewReport.Text = "&View"
        Me.btnPreviewReport.UseVisualStyleBackColor = False
        '
        'btnPrintReport
        '
        Me.btnPrintReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrintReport.BackColor = System.Drawing.Color.White
        Me.btnPrintReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintReport.Location = New System.Drawing.Point(141, 481)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(91, 33)
        Me.btnPrintReport.TabIndex = 16
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = False
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.ColumnHeadersVisible = False
        Me.DGV.GridColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DGV.Location = New System.Drawing.Point(11, 35)
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.RowTemplate.Height = 30
        Me.DGV.Size = New System.Drawing.Size(547, 440)
        Me.DGV.TabIndex = 39
        '
        'DailyDiscountStatementForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(571, 534)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelControlReport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "DailyDiscountStatementForm"
        Me.Text = "DiscountStatementForm"
        Me.panelControlReport.ResumeLayout(False)
        Me.panelControlReport.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label15 As Label
    Friend WithEvents txtPartyReport As TextBox
End Class
