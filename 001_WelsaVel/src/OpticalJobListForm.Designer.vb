Partial Class OpticalJobListForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OpticalJobListForm))
        Me.panelJobPrint = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtJobPrint = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtJobPrintCopies = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFormatNameJOB = New System.Windows.Forms.TextBox()
        Me.btnJobCardCancel = New System.Windows.Forms.Button()
        Me.btnJobCardView = New System.Windows.Forms.Button()
        Me.btnJobCardPrint = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.panelLabelSetting = New System.Windows.Forms.Panel()
        Me.txtLabelDatePrint = New System.Windows.Forms.MaskedTextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtLabelFormat = New System.Windows.Forms.TextBox()
        Me.txtLabelPrint = New System.Windows.Forms.TextBox()
        Me.txtLabelRemark = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtLabelNo = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.btnLabelCancel = New System.Windows.Forms.Button()
        Me.btnLabelPrint = New System.Windows.Forms.Button()
        Me.btNLabelPriview = New System.Windows.Forms.Button()
        Me.panelWait = New System.Windows.Forms.Panel()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.panelControlReport = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtTotalReport = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtOrderReport = New System.Windows.Forms.TextBox()
        Me.txtCityReport = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtPartyReport = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCashCreditReport = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtNumberTo = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNumberFrom = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtItemsReport = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtSalesMan = New System.Windows.Forms.TextBox()
        Me.txtFormatReport = New System.Windows.Forms.TextBox()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnExportReport = New System.Windows.Forms.Button()
        Me.btnCancelReort = New System.Windows.Forms.Button()
        Me.btnPreviewReport = New System.Windows.Forms.Button()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.panelFilters = New System.Windows.Forms.Panel()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtFilterFor = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtFilterLess = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtFilterDoctorAddress = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtFilterDoctorRef = New System.Windows.Forms.TextBox()
        Me.txtFilterPatientMobile = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtFilterPatientName = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtFilterDoctorName = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtFilterNoTo = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtFilterNoFrom = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtFilterPatientAddress = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtFilterGreater = New System.Windows.Forms.TextBox()
        Me.txtFilterDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtFilterDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.btnFilterCancel = New System.Windows.Forms.Button()
        Me.btnFilterOk = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelModTop = New System.Windows.Forms.Panel()
        Me.LblCustomerHead = New System.Windows.Forms.Label()
        Me.LblSalManHed = New System.Windows.Forms.Label()
        Me.lblStsHead = New System.Windows.Forms.Label()
        Me.lblLpHed = New System.Windows.Forms.Label()
        Me.lblJpHed = New System.Windows.Forms.Label()
        Me.lblAmountHed = New System.Windows.Forms.Label()
        Me.lblCityHed = New System.Windows.Forms.Label()
        Me.lblNameHed = New System.Windows.Forms.Label()
        Me.lblDateHed = New System.Windows.Forms.Label()
        Me.lblNoHed = New System.Windows.Forms.Label()
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.lblBookedTime = New System.Windows.Forms.Label()
        Me.pbReport = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.lblFind1 = New System.Windows.Forms.Label()
        Me.lblFind2 = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.panelLeft = New System.Windows.Forms.Panel()
        Me.lblNetAmount = New System.Windows.Forms.Label()
        Me.lblInfo4 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblInfo3 = New System.Windows.Forms.Label()
        Me.lblDelvDate = New System.Windows.Forms.Label()
        Me.lblInfo2 = New System.Windows.Forms.Label()
        Me.lblDueAmount = New System.Windows.Forms.Label()
        Me.lblInfo1 = New System.Windows.Forms.Label()
        Me.lblAdvAmount = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblInfo4Hed = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lblInfo3Hed = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblInfo2Hed = New System.Windows.Forms.Label()
        Me.lblInfo1Hed = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelJobModifyList = New System.Windows.Forms.Panel()
        Me.panelMenuPrint = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnMenuCancel = New System.Windows.Forms.Button()
        Me.btnMenuJob = New System.Windows.Forms.Button()
        Me.btnMenuLabel = New System.Windows.Forms.Button()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.LblTool = New System.Windows.Forms.Label()
        Me.LblLedgerCmd = New System.Windows.Forms.Label()
        Me.LblFindCmd = New System.Windows.Forms.Label()
        Me.LblShowAllCmd = New System.Windows.Forms.Label()
        Me.LblRefreshCmd = New System.Windows.Forms.Label()
        Me.LblModifyCmd = New System.Windows.Forms.Label()
        Me.panelJobPrint.SuspendLayout()
        Me.panelLabelSetting.SuspendLayout()
        Me.panelWait.SuspendLayout()
        Me.panelControlReport.SuspendLayout()
        Me.panelFilters.SuspendLayout()
        Me.panelModTop.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSearch.SuspendLayout()
        CType(Me.pbReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelLeft.SuspendLayout()
        Me.panelJobModifyList.SuspendLayout()
        Me.panelMenuPrint.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelJobPrint
        '
        Me.panelJobPrint.BackColor = System.Drawing.Color.PeachPuff
        Me.panelJobPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelJobPrint.Controls.Add(Me.Label13)
        Me.panelJobPrint.Controls.Add(Me.txtJobPrint)
        Me.panelJobPrint.Controls.Add(Me.Label14)
        Me.panelJobPrint.Controls.Add(Me.txtJobPrintCopies)
        Me.panelJobPrint.Controls.Add(Me.Label16)
        Me.panelJobPrint.Controls.Add(Me.txtFormatNameJOB)
        Me.panelJobPrint.Controls.Add(Me.btnJobCardCancel)
        Me.panelJobPrint.Controls.Add(Me.btnJobCardView)
        Me.panelJobPrint.Controls.Add(Me.btnJobCardPrint)
        Me.panelJobPrint.Controls.Add(Me.Label12)
        Me.panelJobPrint.Location = New System.Drawing.Point(217, 93)
        Me.panelJobPrint.Name = "panelJobPrint"
        Me.panelJobPrint.Size = New System.Drawing.Size(368, 208)
        Me.panelJobPrint.TabIndex = 96
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(33, 52)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(153, 23)
        Me.Label13.TabIndex = 106
        Me.Label13.Text = "PRINT       :"
        '
        'txtJobPrint
        '
        Me.txtJobPrint.BackColor = System.Drawing.Color.Linen
        Me.txtJobPrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtJobPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJobPrint.ForeColor = System.Drawing.Color.Blue
        Me.txtJobPrint.Location = New System.Drawing.Point(188, 52)
        Me.txtJobPrint.Name = "txtJobPrint"
        Me.txtJobPrint.ReadOnly = True
        Me.txtJobPrint.Size = New System.Drawing.Size(142, 22)
        Me.txtJobPrint.TabIndex = 0
        Me.txtJobPrint.Text = "SELECTED"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(33, 112)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(153, 23)
        Me.Label14.TabIndex = 105
        Me.Label14.Text = "Label No.   :"
        '
        'txtJobPrintCopies
        '
        Me.txtJobPrintCopies.BackColor = System.Drawing.Color.Linen
        Me.txtJobPrintCopies.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtJobPrintCopies.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJobPrintCopies.ForeColor = System.Drawing.Color.Blue
        Me.txtJobPrintCopies.Location = New System.Drawing.Point(188, 112)
        Me.txtJobPrintCopies.Name = "txtJobPrintCopies"
        Me.txtJobPrintCopies.Size = New System.Drawing.Size(142, 22)
        Me.txtJobPrintCopies.TabIndex = 2
        Me.txtJobPrintCopies.Text = "1"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(33, 82)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(153, 23)
        Me.Label16.TabIndex = 104
        Me.Label16.Text = "Format Name :"
        '
        'txtFormatNameJOB
        '
        Me.txtFormatNameJOB.AcceptsReturn = True
        Me.txtFormatNameJOB.BackColor = System.Drawing.Color.Linen
        Me.txtFormatNameJOB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormatNameJOB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFormatNameJOB.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormatNameJOB.ForeColor = System.Drawing.Color.Blue
        Me.txtFormatNameJOB.Location = New System.Drawing.Point(188, 82)
        Me.txtFormatNameJOB.MaxLength = 0
        Me.txtFormatNameJOB.Name = "txtFormatNameJOB"
        Me.txtFormatNameJOB.ReadOnly = True
        Me.txtFormatNameJOB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormatNameJOB.Size = New System.Drawing.Size(142, 22)
        Me.txtFormatNameJOB.TabIndex = 1
        '
        'btnJobCardCancel
        '
        Me.btnJobCardCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnJobCardCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnJobCardCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnJobCardCancel.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJobCardCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnJobCardCancel.Location = New System.Drawing.Point(239, 153)
        Me.btnJobCardCancel.Name = "btnJobCardCancel"
        Me.btnJobCardCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnJobCardCancel.Size = New System.Drawing.Size(98, 34)
        Me.btnJobCardCancel.TabIndex = 5
        Me.btnJobCardCancel.Text = "&Cancel"
        Me.btnJobCardCancel.UseVisualStyleBackColor = False
        '
        'btnJobCardView
        '
        Me.btnJobCardView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnJobCardView.BackColor = System.Drawing.SystemColors.Control
        Me.btnJobCardView.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnJobCardView.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJobCardView.ForeColor = System.Drawing.Color.Blue
        Me.btnJobCardView.Location = New System.Drawing.Point(29, 153)
        Me.btnJobCardView.Name = "btnJobCardView"
        Me.btnJobCardView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnJobCardView.Size = New System.Drawing.Size(98, 34)
        Me.btnJobCardView.TabIndex = 3
        Me.btnJobCardView.Text = "&View"
        Me.btnJobCardView.UseVisualStyleBackColor = False
        '
        'btnJobCardPrint
        '
        Me.btnJobCardPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnJobCardPrint.BackColor = System.Drawing.SystemColors.Control
        Me.btnJobCardPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnJobCardPrint.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJobCardPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnJobCardPrint.Location = New System.Drawing.Point(134, 153)
        Me.btnJobCardPrint.Name = "btnJobCardPrint"
        Me.btnJobCardPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnJobCardPrint.Size = New System.Drawing.Size(98, 34)
        Me.btnJobCardPrint.TabIndex = 4
        Me.btnJobCardPrint.Text = "&Print"
        Me.btnJobCardPrint.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label12.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(0, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(366, 32)
        Me.Label12.TabIndex = 98
        Me.Label12.Text = "JOB"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelLabelSetting
        '
        Me.panelLabelSetting.BackColor = System.Drawing.Color.Linen
        Me.panelLabelSetting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLabelSetting.Controls.Add(Me.txtLabelDatePrint)
        Me.panelLabelSetting.Controls.Add(Me.Label52)
        Me.panelLabelSetting.Controls.Add(Me.txtLabelFormat)
        Me.panelLabelSetting.Controls.Add(Me.txtLabelPrint)
        Me.panelLabelSetting.Controls.Add(Me.txtLabelRemark)
        Me.panelLabelSetting.Controls.Add(Me.Label10)
        Me.panelLabelSetting.Controls.Add(Me.Label54)
        Me.panelLabelSetting.Controls.Add(Me.Label57)
        Me.panelLabelSetting.Controls.Add(Me.txtLabelNo)
        Me.panelLabelSetting.Controls.Add(Me.Label60)
        Me.panelLabelSetting.Controls.Add(Me.Label61)
        Me.panelLabelSetting.Controls.Add(Me.btnLabelCancel)
        Me.panelLabelSetting.Controls.Add(Me.btnLabelPrint)
        Me.panelLabelSetting.Controls.Add(Me.btNLabelPriview)
        Me.panelLabelSetting.Location = New System.Drawing.Point(42, 225)
        Me.panelLabelSetting.Name = "panelLabelSetting"
        Me.panelLabelSetting.Size = New System.Drawing.Size(411, 244)
        Me.panelLabelSetting.TabIndex = 89
        '
        'txtLabelDatePrint
        '
        Me.txtLabelDatePrint.BackColor = System.Drawing.Color.Linen
        Me.txtLabelDatePrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelDatePrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelDatePrint.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelDatePrint.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtLabelDatePrint.Location = New System.Drawing.Point(165, 131)
        Me.txtLabelDatePrint.Mask = "00-00-0000"
        Me.txtLabelDatePrint.Name = "txtLabelDatePrint"
        Me.txtLabelDatePrint.Size = New System.Drawing.Size(134, 22)
        Me.txtLabelDatePrint.TabIndex = 3
        '
        'Label52
        '
        Me.Label52.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(10, 41)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(153, 23)
        Me.Label52.TabIndex = 101
        Me.Label52.Text = "PRINT       :"
        '
        'txtLabelFormat
        '
        Me.txtLabelFormat.BackColor = System.Drawing.Color.Linen
        Me.txtLabelFormat.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelFormat.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelFormat.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelFormat.Location = New System.Drawing.Point(166, 71)
        Me.txtLabelFormat.Name = "txtLabelFormat"
        Me.txtLabelFormat.ReadOnly = True
        Me.txtLabelFormat.Size = New System.Drawing.Size(113, 22)
        Me.txtLabelFormat.TabIndex = 1
        Me.txtLabelFormat.Text = "SELECTED"
        '
        'txtLabelPrint
        '
        Me.txtLabelPrint.BackColor = System.Drawing.Color.Linen
        Me.txtLabelPrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelPrint.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelPrint.Location = New System.Drawing.Point(165, 41)
        Me.txtLabelPrint.Name = "txtLabelPrint"
        Me.txtLabelPrint.ReadOnly = True
        Me.txtLabelPrint.Size = New System.Drawing.Size(113, 22)
        Me.txtLabelPrint.TabIndex = 0
        Me.txtLabelPrint.Text = "SELECTED"
        '
        'txtLabelRemark
        '
        Me.txtLabelRemark.BackColor = System.Drawing.Color.Linen
        Me.txtLabelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelRemark.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelRemark.Location = New System.Drawing.Point(165, 161)
        Me.txtLabelRemark.Name = "txtLabelRemark"
        Me.txtLabelRemark.Size = New System.Drawing.Size(243, 22)
        Me.txtLabelRemark.TabIndex = 4
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(10, 131)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 23)
        Me.Label10.TabIndex = 99
        Me.Label10.Text = "Print Date  :"
        '
        'Label54
        '
        Me.Label54.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(10, 161)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(153, 23)
        Me.Label54.TabIndex = 100
        Me.Label54.Text = "Remark      :"
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(10, 101)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(153, 23)
        Me.Label57.TabIndex = 98
        Me.Label57.Text = "Label No.   :"
        '
        'txtLabelNo
        '
        Me.txtLabelNo.BackColor = System.Drawing.Color.Linen
        Me.txtLabelNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelNo.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelNo.Location = New System.Drawing.Point(165, 101)
        Me.txtLabelNo.Name = "txtLabelNo"
        Me.txtLabelNo.Size = New System.Drawing.Size(113, 22)
        Me.txtLabelNo.TabIndex = 2
        Me.txtLabelNo.Text = "1"
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(10, 71)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(153, 23)
        Me.Label60.TabIndex = 97
        Me.Label60.Text = "Format Name :"
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label61.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label61.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.White
        Me.Label61.Location = New System.Drawing.Point(0, 0)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(409, 32)
        Me.Label61.TabIndex = 96
        Me.Label61.Text = "LABEL SETTING"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLabelCancel
        '
        Me.btnLabelCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnLabelCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLabelCancel.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLabelCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnLabelCancel.Location = New System.Drawing.Point(273, 200)
        Me.btnLabelCancel.Name = "btnLabelCancel"
        Me.btnLabelCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLabelCancel.Size = New System.Drawing.Size(126, 31)
        Me.btnLabelCancel.TabIndex = 7
        Me.btnLabelCancel.Text = "&Cancel"
        Me.btnLabelCancel.UseVisualStyleBackColor = False
        '
        'btnLabelPrint
        '
        Me.btnLabelPrint.BackColor = System.Drawing.SystemColors.Control
        Me.btnLabelPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLabelPrint.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLabelPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnLabelPrint.Location = New System.Drawing.Point(141, 200)
        Me.btnLabelPrint.Name = "btnLabelPrint"
        Me.btnLabelPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLabelPrint.Size = New System.Drawing.Size(126, 31)
        Me.btnLabelPrint.TabIndex = 6
        Me.btnLabelPrint.Text = "&Print"
        Me.btnLabelPrint.UseVisualStyleBackColor = False
        '
        'btNLabelPriview
        '
        Me.btNLabelPriview.BackColor = System.Drawing.SystemColors.Control
        Me.btNLabelPriview.Cursor = System.Windows.Forms.Cursors.Default
        Me.btNLabelPriview.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btNLabelPriview.ForeColor = System.Drawing.Color.Blue
        Me.btNLabelPriview.Location = New System.Drawing.Point(9, 200)
        Me.btNLabelPriview.Name = "btNLabelPriview"
        Me.btNLabelPriview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btNLabelPriview.Size = New System.Drawing.Size(126, 31)
        Me.btNLabelPriview.TabIndex = 5
        Me.btNLabelPriview.Text = "&View"
        Me.btNLabelPriview.UseVisualStyleBackColor = False
        '
        'panelWait
        '
        Me.panelWait.BackColor = System.Drawing.Color.Green
        Me.panelWait.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelWait.Controls.Add(Me.lblMsg)
        Me.panelWait.Controls.Add(Me.Label43)
        Me.panelWait.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelWait.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelWait.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelWait.Location = New System.Drawing.Point(642, 97)
        Me.panelWait.Name = "panelWait"
        Me.panelWait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelWait.Size = New System.Drawing.Size(245, 96)
        Me.panelWait.TabIndex = 81
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMsg.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMsg.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Cyan
        Me.lblMsg.Location = New System.Drawing.Point(0, 40)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg.Size = New System.Drawing.Size(243, 42)
        Me.lblMsg.TabIndex = 19
        Me.lblMsg.Text = "Loading Ledgers"
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label43.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Cyan
        Me.Label43.Location = New System.Drawing.Point(0, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label43.Size = New System.Drawing.Size(243, 40)
        Me.Label43.TabIndex = 18
        Me.Label43.Text = "Please Relax"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelControlReport
        '
        Me.panelControlReport.BackColor = System.Drawing.Color.Peru
        Me.panelControlReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelControlReport.Controls.Add(Me.Label20)
        Me.panelControlReport.Controls.Add(Me.txtTotalReport)
        Me.panelControlReport.Controls.Add(Me.Label19)
        Me.panelControlReport.Controls.Add(Me.txtOrderReport)
        Me.panelControlReport.Controls.Add(Me.txtCityReport)
        Me.panelControlReport.Controls.Add(Me.Label15)
        Me.panelControlReport.Controls.Add(Me.txtPartyReport)
        Me.panelControlReport.Controls.Add(Me.Label9)
        Me.panelControlReport.Controls.Add(Me.txtCashCreditReport)
        Me.panelControlReport.Controls.Add(Me.Label8)
        Me.panelControlReport.Controls.Add(Me.Label7)
        Me.panelControlReport.Controls.Add(Me.txtNumberTo)
        Me.panelControlReport.Controls.Add(Me.Label6)
        Me.panelControlReport.Controls.Add(Me.txtNumberFrom)
        Me.panelControlReport.Controls.Add(Me.Label17)
        Me.panelControlReport.Controls.Add(Me.Label4)
        Me.panelControlReport.Controls.Add(Me.txtItemsReport)
        Me.panelControlReport.Controls.Add(Me.Label5)
        Me.panelControlReport.Controls.Add(Me.TxtSalesMan)
        Me.panelControlReport.Controls.Add(Me.txtFormatReport)
        Me.panelControlReport.Controls.Add(Me.txtDateTo)
        Me.panelControlReport.Controls.Add(Me.Label3)
        Me.panelControlReport.Controls.Add(Me.txtDateFrom)
        Me.panelControlReport.Controls.Add(Me.Label2)
        Me.panelControlReport.Controls.Add(Me.Label1)
        Me.panelControlReport.Controls.Add(Me.btnExportReport)
        Me.panelControlReport.Controls.Add(Me.btnCancelReort)
        Me.panelControlReport.Controls.Add(Me.btnPreviewReport)
        Me.panelControlReport.Controls.Add(Me.btnPrintReport)
        Me.panelControlReport.Location = New System.Drawing.Point(499, 161)
        Me.panelControlReport.Name = "panelControlReport"
        Me.panelControlReport.Size = New System.Drawing.Size(475, 398)
        Me.panelControlReport.TabIndex = 87
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(8, 250)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(153, 23)
        Me.Label20.TabIndex = 24
        Me.Label20.Text = "Order Total :"
        '
        'txtTotalReport
        '
        Me.txtTotalReport.BackColor = System.Drawing.Color.Peru
        Me.txtTotalReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalReport.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalReport.ForeColor = System.Drawing.Color.Navy
        Me.txtTotalReport.Location = New System.Drawing.Point(167, 250)
        Me.txtTotalReport.Name = "txtTotalReport"
        Me.txtTotalReport.ReadOnly = True
        Me.txtTotalReport.Size = New System.Drawing.Size(128, 24)
        Me.txtTotalReport.TabIndex = 9
        Me.txtTotalReport.Text = "No"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 220)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(153, 23)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "Order By    :"
        '
        'txtOrderReport
        '
        Me.txtOrderReport.BackColor = System.Drawing.Color.Peru
        Me.txtOrderReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOrderReport.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderReport.ForeColor = System.Drawing.Color.Navy
        Me.txtOrderReport.Location = New System.Drawing.Point(167, 220)
        Me.txtOrderReport.Name = "txtOrderReport"
        Me.txtOrderReport.ReadOnly = True
        Me.txtOrderReport.Size = New System.Drawing.Size(128, 24)
        Me.txtOrderReport.TabIndex = 8
        Me.txtOrderReport.Text = "Date"
        '
        'txtCityReport
        '
        Me.txtCityReport.BackColor = System.Drawing.Color.Peru
        Me.txtCityReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCityReport.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCityReport.ForeColor = System.Drawing.Color.Navy
        Me.txtCityReport.Location = New System.Drawing.Point(167, 130)
        Me.txtCityReport.Name = "txtCityReport"
        Me.txtCityReport.ReadOnly = True
        Me.txtCityReport.Size = New System.Drawing.Size(128, 24)
        Me.txtCityReport.TabIndex = 5
        Me.txtCityReport.Text = "All"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 130)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(153, 23)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Station     :"
        '
        'txtPartyReport
        '
        Me.txtPartyReport.BackColor = System.Drawing.Color.Peru
        Me.txtPartyReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPartyReport.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPartyReport.ForeColor = System.Drawing.Color.Navy
        Me.txtPartyReport.Location = New System.Drawing.Point(167, 100)
        Me.txtPartyReport.Name = "txtPartyReport"
        Me.txtPartyReport.ReadOnly = True
        Me.txtPartyReport.Size = New System.Drawing.Size(128, 24)
        Me.txtPartyReport.TabIndex = 4
        Me.txtPartyReport.Text = "All"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 100)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(153, 23)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Party       :"
        '
        'txtCashCreditReport
        '
        Me.txtCashCreditReport.BackColor = System.Drawing.Color.Peru
        Me.txtCashCreditReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCashCreditReport.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCashCreditReport.ForeColor = System.Drawing.Color.Navy
        Me.txtCashCreditReport.Location = New System.Drawing.Point(166, 190)
        Me.txtCashCreditReport.Name = "txtCashCreditReport"
        Me.txtCashCreditReport.ReadOnly = True
        Me.txtCashCreditReport.Size = New System.Drawing.Size(128, 24)
        Me.txtCashCreditReport.TabIndex = 7
        Me.txtCashCreditReport.Text = "Both"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 190)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(153, 23)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Cash/Credit :"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(292, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 23)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "To :"
        '
        'txtNumberTo
        '
        Me.txtNumberTo.BackColor = System.Drawing.Color.Peru
        Me.txtNumberTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumberTo.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberTo.ForeColor = System.Drawing.Color.Navy
        Me.txtNumberTo.Location = New System.Drawing.Point(344, 70)
        Me.txtNumberTo.Name = "txtNumberTo"
        Me.txtNumberTo.Size = New System.Drawing.Size(113, 24)
        Me.txtNumberTo.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 70)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(153, 23)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Number From :"
        '
        'txtNumberFrom
        '
        Me.txtNumberFrom.BackColor = System.Drawing.Color.Peru
        Me.txtNumberFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumberFrom.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtNumberFrom.Location = New System.Drawing.Point(167, 70)
        Me.txtNumberFrom.Name = "txtNumberFrom"
        Me.txtNumberFrom.Size = New System.Drawing.Size(113, 24)
        Me.txtNumberFrom.TabIndex = 2
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(8, 313)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(153, 23)
        Me.Label17.TabIndex = 9
        Me.Label17.Text = "Sales Man   :"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 280)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(153, 23)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Report Type :"
        '
        'txtItemsReport
        '
        Me.txtItemsReport.BackColor = System.Drawing.Color.Peru
        Me.txtItemsReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemsReport.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemsReport.ForeColor = System.Drawing.Color.Navy
        Me.txtItemsReport.Location = New System.Drawing.Point(167, 160)
        Me.txtItemsReport.Name = "txtItemsReport"
        Me.txtItemsReport.ReadOnly = True
        Me.txtItemsReport.Size = New System.Drawing.Size(128, 24)
        Me.txtItemsReport.TabIndex = 6
        Me.txtItemsReport.Text = "No"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 160)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(153, 23)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "With Item   :"
        '
        'TxtSalesMan
        '
        Me.TxtSalesMan.BackColor = System.Drawing.Color.Peru
        Me.TxtSalesMan.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtSalesMan.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSalesMan.ForeColor = System.Drawing.Color.Navy
        Me.TxtSalesMan.Location = New System.Drawing.Point(167, 313)
        Me.TxtSalesMan.Name = "TxtSalesMan"
        Me.TxtSalesMan.ReadOnly = True
        Me.TxtSalesMan.Size = New System.Drawing.Size(290, 24)
        Me.TxtSalesMan.TabIndex = 11
        Me.TxtSalesMan.Text = "All"
        '
        'txtFormatReport
        '
        Me.txtFormatReport.BackColor = System.Drawing.Color.Peru
        Me.txtFormatReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormatReport.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormatReport.ForeColor = System.Drawing.Color.Navy
        Me.txtFormatReport.Location = New System.Drawing.Point(167, 280)
        Me.txtFormatReport.Name = "txtFormatReport"
        Me.txtFormatReport.ReadOnly = True
        Me.txtFormatReport.Size = New System.Drawing.Size(290, 24)
        Me.txtFormatReport.TabIndex = 10
        Me.txtFormatReport.Text = "Summery"
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.Peru
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.Navy
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(344, 40)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(114, 24)
        Me.txtDateTo.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(292, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 23)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "To :"
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.Peru
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(167, 40)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(114, 24)
        Me.txtDateFrom.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 23)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Report From :"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, -1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(474, 32)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Controls"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnExportReport
        '
        Me.btnExportReport.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportReport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnExportReport.Location = New System.Drawing.Point(237, 346)
        Me.btnExportReport.Name = "btnExportReport"
        Me.btnExportReport.Size = New System.Drawing.Size(110, 33)
        Me.btnExportReport.TabIndex = 14
        Me.btnExportReport.Text = "&Export"
        Me.btnExportReport.UseVisualStyleBackColor = True
        '
        'btnCancelReort
        '
        Me.btnCancelReort.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCancelReort.Location = New System.Drawing.Point(349, 346)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(110, 33)
        Me.btnCancelReort.TabIndex = 15
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = True
        '
        'btnPreviewReport
        '
        Me.btnPreviewReport.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewReport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPreviewReport.Location = New System.Drawing.Point(13, 346)
        Me.btnPreviewReport.Name = "btnPreviewReport"
        Me.btnPreviewReport.Size = New System.Drawing.Size(110, 33)
        Me.btnPreviewReport.TabIndex = 12
        Me.btnPreviewReport.Text = "Pre&View"
        Me.btnPreviewReport.UseVisualStyleBackColor = True
        '
        'btnPrintReport
        '
        Me.btnPrintReport.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPrintReport.Location = New System.Drawing.Point(125, 346)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(110, 33)
        Me.btnPrintReport.TabIndex = 13
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = True
        '
        'panelFilters
        '
        Me.panelFilters.BackColor = System.Drawing.Color.BurlyWood
        Me.panelFilters.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFilters.Controls.Add(Me.Label41)
        Me.panelFilters.Controls.Add(Me.txtFilterFor)
        Me.panelFilters.Controls.Add(Me.Label40)
        Me.panelFilters.Controls.Add(Me.txtFilterLess)
        Me.panelFilters.Controls.Add(Me.Label22)
        Me.panelFilters.Controls.Add(Me.txtFilterDoctorAddress)
        Me.panelFilters.Controls.Add(Me.Label23)
        Me.panelFilters.Controls.Add(Me.txtFilterDoctorRef)
        Me.panelFilters.Controls.Add(Me.txtFilterPatientMobile)
        Me.panelFilters.Controls.Add(Me.Label24)
        Me.panelFilters.Controls.Add(Me.txtFilterPatientName)
        Me.panelFilters.Controls.Add(Me.Label26)
        Me.panelFilters.Controls.Add(Me.txtFilterDoctorName)
        Me.panelFilters.Controls.Add(Me.Label32)
        Me.panelFilters.Controls.Add(Me.Label33)
        Me.panelFilters.Controls.Add(Me.txtFilterNoTo)
        Me.panelFilters.Controls.Add(Me.Label34)
        Me.panelFilters.Controls.Add(Me.txtFilterNoFrom)
        Me.panelFilters.Controls.Add(Me.Label35)
        Me.panelFilters.Controls.Add(Me.txtFilterPatientAddress)
        Me.panelFilters.Controls.Add(Me.Label36)
        Me.panelFilters.Controls.Add(Me.txtFilterGreater)
        Me.panelFilters.Controls.Add(Me.txtFilterDateTo)
        Me.panelFilters.Controls.Add(Me.Label37)
        Me.panelFilters.Controls.Add(Me.txtFilterDateFrom)
        Me.panelFilters.Controls.Add(Me.Label38)
        Me.panelFilters.Controls.Add(Me.Label39)
        Me.panelFilters.Controls.Add(Me.btnFilterCancel)
        Me.panelFilters.Controls.Add(Me.btnFilterOk)
        Me.panelFilters.Location = New System.Drawing.Point(298, 89)
        Me.panelFilters.Name = "panelFilters"
        Me.panelFilters.Size = New System.Drawing.Size(471, 431)
        Me.panelFilters.TabIndex = 95
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(8, 40)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(153, 23)
        Me.Label41.TabIndex = 29
        Me.Label41.Text = "Filter For  :"
        '
        'txtFilterFor
        '
        Me.txtFilterFor.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtFilterFor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFilterFor.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterFor.ForeColor = System.Drawing.Color.Navy
        Me.txtFilterFor.Location = New System.Drawing.Point(167, 40)
        Me.txtFilterFor.Name = "txtFilterFor"
        Me.txtFilterFor.ReadOnly = True
        Me.txtFilterFor.Size = New System.Drawing.Size(113, 22)
        Me.txtFilterFor.TabIndex = 0
        Me.txtFilterFor.Text = "ALL"
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(8, 352)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(153, 23)
        Me.Label40.TabIndex = 26
        Me.Label40.Text = "Amount   <= :"
        '
        'txtFilterLess
        '
        Me.txtFilterLess.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtFilterLess.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFilterLess.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterLess.ForeColor = System.Drawing.Color.Navy
        Me.txtFilterLess.Location = New System.Drawing.Point(167, 352)
        Me.txtFilterLess.Name = "txtFilterLess"
        Me.txtFilterLess.Size = New System.Drawing.Size(165, 22)
        Me.txtFilterLess.TabIndex = 12
        Me.txtFilterLess.Text = "0.00"
        Me.txtFilterLess.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(8, 290)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(153, 23)
        Me.Label22.TabIndex = 24
        Me.Label22.Text = "Dr. Address :"
        '
        'txtFilterDoctorAddress
        '
        Me.txtFilterDoctorAddress.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtFilterDoctorAddress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFilterDoctorAddress.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterDoctorAddress.ForeColor = System.Drawing.Color.Navy
        Me.txtFilterDoctorAddress.Location = New System.Drawing.Point(167, 290)
        Me.txtFilterDoctorAddress.Name = "txtFilterDoctorAddress"
        Me.txtFilterDoctorAddress.Size = New System.Drawing.Size(291, 22)
        Me.txtFilterDoctorAddress.TabIndex = 10
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(8, 259)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(153, 23)
        Me.Label23.TabIndex = 22
        Me.Label23.Text = "Dr. Ref.    :"
        '
        'txtFilterDoctorRef
        '
        Me.txtFilterDoctorRef.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtFilterDoctorRef.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFilterDoctorRef.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterDoctorRef.ForeColor = System.Drawing.Color.Navy
        Me.txtFilterDoctorRef.Location = New System.Drawing.Point(167, 259)
        Me.txtFilterDoctorRef.Name = "txtFilterDoctorRef"
        Me.txtFilterDoctorRef.Size = New System.Drawing.Size(291, 22)
        Me.txtFilterDoctorRef.TabIndex = 9
        '
        'txtFilterPatientMobile
        '
        Me.txtFilterPatientMobile.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtFilterPatientMobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFilterPatientMobile.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterPatientMobile.ForeColor = System.Drawing.Color.Navy
        Me.txtFilterPatientMobile.Location = New System.Drawing.Point(167, 164)
        Me.txtFilterPatientMobile.Name = "txtFilterPatientMobile"
        Me.txtFilterPatientMobile.Size = New System.Drawing.Size(291, 22)
        Me.txtFilterPatientMobile.TabIndex = 6
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(8, 164)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(153, 23)
        Me.Label24.TabIndex = 21
        Me.Label24.Text = "Pt. Mobile  :"
        '
        'txtFilterPatientName
        '
        Me.txtFilterPatientName.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtFilterPatientName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFilterPatientName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterPatientName.ForeColor = System.Drawing.Color.Navy
        Me.txtFilterPatientName.Location = New System.Drawing.Point(167, 133)
        Me.txtFilterPatientName.Name = "txtFilterPatientName"
        Me.txtFilterPatientName.Size = New System.Drawing.Size(291, 22)
        Me.txtFilterPatientName.TabIndex = 5
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(8, 133)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(153, 23)
        Me.Label26.TabIndex = 19
        Me.Label26.Text = "Pt. Name    :"
        '
        'txtFilterDoctorName
        '
        Me.txtFilterDoctorName.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtFilterDoctorName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFilterDoctorName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterDoctorName.ForeColor = System.Drawing.Color.Navy
        Me.txtFilterDoctorName.Location = New System.Drawing.Point(167, 226)
        Me.txtFilterDoctorName.Name = "txtFilterDoctorName"
        Me.txtFilterDoctorName.Size = New System.Drawing.Size(291, 22)
        Me.txtFilterDoctorName.TabIndex = 8
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(7, 226)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(153, 23)
        Me.Label32.TabIndex = 17
        Me.Label32.Text = "Dr. Name    :"
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(292, 102)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(54, 23)
        Me.Label33.TabIndex = 16
        Me.Label33.Text = "To :"
        '
        'txtFilterNoTo
        '
        Me.txtFilterNoTo.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtFilterNoTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFilterNoTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterNoTo.ForeColor = System.Drawing.Color.Navy
        Me.txtFilterNoTo.Location = New System.Drawing.Point(344, 102)
        Me.txtFilterNoTo.Name = "txtFilterNoTo"
        Me.txtFilterNoTo.Size = New System.Drawing.Size(113, 22)
        Me.txtFilterNoTo.TabIndex = 4
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(8, 102)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(153, 23)
        Me.Label34.TabIndex = 13
        Me.Label34.Text = "Number From :"
        '
        'txtFilterNoFrom
        '
        Me.txtFilterNoFrom.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtFilterNoFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFilterNoFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterNoFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtFilterNoFrom.Location = New System.Drawing.Point(167, 102)
        Me.txtFilterNoFrom.Name = "txtFilterNoFrom"
        Me.txtFilterNoFrom.Size = New System.Drawing.Size(113, 22)
        Me.txtFilterNoFrom.TabIndex = 3
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(8, 319)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(153, 23)
        Me.Label35.TabIndex = 9
        Me.Label35.Text = "Amount   >= :"
        '
        'txtFilterPatientAddress
        '
        Me.txtFilterPatientAddress.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtFilterPatientAddress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFilterPatientAddress.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterPatientAddress.ForeColor = System.Drawing.Color.Navy
        Me.txtFilterPatientAddress.Location = New System.Drawing.Point(167, 195)
        Me.txtFilterPatientAddress.Name = "txtFilterPatientAddress"
        Me.txtFilterPatientAddress.Size = New System.Drawing.Size(291, 22)
        Me.txtFilterPatientAddress.TabIndex = 7
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(8, 195)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(153, 23)
        Me.Label36.TabIndex = 11
        Me.Label36.Text = "Pt. Address :"
        '
        'txtFilterGreater
        '
        Me.txtFilterGreater.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtFilterGreater.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFilterGreater.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterGreater.ForeColor = System.Drawing.Color.Navy
        Me.txtFilterGreater.Location = New System.Drawing.Point(167, 319)
        Me.txtFilterGreater.Name = "txtFilterGreater"
        Me.txtFilterGreater.Size = New System.Drawing.Size(165, 22)
        Me.txtFilterGreater.TabIndex = 11
        Me.txtFilterGreater.Text = "0.00"
        Me.txtFilterGreater.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFilterDateTo
        '
        Me.txtFilterDateTo.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtFilterDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFilterDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterDateTo.ForeColor = System.Drawing.Color.Navy
        Me.txtFilterDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtFilterDateTo.Location = New System.Drawing.Point(344, 71)
        Me.txtFilterDateTo.Mask = "00-00-0000"
        Me.txtFilterDateTo.Name = "txtFilterDateTo"
        Me.txtFilterDateTo.Size = New System.Drawing.Size(114, 22)
        Me.txtFilterDateTo.TabIndex = 2
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(292, 71)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(54, 23)
        Me.Label37.TabIndex = 7
        Me.Label37.Text = "To :"
        '
        'txtFilterDateFrom
        '
        Me.txtFilterDateFrom.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtFilterDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFilterDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterDateFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtFilterDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtFilterDateFrom.Location = New System.Drawing.Point(167, 71)
        Me.txtFilterDateFrom.Mask = "00-00-0000"
        Me.txtFilterDateFrom.Name = "txtFilterDateFrom"
        Me.txtFilterDateFrom.Size = New System.Drawing.Size(114, 22)
        Me.txtFilterDateFrom.TabIndex = 1
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(8, 71)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(163, 23)
        Me.Label38.TabIndex = 5
        Me.Label38.Text = "Report From :"
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label39.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.White
        Me.Label39.Location = New System.Drawing.Point(0, -1)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(474, 32)
        Me.Label39.TabIndex = 4
        Me.Label39.Text = "FILTERS"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFilterCancel
        '
        Me.btnFilterCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilterCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnFilterCancel.Location = New System.Drawing.Point(261, 387)
        Me.btnFilterCancel.Name = "btnFilterCancel"
        Me.btnFilterCancel.Size = New System.Drawing.Size(110, 33)
        Me.btnFilterCancel.TabIndex = 14
        Me.btnFilterCancel.Text = "&Cancel"
        Me.btnFilterCancel.UseVisualStyleBackColor = True
        '
        'btnFilterOk
        '
        Me.btnFilterOk.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilterOk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnFilterOk.Location = New System.Drawing.Point(101, 387)
        Me.btnFilterOk.Name = "btnFilterOk"
        Me.btnFilterOk.Size = New System.Drawing.Size(110, 33)
        Me.btnFilterOk.TabIndex = 13
        Me.btnFilterOk.Text = "&Filter"
        Me.btnFilterOk.UseVisualStyleBackColor = True
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelShadow.Location = New System.Drawing.Point(602, 101)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(217, 54)
        Me.panelShadow.TabIndex = 88
        Me.panelShadow.Text = "Frame6"
        '
        'panelModTop
        '
        Me.panelModTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelModTop.Controls.Add(Me.LblCustomerHead)
        Me.panelModTop.Controls.Add(Me.LblSalManHed)
        Me.panelModTop.Controls.Add(Me.lblStsHead)
        Me.panelModTop.Controls.Add(Me.lblLpHed)
        Me.panelModTop.Controls.Add(Me.lblJpHed)
        Me.panelModTop.Controls.Add(Me.lblAmountHed)
        Me.panelModTop.Controls.Add(Me.lblCityHed)
        Me.panelModTop.Controls.Add(Me.lblNameHed)
        Me.panelModTop.Controls.Add(Me.lblDateHed)
        Me.panelModTop.Controls.Add(Me.lblNoHed)
        Me.panelModTop.Controls.Add(Me.Check1)
        Me.panelModTop.Location = New System.Drawing.Point(2, 34)
        Me.panelModTop.Name = "panelModTop"
        Me.panelModTop.Size = New System.Drawing.Size(995, 40)
        Me.panelModTop.TabIndex = 0
        '
        'LblCustomerHead
        '
        Me.LblCustomerHead.BackColor = System.Drawing.Color.Transparent
        Me.LblCustomerHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblCustomerHead.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCustomerHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblCustomerHead.Location = New System.Drawing.Point(464, 9)
        Me.LblCustomerHead.Name = "LblCustomerHead"
        Me.LblCustomerHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCustomerHead.Size = New System.Drawing.Size(138, 21)
        Me.LblCustomerHead.TabIndex = 94
        Me.LblCustomerHead.Text = "Customer"
        Me.LblCustomerHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblCustomerHead.Visible = False
        '
        'LblSalManHed
        '
        Me.LblSalManHed.BackColor = System.Drawing.Color.Transparent
        Me.LblSalManHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblSalManHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSalManHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblSalManHed.Location = New System.Drawing.Point(427, 9)
        Me.LblSalManHed.Name = "LblSalManHed"
        Me.LblSalManHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblSalManHed.Size = New System.Drawing.Size(138, 21)
        Me.LblSalManHed.TabIndex = 93
        Me.LblSalManHed.Text = "Sal.Man"
        Me.LblSalManHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblSalManHed.Visible = False
        '
        'lblStsHead
        '
        Me.lblStsHead.BackColor = System.Drawing.Color.Transparent
        Me.lblStsHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStsHead.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStsHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStsHead.Location = New System.Drawing.Point(951, 7)
        Me.lblStsHead.Name = "lblStsHead"
        Me.lblStsHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStsHead.Size = New System.Drawing.Size(43, 21)
        Me.lblStsHead.TabIndex = 92
        Me.lblStsHead.Text = "STS"
        Me.lblStsHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLpHed
        '
        Me.lblLpHed.BackColor = System.Drawing.Color.Transparent
        Me.lblLpHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLpHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLpHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLpHed.Location = New System.Drawing.Point(912, 9)
        Me.lblLpHed.Name = "lblLpHed"
        Me.lblLpHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLpHed.Size = New System.Drawing.Size(36, 21)
        Me.lblLpHed.TabIndex = 92
        Me.lblLpHed.Text = "LP"
        Me.lblLpHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblJpHed
        '
        Me.lblJpHed.BackColor = System.Drawing.Color.Transparent
        Me.lblJpHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblJpHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJpHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblJpHed.Location = New System.Drawing.Point(868, 9)
        Me.lblJpHed.Name = "lblJpHed"
        Me.lblJpHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblJpHed.Size = New System.Drawing.Size(40, 21)
        Me.lblJpHed.TabIndex = 91
        Me.lblJpHed.Text = "JP"
        Me.lblJpHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmountHed
        '
        Me.lblAmountHed.BackColor = System.Drawing.Color.Transparent
        Me.lblAmountHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAmountHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmountHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAmountHed.Location = New System.Drawing.Point(697, 9)
        Me.lblAmountHed.Name = "lblAmountHed"
        Me.lblAmountHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAmountHed.Size = New System.Drawing.Size(148, 21)
        Me.lblAmountHed.TabIndex = 90
        Me.lblAmountHed.Text = "lblAmountHed"
        Me.lblAmountHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCityHed
        '
        Me.lblCityHed.BackColor = System.Drawing.Color.Transparent
        Me.lblCityHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCityHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCityHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCityHed.Location = New System.Drawing.Point(567, 9)
        Me.lblCityHed.Name = "lblCityHed"
        Me.lblCityHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCityHed.Size = New System.Drawing.Size(138, 21)
        Me.lblCityHed.TabIndex = 89
        Me.lblCityHed.Text = "lblCityHed"
        Me.lblCityHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNameHed
        '
        Me.lblNameHed.BackColor = System.Drawing.Color.Transparent
        Me.lblNameHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNameHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNameHed.Location = New System.Drawing.Point(280, 9)
        Me.lblNameHed.Name = "lblNameHed"
        Me.lblNameHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNameHed.Size = New System.Drawing.Size(154, 21)
        Me.lblNameHed.TabIndex = 88
        Me.lblNameHed.Text = "lblNameHed"
        Me.lblNameHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDateHed
        '
        Me.lblDateHed.BackColor = System.Drawing.Color.Transparent
        Me.lblDateHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateHed.Location = New System.Drawing.Point(156, 9)
        Me.lblDateHed.Name = "lblDateHed"
        Me.lblDateHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDateHed.Size = New System.Drawing.Size(124, 21)
        Me.lblDateHed.TabIndex = 3
        Me.lblDateHed.Text = "lblDateHed"
        Me.lblDateHed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNoHed
        '
        Me.lblNoHed.BackColor = System.Drawing.Color.Transparent
        Me.lblNoHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNoHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNoHed.Location = New System.Drawing.Point(29, 9)
        Me.lblNoHed.Name = "lblNoHed"
        Me.lblNoHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNoHed.Size = New System.Drawing.Size(127, 21)
        Me.lblNoHed.TabIndex = 86
        Me.lblNoHed.Text = "lblNoHed"
        Me.lblNoHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Check1
        '
        Me.Check1.BackColor = System.Drawing.SystemColors.Control
        Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.Location = New System.Drawing.Point(6, 11)
        Me.Check1.Name = "Check1"
        Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check1.Size = New System.Drawing.Size(17, 17)
        Me.Check1.TabIndex = 64
        Me.Check1.Text = "Check1"
        Me.Check1.UseVisualStyleBackColor = False
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(8, 9)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(38, 24)
        Me.DGV.TabIndex = 73
        '
        'panelSearch
        '
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.lblBookedTime)
        Me.panelSearch.Controls.Add(Me.pbReport)
        Me.panelSearch.Controls.Add(Me.pbPrint)
        Me.panelSearch.Controls.Add(Me.lblFind1)
        Me.panelSearch.Controls.Add(Me.lblFind2)
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Location = New System.Drawing.Point(2, 494)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(926, 32)
        Me.panelSearch.TabIndex = 92
        '
        'lblBookedTime
        '
        Me.lblBookedTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBookedTime.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBookedTime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBookedTime.Location = New System.Drawing.Point(628, 7)
        Me.lblBookedTime.Name = "lblBookedTime"
        Me.lblBookedTime.Size = New System.Drawing.Size(192, 20)
        Me.lblBookedTime.TabIndex = 97
        Me.lblBookedTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbReport
        '
        Me.pbReport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbReport.Image = My.Resources.Resources.report1
        Me.pbReport.Location = New System.Drawing.Point(839, 2)
        Me.pbReport.Name = "pbReport"
        Me.pbReport.Size = New System.Drawing.Size(36, 25)
        Me.pbReport.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbReport.TabIndex = 80
        Me.pbReport.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPrint.Image = My.Resources.Resources.print_icon
        Me.pbPrint.Location = New System.Drawing.Point(881, 2)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(36, 25)
        Me.pbPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPrint.TabIndex = 79
        Me.pbPrint.TabStop = False
        '
        'lblFind1
        '
        Me.lblFind1.BackColor = System.Drawing.Color.Transparent
        Me.lblFind1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFind1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFind1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFind1.Location = New System.Drawing.Point(11, 5)
        Me.lblFind1.Name = "lblFind1"
        Me.lblFind1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFind1.Size = New System.Drawing.Size(146, 19)
        Me.lblFind1.TabIndex = 76
        Me.lblFind1.Text = "Find No.  :["
        '
        'lblFind2
        '
        Me.lblFind2.BackColor = System.Drawing.Color.Transparent
        Me.lblFind2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFind2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFind2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFind2.Location = New System.Drawing.Point(485, 5)
        Me.lblFind2.Name = "lblFind2"
        Me.lblFind2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFind2.Size = New System.Drawing.Size(107, 19)
        Me.lblFind2.TabIndex = 77
        Me.lblFind2.Text = "]"
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(163, 5)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(316, 19)
        Me.lblSearch.TabIndex = 78
        '
        'panelLeft
        '
        Me.panelLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLeft.Controls.Add(Me.lblNetAmount)
        Me.panelLeft.Controls.Add(Me.lblInfo4)
        Me.panelLeft.Controls.Add(Me.Label31)
        Me.panelLeft.Controls.Add(Me.lblInfo3)
        Me.panelLeft.Controls.Add(Me.lblDelvDate)
        Me.panelLeft.Controls.Add(Me.lblInfo2)
        Me.panelLeft.Controls.Add(Me.lblDueAmount)
        Me.panelLeft.Controls.Add(Me.lblInfo1)
        Me.panelLeft.Controls.Add(Me.lblAdvAmount)
        Me.panelLeft.Controls.Add(Me.Label27)
        Me.panelLeft.Controls.Add(Me.lblInfo4Hed)
        Me.panelLeft.Controls.Add(Me.Label28)
        Me.panelLeft.Controls.Add(Me.lblInfo3Hed)
        Me.panelLeft.Controls.Add(Me.Label30)
        Me.panelLeft.Controls.Add(Me.lblInfo2Hed)
        Me.panelLeft.Controls.Add(Me.lblInfo1Hed)
        Me.panelLeft.Location = New System.Drawing.Point(1, 531)
        Me.panelLeft.Name = "panelLeft"
        Me.panelLeft.Size = New System.Drawing.Size(926, 105)
        Me.panelLeft.TabIndex = 93
        '
        'lblNetAmount
        '
        Me.lblNetAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNetAmount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNetAmount.Location = New System.Drawing.Point(766, 5)
        Me.lblNetAmount.Name = "lblNetAmount"
        Me.lblNetAmount.Size = New System.Drawing.Size(147, 20)
        Me.lblNetAmount.TabIndex = 92
        Me.lblNetAmount.Text = "Label28"
        Me.lblNetAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInfo4
        '
        Me.lblInfo4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo4.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInfo4.Location = New System.Drawing.Point(112, 81)
        Me.lblInfo4.Name = "lblInfo4"
        Me.lblInfo4.Size = New System.Drawing.Size(493, 20)
        Me.lblInfo4.TabIndex = 87
        Me.lblInfo4.Text = "Label28"
        Me.lblInfo4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label31.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label31.Location = New System.Drawing.Point(644, 5)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(118, 25)
        Me.Label31.TabIndex = 88
        Me.Label31.Text = "Net Amount:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo3
        '
        Me.lblInfo3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInfo3.Location = New System.Drawing.Point(112, 55)
        Me.lblInfo3.Name = "lblInfo3"
        Me.lblInfo3.Size = New System.Drawing.Size(493, 20)
        Me.lblInfo3.TabIndex = 86
        Me.lblInfo3.Text = "Label28"
        Me.lblInfo3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDelvDate
        '
        Me.lblDelvDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDelvDate.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelvDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDelvDate.Location = New System.Drawing.Point(766, 81)
        Me.lblDelvDate.Name = "lblDelvDate"
        Me.lblDelvDate.Size = New System.Drawing.Size(147, 20)
        Me.lblDelvDate.TabIndex = 95
        Me.lblDelvDate.Text = "Label28"
        Me.lblDelvDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInfo2
        '
        Me.lblInfo2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInfo2.Location = New System.Drawing.Point(112, 30)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.Size = New System.Drawing.Size(493, 20)
        Me.lblInfo2.TabIndex = 85
        Me.lblInfo2.Text = "Label28"
        Me.lblInfo2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDueAmount
        '
        Me.lblDueAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDueAmount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDueAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDueAmount.Location = New System.Drawing.Point(766, 55)
        Me.lblDueAmount.Name = "lblDueAmount"
        Me.lblDueAmount.Size = New System.Drawing.Size(147, 20)
        Me.lblDueAmount.TabIndex = 94
        Me.lblDueAmount.Text = "Label28"
        Me.lblDueAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInfo1
        '
        Me.lblInfo1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInfo1.Location = New System.Drawing.Point(112, 5)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.Size = New System.Drawing.Size(493, 20)
        Me.lblInfo1.TabIndex = 84
        Me.lblInfo1.Text = "Label28"
        Me.lblInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAdvAmount
        '
        Me.lblAdvAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdvAmount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAdvAmount.Location = New System.Drawing.Point(766, 30)
        Me.lblAdvAmount.Name = "lblAdvAmount"
        Me.lblAdvAmount.Size = New System.Drawing.Size(147, 20)
        Me.lblAdvAmount.TabIndex = 93
        Me.lblAdvAmount.Text = "Label28"
        Me.lblAdvAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label27.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label27.Location = New System.Drawing.Point(644, 81)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(118, 20)
        Me.Label27.TabIndex = 91
        Me.Label27.Text = "Delv.Date :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo4Hed
        '
        Me.lblInfo4Hed.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo4Hed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInfo4Hed.Location = New System.Drawing.Point(5, 81)
        Me.lblInfo4Hed.Name = "lblInfo4Hed"
        Me.lblInfo4Hed.Size = New System.Drawing.Size(108, 20)
        Me.lblInfo4Hed.TabIndex = 83
        Me.lblInfo4Hed.Text = "Label28"
        Me.lblInfo4Hed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label28.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label28.Location = New System.Drawing.Point(644, 55)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(118, 20)
        Me.Label28.TabIndex = 90
        Me.Label28.Text = "Due Amount:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo3Hed
        '
        Me.lblInfo3Hed.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo3Hed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInfo3Hed.Location = New System.Drawing.Point(5, 55)
        Me.lblInfo3Hed.Name = "lblInfo3Hed"
        Me.lblInfo3Hed.Size = New System.Drawing.Size(108, 20)
        Me.lblInfo3Hed.TabIndex = 82
        Me.lblInfo3Hed.Text = "Label28"
        Me.lblInfo3Hed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label30.Location = New System.Drawing.Point(644, 30)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(118, 20)
        Me.Label30.TabIndex = 89
        Me.Label30.Text = "Advance   :"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo2Hed
        '
        Me.lblInfo2Hed.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo2Hed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInfo2Hed.Location = New System.Drawing.Point(5, 30)
        Me.lblInfo2Hed.Name = "lblInfo2Hed"
        Me.lblInfo2Hed.Size = New System.Drawing.Size(108, 20)
        Me.lblInfo2Hed.TabIndex = 81
        Me.lblInfo2Hed.Text = "Label28"
        Me.lblInfo2Hed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo1Hed
        '
        Me.lblInfo1Hed.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo1Hed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInfo1Hed.Location = New System.Drawing.Point(5, 5)
        Me.lblInfo1Hed.Name = "lblInfo1Hed"
        Me.lblInfo1Hed.Size = New System.Drawing.Size(108, 20)
        Me.lblInfo1Hed.TabIndex = 80
        Me.lblInfo1Hed.Text = "Pat.Name :"
        Me.lblInfo1Hed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(979, 31)
        Me.lblTitle.TabIndex = 67
        Me.lblTitle.Text = "Label28"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelJobModifyList
        '
        Me.panelJobModifyList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelJobModifyList.Controls.Add(Me.DGV)
        Me.panelJobModifyList.Location = New System.Drawing.Point(4, 80)
        Me.panelJobModifyList.Name = "panelJobModifyList"
        Me.panelJobModifyList.Size = New System.Drawing.Size(56, 41)
        Me.panelJobModifyList.TabIndex = 97
        '
        'panelMenuPrint
        '
        Me.panelMenuPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMenuPrint.Controls.Add(Me.Label11)
        Me.panelMenuPrint.Controls.Add(Me.btnMenuCancel)
        Me.panelMenuPrint.Controls.Add(Me.btnMenuJob)
        Me.panelMenuPrint.Controls.Add(Me.btnMenuLabel)
        Me.panelMenuPrint.Location = New System.Drawing.Point(5, 152)
        Me.panelMenuPrint.Name = "panelMenuPrint"
        Me.panelMenuPrint.Size = New System.Drawing.Size(230, 197)
        Me.panelMenuPrint.TabIndex = 98
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label11.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(228, 32)
        Me.Label11.TabIndex = 97
        Me.Label11.Text = "PRINT"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnMenuCancel
        '
        Me.btnMenuCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnMenuCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMenuCancel.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMenuCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnMenuCancel.Location = New System.Drawing.Point(15, 142)
        Me.btnMenuCancel.Name = "btnMenuCancel"
        Me.btnMenuCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnMenuCancel.Size = New System.Drawing.Size(196, 31)
        Me.btnMenuCancel.TabIndex = 2
        Me.btnMenuCancel.Text = "&CANCEL"
        Me.btnMenuCancel.UseVisualStyleBackColor = False
        '
        'btnMenuJob
        '
        Me.btnMenuJob.BackColor = System.Drawing.SystemColors.Control
        Me.btnMenuJob.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMenuJob.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMenuJob.ForeColor = System.Drawing.Color.Blue
        Me.btnMenuJob.Location = New System.Drawing.Point(15, 96)
        Me.btnMenuJob.Name = "btnMenuJob"
        Me.btnMenuJob.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnMenuJob.Size = New System.Drawing.Size(196, 31)
        Me.btnMenuJob.TabIndex = 1
        Me.btnMenuJob.Text = "&JOBS"
        Me.btnMenuJob.UseVisualStyleBackColor = False
        '
        'btnMenuLabel
        '
        Me.btnMenuLabel.BackColor = System.Drawing.SystemColors.Control
        Me.btnMenuLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMenuLabel.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMenuLabel.ForeColor = System.Drawing.Color.Blue
        Me.btnMenuLabel.Location = New System.Drawing.Point(15, 51)
        Me.btnMenuLabel.Name = "btnMenuLabel"
        Me.btnMenuLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnMenuLabel.Size = New System.Drawing.Size(196, 31)
        Me.btnMenuLabel.TabIndex = 0
        Me.btnMenuLabel.Text = "&LABELS"
        Me.btnMenuLabel.UseVisualStyleBackColor = False
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.LblTool)
        Me.panelFooter.Controls.Add(Me.LblLedgerCmd)
        Me.panelFooter.Controls.Add(Me.LblFindCmd)
        Me.panelFooter.Controls.Add(Me.LblShowAllCmd)
        Me.panelFooter.Controls.Add(Me.LblRefreshCmd)
        Me.panelFooter.Controls.Add(Me.LblModifyCmd)
        Me.panelFooter.Location = New System.Drawing.Point(2, 636)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(950, 26)
        Me.panelFooter.TabIndex = 99
        '
        'LblTool
        '
        Me.LblTool.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblTool.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblTool.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTool.ForeColor = System.Drawing.Color.Black
        Me.LblTool.Image = CType(resources.GetObject("LblTool.Image"), System.Drawing.Image)
        Me.LblTool.Location = New System.Drawing.Point(637, 1)
        Me.LblTool.Name = "LblTool"
        Me.LblTool.Size = New System.Drawing.Size(99, 24)
        Me.LblTool.TabIndex = 43
        Me.LblTool.Text = "Tool Calc"
        Me.LblTool.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblLedgerCmd
        '
        Me.LblLedgerCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblLedgerCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblLedgerCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLedgerCmd.ForeColor = System.Drawing.Color.Black
        Me.LblLedgerCmd.Image = CType(resources.GetObject("LblLedgerCmd.Image"), System.Drawing.Image)
        Me.LblLedgerCmd.Location = New System.Drawing.Point(292, 1)
        Me.LblLedgerCmd.Name = "LblLedgerCmd"
        Me.LblLedgerCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblLedgerCmd.TabIndex = 35
        Me.LblLedgerCmd.Text = "Ledger"
        Me.LblLedgerCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblFindCmd
        '
        Me.LblFindCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblFindCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblFindCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFindCmd.ForeColor = System.Drawing.Color.Black
        Me.LblFindCmd.Image = CType(resources.GetObject("LblFindCmd.Image"), System.Drawing.Image)
        Me.LblFindCmd.Location = New System.Drawing.Point(532, 1)
        Me.LblFindCmd.Name = "LblFindCmd"
        Me.LblFindCmd.Size = New System.Drawing.Size(105, 24)
        Me.LblFindCmd.TabIndex = 41
        Me.LblFindCmd.Text = "Find Method"
        Me.LblFindCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblShowAllCmd
        '
        Me.LblShowAllCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblShowAllCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblShowAllCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblShowAllCmd.ForeColor = System.Drawing.Color.Black
        Me.LblShowAllCmd.Image = CType(resources.GetObject("LblShowAllCmd.Image"), System.Drawing.Image)
        Me.LblShowAllCmd.Location = New System.Drawing.Point(452, 1)
        Me.LblShowAllCmd.Name = "LblShowAllCmd"
        Me.LblShowAllCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblShowAllCmd.TabIndex = 38
        Me.LblShowAllCmd.Text = "Show All"
        Me.LblShowAllCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblRefreshCmd
        '
        Me.LblRefreshCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblRefreshCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblRefreshCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRefreshCmd.ForeColor = System.Drawing.Color.Black
        Me.LblRefreshCmd.Image = CType(resources.GetObject("LblRefreshCmd.Image"), System.Drawing.Image)
        Me.LblRefreshCmd.Location = New System.Drawing.Point(372, 1)
        Me.LblRefreshCmd.Name = "LblRefreshCmd"
        Me.LblRefreshCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblRefreshCmd.TabIndex = 36
        Me.LblRefreshCmd.Text = "Refresh"
        Me.LblRefreshCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblModifyCmd
        '
        Me.LblModifyCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblModifyCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblModifyCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblModifyCmd.ForeColor = System.Drawing.Color.Black
        Me.LblModifyCmd.Image = CType(resources.GetObject("LblModifyCmd.Image"), System.Drawing.Image)
        Me.LblModifyCmd.Location = New System.Drawing.Point(212, 1)
        Me.LblModifyCmd.Name = "LblModifyCmd"
        Me.LblModifyCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblModifyCmd.TabIndex = 34
        Me.LblModifyCmd.Text = "Modify"
        Me.LblModifyCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'OpticalJobListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(979, 662)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.panelJobPrint)
        Me.Controls.Add(Me.panelLabelSetting)
        Me.Controls.Add(Me.panelMenuPrint)
        Me.Controls.Add(Me.panelWait)
        Me.Controls.Add(Me.panelControlReport)
        Me.Controls.Add(Me.panelFilters)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelJobModifyList)
        Me.Controls.Add(Me.panelModTop)
        Me.Controls.Add(Me.panelLeft)
        Me.Controls.Add(Me.panelSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "OpticalJobListForm"
        Me.panelJobPrint.ResumeLayout(False)
        Me.panelJobPrint.PerformLayout()
        Me.panelLabelSetting.ResumeLayout(False)
        Me.panelLabelSetting.PerformLayout()
        Me.panelWait.ResumeLayout(False)
        Me.panelControlReport.ResumeLayout(False)
        Me.panelControlReport.PerformLayout()
        Me.panelFilters.ResumeLayout(False)
        Me.panelFilters.PerformLayout()
        Me.panelModTop.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSearch.ResumeLayout(False)
        CType(Me.pbReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelLeft.ResumeLayout(False)
        Me.panelJobModifyList.ResumeLayout(False)
        Me.panelMenuPrint.ResumeLayout(False)
        Me.panelFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
