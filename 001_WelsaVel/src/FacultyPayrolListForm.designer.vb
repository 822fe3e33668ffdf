Partial Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtRemarkCond = New System.Windows.Forms.TextBox()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.txtRemark = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMrReport = New System.Windows.Forms.TextBox()
        Me.txtCityReport = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtPartyReport = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtRoutReport = New System.Windows.Forms.TextBox()
        Me.txtFiltCashCredit = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtFiltMr = New System.Windows.Forms.TextBox()
        Me.txtFiltCity = New System.Windows.Forms.TextBox()
        Me.panelFilter = New System.Windows.Forms.Panel()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtFiltParty = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtFiltRout = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtFiltNoTo = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtFiltNoFrom = New System.Windows.Forms.TextBox()
        Me.txtFiltArea = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtFiltDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtFiltDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.tabGraph = New System.Windows.Forms.TabPage()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cmbGraphStyle = New System.Windows.Forms.ComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtAreaRerpot = New System.Windows.Forms.TextBox()
        Me.lblTin = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblContact = New System.Windows.Forms.Label()
        Me.lblAdd3 = New System.Windows.Forms.Label()
        Me.lblAdd2 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabParty = New System.Windows.Forms.TabPage()
        Me.lblAdd1 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtTotalReport = New System.Windows.Forms.TextBox()
        Me.txtOrderReport = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtCashCreditReport = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNumberTo = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtNumberFrom = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtPrint = New System.Windows.Forms.TextBox()
        Me.cmbLabelFormat = New System.Windows.Forms.ComboBox()
        Me.txtLabelRemark = New System.Windows.Forms.TextBox()
        Me.btnLabelCancel = New System.Windows.Forms.Button()
        Me.btnLabelPrint = New System.Windows.Forms.Button()
        Me.btnLabelView = New System.Windows.Forms.Button()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtLabelNo = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtMultiPrintCopy = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtMultiPrint = New System.Windows.Forms.TextBox()
        Me.panelMultiPrint = New System.Windows.Forms.Panel()
        Me.cmbMultiPrintFomat = New System.Windows.Forms.ComboBox()
        Me.btnMultiPrintCancel = New System.Windows.Forms.Button()
        Me.btnMultiPrintOk = New System.Windows.Forms.Button()
        Me.lblMultiPrintFormatHed = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.panelLabel = New System.Windows.Forms.Panel()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.btnPrintLabel = New System.Windows.Forms.Button()
        Me.panelWait = New System.Windows.Forms.Panel()
        Me.panelMenu = New System.Windows.Forms.Panel()
        Me.btnSaveSoft = New System.Windows.Forms.Button()
        Me.btnEmailSoft = New System.Windows.Forms.Button()
        Me.btnSavePDF = New System.Windows.Forms.Button()
        Me.btnEmailPDF = New System.Windows.Forms.Button()
        Me.panelFooterLeft = New System.Windows.Forms.Panel()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.lblPrn = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblUnits = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.panelFooterRight = New System.Windows.Forms.Panel()
        Me.lblDueDays = New System.Windows.Forms.Label()
        Me.lblDueDate = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblGrno = New System.Windows.Forms.Label()
        Me.lblTransport = New System.Windows.Forms.Label()
        Me.lblOthers = New System.Windows.Forms.Label()
        Me.lblCash = New System.Windows.Forms.Label()
        Me.lblTaxPaid = New System.Windows.Forms.Label()
        Me.lblTaxable = New System.Windows.Forms.Label()
        Me.lblGrDt = New System.Windows.Forms.Label()
        Me.lblCases = New System.Windows.Forms.Label()
        Me.lblDiscount = New System.Windows.Forms.Label()
        Me.lblCredit = New System.Windows.Forms.Label()
        Me.lblExmpted = New System.Windows.Forms.Label()
        Me.lblTax = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.lblTotUnits = New System.Windows.Forms.Label()
        Me.lblTotAmount = New System.Windows.Forms.Label()
        Me.pbDetail = New System.Windows.Forms.PictureBox()
        Me.pbReport = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblEntries = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelSelectperiod = New System.Windows.Forms.Panel()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnAccept = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.txtItemsReport = New System.Windows.Forms.TextBox()
        Me.panelControlReport = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtFormatReport = New System.Windows.Forms.TextBox()
        Me.txtRepDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtRepDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnExportReport = New System.Windows.Forms.Button()
        Me.btnCancelReort = New System.Windows.Forms.Button()
        Me.btnPreviewReport = New System.Windows.Forms.Button()
        Me.panelUnits = New System.Windows.Forms.Panel()
        Me.panelDate = New System.Windows.Forms.Panel()
        Me.panelEntries = New System.Windows.Forms.Panel()
        Me.panelAmount = New System.Windows.Forms.Panel()
        Me.panelPrn = New System.Windows.Forms.Panel()
        Me.panelDelete = New System.Windows.Forms.Panel()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.btnDeleteYes = New System.Windows.Forms.Button()
        Me.btnDeleteNo = New System.Windows.Forms.Button()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.panelFilter.SuspendLayout()
        Me.tabGraph.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabParty.SuspendLayout()
        Me.panelMultiPrint.SuspendLayout()
        Me.panelLabel.SuspendLayout()
        Me.panelWait.SuspendLayout()
        Me.panelMenu.SuspendLayout()
        Me.panelFooterLeft.SuspendLayout()
        Me.panelFooterRight.SuspendLayout()
        Me.panelSearch.SuspendLayout()
        CType(Me.pbDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSelectperiod.SuspendLayout()
        Me.panelControlReport.SuspendLayout()
        Me.panelDelete.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label58
        '
        Me.Label58.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(32, 398)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(153, 23)
        Me.Label58.TabIndex = 36
        Me.Label58.Text = "In Remark   :"
        '
        'txtRemarkCond
        '
        Me.txtRemarkCond.BackColor = System.Drawing.Color.Honeydew
        Me.txtRemarkCond.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemarkCond.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemarkCond.ForeColor = System.Drawing.Color.Navy
        Me.txtRemarkCond.Location = New System.Drawing.Point(190, 398)
        Me.txtRemarkCond.Name = "txtRemarkCond"
        Me.txtRemarkCond.ReadOnly = True
        Me.txtRemarkCond.Size = New System.Drawing.Size(107, 22)
        Me.txtRemarkCond.TabIndex = 14
        Me.txtRemarkCond.Text = "Not Req."
        '
        'lblAmount
        '
        Me.lblAmount.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblAmount.Location = New System.Drawing.Point(801, 6)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(185, 23)
        Me.lblAmount.TabIndex = 20
        Me.lblAmount.Text = "AMOUNT"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRemark
        '
        Me.txtRemark.BackColor = System.Drawing.Color.Honeydew
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark.ForeColor = System.Drawing.Color.Navy
        Me.txtRemark.Location = New System.Drawing.Point(304, 398)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(175, 22)
        Me.txtRemark.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(31, 370)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 23)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Sal.Man     :"
        '
        'txtMrReport
        '
        Me.txtMrReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtMrReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMrReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMrReport.ForeColor = System.Drawing.Color.Navy
        Me.txtMrReport.Location = New System.Drawing.Point(190, 370)
        Me.txtMrReport.Name = "txtMrReport"
        Me.txtMrReport.ReadOnly = True
        Me.txtMrReport.Size = New System.Drawing.Size(117, 22)
        Me.txtMrReport.TabIndex = 13
        Me.txtMrReport.Text = "All"
        '
        'txtCityReport
        '
        Me.txtCityReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtCityReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCityReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCityReport.ForeColor = System.Drawing.Color.Navy
        Me.txtCityReport.Location = New System.Drawing.Point(190, 280)
        Me.txtCityReport.Name = "txtCityReport"
        Me.txtCityReport.ReadOnly = True
        Me.txtCityReport.Size = New System.Drawing.Size(117, 22)
        Me.txtCityReport.TabIndex = 10
        Me.txtCityReport.Text = "All"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(31, 280)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(153, 23)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "Station     :"
        '
        'txtPartyReport
        '
        Me.txtPartyReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtPartyReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPartyReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPartyReport.ForeColor = System.Drawing.Color.Navy
        Me.txtPartyReport.Location = New System.Drawing.Point(190, 250)
        Me.txtPartyReport.Name = "txtPartyReport"
        Me.txtPartyReport.ReadOnly = True
        Me.txtPartyReport.Size = New System.Drawing.Size(117, 22)
        Me.txtPartyReport.TabIndex = 9
        Me.txtPartyReport.Text = "All"
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(28, 50)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(110, 23)
        Me.Label33.TabIndex = 27
        Me.Label33.Text = "City    :"
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(31, 250)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(153, 23)
        Me.Label37.TabIndex = 32
        Me.Label37.Text = "Party       :"
        '
        'txtRoutReport
        '
        Me.txtRoutReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtRoutReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRoutReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoutReport.ForeColor = System.Drawing.Color.Navy
        Me.txtRoutReport.Location = New System.Drawing.Point(189, 340)
        Me.txtRoutReport.Name = "txtRoutReport"
        Me.txtRoutReport.ReadOnly = True
        Me.txtRoutReport.Size = New System.Drawing.Size(117, 22)
        Me.txtRoutReport.TabIndex = 12
        Me.txtRoutReport.Text = "All"
        '
        'txtFiltCashCredit
        '
        Me.txtFiltCashCredit.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltCashCredit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltCashCredit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltCashCredit.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltCashCredit.Location = New System.Drawing.Point(189, 101)
        Me.txtFiltCashCredit.Name = "txtFiltCashCredit"
        Me.txtFiltCashCredit.ReadOnly = True
        Me.txtFiltCashCredit.Size = New System.Drawing.Size(128, 22)
        Me.txtFiltCashCredit.TabIndex = 4
        Me.txtFiltCashCredit.Text = "Both"
        '
        'Label53
        '
        Me.Label53.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(30, 101)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(153, 23)
        Me.Label53.TabIndex = 24
        Me.Label53.Text = "Cash/Credit :"
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(30, 256)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(153, 23)
        Me.Label38.TabIndex = 22
        Me.Label38.Text = "Sal.Man     :"
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(28, 27)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(110, 23)
        Me.Label30.TabIndex = 26
        Me.Label30.Text = "        :"
        '
        'txtFiltMr
        '
        Me.txtFiltMr.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltMr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltMr.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltMr.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltMr.Location = New System.Drawing.Point(189, 256)
        Me.txtFiltMr.Name = "txtFiltMr"
        Me.txtFiltMr.ReadOnly = True
        Me.txtFiltMr.Size = New System.Drawing.Size(117, 22)
        Me.txtFiltMr.TabIndex = 9
        Me.txtFiltMr.Text = "All"
        '
        'txtFiltCity
        '
        Me.txtFiltCity.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltCity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltCity.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltCity.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltCity.Location = New System.Drawing.Point(189, 161)
        Me.txtFiltCity.Name = "txtFiltCity"
        Me.txtFiltCity.ReadOnly = True
        Me.txtFiltCity.Size = New System.Drawing.Size(117, 22)
        Me.txtFiltCity.TabIndex = 6
        Me.txtFiltCity.Text = "All"
        '
        'panelFilter
        '
        Me.panelFilter.BackColor = System.Drawing.Color.AntiqueWhite
        Me.panelFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFilter.Controls.Add(Me.txtFiltCashCredit)
        Me.panelFilter.Controls.Add(Me.Label53)
        Me.panelFilter.Controls.Add(Me.Label38)
        Me.panelFilter.Controls.Add(Me.txtFiltMr)
        Me.panelFilter.Controls.Add(Me.txtFiltCity)
        Me.panelFilter.Controls.Add(Me.Label39)
        Me.panelFilter.Controls.Add(Me.txtFiltParty)
        Me.panelFilter.Controls.Add(Me.Label40)
        Me.panelFilter.Controls.Add(Me.txtFiltRout)
        Me.panelFilter.Controls.Add(Me.Label41)
        Me.panelFilter.Controls.Add(Me.Label42)
        Me.panelFilter.Controls.Add(Me.txtFiltNoTo)
        Me.panelFilter.Controls.Add(Me.Label43)
        Me.panelFilter.Controls.Add(Me.txtFiltNoFrom)
        Me.panelFilter.Controls.Add(Me.txtFiltArea)
        Me.panelFilter.Controls.Add(Me.Label45)
        Me.panelFilter.Controls.Add(Me.txtFiltDateTo)
        Me.panelFilter.Controls.Add(Me.Label46)
        Me.panelFilter.Controls.Add(Me.txtFiltDateFrom)
        Me.panelFilter.Controls.Add(Me.Label47)
        Me.panelFilter.Controls.Add(Me.Label48)
        Me.panelFilter.Location = New System.Drawing.Point(19, 126)
        Me.panelFilter.Name = "panelFilter"
        Me.panelFilter.Size = New System.Drawing.Size(475, 294)
        Me.panelFilter.TabIndex = 113
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(30, 161)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(153, 23)
        Me.Label39.TabIndex = 21
        Me.Label39.Text = "Station     :"
        '
        'txtFiltParty
        '
        Me.txtFiltParty.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltParty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltParty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltParty.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltParty.Location = New System.Drawing.Point(189, 130)
        Me.txtFiltParty.Name = "txtFiltParty"
        Me.txtFiltParty.ReadOnly = True
        Me.txtFiltParty.Size = New System.Drawing.Size(117, 22)
        Me.txtFiltParty.TabIndex = 5
        Me.txtFiltParty.Text = "All"
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(30, 130)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(153, 23)
        Me.Label40.TabIndex = 19
        Me.Label40.Text = "Party       :"
        '
        'txtFiltRout
        '
        Me.txtFiltRout.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltRout.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltRout.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltRout.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltRout.Location = New System.Drawing.Point(188, 223)
        Me.txtFiltRout.Name = "txtFiltRout"
        Me.txtFiltRout.ReadOnly = True
        Me.txtFiltRout.Size = New System.Drawing.Size(117, 22)
        Me.txtFiltRout.TabIndex = 8
        Me.txtFiltRout.Text = "All"
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(29, 223)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(153, 23)
        Me.Label41.TabIndex = 17
        Me.Label41.Text = "Rout        :"
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(314, 71)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(54, 23)
        Me.Label42.TabIndex = 16
        Me.Label42.Text = "To :"
        '
        'txtFiltNoTo
        '
        Me.txtFiltNoTo.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltNoTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltNoTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltNoTo.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltNoTo.Location = New System.Drawing.Point(366, 71)
        Me.txtFiltNoTo.Name = "txtFiltNoTo"
        Me.txtFiltNoTo.Size = New System.Drawing.Size(113, 22)
        Me.txtFiltNoTo.TabIndex = 3
        '
        'Label43
        '
        Me.Label43.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(30, 71)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(153, 23)
        Me.Label43.TabIndex = 13
        Me.Label43.Text = "Number From :"
        '
        'txtFiltNoFrom
        '
        Me.txtFiltNoFrom.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltNoFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltNoFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltNoFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltNoFrom.Location = New System.Drawing.Point(189, 71)
        Me.txtFiltNoFrom.Name = "txtFiltNoFrom"
        Me.txtFiltNoFrom.Size = New System.Drawing.Size(113, 22)
        Me.txtFiltNoFrom.TabIndex = 2
        '
        'txtFiltArea
        '
        Me.txtFiltArea.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltArea.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltArea.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltArea.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltArea.Location = New System.Drawing.Point(189, 192)
        Me.txtFiltArea.Name = "txtFiltArea"
        Me.txtFiltArea.ReadOnly = True
        Me.txtFiltArea.Size = New System.Drawing.Size(117, 22)
        Me.txtFiltArea.TabIndex = 7
        Me.txtFiltArea.Text = "All"
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(30, 192)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(153, 23)
        Me.Label45.TabIndex = 11
        Me.Label45.Text = "Area        :"
        '
        'txtFiltDateTo
        '
        Me.txtFiltDateTo.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltDateTo.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtFiltDateTo.Location = New System.Drawing.Point(376, 40)
        Me.txtFiltDateTo.Mask = "00-00-0000"
        Me.txtFiltDateTo.Name = "txtFiltDateTo"
        Me.txtFiltDateTo.Size = New System.Drawing.Size(114, 22)
        Me.txtFiltDateTo.TabIndex = 1
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(314, 40)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(54, 23)
        Me.Label46.TabIndex = 7
        Me.Label46.Text = "To :"
        '
        'txtFiltDateFrom
        '
        Me.txtFiltDateFrom.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltDateFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtFiltDateFrom.Location = New System.Drawing.Point(189, 40)
        Me.txtFiltDateFrom.Mask = "00-00-0000"
        Me.txtFiltDateFrom.Name = "txtFiltDateFrom"
        Me.txtFiltDateFrom.Size = New System.Drawing.Size(114, 22)
        Me.txtFiltDateFrom.TabIndex = 0
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(30, 40)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(163, 23)
        Me.Label47.TabIndex = 5
        Me.Label47.Text = "Date From   :"
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label48.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.White
        Me.Label48.Location = New System.Drawing.Point(22, -1)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(474, 32)
        Me.Label48.TabIndex = 4
        Me.Label48.Text = "FILTERS"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(28, 4)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(109, 23)
        Me.Label26.TabIndex = 25
        Me.Label26.Text = "Address :"
        '
        'tabGraph
        '
        Me.tabGraph.Controls.Add(Me.Chart1)
        Me.tabGraph.Location = New System.Drawing.Point(4, 27)
        Me.tabGraph.Margin = New System.Windows.Forms.Padding(0)
        Me.tabGraph.Name = "tabGraph"
        Me.tabGraph.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGraph.Size = New System.Drawing.Size(553, 169)
        Me.tabGraph.TabIndex = 1
        Me.tabGraph.Text = "GRAPH"
        Me.tabGraph.UseVisualStyleBackColor = True
        '
        'Chart1
        '
        Me.Chart1.BorderlineWidth = 0
        ChartArea5.Area3DStyle.Inclination = 90
        ChartArea5.Area3DStyle.Rotation = 10
        ChartArea5.Area3DStyle.WallWidth = 20
        ChartArea5.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea5)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart1.Location = New System.Drawing.Point(3, 3)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Me.Chart1.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.Red}
        Me.Chart1.Size = New System.Drawing.Size(547, 163)
        Me.Chart1.TabIndex = 0
        Me.Chart1.Text = "Chart1"
        '
        'cmbGraphStyle
        '
        Me.cmbGraphStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGraphStyle.Font = New System.Drawing.Font("Arial Rounded MT Bold", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGraphStyle.FormattingEnabled = True
        Me.cmbGraphStyle.Items.AddRange(New Object() {"2D", "3D"})
        Me.cmbGraphStyle.Location = New System.Drawing.Point(39, 372)
        Me.cmbGraphStyle.Name = "cmbGraphStyle"
        Me.cmbGraphStyle.Size = New System.Drawing.Size(41, 20)
        Me.cmbGraphStyle.TabIndex = 98
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(30, 340)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(153, 23)
        Me.Label44.TabIndex = 31
        Me.Label44.Text = "Rout        :"
        '
        'txtAreaRerpot
        '
        Me.txtAreaRerpot.BackColor = System.Drawing.Color.Honeydew
        Me.txtAreaRerpot.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAreaRerpot.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAreaRerpot.ForeColor = System.Drawing.Color.Navy
        Me.txtAreaRerpot.Location = New System.Drawing.Point(190, 310)
        Me.txtAreaRerpot.Name = "txtAreaRerpot"
        Me.txtAreaRerpot.ReadOnly = True
        Me.txtAreaRerpot.Size = New System.Drawing.Size(117, 22)
        Me.txtAreaRerpot.TabIndex = 11
        Me.txtAreaRerpot.Text = "All"
        '
        'lblTin
        '
        Me.lblTin.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTin.ForeColor = System.Drawing.Color.Navy
        Me.lblTin.Location = New System.Drawing.Point(132, 119)
        Me.lblTin.Name = "lblTin"
        Me.lblTin.Size = New System.Drawing.Size(430, 23)
        Me.lblTin.TabIndex = 36
        '
        'lblPhone
        '
        Me.lblPhone.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.ForeColor = System.Drawing.Color.Navy
        Me.lblPhone.Location = New System.Drawing.Point(132, 96)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(430, 23)
        Me.lblPhone.TabIndex = 35
        '
        'lblContact
        '
        Me.lblContact.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContact.ForeColor = System.Drawing.Color.Navy
        Me.lblContact.Location = New System.Drawing.Point(132, 73)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(430, 23)
        Me.lblContact.TabIndex = 34
        '
        'lblAdd3
        '
        Me.lblAdd3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd3.ForeColor = System.Drawing.Color.Navy
        Me.lblAdd3.Location = New System.Drawing.Point(132, 50)
        Me.lblAdd3.Name = "lblAdd3"
        Me.lblAdd3.Size = New System.Drawing.Size(430, 23)
        Me.lblAdd3.TabIndex = 33
        '
        'lblAdd2
        '
        Me.lblAdd2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd2.ForeColor = System.Drawing.Color.Navy
        Me.lblAdd2.Location = New System.Drawing.Point(132, 27)
        Me.lblAdd2.Name = "lblAdd2"
        Me.lblAdd2.Size = New System.Drawing.Size(430, 23)
        Me.lblAdd2.TabIndex = 32
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabGraph)
        Me.TabControl1.Controls.Add(Me.tabParty)
        Me.TabControl1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(22, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(561, 200)
        Me.TabControl1.TabIndex = 0
        '
        'tabParty
        '
        Me.tabParty.Controls.Add(Me.lblTin)
        Me.tabParty.Controls.Add(Me.lblPhone)
        Me.tabParty.Controls.Add(Me.lblContact)
        Me.tabParty.Controls.Add(Me.lblAdd3)
        Me.tabParty.Controls.Add(Me.lblAdd2)
        Me.tabParty.Controls.Add(Me.lblAdd1)
        Me.tabParty.Controls.Add(Me.Label36)
        Me.tabParty.Controls.Add(Me.Label35)
        Me.tabParty.Controls.Add(Me.Label34)
        Me.tabParty.Controls.Add(Me.Label33)
        Me.tabParty.Controls.Add(Me.Label30)
        Me.tabParty.Controls.Add(Me.Label26)
        Me.tabParty.Location = New System.Drawing.Point(4, 27)
        Me.tabParty.Name = "tabParty"
        Me.tabParty.Padding = New System.Windows.Forms.Padding(3)
        Me.tabParty.Size = New System.Drawing.Size(553, 169)
        Me.tabParty.TabIndex = 0
        Me.tabParty.Text = "PARTY DETAILS"
        Me.tabParty.UseVisualStyleBackColor = True
        '
        'lblAdd1
        '
        Me.lblAdd1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd1.ForeColor = System.Drawing.Color.Navy
        Me.lblAdd1.Location = New System.Drawing.Point(132, 4)
        Me.lblAdd1.Name = "lblAdd1"
        Me.lblAdd1.Size = New System.Drawing.Size(430, 23)
        Me.lblAdd1.TabIndex = 31
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(28, 119)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(110, 23)
        Me.Label36.TabIndex = 30
        Me.Label36.Text = "Tin     :"
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(28, 96)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(110, 23)
        Me.Label35.TabIndex = 29
        Me.Label35.Text = "Phone   :"
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(28, 73)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(110, 23)
        Me.Label34.TabIndex = 28
        Me.Label34.Text = "Contact :"
        '
        'Label49
        '
        Me.Label49.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(31, 310)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(153, 23)
        Me.Label49.TabIndex = 30
        Me.Label49.Text = "Area        :"
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(30, 220)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(153, 23)
        Me.Label20.TabIndex = 24
        Me.Label20.Text = "Order Total :"
        '
        'txtTotalReport
        '
        Me.txtTotalReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtTotalReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalReport.ForeColor = System.Drawing.Color.Navy
        Me.txtTotalReport.Location = New System.Drawing.Point(189, 220)
        Me.txtTotalReport.Name = "txtTotalReport"
        Me.txtTotalReport.ReadOnly = True
        Me.txtTotalReport.Size = New System.Drawing.Size(128, 22)
        Me.txtTotalReport.TabIndex = 8
        Me.txtTotalReport.Text = "No"
        '
        'txtOrderReport
        '
        Me.txtOrderReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtOrderReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOrderReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderReport.ForeColor = System.Drawing.Color.Navy
        Me.txtOrderReport.Location = New System.Drawing.Point(189, 190)
        Me.txtOrderReport.Name = "txtOrderReport"
        Me.txtOrderReport.ReadOnly = True
        Me.txtOrderReport.Size = New System.Drawing.Size(128, 22)
        Me.txtOrderReport.TabIndex = 7
        Me.txtOrderReport.Text = "Date"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(30, 190)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(153, 23)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "Order By    :"
        '
        'txtCashCreditReport
        '
        Me.txtCashCreditReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtCashCreditReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCashCreditReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCashCreditReport.ForeColor = System.Drawing.Color.Navy
        Me.txtCashCreditReport.Location = New System.Drawing.Point(189, 130)
        Me.txtCashCreditReport.Name = "txtCashCreditReport"
        Me.txtCashCreditReport.ReadOnly = True
        Me.txtCashCreditReport.Size = New System.Drawing.Size(128, 22)
        Me.txtCashCreditReport.TabIndex = 5
        Me.txtCashCreditReport.Text = "Both"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(30, 130)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 23)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Cash/Credit :"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(314, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 23)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "To :"
        '
        'txtNumberTo
        '
        Me.txtNumberTo.BackColor = System.Drawing.Color.Honeydew
        Me.txtNumberTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumberTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberTo.ForeColor = System.Drawing.Color.Navy
        Me.txtNumberTo.Location = New System.Drawing.Point(366, 70)
        Me.txtNumberTo.Name = "txtNumberTo"
        Me.txtNumberTo.Size = New System.Drawing.Size(113, 22)
        Me.txtNumberTo.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(30, 70)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 23)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Number From :"
        '
        'txtNumberFrom
        '
        Me.txtNumberFrom.BackColor = System.Drawing.Color.Honeydew
        Me.txtNumberFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumberFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtNumberFrom.Location = New System.Drawing.Point(189, 70)
        Me.txtNumberFrom.Name = "txtNumberFrom"
        Me.txtNumberFrom.Size = New System.Drawing.Size(113, 22)
        Me.txtNumberFrom.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(30, 100)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(153, 23)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Report Type :"
        '
        'Label52
        '
        Me.Label52.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(30, 40)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(153, 23)
        Me.Label52.TabIndex = 21
        Me.Label52.Text = "PRINT       :"
        '
        'txtPrint
        '
        Me.txtPrint.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtPrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrint.ForeColor = System.Drawing.Color.Blue
        Me.txtPrint.Location = New System.Drawing.Point(185, 40)
        Me.txtPrint.Name = "txtPrint"
        Me.txtPrint.ReadOnly = True
        Me.txtPrint.Size = New System.Drawing.Size(113, 22)
        Me.txtPrint.TabIndex = 0
        Me.txtPrint.Text = "SELECTED"
        '
        'cmbLabelFormat
        '
        Me.cmbLabelFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLabelFormat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbLabelFormat.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLabelFormat.FormattingEnabled = True
        Me.cmbLabelFormat.Location = New System.Drawing.Point(185, 67)
        Me.cmbLabelFormat.Name = "cmbLabelFormat"
        Me.cmbLabelFormat.Size = New System.Drawing.Size(242, 30)
        Me.cmbLabelFormat.TabIndex = 1
        '
        'txtLabelRemark
        '
        Me.txtLabelRemark.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtLabelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelRemark.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelRemark.Location = New System.Drawing.Point(185, 133)
        Me.txtLabelRemark.Name = "txtLabelRemark"
        Me.txtLabelRemark.Size = New System.Drawing.Size(295, 22)
        Me.txtLabelRemark.TabIndex = 3
        '
        'btnLabelCancel
        '
        Me.btnLabelCancel.BackColor = System.Drawing.Color.White
        Me.btnLabelCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLabelCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnLabelCancel.Location = New System.Drawing.Point(330, 164)
        Me.btnLabelCancel.Name = "btnLabelCancel"
        Me.btnLabelCancel.Size = New System.Drawing.Size(110, 33)
        Me.btnLabelCancel.TabIndex = 6
        Me.btnLabelCancel.Text = "&Cancel"
        Me.btnLabelCancel.UseVisualStyleBackColor = False
        '
        'btnLabelPrint
        '
        Me.btnLabelPrint.BackColor = System.Drawing.Color.White
        Me.btnLabelPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLabelPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnLabelPrint.Location = New System.Drawing.Point(203, 164)
        Me.btnLabelPrint.Name = "btnLabelPrint"
        Me.btnLabelPrint.Size = New System.Drawing.Size(110, 33)
        Me.btnLabelPrint.TabIndex = 5
        Me.btnLabelPrint.Text = "&Print"
        Me.btnLabelPrint.UseVisualStyleBackColor = False
        '
        'btnLabelView
        '
        Me.btnLabelView.BackColor = System.Drawing.Color.White
        Me.btnLabelView.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLabelView.ForeColor = System.Drawing.Color.Blue
        Me.btnLabelView.Location = New System.Drawing.Point(76, 164)
        Me.btnLabelView.Name = "btnLabelView"
        Me.btnLabelView.Size = New System.Drawing.Size(110, 33)
        Me.btnLabelView.TabIndex = 4
        Me.btnLabelView.Text = "Pre&View"
        Me.btnLabelView.UseVisualStyleBackColor = False
        '
        'Label54
        '
        Me.Label54.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(30, 133)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(153, 23)
        Me.Label54.TabIndex = 19
        Me.Label54.Text = "Remark      :"
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(30, 102)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(153, 23)
        Me.Label57.TabIndex = 13
        Me.Label57.Text = "Label No.   :"
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.Lime
        Me.Label50.Location = New System.Drawing.Point(22, 31)
        Me.Label50.Name = "Label50"
        Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label50.Size = New System.Drawing.Size(197, 47)
        Me.Label50.TabIndex = 19
        Me.Label50.Text = "Loading Transaction"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtLabelNo
        '
        Me.txtLabelNo.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtLabelNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelNo.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelNo.Location = New System.Drawing.Point(185, 102)
        Me.txtLabelNo.Name = "txtLabelNo"
        Me.txtLabelNo.Size = New System.Drawing.Size(113, 22)
        Me.txtLabelNo.TabIndex = 2
        Me.txtLabelNo.Text = "1"
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(30, 71)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(153, 23)
        Me.Label60.TabIndex = 5
        Me.Label60.Text = "Format Name :"
        '
        'Label56
        '
        Me.Label56.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(64, 75)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(153, 23)
        Me.Label56.TabIndex = 23
        Me.Label56.Text = "PRINT COPIES:"
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label61.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.White
        Me.Label61.Location = New System.Drawing.Point(22, -1)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(474, 32)
        Me.Label61.TabIndex = 4
        Me.Label61.Text = "LABEL SETTING"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMultiPrintCopy
        '
        Me.txtMultiPrintCopy.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtMultiPrintCopy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMultiPrintCopy.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMultiPrintCopy.ForeColor = System.Drawing.Color.Blue
        Me.txtMultiPrintCopy.Location = New System.Drawing.Point(219, 75)
        Me.txtMultiPrintCopy.Name = "txtMultiPrintCopy"
        Me.txtMultiPrintCopy.Size = New System.Drawing.Size(113, 22)
        Me.txtMultiPrintCopy.TabIndex = 1
        Me.txtMultiPrintCopy.Text = "1"
        '
        'Label55
        '
        Me.Label55.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(64, 46)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(153, 23)
        Me.Label55.TabIndex = 21
        Me.Label55.Text = "PRINT       :"
        '
        'txtMultiPrint
        '
        Me.txtMultiPrint.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtMultiPrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMultiPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMultiPrint.ForeColor = System.Drawing.Color.Blue
        Me.txtMultiPrint.Location = New System.Drawing.Point(219, 46)
        Me.txtMultiPrint.Name = "txtMultiPrint"
        Me.txtMultiPrint.ReadOnly = True
        Me.txtMultiPrint.Size = New System.Drawing.Size(113, 22)
        Me.txtMultiPrint.TabIndex = 0
        Me.txtMultiPrint.Text = "SELECTED"
        '
        'panelMultiPrint
        '
        Me.panelMultiPrint.BackColor = System.Drawing.Color.LemonChiffon
        Me.panelMultiPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMultiPrint.Controls.Add(Me.Label56)
        Me.panelMultiPrint.Controls.Add(Me.txtMultiPrintCopy)
        Me.panelMultiPrint.Controls.Add(Me.Label55)
        Me.panelMultiPrint.Controls.Add(Me.txtMultiPrint)
        Me.panelMultiPrint.Controls.Add(Me.cmbMultiPrintFomat)
        Me.panelMultiPrint.Controls.Add(Me.btnMultiPrintCancel)
        Me.panelMultiPrint.Controls.Add(Me.btnMultiPrintOk)
        Me.panelMultiPrint.Controls.Add(Me.lblMultiPrintFormatHed)
        Me.panelMultiPrint.Controls.Add(Me.Label62)
        Me.panelMultiPrint.Location = New System.Drawing.Point(329, 226)
        Me.panelMultiPrint.Name = "panelMultiPrint"
        Me.panelMultiPrint.Size = New System.Drawing.Size(475, 196)
        Me.panelMultiPrint.TabIndex = 117
        '
        'cmbMultiPrintFomat
        '
        Me.cmbMultiPrintFomat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMultiPrintFomat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMultiPrintFomat.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMultiPrintFomat.FormattingEnabled = True
        Me.cmbMultiPrintFomat.Location = New System.Drawing.Point(219, 100)
        Me.cmbMultiPrintFomat.Name = "cmbMultiPrintFomat"
        Me.cmbMultiPrintFomat.Size = New System.Drawing.Size(242, 30)
        Me.cmbMultiPrintFomat.TabIndex = 2
        '
        'btnMultiPrintCancel
        '
        Me.btnMultiPrintCancel.BackColor = System.Drawing.Color.White
        Me.btnMultiPrintCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMultiPrintCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnMultiPrintCancel.Location = New System.Drawing.Point(267, 138)
        Me.btnMultiPrintCancel.Name = "btnMultiPrintCancel"
        Me.btnMultiPrintCancel.Size = New System.Drawing.Size(110, 33)
        Me.btnMultiPrintCancel.TabIndex = 4
        Me.btnMultiPrintCancel.Text = "&Cancel"
        Me.btnMultiPrintCancel.UseVisualStyleBackColor = False
        '
        'btnMultiPrintOk
        '
        Me.btnMultiPrintOk.BackColor = System.Drawing.Color.White
        Me.btnMultiPrintOk.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMultiPrintOk.ForeColor = System.Drawing.Color.Blue
        Me.btnMultiPrintOk.Location = New System.Drawing.Point(140, 138)
        Me.btnMultiPrintOk.Name = "btnMultiPrintOk"
        Me.btnMultiPrintOk.Size = New System.Drawing.Size(110, 33)
        Me.btnMultiPrintOk.TabIndex = 3
        Me.btnMultiPrintOk.Text = "&Print"
        Me.btnMultiPrintOk.UseVisualStyleBackColor = False
        '
        'lblMultiPrintFormatHed
        '
        Me.lblMultiPrintFormatHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMultiPrintFormatHed.Location = New System.Drawing.Point(64, 104)
        Me.lblMultiPrintFormatHed.Name = "lblMultiPrintFormatHed"
        Me.lblMultiPrintFormatHed.Size = New System.Drawing.Size(153, 23)
        Me.lblMultiPrintFormatHed.TabIndex = 5
        Me.lblMultiPrintFormatHed.Text = "Format Name :"
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label62.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.White
        Me.Label62.Location = New System.Drawing.Point(22, -1)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(474, 32)
        Me.Label62.TabIndex = 4
        Me.Label62.Text = "MULTI PRINTING"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelLabel
        '
        Me.panelLabel.BackColor = System.Drawing.Color.LemonChiffon
        Me.panelLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLabel.Controls.Add(Me.Label52)
        Me.panelLabel.Controls.Add(Me.txtPrint)
        Me.panelLabel.Controls.Add(Me.cmbLabelFormat)
        Me.panelLabel.Controls.Add(Me.txtLabelRemark)
        Me.panelLabel.Controls.Add(Me.btnLabelCancel)
        Me.panelLabel.Controls.Add(Me.btnLabelView)
        Me.panelLabel.Controls.Add(Me.btnLabelPrint)
        Me.panelLabel.Controls.Add(Me.Label54)
        Me.panelLabel.Controls.Add(Me.Label57)
        Me.panelLabel.Controls.Add(Me.txtLabelNo)
        Me.panelLabel.Controls.Add(Me.Label60)
        Me.panelLabel.Controls.Add(Me.Label61)
        Me.panelLabel.Location = New System.Drawing.Point(44, 198)
        Me.panelLabel.Name = "panelLabel"
        Me.panelLabel.Size = New System.Drawing.Size(475, 213)
        Me.panelLabel.TabIndex = 116
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Lime
        Me.Label51.Location = New System.Drawing.Point(22, 6)
        Me.Label51.Name = "Label51"
        Me.Label51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label51.Size = New System.Drawing.Size(197, 27)
        Me.Label51.TabIndex = 18
        Me.Label51.Text = "Please Relax"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label64.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label64.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.White
        Me.Label64.Location = New System.Drawing.Point(0, 0)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(303, 32)
        Me.Label64.TabIndex = 4
        Me.Label64.Text = "Menu"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPrintLabel
        '
        Me.btnPrintLabel.BackColor = System.Drawing.Color.White
        Me.btnPrintLabel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPrintLabel.Location = New System.Drawing.Point(33, 243)
        Me.btnPrintLabel.Name = "btnPrintLabel"
        Me.btnPrintLabel.Size = New System.Drawing.Size(237, 43)
        Me.btnPrintLabel.TabIndex = 15
        Me.btnPrintLabel.Text = "Address Label"
        Me.btnPrintLabel.UseVisualStyleBackColor = False
        '
        'panelWait
        '
        Me.panelWait.BackColor = System.Drawing.Color.Green
        Me.panelWait.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelWait.Controls.Add(Me.Label50)
        Me.panelWait.Controls.Add(Me.Label51)
        Me.panelWait.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelWait.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelWait.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelWait.Location = New System.Drawing.Point(424, 290)
        Me.panelWait.Name = "panelWait"
        Me.panelWait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelWait.Size = New System.Drawing.Size(198, 84)
        Me.panelWait.TabIndex = 115
        '
        'panelMenu
        '
        Me.panelMenu.BackColor = System.Drawing.Color.GhostWhite
        Me.panelMenu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMenu.Controls.Add(Me.btnPrintLabel)
        Me.panelMenu.Controls.Add(Me.Label64)
        Me.panelMenu.Controls.Add(Me.btnSaveSoft)
        Me.panelMenu.Controls.Add(Me.btnEmailSoft)
        Me.panelMenu.Controls.Add(Me.btnSavePDF)
        Me.panelMenu.Controls.Add(Me.btnEmailPDF)
        Me.panelMenu.Location = New System.Drawing.Point(286, 108)
        Me.panelMenu.Name = "panelMenu"
        Me.panelMenu.Size = New System.Drawing.Size(305, 314)
        Me.panelMenu.TabIndex = 114
        '
        'btnSaveSoft
        '
        Me.btnSaveSoft.BackColor = System.Drawing.Color.White
        Me.btnSaveSoft.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveSoft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSaveSoft.Location = New System.Drawing.Point(33, 149)
        Me.btnSaveSoft.Name = "btnSaveSoft"
        Me.btnSaveSoft.Size = New System.Drawing.Size(237, 43)
        Me.btnSaveSoft.TabIndex = 13
        Me.btnSaveSoft.Text = "C. Course Summary  "
        Me.btnSaveSoft.UseVisualStyleBackColor = False
        '
        'btnEmailSoft
        '
        Me.btnEmailSoft.BackColor = System.Drawing.Color.White
        Me.btnEmailSoft.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmailSoft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnEmailSoft.Location = New System.Drawing.Point(33, 196)
        Me.btnEmailSoft.Name = "btnEmailSoft"
        Me.btnEmailSoft.Size = New System.Drawing.Size(237, 43)
        Me.btnEmailSoft.TabIndex = 14
        Me.btnEmailSoft.Text = "D. Course Register "
        Me.btnEmailSoft.UseVisualStyleBackColor = False
        '
        'btnSavePDF
        '
        Me.btnSavePDF.BackColor = System.Drawing.Color.White
        Me.btnSavePDF.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSavePDF.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSavePDF.Location = New System.Drawing.Point(33, 55)
        Me.btnSavePDF.Name = "btnSavePDF"
        Me.btnSavePDF.Size = New System.Drawing.Size(237, 43)
        Me.btnSavePDF.TabIndex = 11
        Me.btnSavePDF.Text = "&A. Faculty Summary "
        Me.btnSavePDF.UseVisualStyleBackColor = False
        '
        'btnEmailPDF
        '
        Me.btnEmailPDF.BackColor = System.Drawing.Color.White
        Me.btnEmailPDF.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmailPDF.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnEmailPDF.Location = New System.Drawing.Point(33, 102)
        Me.btnEmailPDF.Name = "btnEmailPDF"
        Me.btnEmailPDF.Size = New System.Drawing.Size(237, 43)
        Me.btnEmailPDF.TabIndex = 12
        Me.btnEmailPDF.Text = "B. Faculty Register"
        Me.btnEmailPDF.UseVisualStyleBackColor = False
        '
        'panelFooterLeft
        '
        Me.panelFooterLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooterLeft.Controls.Add(Me.TabControl1)
        Me.panelFooterLeft.Location = New System.Drawing.Point(10, 448)
        Me.panelFooterLeft.Name = "panelFooterLeft"
        Me.panelFooterLeft.Size = New System.Drawing.Size(561, 199)
        Me.panelFooterLeft.TabIndex = 112
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelShadow.Location = New System.Drawing.Point(501, 66)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(473, 372)
        Me.panelShadow.TabIndex = 111
        Me.panelShadow.Text = "Frame6"
        '
        'btnPrintReport
        '
        Me.btnPrintReport.BackColor = System.Drawing.Color.White
        Me.btnPrintReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintReport.Location = New System.Drawing.Point(147, 432)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(110, 33)
        Me.btnPrintReport.TabIndex = 17
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = False
        '
        'lblPrn
        '
        Me.lblPrn.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblPrn.Location = New System.Drawing.Point(1022, 6)
        Me.lblPrn.Name = "lblPrn"
        Me.lblPrn.Size = New System.Drawing.Size(49, 23)
        Me.lblPrn.TabIndex = 21
        Me.lblPrn.Text = "PRN"
        Me.lblPrn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(353, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(17, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "]"
        '
        'lblUnits
        '
        Me.lblUnits.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblUnits.Location = New System.Drawing.Point(704, 6)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(130, 23)
        Me.lblUnits.TabIndex = 18
        Me.lblUnits.Text = "UNITS"
        Me.lblUnits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(65, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(139, 17)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Find No.   :["
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSearch.Location = New System.Drawing.Point(212, 5)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(137, 17)
        Me.lblSearch.TabIndex = 5
        Me.lblSearch.Text = "Search"
        '
        'panelFooterRight
        '
        Me.panelFooterRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooterRight.Controls.Add(Me.lblDueDays)
        Me.panelFooterRight.Controls.Add(Me.lblDueDate)
        Me.panelFooterRight.Controls.Add(Me.Label31)
        Me.panelFooterRight.Controls.Add(Me.Label32)
        Me.panelFooterRight.Controls.Add(Me.lblGrno)
        Me.panelFooterRight.Controls.Add(Me.lblTransport)
        Me.panelFooterRight.Controls.Add(Me.lblOthers)
        Me.panelFooterRight.Controls.Add(Me.lblCash)
        Me.panelFooterRight.Controls.Add(Me.lblTaxPaid)
        Me.panelFooterRight.Controls.Add(Me.lblTaxable)
        Me.panelFooterRight.Controls.Add(Me.lblGrDt)
        Me.panelFooterRight.Controls.Add(Me.lblCases)
        Me.panelFooterRight.Controls.Add(Me.lblDiscount)
        Me.panelFooterRight.Controls.Add(Me.lblCredit)
        Me.panelFooterRight.Controls.Add(Me.lblExmpted)
        Me.panelFooterRight.Controls.Add(Me.lblTax)
        Me.panelFooterRight.Controls.Add(Me.Label22)
        Me.panelFooterRight.Controls.Add(Me.Label25)
        Me.panelFooterRight.Controls.Add(Me.Label27)
        Me.panelFooterRight.Controls.Add(Me.Label28)
        Me.panelFooterRight.Controls.Add(Me.Label29)
        Me.panelFooterRight.Controls.Add(Me.Label21)
        Me.panelFooterRight.Controls.Add(Me.Label17)
        Me.panelFooterRight.Controls.Add(Me.Label9)
        Me.panelFooterRight.Controls.Add(Me.Label8)
        Me.panelFooterRight.Controls.Add(Me.Label7)
        Me.panelFooterRight.Controls.Add(Me.Label6)
        Me.panelFooterRight.Location = New System.Drawing.Point(442, 452)
        Me.panelFooterRight.Name = "panelFooterRight"
        Me.panelFooterRight.Size = New System.Drawing.Size(561, 199)
        Me.panelFooterRight.TabIndex = 104
        '
        'lblDueDays
        '
        Me.lblDueDays.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDueDays.ForeColor = System.Drawing.Color.Navy
        Me.lblDueDays.Location = New System.Drawing.Point(163, 173)
        Me.lblDueDays.Name = "lblDueDays"
        Me.lblDueDays.Size = New System.Drawing.Size(131, 23)
        Me.lblDueDays.TabIndex = 52
        Me.lblDueDays.Text = "DueDays  "
        Me.lblDueDays.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDueDate
        '
        Me.lblDueDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDueDate.ForeColor = System.Drawing.Color.Navy
        Me.lblDueDate.Location = New System.Drawing.Point(443, 173)
        Me.lblDueDate.Name = "lblDueDate"
        Me.lblDueDate.Size = New System.Drawing.Size(131, 23)
        Me.lblDueDate.TabIndex = 51
        Me.lblDueDate.Text = "Due Date"
        Me.lblDueDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(300, 173)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(131, 23)
        Me.Label31.TabIndex = 50
        Me.Label31.Text = "Due Date  :"
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(29, 173)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(131, 23)
        Me.Label32.TabIndex = 49
        Me.Label32.Text = "Due Days  :"
        '
        'lblGrno
        '
        Me.lblGrno.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrno.ForeColor = System.Drawing.Color.Navy
        Me.lblGrno.Location = New System.Drawing.Point(163, 145)
        Me.lblGrno.Name = "lblGrno"
        Me.lblGrno.Size = New System.Drawing.Size(131, 23)
        Me.lblGrno.TabIndex = 48
        Me.lblGrno.Text = "G.R.No.   "
        Me.lblGrno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTransport
        '
        Me.lblTransport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransport.ForeColor = System.Drawing.Color.Navy
        Me.lblTransport.Location = New System.Drawing.Point(163, 117)
        Me.lblTransport.Name = "lblTransport"
        Me.lblTransport.Size = New System.Drawing.Size(131, 23)
        Me.lblTransport.TabIndex = 47
        Me.lblTransport.Text = "Transport"
        Me.lblTransport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOthers
        '
        Me.lblOthers.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOthers.ForeColor = System.Drawing.Color.Navy
        Me.lblOthers.Location = New System.Drawing.Point(163, 89)
        Me.lblOthers.Name = "lblOthers"
        Me.lblOthers.Size = New System.Drawing.Size(131, 23)
        Me.lblOthers.TabIndex = 46
        Me.lblOthers.Text = "Others"
        Me.lblOthers.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCash
        '
        Me.lblCash.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCash.ForeColor = System.Drawing.Color.Navy
        Me.lblCash.Location = New System.Drawing.Point(163, 61)
        Me.lblCash.Name = "lblCash"
        Me.lblCash.Size = New System.Drawing.Size(131, 23)
        Me.lblCash.TabIndex = 45
        Me.lblCash.Text = "Cash"
        Me.lblCash.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxPaid
        '
        Me.lblTaxPaid.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxPaid.ForeColor = System.Drawing.Color.Navy
        Me.lblTaxPaid.Location = New System.Drawing.Point(163, 33)
        Me.lblTaxPaid.Name = "lblTaxPaid"
        Me.lblTaxPaid.Size = New System.Drawing.Size(131, 23)
        Me.lblTaxPaid.TabIndex = 44
        Me.lblTaxPaid.Text = "TaxPaid"
        Me.lblTaxPaid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxable
        '
        Me.lblTaxable.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxable.ForeColor = System.Drawing.Color.Navy
        Me.lblTaxable.Location = New System.Drawing.Point(163, 5)
        Me.lblTaxable.Name = "lblTaxable"
        Me.lblTaxable.Size = New System.Drawing.Size(131, 23)
        Me.lblTaxable.TabIndex = 43
        Me.lblTaxable.Text = "Taxable"
        Me.lblTaxable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGrDt
        '
        Me.lblGrDt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrDt.ForeColor = System.Drawing.Color.Navy
        Me.lblGrDt.Location = New System.Drawing.Point(443, 145)
        Me.lblGrDt.Name = "lblGrDt"
        Me.lblGrDt.Size = New System.Drawing.Size(131, 23)
        Me.lblGrDt.TabIndex = 42
        Me.lblGrDt.Text = "G.R.Date"
        Me.lblGrDt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCases
        '
        Me.lblCases.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCases.ForeColor = System.Drawing.Color.Navy
        Me.lblCases.Location = New System.Drawing.Point(443, 117)
        Me.lblCases.Name = "lblCases"
        Me.lblCases.Size = New System.Drawing.Size(131, 23)
        Me.lblCases.TabIndex = 41
        Me.lblCases.Text = "Cases"
        Me.lblCases.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDiscount
        '
        Me.lblDiscount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiscount.ForeColor = System.Drawing.Color.Navy
        Me.lblDiscount.Location = New System.Drawing.Point(443, 89)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(131, 23)
        Me.lblDiscount.TabIndex = 40
        Me.lblDiscount.Text = "Discount"
        Me.lblDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCredit
        '
        Me.lblCredit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCredit.ForeColor = System.Drawing.Color.Navy
        Me.lblCredit.Location = New System.Drawing.Point(443, 61)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.Size = New System.Drawing.Size(131, 23)
        Me.lblCredit.TabIndex = 39
        Me.lblCredit.Text = "Credit"
        Me.lblCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblExmpted
        '
        Me.lblExmpted.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExmpted.ForeColor = System.Drawing.Color.Navy
        Me.lblExmpted.Location = New System.Drawing.Point(443, 33)
        Me.lblExmpted.Name = "lblExmpted"
        Me.lblExmpted.Size = New System.Drawing.Size(131, 23)
        Me.lblExmpted.TabIndex = 38
        Me.lblExmpted.Text = "Exmpted"
        Me.lblExmpted.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTax
        '
        Me.lblTax.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTax.ForeColor = System.Drawing.Color.Navy
        Me.lblTax.Location = New System.Drawing.Point(443, 5)
        Me.lblTax.Name = "lblTax"
        Me.lblTax.Size = New System.Drawing.Size(131, 23)
        Me.lblTax.TabIndex = 37
        Me.lblTax.Text = "Tax"
        Me.lblTax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(300, 145)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(131, 23)
        Me.Label22.TabIndex = 36
        Me.Label22.Text = "G.R.Date  :"
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(300, 117)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(131, 23)
        Me.Label25.TabIndex = 35
        Me.Label25.Text = "Cases     :"
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(300, 61)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(131, 23)
        Me.Label27.TabIndex = 33
        Me.Label27.Text = "Credit    :"
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(300, 33)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(131, 23)
        Me.Label28.TabIndex = 32
        Me.Label28.Text = "Exmpted   :"
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(300, 5)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(131, 23)
        Me.Label29.TabIndex = 31
        Me.Label29.Text = "Tax       :"
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(29, 145)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(131, 23)
        Me.Label21.TabIndex = 30
        Me.Label21.Text = "G.R.No.   :"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(29, 117)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(131, 23)
        Me.Label17.TabIndex = 29
        Me.Label17.Text = "Transport :"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(29, 89)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(131, 23)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "Other ±   :"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(29, 61)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(131, 23)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "Cash      :"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(29, 33)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(131, 23)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "TaxPaid   :"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(29, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 23)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Taxable   :"
        '
        'panelSearch
        '
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.lblTotUnits)
        Me.panelSearch.Controls.Add(Me.lblTotAmount)
        Me.panelSearch.Controls.Add(Me.pbDetail)
        Me.panelSearch.Controls.Add(Me.pbReport)
        Me.panelSearch.Controls.Add(Me.pbPrint)
        Me.panelSearch.Controls.Add(Me.Label4)
        Me.panelSearch.Controls.Add(Me.Label3)
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Location = New System.Drawing.Point(-28, 417)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(1062, 29)
        Me.panelSearch.TabIndex = 102
        '
        'lblTotUnits
        '
        Me.lblTotUnits.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblTotUnits.Location = New System.Drawing.Point(389, 2)
        Me.lblTotUnits.Name = "lblTotUnits"
        Me.lblTotUnits.Size = New System.Drawing.Size(130, 23)
        Me.lblTotUnits.TabIndex = 55
        Me.lblTotUnits.Text = "0.00"
        Me.lblTotUnits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotAmount
        '
        Me.lblTotAmount.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblTotAmount.Location = New System.Drawing.Point(486, 2)
        Me.lblTotAmount.Name = "lblTotAmount"
        Me.lblTotAmount.Size = New System.Drawing.Size(185, 23)
        Me.lblTotAmount.TabIndex = 56
        Me.lblTotAmount.Text = "0.00"
        Me.lblTotAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbDetail
        '
        Me.pbDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbDetail.Image = My.Resources.Resources.detail
        Me.pbDetail.Location = New System.Drawing.Point(958, -1)
        Me.pbDetail.Name = "pbDetail"
        Me.pbDetail.Size = New System.Drawing.Size(36, 25)
        Me.pbDetail.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbDetail.TabIndex = 54
        Me.pbDetail.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbDetail, "Detail    Ctrl+T")
        '
        'pbReport
        '
        Me.pbReport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbReport.Image = My.Resources.Resources.report1
        Me.pbReport.Location = New System.Drawing.Point(1000, -1)
        Me.pbReport.Name = "pbReport"
        Me.pbReport.Size = New System.Drawing.Size(36, 25)
        Me.pbReport.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbReport.TabIndex = 53
        Me.pbReport.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbReport, "Report   Ctrl+R")
        '
        'pbPrint
        '
        Me.pbPrint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPrint.Image = My.Resources.Resources.print_icon
        Me.pbPrint.Location = New System.Drawing.Point(1042, -1)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(36, 25)
        Me.pbPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPrint.TabIndex = 52
        Me.pbPrint.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbPrint, "Print   Ctrl+P")
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblPrn)
        Me.panelHeader.Controls.Add(Me.lblUnits)
        Me.panelHeader.Controls.Add(Me.lblNumber)
        Me.panelHeader.Controls.Add(Me.lblDate)
        Me.panelHeader.Controls.Add(Me.lblEntries)
        Me.panelHeader.Controls.Add(Me.lblAmount)
        Me.panelHeader.Location = New System.Drawing.Point(-10, 27)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1062, 40)
        Me.panelHeader.TabIndex = 103
        '
        'lblNumber
        '
        Me.lblNumber.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblNumber.Location = New System.Drawing.Point(14, 6)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(183, 23)
        Me.lblNumber.TabIndex = 16
        Me.lblNumber.Text = "NUMBER"
        Me.lblNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDate
        '
        Me.lblDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblDate.Location = New System.Drawing.Point(258, 6)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(104, 23)
        Me.lblDate.TabIndex = 17
        Me.lblDate.Text = "DATE"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEntries
        '
        Me.lblEntries.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblEntries.Location = New System.Drawing.Point(373, 6)
        Me.lblEntries.Name = "lblEntries"
        Me.lblEntries.Size = New System.Drawing.Size(183, 23)
        Me.lblEntries.TabIndex = 19
        Me.lblEntries.Text = "TOTAL ENTRIES"
        '
        'DGV
        '
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToOrderColumns = True
        Me.DGV.AllowUserToResizeColumns = False
        Me.DGV.AllowUserToResizeRows = False
        Me.DGV.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(41, 71)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(387, 83)
        Me.DGV.TabIndex = 101
        Me.DGV.Visible = False
        '
        'panelSelectperiod
        '
        Me.panelSelectperiod.BackColor = System.Drawing.Color.Linen
        Me.panelSelectperiod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSelectperiod.Controls.Add(Me.txtDateTo)
        Me.panelSelectperiod.Controls.Add(Me.txtDateFrom)
        Me.panelSelectperiod.Controls.Add(Me.btnCancel)
        Me.panelSelectperiod.Controls.Add(Me.btnAccept)
        Me.panelSelectperiod.Controls.Add(Me.Label24)
        Me.panelSelectperiod.Controls.Add(Me.Label23)
        Me.panelSelectperiod.Controls.Add(Me.Label18)
        Me.panelSelectperiod.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSelectperiod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSelectperiod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSelectperiod.Location = New System.Drawing.Point(17, 313)
        Me.panelSelectperiod.Name = "panelSelectperiod"
        Me.panelSelectperiod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSelectperiod.Size = New System.Drawing.Size(457, 141)
        Me.panelSelectperiod.TabIndex = 100
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.Linen
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(316, 48)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(121, 22)
        Me.txtDateTo.TabIndex = 1
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.Linen
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(92, 48)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(117, 22)
        Me.txtDateFrom.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.White
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnCancel.Location = New System.Drawing.Point(235, 89)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(121, 33)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnAccept
        '
        Me.btnAccept.BackColor = System.Drawing.Color.White
        Me.btnAccept.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAccept.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAccept.ForeColor = System.Drawing.Color.Blue
        Me.btnAccept.Location = New System.Drawing.Point(98, 89)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAccept.Size = New System.Drawing.Size(121, 33)
        Me.btnAccept.TabIndex = 2
        Me.btnAccept.Text = "Accept"
        Me.btnAccept.UseVisualStyleBackColor = False
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Blue
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label24.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(0, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(455, 27)
        Me.Label24.TabIndex = 19
        Me.Label24.Text = "SELECT PERIOD"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(258, 48)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(55, 22)
        Me.Label23.TabIndex = 18
        Me.Label23.Text = "To :"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(17, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(76, 22)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "From :"
        '
        'lblHeading
        '
        Me.lblHeading.BackColor = System.Drawing.Color.Blue
        Me.lblHeading.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeading.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHeading.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.ForeColor = System.Drawing.Color.White
        Me.lblHeading.Location = New System.Drawing.Point(0, 0)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeading.Size = New System.Drawing.Size(981, 27)
        Me.lblHeading.TabIndex = 99
        Me.lblHeading.Text = "Label5"
        '
        'txtItemsReport
        '
        Me.txtItemsReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtItemsReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemsReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemsReport.ForeColor = System.Drawing.Color.Navy
        Me.txtItemsReport.Location = New System.Drawing.Point(189, 160)
        Me.txtItemsReport.Name = "txtItemsReport"
        Me.txtItemsReport.ReadOnly = True
        Me.txtItemsReport.Size = New System.Drawing.Size(128, 22)
        Me.txtItemsReport.TabIndex = 6
        Me.txtItemsReport.Text = "No"
        '
        'panelControlReport
        '
        Me.panelControlReport.BackColor = System.Drawing.Color.Honeydew
        Me.panelControlReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelControlReport.Controls.Add(Me.txtRemark)
        Me.panelControlReport.Controls.Add(Me.Label58)
        Me.panelControlReport.Controls.Add(Me.txtRemarkCond)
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
        Me.panelControlReport.Controls.Add(Me.txtCashCreditReport)
        Me.panelControlReport.Controls.Add(Me.Label2)
        Me.panelControlReport.Controls.Add(Me.Label5)
        Me.panelControlReport.Controls.Add(Me.txtNumberTo)
        Me.panelControlReport.Controls.Add(Me.Label10)
        Me.panelControlReport.Controls.Add(Me.txtNumberFrom)
        Me.panelControlReport.Controls.Add(Me.Label11)
        Me.panelControlReport.Controls.Add(Me.txtItemsReport)
        Me.panelControlReport.Controls.Add(Me.Label12)
        Me.panelControlReport.Controls.Add(Me.txtFormatReport)
        Me.panelControlReport.Controls.Add(Me.txtRepDateTo)
        Me.panelControlReport.Controls.Add(Me.Label13)
        Me.panelControlReport.Controls.Add(Me.txtRepDateFrom)
        Me.panelControlReport.Controls.Add(Me.Label14)
        Me.panelControlReport.Controls.Add(Me.Label16)
        Me.panelControlReport.Controls.Add(Me.btnExportReport)
        Me.panelControlReport.Controls.Add(Me.btnCancelReort)
        Me.panelControlReport.Controls.Add(Me.btnPreviewReport)
        Me.panelControlReport.Controls.Add(Me.btnPrintReport)
        Me.panelControlReport.Location = New System.Drawing.Point(484, 71)
        Me.panelControlReport.Name = "panelControlReport"
        Me.panelControlReport.Size = New System.Drawing.Size(475, 476)
        Me.panelControlReport.TabIndex = 110
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(30, 160)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(153, 23)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "With Item   :"
        '
        'txtFormatReport
        '
        Me.txtFormatReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtFormatReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormatReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormatReport.ForeColor = System.Drawing.Color.Navy
        Me.txtFormatReport.Location = New System.Drawing.Point(189, 100)
        Me.txtFormatReport.Name = "txtFormatReport"
        Me.txtFormatReport.ReadOnly = True
        Me.txtFormatReport.Size = New System.Drawing.Size(290, 22)
        Me.txtFormatReport.TabIndex = 4
        Me.txtFormatReport.Text = "Summary"
        '
        'txtRepDateTo
        '
        Me.txtRepDateTo.BackColor = System.Drawing.Color.Honeydew
        Me.txtRepDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRepDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRepDateTo.ForeColor = System.Drawing.Color.Navy
        Me.txtRepDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtRepDateTo.Location = New System.Drawing.Point(376, 40)
        Me.txtRepDateTo.Mask = "00-00-0000"
        Me.txtRepDateTo.Name = "txtRepDateTo"
        Me.txtRepDateTo.Size = New System.Drawing.Size(114, 22)
        Me.txtRepDateTo.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(314, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 23)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "To :"
        '
        'txtRepDateFrom
        '
        Me.txtRepDateFrom.BackColor = System.Drawing.Color.Honeydew
        Me.txtRepDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRepDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRepDateFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtRepDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtRepDateFrom.Location = New System.Drawing.Point(189, 40)
        Me.txtRepDateFrom.Mask = "00-00-0000"
        Me.txtRepDateFrom.Name = "txtRepDateFrom"
        Me.txtRepDateFrom.Size = New System.Drawing.Size(114, 22)
        Me.txtRepDateFrom.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(30, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(153, 23)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Report From :"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label16.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(22, -1)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(474, 32)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "REPORT CONTROLS"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnExportReport
        '
        Me.btnExportReport.BackColor = System.Drawing.Color.White
        Me.btnExportReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportReport.ForeColor = System.Drawing.Color.Blue
        Me.btnExportReport.Location = New System.Drawing.Point(259, 432)
        Me.btnExportReport.Name = "btnExportReport"
        Me.btnExportReport.Size = New System.Drawing.Size(110, 33)
        Me.btnExportReport.TabIndex = 18
        Me.btnExportReport.Text = "&Export"
        Me.btnExportReport.UseVisualStyleBackColor = False
        '
        'btnCancelReort
        '
        Me.btnCancelReort.BackColor = System.Drawing.Color.White
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelReort.Location = New System.Drawing.Point(371, 432)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(110, 33)
        Me.btnCancelReort.TabIndex = 19
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = False
        '
        'btnPreviewReport
        '
        Me.btnPreviewReport.BackColor = System.Drawing.Color.White
        Me.btnPreviewReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPreviewReport.Location = New System.Drawing.Point(35, 432)
        Me.btnPreviewReport.Name = "btnPreviewReport"
        Me.btnPreviewReport.Size = New System.Drawing.Size(110, 33)
        Me.btnPreviewReport.TabIndex = 16
        Me.btnPreviewReport.Text = "Pre&View"
        Me.btnPreviewReport.UseVisualStyleBackColor = False
        '
        'panelUnits
        '
        Me.panelUnits.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelUnits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelUnits.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelUnits.Location = New System.Drawing.Point(552, 28)
        Me.panelUnits.Name = "panelUnits"
        Me.panelUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelUnits.Size = New System.Drawing.Size(1, 389)
        Me.panelUnits.TabIndex = 109
        '
        'panelDate
        '
        Me.panelDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelDate.Location = New System.Drawing.Point(223, 28)
        Me.panelDate.Name = "panelDate"
        Me.panelDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDate.Size = New System.Drawing.Size(1, 389)
        Me.panelDate.TabIndex = 108
        '
        'panelEntries
        '
        Me.panelEntries.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelEntries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelEntries.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelEntries.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelEntries.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelEntries.Location = New System.Drawing.Point(335, 27)
        Me.panelEntries.Name = "panelEntries"
        Me.panelEntries.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelEntries.Size = New System.Drawing.Size(1, 390)
        Me.panelEntries.TabIndex = 107
        '
        'panelAmount
        '
        Me.panelAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelAmount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelAmount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelAmount.Location = New System.Drawing.Point(827, 28)
        Me.panelAmount.Name = "panelAmount"
        Me.panelAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelAmount.Size = New System.Drawing.Size(1, 389)
        Me.panelAmount.TabIndex = 105
        '
        'panelPrn
        '
        Me.panelPrn.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelPrn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrn.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelPrn.Location = New System.Drawing.Point(994, 32)
        Me.panelPrn.Name = "panelPrn"
        Me.panelPrn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrn.Size = New System.Drawing.Size(1, 389)
        Me.panelPrn.TabIndex = 118
        '
        'panelDelete
        '
        Me.panelDelete.BackColor = System.Drawing.Color.Red
        Me.panelDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDelete.Controls.Add(Me.Label59)
        Me.panelDelete.Controls.Add(Me.Label63)
        Me.panelDelete.Controls.Add(Me.btnDeleteYes)
        Me.panelDelete.Controls.Add(Me.btnDeleteNo)
        Me.panelDelete.Controls.Add(Me.Label65)
        Me.panelDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelDelete.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelDelete.Location = New System.Drawing.Point(388, 249)
        Me.panelDelete.Name = "panelDelete"
        Me.panelDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDelete.Size = New System.Drawing.Size(205, 153)
        Me.panelDelete.TabIndex = 119
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label59.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.White
        Me.Label59.Location = New System.Drawing.Point(0, 63)
        Me.Label59.Name = "Label59"
        Me.Label59.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label59.Size = New System.Drawing.Size(203, 25)
        Me.Label59.TabIndex = 87
        Me.Label59.Text = "This Entry"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.White
        Me.Label63.Location = New System.Drawing.Point(0, 36)
        Me.Label63.Name = "Label63"
        Me.Label63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label63.Size = New System.Drawing.Size(203, 25)
        Me.Label63.TabIndex = 86
        Me.Label63.Text = "D E L E T E"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDeleteYes
        '
        Me.btnDeleteYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteYes.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteYes.ForeColor = System.Drawing.Color.Navy
        Me.btnDeleteYes.Location = New System.Drawing.Point(113, 101)
        Me.btnDeleteYes.Name = "btnDeleteYes"
        Me.btnDeleteYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteYes.Size = New System.Drawing.Size(57, 33)
        Me.btnDeleteYes.TabIndex = 85
        Me.btnDeleteYes.Text = "&Yes"
        Me.btnDeleteYes.UseVisualStyleBackColor = False
        '
        'btnDeleteNo
        '
        Me.btnDeleteNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteNo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteNo.ForeColor = System.Drawing.Color.Navy
        Me.btnDeleteNo.Location = New System.Drawing.Point(33, 101)
        Me.btnDeleteNo.Name = "btnDeleteNo"
        Me.btnDeleteNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteNo.Size = New System.Drawing.Size(57, 33)
        Me.btnDeleteNo.TabIndex = 84
        Me.btnDeleteNo.Text = "&No"
        Me.btnDeleteNo.UseVisualStyleBackColor = False
        '
        'Label65
        '
        Me.Label65.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label65.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label65.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label65.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.ForeColor = System.Drawing.Color.White
        Me.Label65.Location = New System.Drawing.Point(0, 0)
        Me.Label65.Name = "Label65"
        Me.Label65.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label65.Size = New System.Drawing.Size(203, 25)
        Me.Label65.TabIndex = 9
        Me.Label65.Text = "BE CAREFUL !"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FacultyPayrolListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(981, 651)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelDelete)
        Me.Controls.Add(Me.panelMenu)
        Me.Controls.Add(Me.panelSearch)
        Me.Controls.Add(Me.panelSelectperiod)
        Me.Controls.Add(Me.panelFilter)
        Me.Controls.Add(Me.cmbGraphStyle)
        Me.Controls.Add(Me.panelMultiPrint)
        Me.Controls.Add(Me.panelLabel)
        Me.Controls.Add(Me.panelWait)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.panelControlReport)
        Me.Controls.Add(Me.panelUnits)
        Me.Controls.Add(Me.panelDate)
        Me.Controls.Add(Me.panelEntries)
        Me.Controls.Add(Me.panelAmount)
        Me.Controls.Add(Me.panelPrn)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelFooterRight)
        Me.Controls.Add(Me.panelFooterLeft)
        Me.Controls.Add(Me.DGV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FacultyPayrolListForm"
        Me.panelFilter.ResumeLayout(False)
        Me.panelFilter.PerformLayout()
        Me.tabGraph.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabParty.ResumeLayout(False)
        Me.panelMultiPrint.ResumeLayout(False)
        Me.panelMultiPrint.PerformLayout()
        Me.panelLabel.ResumeLayout(False)
        Me.panelLabel.PerformLayout()
        Me.panelWait.ResumeLayout(False)
        Me.panelMenu.ResumeLayout(False)
        Me.panelFooterLeft.ResumeLayout(False)
        Me.panelFooterRight.ResumeLayout(False)
        Me.panelSearch.ResumeLayout(False)
        CType(Me.pbDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSelectperiod.ResumeLayout(False)
        Me.panelSelectperiod.PerformLayout()
        Me.panelControlReport.ResumeLayout(False)
        Me.panelControlReport.PerformLayout()
        Me.panelDelete.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
