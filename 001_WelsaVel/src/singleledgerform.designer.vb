Partial Class singleledgerform
    Inherits System.Windows.Forms.Form

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(singleledgerform))
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frmBalance = New System.Windows.Forms.Panel()
        Me.frmREmark = New System.Windows.Forms.Panel()
        Me.frmType = New System.Windows.Forms.Panel()
        Me.frmCredit = New System.Windows.Forms.Panel()
        Me.frmDebit = New System.Windows.Forms.Panel()
        Me.lblPeriod = New System.Windows.Forms.Label()
        Me.lblLedgerAddress = New System.Windows.Forms.Label()
        Me.lblHedDebit = New System.Windows.Forms.Label()
        Me.lblHedNarration = New System.Windows.Forms.Label()
        Me.lblHedType = New System.Windows.Forms.Label()
        Me.panelHeder = New System.Windows.Forms.Panel()
        Me.LblHedCreditLess = New System.Windows.Forms.Label()
        Me.LblHedDebitLess = New System.Windows.Forms.Label()
        Me.lblGene1 = New System.Windows.Forms.Label()
        Me.lblHedDate = New System.Windows.Forms.Label()
        Me.lblHedCredit = New System.Windows.Forms.Label()
        Me.lblHedBalance = New System.Windows.Forms.Label()
        Me.panelButton = New System.Windows.Forms.Panel()
        Me.pbReturn = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbExcel = New System.Windows.Forms.PictureBox()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.pbEmail = New System.Windows.Forms.PictureBox()
        Me.pbSMS = New System.Windows.Forms.PictureBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelLeft = New System.Windows.Forms.Panel()
        Me.lblRem1 = New System.Windows.Forms.Label()
        Me.lblAgainst = New System.Windows.Forms.Label()
        Me.DGV_TOTAL = New System.Windows.Forms.DataGridView()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PanelReconcile = New System.Windows.Forms.Panel()
        Me.LblRecCreditCount = New System.Windows.Forms.Label()
        Me.LblRecDebitCount = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.LblRecBalance = New System.Windows.Forms.Label()
        Me.LblRecCredit = New System.Windows.Forms.Label()
        Me.LblRecDebit = New System.Windows.Forms.Label()
        Me.LblRecOpening = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.panelRemarkChange = New System.Windows.Forms.Panel()
        Me.lblRemTitle = New System.Windows.Forms.Label()
        Me.txtRemark2 = New System.Windows.Forms.TextBox()
        Me.txtRemark1 = New System.Windows.Forms.TextBox()
        Me.cmbGraphStyle = New System.Windows.Forms.ComboBox()
        Me.panelPrintControl = New System.Windows.Forms.Panel()
        Me.LblMessage = New System.Windows.Forms.Label()
        Me.TxtRemark = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TxtOrderBy = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.TxtReceipt = New System.Windows.Forms.TextBox()
        Me.LblReceipt = New System.Windows.Forms.Label()
        Me.TxtSlipNo = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtStar = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtLeftMargin = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPEno = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtPBno = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtPSno = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPVch = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtPage = New System.Windows.Forms.TextBox()
        Me.txtStyle = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.panelPrintShadow = New System.Windows.Forms.Panel()
        Me.panelOthers = New System.Windows.Forms.Panel()
        Me.txtOthers = New System.Windows.Forms.TextBox()
        Me.txtLast = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.panelFilter = New System.Windows.Forms.Panel()
        Me.txtFiltOthers = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFiltLastYear = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtFiltAmountType = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtFiltVchNoType = New System.Windows.Forms.TextBox()
        Me.txtFiltVchNo = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtFiltOrderType = New System.Windows.Forms.TextBox()
        Me.txtFiltNarrType = New System.Windows.Forms.TextBox()
        Me.txtFiltOrder = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtFiltVchType = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtFiltAmo2 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtFiltAmo1 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtFiltNarr = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtFiltLed = New System.Windows.Forms.TextBox()
        Me.txtFiltGroup = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblCompName = New System.Windows.Forms.Label()
        Me.panelGene1 = New System.Windows.Forms.Panel()
        Me.FrmCreditLess = New System.Windows.Forms.Panel()
        Me.FrmDebitLess = New System.Windows.Forms.Panel()
        Me.TxtRecDate = New System.Windows.Forms.MaskedTextBox()
        Me.PanelCommands = New System.Windows.Forms.Panel()
        Me.LblDateUpto = New System.Windows.Forms.Label()
        Me.LblOutstandingCmd = New System.Windows.Forms.Label()
        Me.LblModifyCmd = New System.Windows.Forms.Label()
        Me.LblSummaryCmd = New System.Windows.Forms.Label()
        Me.LblPdcCmd = New System.Windows.Forms.Label()
        Me.LblUnDoLineCmd = New System.Windows.Forms.Label()
        Me.LblDelLineCmd = New System.Windows.Forms.Label()
        Me.LblFilterCmd = New System.Windows.Forms.Label()
        Me.LblStyleCmd = New System.Windows.Forms.Label()
        Me.LblDetailCmd = New System.Windows.Forms.Label()
        Me.LblCopyVoucherCmd = New System.Windows.Forms.Label()
        Me.LblNewVoucherCmd = New System.Windows.Forms.Label()
        Me.LblPhone = New System.Windows.Forms.Label()
        Me.LblGstNo = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnCancel = New WavesControlsLib.WavesButton()
        Me.BtnExport = New WavesControlsLib.WavesButton()
        Me.btnPrnt = New WavesControlsLib.WavesButton()
        Me.btnView = New WavesControlsLib.WavesButton()
        Me.btnFiltCancel = New WavesControlsLib.WavesButton()
        Me.btnFiltOk = New WavesControlsLib.WavesButton()
        Me.colTotHed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotColon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panelHeder.SuspendLayout()
        Me.panelButton.SuspendLayout()
        CType(Me.pbReturn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelLeft.SuspendLayout()
        CType(Me.DGV_TOTAL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelReconcile.SuspendLayout()
        Me.panelRemarkChange.SuspendLayout()
        Me.panelPrintControl.SuspendLayout()
        Me.panelOthers.SuspendLayout()
        Me.panelFilter.SuspendLayout()
        Me.PanelCommands.SuspendLayout()
        Me.SuspendLayout()
        '
        'frmBalance
        '
        Me.frmBalance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmBalance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmBalance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmBalance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmBalance.Location = New System.Drawing.Point(779, 94)
        Me.frmBalance.Name = "frmBalance"
        Me.frmBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmBalance.Size = New System.Drawing.Size(1, 329)
        Me.frmBalance.TabIndex = 31
        '
        'frmREmark
        '
        Me.frmREmark.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmREmark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmREmark.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmREmark.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmREmark.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmREmark.Location = New System.Drawing.Point(224, 94)
        Me.frmREmark.Name = "frmREmark"
        Me.frmREmark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmREmark.Size = New System.Drawing.Size(1, 328)
        Me.frmREmark.TabIndex = 30
        '
        'frmType
        '
        Me.frmType.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmType.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmType.Location = New System.Drawing.Point(132, 94)
        Me.frmType.Name = "frmType"
        Me.frmType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmType.Size = New System.Drawing.Size(1, 329)
        Me.frmType.TabIndex = 29
        '
        'frmCredit
        '
        Me.frmCredit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmCredit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmCredit.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmCredit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmCredit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmCredit.Location = New System.Drawing.Point(602, 94)
        Me.frmCredit.Name = "frmCredit"
        Me.frmCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmCredit.Size = New System.Drawing.Size(1, 329)
        Me.frmCredit.TabIndex = 28
        '
        'frmDebit
        '
        Me.frmDebit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmDebit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmDebit.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmDebit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmDebit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmDebit.Location = New System.Drawing.Point(427, 94)
        Me.frmDebit.Name = "frmDebit"
        Me.frmDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmDebit.Size = New System.Drawing.Size(1, 328)
        Me.frmDebit.TabIndex = 27
        '
        'lblPeriod
        '
        Me.lblPeriod.BackColor = System.Drawing.Color.Transparent
        Me.lblPeriod.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPeriod.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriod.ForeColor = System.Drawing.Color.Blue
        Me.lblPeriod.Location = New System.Drawing.Point(5, 66)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPeriod.Size = New System.Drawing.Size(713, 25)
        Me.lblPeriod.TabIndex = 10
        '
        'lblLedgerAddress
        '
        Me.lblLedgerAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLedgerAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblLedgerAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLedgerAddress.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLedgerAddress.ForeColor = System.Drawing.Color.Blue
        Me.lblLedgerAddress.Location = New System.Drawing.Point(5, 38)
        Me.lblLedgerAddress.Name = "lblLedgerAddress"
        Me.lblLedgerAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLedgerAddress.Size = New System.Drawing.Size(713, 25)
        Me.lblLedgerAddress.TabIndex = 8
        '
        'lblHedDebit
        '
        Me.lblHedDebit.BackColor = System.Drawing.Color.Transparent
        Me.lblHedDebit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedDebit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedDebit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedDebit.Location = New System.Drawing.Point(539, 1)
        Me.lblHedDebit.Name = "lblHedDebit"
        Me.lblHedDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedDebit.Size = New System.Drawing.Size(145, 23)
        Me.lblHedDebit.TabIndex = 4
        Me.lblHedDebit.Text = "DEBIT"
        Me.lblHedDebit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHedNarration
        '
        Me.lblHedNarration.BackColor = System.Drawing.Color.Transparent
        Me.lblHedNarration.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedNarration.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedNarration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedNarration.Location = New System.Drawing.Point(237, 1)
        Me.lblHedNarration.Name = "lblHedNarration"
        Me.lblHedNarration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedNarration.Size = New System.Drawing.Size(194, 23)
        Me.lblHedNarration.TabIndex = 3
        Me.lblHedNarration.Text = "NARRATION"
        Me.lblHedNarration.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedType
        '
        Me.lblHedType.BackColor = System.Drawing.Color.Transparent
        Me.lblHedType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedType.Location = New System.Drawing.Point(146, 1)
        Me.lblHedType.Name = "lblHedType"
        Me.lblHedType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedType.Size = New System.Drawing.Size(71, 23)
        Me.lblHedType.TabIndex = 2
        Me.lblHedType.Text = "TYPE"
        Me.lblHedType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelHeder
        '
        Me.panelHeder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeder.Controls.Add(Me.LblHedCreditLess)
        Me.panelHeder.Controls.Add(Me.LblHedDebitLess)
        Me.panelHeder.Controls.Add(Me.lblGene1)
        Me.panelHeder.Controls.Add(Me.lblHedDate)
        Me.panelHeder.Controls.Add(Me.lblHedCredit)
        Me.panelHeder.Controls.Add(Me.lblHedBalance)
        Me.panelHeder.Controls.Add(Me.lblHedType)
        Me.panelHeder.Controls.Add(Me.lblHedNarration)
        Me.panelHeder.Controls.Add(Me.lblHedDebit)
        Me.panelHeder.Location = New System.Drawing.Point(-9, 94)
        Me.panelHeder.Name = "panelHeder"
        Me.panelHeder.Size = New System.Drawing.Size(1035, 25)
        Me.panelHeder.TabIndex = 46
        '
        'LblHedCreditLess
        '
        Me.LblHedCreditLess.BackColor = System.Drawing.Color.Transparent
        Me.LblHedCreditLess.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblHedCreditLess.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHedCreditLess.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblHedCreditLess.Location = New System.Drawing.Point(519, 0)
        Me.LblHedCreditLess.Name = "LblHedCreditLess"
        Me.LblHedCreditLess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblHedCreditLess.Size = New System.Drawing.Size(145, 23)
        Me.LblHedCreditLess.TabIndex = 12
        Me.LblHedCreditLess.Text = "CREDIT"
        Me.LblHedCreditLess.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblHedCreditLess.Visible = False
        '
        'LblHedDebitLess
        '
        Me.LblHedDebitLess.BackColor = System.Drawing.Color.Transparent
        Me.LblHedDebitLess.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblHedDebitLess.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHedDebitLess.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblHedDebitLess.Location = New System.Drawing.Point(368, 0)
        Me.LblHedDebitLess.Name = "LblHedDebitLess"
        Me.LblHedDebitLess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblHedDebitLess.Size = New System.Drawing.Size(145, 23)
        Me.LblHedDebitLess.TabIndex = 11
        Me.LblHedDebitLess.Text = "DEBIT"
        Me.LblHedDebitLess.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblHedDebitLess.Visible = False
        '
        'lblGene1
        '
        Me.lblGene1.BackColor = System.Drawing.Color.Transparent
        Me.lblGene1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGene1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGene1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGene1.Location = New System.Drawing.Point(214, 0)
        Me.lblGene1.Name = "lblGene1"
        Me.lblGene1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGene1.Size = New System.Drawing.Size(71, 23)
        Me.lblGene1.TabIndex = 10
        Me.lblGene1.Text = "TYPE"
        Me.lblGene1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedDate
        '
        Me.lblHedDate.BackColor = System.Drawing.Color.Transparent
        Me.lblHedDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedDate.Location = New System.Drawing.Point(10, 1)
        Me.lblHedDate.Name = "lblHedDate"
        Me.lblHedDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedDate.Size = New System.Drawing.Size(125, 23)
        Me.lblHedDate.TabIndex = 9
        Me.lblHedDate.Text = "DATE"
        Me.lblHedDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHedCredit
        '
        Me.lblHedCredit.BackColor = System.Drawing.Color.Transparent
        Me.lblHedCredit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedCredit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedCredit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedCredit.Location = New System.Drawing.Point(690, 1)
        Me.lblHedCredit.Name = "lblHedCredit"
        Me.lblHedCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedCredit.Size = New System.Drawing.Size(145, 23)
        Me.lblHedCredit.TabIndex = 7
        Me.lblHedCredit.Text = "CREDIT"
        Me.lblHedCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHedBalance
        '
        Me.lblHedBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblHedBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedBalance.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedBalance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedBalance.Location = New System.Drawing.Point(832, 1)
        Me.lblHedBalance.Name = "lblHedBalance"
        Me.lblHedBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedBalance.Size = New System.Drawing.Size(188, 23)
        Me.lblHedBalance.TabIndex = 8
        Me.lblHedBalance.Text = "BALANCE"
        Me.lblHedBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelButton
        '
        Me.panelButton.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelButton.Controls.Add(Me.pbReturn)
        Me.panelButton.Controls.Add(Me.pbPrint)
        Me.panelButton.Controls.Add(Me.pbExcel)
        Me.panelButton.Controls.Add(Me.lblCount)
        Me.panelButton.Controls.Add(Me.pbEmail)
        Me.panelButton.Controls.Add(Me.pbSMS)
        Me.panelButton.Location = New System.Drawing.Point(0, 455)
        Me.panelButton.Name = "panelButton"
        Me.panelButton.Size = New System.Drawing.Size(1012, 26)
        Me.panelButton.TabIndex = 47
        '
        'pbReturn
        '
        Me.pbReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbReturn.Image = My.Resources.Resources.return_48px
        Me.pbReturn.Location = New System.Drawing.Point(981, 0)
        Me.pbReturn.Name = "pbReturn"
        Me.pbReturn.Size = New System.Drawing.Size(24, 24)
        Me.pbReturn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbReturn.TabIndex = 57
        Me.pbReturn.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPrint.Image = My.Resources.Resources.print_48px
        Me.pbPrint.Location = New System.Drawing.Point(936, -3)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(37, 30)
        Me.pbPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPrint.TabIndex = 51
        Me.pbPrint.TabStop = False
        '
        'pbExcel
        '
        Me.pbExcel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbExcel.Image = My.Resources.Resources.microsoft_excel_48px
        Me.pbExcel.Location = New System.Drawing.Point(894, -5)
        Me.pbExcel.Name = "pbExcel"
        Me.pbExcel.Size = New System.Drawing.Size(34, 34)
        Me.pbExcel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbExcel.TabIndex = 50
        Me.pbExcel.TabStop = False
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.Blue
        Me.lblCount.Location = New System.Drawing.Point(708, 3)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCount.Size = New System.Drawing.Size(94, 18)
        Me.lblCount.TabIndex = 27
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbEmail
        '
        Me.pbEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbEmail.Image = My.Resources.Resources.email_48px
        Me.pbEmail.Location = New System.Drawing.Point(810, -5)
        Me.pbEmail.Name = "pbEmail"
        Me.pbEmail.Size = New System.Drawing.Size(36, 34)
        Me.pbEmail.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbEmail.TabIndex = 49
        Me.pbEmail.TabStop = False
        '
        'pbSMS
        '
        Me.pbSMS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbSMS.Image = My.Resources.Resources.messaging_48px
        Me.pbSMS.Location = New System.Drawing.Point(854, 1)
        Me.pbSMS.Name = "pbSMS"
        Me.pbSMS.Size = New System.Drawing.Size(32, 34)
        Me.pbSMS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbSMS.TabIndex = 48
        Me.pbSMS.TabStop = False
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(13, 153)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(967, 150)
        Me.DGV.TabIndex = 48
        '
        'panelLeft
        '
        Me.panelLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLeft.Controls.Add(Me.lblRem1)
        Me.panelLeft.Controls.Add(Me.lblAgainst)
        Me.panelLeft.Controls.Add(Me.DGV_TOTAL)
        Me.panelLeft.Controls.Add(Me.Chart1)
        Me.panelLeft.Controls.Add(Me.Label12)
        Me.panelLeft.Controls.Add(Me.PanelReconcile)
        Me.panelLeft.Controls.Add(Me.Label14)
        Me.panelLeft.Location = New System.Drawing.Point(0, 480)
        Me.panelLeft.Name = "panelLeft"
        Me.panelLeft.Size = New System.Drawing.Size(1012, 154)
        Me.panelLeft.TabIndex = 49
        '
        'lblRem1
        '
        Me.lblRem1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRem1.BackColor = System.Drawing.Color.Transparent
        Me.lblRem1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRem1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRem1.ForeColor = System.Drawing.Color.Blue
        Me.lblRem1.Location = New System.Drawing.Point(99, 22)
        Me.lblRem1.Name = "lblRem1"
        Me.lblRem1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRem1.Size = New System.Drawing.Size(314, 18)
        Me.lblRem1.TabIndex = 25
        Me.lblRem1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAgainst
        '
        Me.lblAgainst.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAgainst.BackColor = System.Drawing.Color.Transparent
        Me.lblAgainst.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAgainst.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgainst.ForeColor = System.Drawing.Color.Blue
        Me.lblAgainst.Location = New System.Drawing.Point(99, -1)
        Me.lblAgainst.Name = "lblAgainst"
        Me.lblAgainst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAgainst.Size = New System.Drawing.Size(314, 18)
        Me.lblAgainst.TabIndex = 26
        Me.lblAgainst.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGV_TOTAL
        '
        Me.DGV_TOTAL.AllowUserToAddRows = False
        Me.DGV_TOTAL.AllowUserToDeleteRows = False
        Me.DGV_TOTAL.BackgroundColor = System.Drawing.Color.White
        Me.DGV_TOTAL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_TOTAL.ColumnHeadersHeight = 29
        Me.DGV_TOTAL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV_TOTAL.ColumnHeadersVisible = False
        Me.DGV_TOTAL.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTotHed, Me.colTotColon, Me.colTotValue})
        Me.DGV_TOTAL.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_TOTAL.Enabled = False
        Me.DGV_TOTAL.EnableHeadersVisualStyles = False
        Me.DGV_TOTAL.GridColor = System.Drawing.Color.White
        Me.DGV_TOTAL.Location = New System.Drawing.Point(742, -3)
        Me.DGV_TOTAL.Name = "DGV_TOTAL"
        Me.DGV_TOTAL.RowHeadersVisible = False
        Me.DGV_TOTAL.RowHeadersWidth = 51
        Me.DGV_TOTAL.RowTemplate.Height = 25
        Me.DGV_TOTAL.Size = New System.Drawing.Size(269, 154)
        Me.DGV_TOTAL.TabIndex = 83
        '
        'Chart1
        '
        Me.Chart1.BorderlineWidth = 0
        ChartArea1.Area3DStyle.Inclination = 90
        ChartArea1.Area3DStyle.Rotation = 10
        ChartArea1.Area3DStyle.WallWidth = 20
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Location = New System.Drawing.Point(2, 55)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Me.Chart1.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.Red}
        Me.Chart1.Size = New System.Drawing.Size(411, 95)
        Me.Chart1.TabIndex = 1
        Me.Chart1.Text = "Chart1"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(3, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(100, 17)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Remark  :"
        '
        'PanelReconcile
        '
        Me.PanelReconcile.Controls.Add(Me.LblRecCreditCount)
        Me.PanelReconcile.Controls.Add(Me.LblRecDebitCount)
        Me.PanelReconcile.Controls.Add(Me.Label24)
        Me.PanelReconcile.Controls.Add(Me.Label50)
        Me.PanelReconcile.Controls.Add(Me.Label51)
        Me.PanelReconcile.Controls.Add(Me.Label52)
        Me.PanelReconcile.Controls.Add(Me.Label53)
        Me.PanelReconcile.Controls.Add(Me.LblRecBalance)
        Me.PanelReconcile.Controls.Add(Me.LblRecCredit)
        Me.PanelReconcile.Controls.Add(Me.LblRecDebit)
        Me.PanelReconcile.Controls.Add(Me.LblRecOpening)
        Me.PanelReconcile.Location = New System.Drawing.Point(417, 19)
        Me.PanelReconcile.Name = "PanelReconcile"
        Me.PanelReconcile.Size = New System.Drawing.Size(325, 134)
        Me.PanelReconcile.TabIndex = 51
        '
        'LblRecCreditCount
        '
        Me.LblRecCreditCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblRecCreditCount.BackColor = System.Drawing.Color.Transparent
        Me.LblRecCreditCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblRecCreditCount.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRecCreditCount.ForeColor = System.Drawing.Color.Navy
        Me.LblRecCreditCount.Location = New System.Drawing.Point(66, 73)
        Me.LblRecCreditCount.Name = "LblRecCreditCount"
        Me.LblRecCreditCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblRecCreditCount.Size = New System.Drawing.Size(45, 18)
        Me.LblRecCreditCount.TabIndex = 29
        Me.LblRecCreditCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblRecDebitCount
        '
        Me.LblRecDebitCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblRecDebitCount.BackColor = System.Drawing.Color.Transparent
        Me.LblRecDebitCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblRecDebitCount.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRecDebitCount.ForeColor = System.Drawing.Color.Navy
        Me.LblRecDebitCount.Location = New System.Drawing.Point(66, 51)
        Me.LblRecDebitCount.Name = "LblRecDebitCount"
        Me.LblRecDebitCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblRecDebitCount.Size = New System.Drawing.Size(45, 18)
        Me.LblRecDebitCount.TabIndex = 28
        Me.LblRecDebitCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(3, 4)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(319, 18)
        Me.Label24.TabIndex = 27
        Me.Label24.Text = "Reconcile Detail"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label50
        '
        Me.Label50.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label50.Location = New System.Drawing.Point(-1, 51)
        Me.Label50.Name = "Label50"
        Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label50.Size = New System.Drawing.Size(128, 18)
        Me.Label50.TabIndex = 22
        Me.Label50.Text = "Debit      :"
        '
        'Label51
        '
        Me.Label51.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label51.Location = New System.Drawing.Point(-1, 92)
        Me.Label51.Name = "Label51"
        Me.Label51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label51.Size = New System.Drawing.Size(128, 18)
        Me.Label51.TabIndex = 19
        Me.Label51.Text = "Balance    :"
        '
        'Label52
        '
        Me.Label52.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label52.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label52.Location = New System.Drawing.Point(-1, 29)
        Me.Label52.Name = "Label52"
        Me.Label52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label52.Size = New System.Drawing.Size(128, 18)
        Me.Label52.TabIndex = 20
        Me.Label52.Text = "Opening    :"
        '
        'Label53
        '
        Me.Label53.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label53.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label53.Location = New System.Drawing.Point(-1, 73)
        Me.Label53.Name = "Label53"
        Me.Label53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label53.Size = New System.Drawing.Size(128, 18)
        Me.Label53.TabIndex = 21
        Me.Label53.Text = "Credit     :"
        '
        'LblRecBalance
        '
        Me.LblRecBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblRecBalance.BackColor = System.Drawing.Color.Transparent
        Me.LblRecBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblRecBalance.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRecBalance.ForeColor = System.Drawing.Color.Navy
        Me.LblRecBalance.Location = New System.Drawing.Point(128, 92)
        Me.LblRecBalance.Name = "LblRecBalance"
        Me.LblRecBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblRecBalance.Size = New System.Drawing.Size(191, 18)
        Me.LblRecBalance.TabIndex = 23
        Me.LblRecBalance.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblRecCredit
        '
        Me.LblRecCredit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblRecCredit.BackColor = System.Drawing.Color.Transparent
        Me.LblRecCredit.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblRecCredit.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRecCredit.ForeColor = System.Drawing.Color.Navy
        Me.LblRecCredit.Location = New System.Drawing.Point(128, 73)
        Me.LblRecCredit.Name = "LblRecCredit"
        Me.LblRecCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblRecCredit.Size = New System.Drawing.Size(191, 18)
        Me.LblRecCredit.TabIndex = 24
        Me.LblRecCredit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblRecDebit
        '
        Me.LblRecDebit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblRecDebit.BackColor = System.Drawing.Color.Transparent
        Me.LblRecDebit.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblRecDebit.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRecDebit.ForeColor = System.Drawing.Color.Navy
        Me.LblRecDebit.Location = New System.Drawing.Point(128, 51)
        Me.LblRecDebit.Name = "LblRecDebit"
        Me.LblRecDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblRecDebit.Size = New System.Drawing.Size(191, 18)
        Me.LblRecDebit.TabIndex = 25
        Me.LblRecDebit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblRecOpening
        '
        Me.LblRecOpening.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblRecOpening.BackColor = System.Drawing.Color.Transparent
        Me.LblRecOpening.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblRecOpening.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRecOpening.ForeColor = System.Drawing.Color.Navy
        Me.LblRecOpening.Location = New System.Drawing.Point(128, 29)
        Me.LblRecOpening.Name = "LblRecOpening"
        Me.LblRecOpening.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblRecOpening.Size = New System.Drawing.Size(191, 18)
        Me.LblRecOpening.TabIndex = 26
        Me.LblRecOpening.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(3, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(100, 17)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "Against :"
        '
        'panelRemarkChange
        '
        Me.panelRemarkChange.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelRemarkChange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRemarkChange.Controls.Add(Me.lblRemTitle)
        Me.panelRemarkChange.Controls.Add(Me.txtRemark2)
        Me.panelRemarkChange.Controls.Add(Me.txtRemark1)
        Me.panelRemarkChange.Location = New System.Drawing.Point(829, 267)
        Me.panelRemarkChange.Name = "panelRemarkChange"
        Me.panelRemarkChange.Size = New System.Drawing.Size(162, 90)
        Me.panelRemarkChange.TabIndex = 52
        '
        'lblRemTitle
        '
        Me.lblRemTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRemTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRemTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRemTitle.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemTitle.ForeColor = System.Drawing.Color.White
        Me.lblRemTitle.Location = New System.Drawing.Point(1, 0)
        Me.lblRemTitle.Name = "lblRemTitle"
        Me.lblRemTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRemTitle.Size = New System.Drawing.Size(137, 22)
        Me.lblRemTitle.TabIndex = 41
        Me.lblRemTitle.Text = "EDIT NARRATION"
        '
        'txtRemark2
        '
        Me.txtRemark2.AcceptsReturn = True
        Me.txtRemark2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRemark2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRemark2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRemark2.Location = New System.Drawing.Point(4, 60)
        Me.txtRemark2.MaxLength = 0
        Me.txtRemark2.Name = "txtRemark2"
        Me.txtRemark2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRemark2.Size = New System.Drawing.Size(117, 24)
        Me.txtRemark2.TabIndex = 40
        Me.txtRemark2.Text = "TextBox1"
        '
        'txtRemark1
        '
        Me.txtRemark1.AcceptsReturn = True
        Me.txtRemark1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRemark1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRemark1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRemark1.Location = New System.Drawing.Point(3, 31)
        Me.txtRemark1.MaxLength = 0
        Me.txtRemark1.Name = "txtRemark1"
        Me.txtRemark1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRemark1.Size = New System.Drawing.Size(117, 24)
        Me.txtRemark1.TabIndex = 39
        Me.txtRemark1.Text = "TextBox2"
        '
        'cmbGraphStyle
        '
        Me.cmbGraphStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGraphStyle.Font = New System.Drawing.Font("Arial Rounded MT Bold", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGraphStyle.FormattingEnabled = True
        Me.cmbGraphStyle.Items.AddRange(New Object() {"2D", "3D"})
        Me.cmbGraphStyle.Location = New System.Drawing.Point(13, 369)
        Me.cmbGraphStyle.Name = "cmbGraphStyle"
        Me.cmbGraphStyle.Size = New System.Drawing.Size(41, 20)
        Me.cmbGraphStyle.TabIndex = 53
        '
        'panelPrintControl
        '
        Me.panelPrintControl.BackColor = System.Drawing.Color.LightCyan
        Me.panelPrintControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrintControl.Controls.Add(Me.LblMessage)
        Me.panelPrintControl.Controls.Add(Me.TxtRemark)
        Me.panelPrintControl.Controls.Add(Me.Label1)
        Me.panelPrintControl.Controls.Add(Me.btnCancel)
        Me.panelPrintControl.Controls.Add(Me.BtnExport)
        Me.panelPrintControl.Controls.Add(Me.btnPrnt)
        Me.panelPrintControl.Controls.Add(Me.btnView)
        Me.panelPrintControl.Controls.Add(Me.Label25)
        Me.panelPrintControl.Controls.Add(Me.TxtOrderBy)
        Me.panelPrintControl.Controls.Add(Me.Label48)
        Me.panelPrintControl.Controls.Add(Me.TxtReceipt)
        Me.panelPrintControl.Controls.Add(Me.LblReceipt)
        Me.panelPrintControl.Controls.Add(Me.TxtSlipNo)
        Me.panelPrintControl.Controls.Add(Me.Label47)
        Me.panelPrintControl.Controls.Add(Me.txtStar)
        Me.panelPrintControl.Controls.Add(Me.Label23)
        Me.panelPrintControl.Controls.Add(Me.txtLeftMargin)
        Me.panelPrintControl.Controls.Add(Me.Label2)
        Me.panelPrintControl.Controls.Add(Me.txtPEno)
        Me.panelPrintControl.Controls.Add(Me.Label22)
        Me.panelPrintControl.Controls.Add(Me.txtPBno)
        Me.panelPrintControl.Controls.Add(Me.Label18)
        Me.panelPrintControl.Controls.Add(Me.txtPSno)
        Me.panelPrintControl.Controls.Add(Me.Label10)
        Me.panelPrintControl.Controls.Add(Me.txtPVch)
        Me.panelPrintControl.Controls.Add(Me.Label8)
        Me.panelPrintControl.Controls.Add(Me.txtPage)
        Me.panelPrintControl.Controls.Add(Me.txtStyle)
        Me.panelPrintControl.Controls.Add(Me.Label31)
        Me.panelPrintControl.Controls.Add(Me.Label30)
        Me.panelPrintControl.Controls.Add(Me.Label29)
        Me.panelPrintControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrintControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrintControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelPrintControl.Location = New System.Drawing.Point(237, 75)
        Me.panelPrintControl.Name = "panelPrintControl"
        Me.panelPrintControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrintControl.Size = New System.Drawing.Size(439, 371)
        Me.panelPrintControl.TabIndex = 70
        '
        'LblMessage
        '
        Me.LblMessage.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LblMessage.BackColor = System.Drawing.Color.Transparent
        Me.LblMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblMessage.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblMessage.Location = New System.Drawing.Point(0, 346)
        Me.LblMessage.Name = "LblMessage"
        Me.LblMessage.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.LblMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblMessage.Size = New System.Drawing.Size(437, 23)
        Me.LblMessage.TabIndex = 61
        Me.LblMessage.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TxtRemark
        '
        Me.TxtRemark.AcceptsReturn = True
        Me.TxtRemark.BackColor = System.Drawing.Color.LightCyan
        Me.TxtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtRemark.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRemark.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtRemark.Location = New System.Drawing.Point(208, 376)
        Me.TxtRemark.MaxLength = 0
        Me.TxtRemark.Name = "TxtRemark"
        Me.TxtRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRemark.Size = New System.Drawing.Size(203, 22)
        Me.TxtRemark.TabIndex = 10
        Me.TxtRemark.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(10, 376)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(197, 23)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "Remark          :"
        Me.Label1.Visible = False
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(11, 210)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(425, 23)
        Me.Label25.TabIndex = 58
        Me.Label25.Text = "Leave 0 for Print All Pages"
        '
        'TxtOrderBy
        '
        Me.TxtOrderBy.AcceptsReturn = True
        Me.TxtOrderBy.BackColor = System.Drawing.Color.LightCyan
        Me.TxtOrderBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtOrderBy.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtOrderBy.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOrderBy.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtOrderBy.Location = New System.Drawing.Point(206, 345)
        Me.TxtOrderBy.MaxLength = 0
        Me.TxtOrderBy.Name = "TxtOrderBy"
        Me.TxtOrderBy.ReadOnly = True
        Me.TxtOrderBy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtOrderBy.Size = New System.Drawing.Size(203, 22)
        Me.TxtOrderBy.TabIndex = 9
        Me.TxtOrderBy.Text = "Date"
        Me.TxtOrderBy.Visible = False
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label48.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label48.Location = New System.Drawing.Point(8, 345)
        Me.Label48.Name = "Label48"
        Me.Label48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label48.Size = New System.Drawing.Size(197, 23)
        Me.Label48.TabIndex = 54
        Me.Label48.Text = "Order By        :"
        Me.Label48.Visible = False
        '
        'TxtReceipt
        '
        Me.TxtReceipt.AcceptsReturn = True
        Me.TxtReceipt.BackColor = System.Drawing.Color.LightCyan
        Me.TxtReceipt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtReceipt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtReceipt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtReceipt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtReceipt.Location = New System.Drawing.Point(208, 405)
        Me.TxtReceipt.MaxLength = 0
        Me.TxtReceipt.Name = "TxtReceipt"
        Me.TxtReceipt.ReadOnly = True
        Me.TxtReceipt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtReceipt.Size = New System.Drawing.Size(203, 22)
        Me.TxtReceipt.TabIndex = 11
        Me.TxtReceipt.Text = "No"
        Me.TxtReceipt.Visible = False
        '
        'LblReceipt
        '
        Me.LblReceipt.BackColor = System.Drawing.Color.Transparent
        Me.LblReceipt.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblReceipt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblReceipt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblReceipt.Location = New System.Drawing.Point(10, 405)
        Me.LblReceipt.Name = "LblReceipt"
        Me.LblReceipt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblReceipt.Size = New System.Drawing.Size(197, 23)
        Me.LblReceipt.TabIndex = 54
        Me.LblReceipt.Text = "Print Receipts  :"
        Me.LblReceipt.Visible = False
        '
        'TxtSlipNo
        '
        Me.TxtSlipNo.AcceptsReturn = True
        Me.TxtSlipNo.BackColor = System.Drawing.Color.LightCyan
        Me.TxtSlipNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtSlipNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSlipNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSlipNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtSlipNo.Location = New System.Drawing.Point(206, 313)
        Me.TxtSlipNo.MaxLength = 0
        Me.TxtSlipNo.Name = "TxtSlipNo"
        Me.TxtSlipNo.ReadOnly = True
        Me.TxtSlipNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSlipNo.Size = New System.Drawing.Size(203, 22)
        Me.TxtSlipNo.TabIndex = 8
        Me.TxtSlipNo.Text = "No"
        Me.TxtSlipNo.Visible = False
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label47.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label47.Location = New System.Drawing.Point(8, 313)
        Me.Label47.Name = "Label47"
        Me.Label47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label47.Size = New System.Drawing.Size(197, 23)
        Me.Label47.TabIndex = 54
        Me.Label47.Text = "Print Slip No.  :"
        Me.Label47.Visible = False
        '
        'txtStar
        '
        Me.txtStar.AcceptsReturn = True
        Me.txtStar.BackColor = System.Drawing.Color.LightCyan
        Me.txtStar.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStar.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStar.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtStar.Location = New System.Drawing.Point(206, 241)
        Me.txtStar.MaxLength = 0
        Me.txtStar.Name = "txtStar"
        Me.txtStar.ReadOnly = True
        Me.txtStar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStar.Size = New System.Drawing.Size(203, 22)
        Me.txtStar.TabIndex = 6
        Me.txtStar.Text = "No"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(8, 241)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(197, 23)
        Me.Label23.TabIndex = 54
        Me.Label23.Text = "Deleted Vouchers:"
        '
        'txtLeftMargin
        '
        Me.txtLeftMargin.AcceptsReturn = True
        Me.txtLeftMargin.BackColor = System.Drawing.Color.LightCyan
        Me.txtLeftMargin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLeftMargin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeftMargin.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeftMargin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLeftMargin.Location = New System.Drawing.Point(206, 276)
        Me.txtLeftMargin.MaxLength = 0
        Me.txtLeftMargin.Name = "txtLeftMargin"
        Me.txtLeftMargin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeftMargin.Size = New System.Drawing.Size(150, 22)
        Me.txtLeftMargin.TabIndex = 7
        Me.txtLeftMargin.Text = "50"
        Me.txtLeftMargin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 276)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(197, 23)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "Left Margin     :"
        '
        'txtPEno
        '
        Me.txtPEno.AcceptsReturn = True
        Me.txtPEno.BackColor = System.Drawing.Color.LightCyan
        Me.txtPEno.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPEno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPEno.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPEno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPEno.Location = New System.Drawing.Point(206, 187)
        Me.txtPEno.MaxLength = 0
        Me.txtPEno.Name = "txtPEno"
        Me.txtPEno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPEno.Size = New System.Drawing.Size(150, 22)
        Me.txtPEno.TabIndex = 5
        Me.txtPEno.Text = "0"
        Me.txtPEno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(8, 187)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(197, 23)
        Me.Label22.TabIndex = 52
        Me.Label22.Text = "Print Ends On   :"
        '
        'txtPBno
        '
        Me.txtPBno.AcceptsReturn = True
        Me.txtPBno.BackColor = System.Drawing.Color.LightCyan
        Me.txtPBno.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPBno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPBno.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPBno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPBno.Location = New System.Drawing.Point(206, 156)
        Me.txtPBno.MaxLength = 0
        Me.txtPBno.Name = "txtPBno"
        Me.txtPBno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPBno.Size = New System.Drawing.Size(150, 22)
        Me.txtPBno.TabIndex = 4
        Me.txtPBno.Text = "0"
        Me.txtPBno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(8, 156)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(197, 23)
        Me.Label18.TabIndex = 50
        Me.Label18.Text = "Print Begin From:"
        '
        'txtPSno
        '
        Me.txtPSno.AcceptsReturn = True
        Me.txtPSno.BackColor = System.Drawing.Color.LightCyan
        Me.txtPSno.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPSno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPSno.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPSno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPSno.Location = New System.Drawing.Point(206, 125)
        Me.txtPSno.MaxLength = 0
        Me.txtPSno.Name = "txtPSno"
        Me.txtPSno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPSno.Size = New System.Drawing.Size(150, 22)
        Me.txtPSno.TabIndex = 3
        Me.txtPSno.Text = "0"
        Me.txtPSno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 125)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(197, 23)
        Me.Label10.TabIndex = 48
        Me.Label10.Text = "Starting Page No:"
        '
        'txtPVch
        '
        Me.txtPVch.AcceptsReturn = True
        Me.txtPVch.BackColor = System.Drawing.Color.LightCyan
        Me.txtPVch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPVch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPVch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPVch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPVch.Location = New System.Drawing.Point(206, 94)
        Me.txtPVch.MaxLength = 0
        Me.txtPVch.Name = "txtPVch"
        Me.txtPVch.ReadOnly = True
        Me.txtPVch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPVch.Size = New System.Drawing.Size(203, 22)
        Me.txtPVch.TabIndex = 2
        Me.txtPVch.Text = "No"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 94)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(197, 23)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "Voucher No.Print:"
        '
        'txtPage
        '
        Me.txtPage.AcceptsReturn = True
        Me.txtPage.BackColor = System.Drawing.Color.LightCyan
        Me.txtPage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPage.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPage.Location = New System.Drawing.Point(206, 35)
        Me.txtPage.MaxLength = 0
        Me.txtPage.Name = "txtPage"
        Me.txtPage.ReadOnly = True
        Me.txtPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPage.Size = New System.Drawing.Size(203, 22)
        Me.txtPage.TabIndex = 0
        Me.txtPage.Text = "Full Page Ledger"
        '
        'txtStyle
        '
        Me.txtStyle.AcceptsReturn = True
        Me.txtStyle.BackColor = System.Drawing.Color.LightCyan
        Me.txtStyle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStyle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStyle.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtStyle.Location = New System.Drawing.Point(206, 64)
        Me.txtStyle.MaxLength = 0
        Me.txtStyle.Name = "txtStyle"
        Me.txtStyle.ReadOnly = True
        Me.txtStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStyle.Size = New System.Drawing.Size(203, 22)
        Me.txtStyle.TabIndex = 1
        Me.txtStyle.Text = "Only Narration"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(-1, -1)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(439, 31)
        Me.Label31.TabIndex = 39
        Me.Label31.Text = "PRINT CONTROLS"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(8, 35)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(197, 23)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "Page Print Type :"
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(8, 64)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(197, 23)
        Me.Label29.TabIndex = 35
        Me.Label29.Text = "Print Style     :"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelPrintShadow
        '
        Me.panelPrintShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelPrintShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrintShadow.Location = New System.Drawing.Point(996, 166)
        Me.panelPrintShadow.Name = "panelPrintShadow"
        Me.panelPrintShadow.Size = New System.Drawing.Size(439, 348)
        Me.panelPrintShadow.TabIndex = 71
        '
        'panelOthers
        '
        Me.panelOthers.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelOthers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelOthers.Controls.Add(Me.txtOthers)
        Me.panelOthers.Controls.Add(Me.txtLast)
        Me.panelOthers.Controls.Add(Me.Label38)
        Me.panelOthers.Controls.Add(Me.Label39)
        Me.panelOthers.Controls.Add(Me.Label40)
        Me.panelOthers.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelOthers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelOthers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelOthers.Location = New System.Drawing.Point(18, 271)
        Me.panelOthers.Name = "panelOthers"
        Me.panelOthers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelOthers.Size = New System.Drawing.Size(350, 111)
        Me.panelOthers.TabIndex = 72
        '
        'txtOthers
        '
        Me.txtOthers.AcceptsReturn = True
        Me.txtOthers.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOthers.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOthers.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOthers.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOthers.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOthers.Location = New System.Drawing.Point(139, 35)
        Me.txtOthers.MaxLength = 0
        Me.txtOthers.Name = "txtOthers"
        Me.txtOthers.ReadOnly = True
        Me.txtOthers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOthers.Size = New System.Drawing.Size(203, 22)
        Me.txtOthers.TabIndex = 0
        Me.txtOthers.Text = "NO"
        '
        'txtLast
        '
        Me.txtLast.AcceptsReturn = True
        Me.txtLast.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLast.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLast.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLast.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLast.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLast.Location = New System.Drawing.Point(139, 64)
        Me.txtLast.MaxLength = 0
        Me.txtLast.Name = "txtLast"
        Me.txtLast.ReadOnly = True
        Me.txtLast.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLast.Size = New System.Drawing.Size(203, 22)
        Me.txtLast.TabIndex = 1
        Me.txtLast.Text = "NO"
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label38.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.White
        Me.Label38.Location = New System.Drawing.Point(0, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(348, 28)
        Me.Label38.TabIndex = 39
        Me.Label38.Text = "CONTROLS"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(8, 35)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(131, 23)
        Me.Label39.TabIndex = 36
        Me.Label39.Text = "Others    :"
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(8, 64)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(131, 23)
        Me.Label40.TabIndex = 35
        Me.Label40.Text = "With Last :"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker2.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(350, 106)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(17, 22)
        Me.DateTimePicker2.TabIndex = 36
        Me.DateTimePicker2.TabStop = False
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker1.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(350, 72)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(17, 22)
        Me.DateTimePicker1.TabIndex = 35
        Me.DateTimePicker1.TabStop = False
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.LightCyan
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.Blue
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(218, 106)
        Me.txtDateTo.Mask = "00/00/0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(121, 22)
        Me.txtDateTo.TabIndex = 2
        Me.txtDateTo.ValidatingType = GetType(Date)
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.LightCyan
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(218, 72)
        Me.txtDateFrom.Mask = "00/00/0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(117, 22)
        Me.txtDateFrom.TabIndex = 1
        Me.txtDateFrom.ValidatingType = GetType(Date)
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(20, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(197, 23)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Date From       :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(20, 106)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(197, 23)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Date To         :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFilter
        '
        Me.panelFilter.BackColor = System.Drawing.Color.LightCyan
        Me.panelFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFilter.Controls.Add(Me.txtFiltOthers)
        Me.panelFilter.Controls.Add(Me.Label16)
        Me.panelFilter.Controls.Add(Me.txtFiltLastYear)
        Me.panelFilter.Controls.Add(Me.Label5)
        Me.panelFilter.Controls.Add(Me.DateTimePicker2)
        Me.panelFilter.Controls.Add(Me.txtFiltAmountType)
        Me.panelFilter.Controls.Add(Me.DateTimePicker1)
        Me.panelFilter.Controls.Add(Me.Label26)
        Me.panelFilter.Controls.Add(Me.txtDateTo)
        Me.panelFilter.Controls.Add(Me.txtDateFrom)
        Me.panelFilter.Controls.Add(Me.txtFiltVchNoType)
        Me.panelFilter.Controls.Add(Me.txtFiltVchNo)
        Me.panelFilter.Controls.Add(Me.Label17)
        Me.panelFilter.Controls.Add(Me.Label4)
        Me.panelFilter.Controls.Add(Me.txtFiltOrderType)
        Me.panelFilter.Controls.Add(Me.Label6)
        Me.panelFilter.Controls.Add(Me.txtFiltNarrType)
        Me.panelFilter.Controls.Add(Me.txtFiltOrder)
        Me.panelFilter.Controls.Add(Me.Label36)
        Me.panelFilter.Controls.Add(Me.txtFiltVchType)
        Me.panelFilter.Controls.Add(Me.Label37)
        Me.panelFilter.Controls.Add(Me.txtFiltAmo2)
        Me.panelFilter.Controls.Add(Me.Label41)
        Me.panelFilter.Controls.Add(Me.txtFiltAmo1)
        Me.panelFilter.Controls.Add(Me.Label42)
        Me.panelFilter.Controls.Add(Me.txtFiltNarr)
        Me.panelFilter.Controls.Add(Me.Label43)
        Me.panelFilter.Controls.Add(Me.btnFiltCancel)
        Me.panelFilter.Controls.Add(Me.btnFiltOk)
        Me.panelFilter.Controls.Add(Me.txtFiltLed)
        Me.panelFilter.Controls.Add(Me.txtFiltGroup)
        Me.panelFilter.Controls.Add(Me.Label44)
        Me.panelFilter.Controls.Add(Me.Label45)
        Me.panelFilter.Controls.Add(Me.Label46)
        Me.panelFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelFilter.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelFilter.Location = New System.Drawing.Point(551, 121)
        Me.panelFilter.Name = "panelFilter"
        Me.panelFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFilter.Size = New System.Drawing.Size(637, 529)
        Me.panelFilter.TabIndex = 1
        '
        'txtFiltOthers
        '
        Me.txtFiltOthers.AcceptsReturn = True
        Me.txtFiltOthers.BackColor = System.Drawing.Color.LightCyan
        Me.txtFiltOthers.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltOthers.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltOthers.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltOthers.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFiltOthers.Location = New System.Drawing.Point(218, 448)
        Me.txtFiltOthers.MaxLength = 0
        Me.txtFiltOthers.Name = "txtFiltOthers"
        Me.txtFiltOthers.ReadOnly = True
        Me.txtFiltOthers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltOthers.Size = New System.Drawing.Size(150, 22)
        Me.txtFiltOthers.TabIndex = 15
        Me.txtFiltOthers.Text = "NO"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(20, 448)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(197, 23)
        Me.Label16.TabIndex = 68
        Me.Label16.Text = "Others          :"
        '
        'txtFiltLastYear
        '
        Me.txtFiltLastYear.AcceptsReturn = True
        Me.txtFiltLastYear.BackColor = System.Drawing.Color.LightCyan
        Me.txtFiltLastYear.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltLastYear.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltLastYear.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltLastYear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFiltLastYear.Location = New System.Drawing.Point(217, 38)
        Me.txtFiltLastYear.MaxLength = 0
        Me.txtFiltLastYear.Name = "txtFiltLastYear"
        Me.txtFiltLastYear.ReadOnly = True
        Me.txtFiltLastYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltLastYear.Size = New System.Drawing.Size(106, 22)
        Me.txtFiltLastYear.TabIndex = 0
        Me.txtFiltLastYear.Text = "NO"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(20, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(197, 23)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "With Last Year  :"
        '
        'txtFiltAmountType
        '
        Me.txtFiltAmountType.AcceptsReturn = True
        Me.txtFiltAmountType.BackColor = System.Drawing.Color.LightCyan
        Me.txtFiltAmountType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltAmountType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltAmountType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltAmountType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFiltAmountType.Location = New System.Drawing.Point(217, 310)
        Me.txtFiltAmountType.MaxLength = 0
        Me.txtFiltAmountType.Name = "txtFiltAmountType"
        Me.txtFiltAmountType.ReadOnly = True
        Me.txtFiltAmountType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltAmountType.Size = New System.Drawing.Size(106, 22)
        Me.txtFiltAmountType.TabIndex = 9
        Me.txtFiltAmountType.Text = "Both"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(20, 310)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(197, 23)
        Me.Label26.TabIndex = 64
        Me.Label26.Text = "Amount Search In:"
        '
        'txtFiltVchNoType
        '
        Me.txtFiltVchNoType.AcceptsReturn = True
        Me.txtFiltVchNoType.BackColor = System.Drawing.Color.LightCyan
        Me.txtFiltVchNoType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltVchNoType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltVchNoType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltVchNoType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFiltVchNoType.Location = New System.Drawing.Point(218, 378)
        Me.txtFiltVchNoType.MaxLength = 0
        Me.txtFiltVchNoType.Name = "txtFiltVchNoType"
        Me.txtFiltVchNoType.ReadOnly = True
        Me.txtFiltVchNoType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltVchNoType.Size = New System.Drawing.Size(106, 22)
        Me.txtFiltVchNoType.TabIndex = 11
        Me.txtFiltVchNoType.Text = "Exact"
        '
        'txtFiltVchNo
        '
        Me.txtFiltVchNo.AcceptsReturn = True
        Me.txtFiltVchNo.BackColor = System.Drawing.Color.LightCyan
        Me.txtFiltVchNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltVchNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltVchNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltVchNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFiltVchNo.Location = New System.Drawing.Point(341, 378)
        Me.txtFiltVchNo.MaxLength = 0
        Me.txtFiltVchNo.Name = "txtFiltVchNo"
        Me.txtFiltVchNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltVchNo.Size = New System.Drawing.Size(270, 22)
        Me.txtFiltVchNo.TabIndex = 12
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(20, 378)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(197, 23)
        Me.Label17.TabIndex = 62
        Me.Label17.Text = "Voucher No.     :"
        '
        'txtFiltOrderType
        '
        Me.txtFiltOrderType.AcceptsReturn = True
        Me.txtFiltOrderType.BackColor = System.Drawing.Color.LightCyan
        Me.txtFiltOrderType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltOrderType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltOrderType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltOrderType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFiltOrderType.Location = New System.Drawing.Point(387, 412)
        Me.txtFiltOrderType.MaxLength = 0
        Me.txtFiltOrderType.Name = "txtFiltOrderType"
        Me.txtFiltOrderType.ReadOnly = True
        Me.txtFiltOrderType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltOrderType.Size = New System.Drawing.Size(203, 22)
        Me.txtFiltOrderType.TabIndex = 14
        Me.txtFiltOrderType.Text = "Ascending"
        '
        'txtFiltNarrType
        '
        Me.txtFiltNarrType.AcceptsReturn = True
        Me.txtFiltNarrType.BackColor = System.Drawing.Color.LightCyan
        Me.txtFiltNarrType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltNarrType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltNarrType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltNarrType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFiltNarrType.Location = New System.Drawing.Point(217, 208)
        Me.txtFiltNarrType.MaxLength = 0
        Me.txtFiltNarrType.Name = "txtFiltNarrType"
        Me.txtFiltNarrType.ReadOnly = True
        Me.txtFiltNarrType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltNarrType.Size = New System.Drawing.Size(106, 22)
        Me.txtFiltNarrType.TabIndex = 5
        Me.txtFiltNarrType.Text = "Any Where"
        '
        'txtFiltOrder
        '
        Me.txtFiltOrder.AcceptsReturn = True
        Me.txtFiltOrder.BackColor = System.Drawing.Color.LightCyan
        Me.txtFiltOrder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltOrder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltOrder.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltOrder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFiltOrder.Location = New System.Drawing.Point(218, 412)
        Me.txtFiltOrder.MaxLength = 0
        Me.txtFiltOrder.Name = "txtFiltOrder"
        Me.txtFiltOrder.ReadOnly = True
        Me.txtFiltOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltOrder.Size = New System.Drawing.Size(150, 22)
        Me.txtFiltOrder.TabIndex = 13
        Me.txtFiltOrder.Text = "Date"
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(20, 412)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(197, 23)
        Me.Label36.TabIndex = 54
        Me.Label36.Text = "Order By        :"
        '
        'txtFiltVchType
        '
        Me.txtFiltVchType.AcceptsReturn = True
        Me.txtFiltVchType.BackColor = System.Drawing.Color.LightCyan
        Me.txtFiltVchType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltVchType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltVchType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltVchType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFiltVchType.Location = New System.Drawing.Point(218, 344)
        Me.txtFiltVchType.MaxLength = 0
        Me.txtFiltVchType.Name = "txtFiltVchType"
        Me.txtFiltVchType.ReadOnly = True
        Me.txtFiltVchType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltVchType.Size = New System.Drawing.Size(150, 22)
        Me.txtFiltVchType.TabIndex = 10
        Me.txtFiltVchType.Text = "ALL"
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(20, 344)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(197, 23)
        Me.Label37.TabIndex = 52
        Me.Label37.Text = "Voucher Type    :"
        '
        'txtFiltAmo2
        '
        Me.txtFiltAmo2.AcceptsReturn = True
        Me.txtFiltAmo2.BackColor = System.Drawing.Color.LightCyan
        Me.txtFiltAmo2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltAmo2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltAmo2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltAmo2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFiltAmo2.Location = New System.Drawing.Point(218, 276)
        Me.txtFiltAmo2.MaxLength = 0
        Me.txtFiltAmo2.Name = "txtFiltAmo2"
        Me.txtFiltAmo2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltAmo2.Size = New System.Drawing.Size(150, 22)
        Me.txtFiltAmo2.TabIndex = 8
        Me.txtFiltAmo2.Text = "0.00"
        Me.txtFiltAmo2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Location = New System.Drawing.Point(20, 276)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label41.Size = New System.Drawing.Size(197, 23)
        Me.Label41.TabIndex = 50
        Me.Label41.Text = "Amount   <=     :"
        '
        'txtFiltAmo1
        '
        Me.txtFiltAmo1.AcceptsReturn = True
        Me.txtFiltAmo1.BackColor = System.Drawing.Color.LightCyan
        Me.txtFiltAmo1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltAmo1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltAmo1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltAmo1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFiltAmo1.Location = New System.Drawing.Point(218, 242)
        Me.txtFiltAmo1.MaxLength = 0
        Me.txtFiltAmo1.Name = "txtFiltAmo1"
        Me.txtFiltAmo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltAmo1.Size = New System.Drawing.Size(150, 22)
        Me.txtFiltAmo1.TabIndex = 7
        Me.txtFiltAmo1.Text = "0.00"
        Me.txtFiltAmo1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.Location = New System.Drawing.Point(20, 242)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label42.Size = New System.Drawing.Size(197, 23)
        Me.Label42.TabIndex = 48
        Me.Label42.Text = "Amount   >=     :"
        '
        'txtFiltNarr
        '
        Me.txtFiltNarr.AcceptsReturn = True
        Me.txtFiltNarr.BackColor = System.Drawing.Color.LightCyan
        Me.txtFiltNarr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltNarr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltNarr.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltNarr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFiltNarr.Location = New System.Drawing.Point(341, 208)
        Me.txtFiltNarr.MaxLength = 0
        Me.txtFiltNarr.Name = "txtFiltNarr"
        Me.txtFiltNarr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltNarr.Size = New System.Drawing.Size(270, 22)
        Me.txtFiltNarr.TabIndex = 6
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label43.Location = New System.Drawing.Point(20, 208)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label43.Size = New System.Drawing.Size(197, 23)
        Me.Label43.TabIndex = 46
        Me.Label43.Text = "Narration Search:"
        '
        'txtFiltLed
        '
        Me.txtFiltLed.AcceptsReturn = True
        Me.txtFiltLed.BackColor = System.Drawing.Color.LightCyan
        Me.txtFiltLed.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltLed.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltLed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltLed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFiltLed.Location = New System.Drawing.Point(218, 140)
        Me.txtFiltLed.MaxLength = 0
        Me.txtFiltLed.Name = "txtFiltLed"
        Me.txtFiltLed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltLed.Size = New System.Drawing.Size(393, 22)
        Me.txtFiltLed.TabIndex = 3
        '
        'txtFiltGroup
        '
        Me.txtFiltGroup.AcceptsReturn = True
        Me.txtFiltGroup.BackColor = System.Drawing.Color.LightCyan
        Me.txtFiltGroup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltGroup.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltGroup.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFiltGroup.Location = New System.Drawing.Point(218, 174)
        Me.txtFiltGroup.MaxLength = 0
        Me.txtFiltGroup.Name = "txtFiltGroup"
        Me.txtFiltGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltGroup.Size = New System.Drawing.Size(393, 22)
        Me.txtFiltGroup.TabIndex = 4
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label44.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.White
        Me.Label44.Location = New System.Drawing.Point(0, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label44.Size = New System.Drawing.Size(635, 28)
        Me.Label44.TabIndex = 39
        Me.Label44.Text = "FILTER"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label45.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Location = New System.Drawing.Point(20, 140)
        Me.Label45.Name = "Label45"
        Me.Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label45.Size = New System.Drawing.Size(197, 23)
        Me.Label45.TabIndex = 36
        Me.Label45.Text = "Selected Ledger :"
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label46.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label46.Location = New System.Drawing.Point(20, 174)
        Me.Label46.Name = "Label46"
        Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label46.Size = New System.Drawing.Size(197, 23)
        Me.Label46.TabIndex = 35
        Me.Label46.Text = "Selected Group  :"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(1024, 33)
        Me.lblTitle.TabIndex = 74
        Me.lblTitle.Text = "SINGLE LEDGER"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCompName
        '
        Me.lblCompName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCompName.BackColor = System.Drawing.Color.Blue
        Me.lblCompName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCompName.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompName.ForeColor = System.Drawing.Color.Yellow
        Me.lblCompName.Location = New System.Drawing.Point(543, 0)
        Me.lblCompName.Name = "lblCompName"
        Me.lblCompName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCompName.Size = New System.Drawing.Size(478, 33)
        Me.lblCompName.TabIndex = 75
        Me.lblCompName.Text = "COMPANY NAME"
        Me.lblCompName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelGene1
        '
        Me.panelGene1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelGene1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelGene1.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelGene1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelGene1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelGene1.Location = New System.Drawing.Point(238, 96)
        Me.panelGene1.Name = "panelGene1"
        Me.panelGene1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelGene1.Size = New System.Drawing.Size(1, 328)
        Me.panelGene1.TabIndex = 76
        '
        'FrmCreditLess
        '
        Me.FrmCreditLess.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FrmCreditLess.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FrmCreditLess.Cursor = System.Windows.Forms.Cursors.Default
        Me.FrmCreditLess.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrmCreditLess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FrmCreditLess.Location = New System.Drawing.Point(566, 93)
        Me.FrmCreditLess.Name = "FrmCreditLess"
        Me.FrmCreditLess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrmCreditLess.Size = New System.Drawing.Size(1, 329)
        Me.FrmCreditLess.TabIndex = 78
        Me.FrmCreditLess.Visible = False
        '
        'FrmDebitLess
        '
        Me.FrmDebitLess.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FrmDebitLess.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FrmDebitLess.Cursor = System.Windows.Forms.Cursors.Default
        Me.FrmDebitLess.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrmDebitLess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FrmDebitLess.Location = New System.Drawing.Point(391, 93)
        Me.FrmDebitLess.Name = "FrmDebitLess"
        Me.FrmDebitLess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrmDebitLess.Size = New System.Drawing.Size(1, 328)
        Me.FrmDebitLess.TabIndex = 77
        Me.FrmDebitLess.Visible = False
        '
        'TxtRecDate
        '
        Me.TxtRecDate.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TxtRecDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtRecDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtRecDate.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRecDate.ForeColor = System.Drawing.Color.Blue
        Me.TxtRecDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.TxtRecDate.Location = New System.Drawing.Point(827, 125)
        Me.TxtRecDate.Mask = "00-00-0000"
        Me.TxtRecDate.Name = "TxtRecDate"
        Me.TxtRecDate.Size = New System.Drawing.Size(188, 28)
        Me.TxtRecDate.TabIndex = 79
        Me.TxtRecDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtRecDate.ValidatingType = GetType(Date)
        Me.TxtRecDate.Visible = False
        '
        'PanelCommands
        '
        Me.PanelCommands.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCommands.Controls.Add(Me.LblDateUpto)
        Me.PanelCommands.Controls.Add(Me.LblOutstandingCmd)
        Me.PanelCommands.Controls.Add(Me.LblModifyCmd)
        Me.PanelCommands.Controls.Add(Me.LblSummaryCmd)
        Me.PanelCommands.Controls.Add(Me.LblPdcCmd)
        Me.PanelCommands.Controls.Add(Me.LblUnDoLineCmd)
        Me.PanelCommands.Controls.Add(Me.LblDelLineCmd)
        Me.PanelCommands.Controls.Add(Me.LblFilterCmd)
        Me.PanelCommands.Controls.Add(Me.LblStyleCmd)
        Me.PanelCommands.Controls.Add(Me.LblDetailCmd)
        Me.PanelCommands.Controls.Add(Me.LblCopyVoucherCmd)
        Me.PanelCommands.Controls.Add(Me.LblNewVoucherCmd)
        Me.PanelCommands.Location = New System.Drawing.Point(-1, 633)
        Me.PanelCommands.Name = "PanelCommands"
        Me.PanelCommands.Size = New System.Drawing.Size(1026, 26)
        Me.PanelCommands.TabIndex = 80
        '
        'LblDateUpto
        '
        Me.LblDateUpto.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblDateUpto.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblDateUpto.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDateUpto.ForeColor = System.Drawing.Color.Black
        Me.LblDateUpto.Image = CType(resources.GetObject("LblDateUpto.Image"), System.Drawing.Image)
        Me.LblDateUpto.Location = New System.Drawing.Point(906, 0)
        Me.LblDateUpto.Name = "LblDateUpto"
        Me.LblDateUpto.Size = New System.Drawing.Size(91, 24)
        Me.LblDateUpto.TabIndex = 44
        Me.LblDateUpto.Text = "Clear Upto"
        Me.LblDateUpto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblOutstandingCmd
        '
        Me.LblOutstandingCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblOutstandingCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblOutstandingCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblOutstandingCmd.ForeColor = System.Drawing.Color.Black
        Me.LblOutstandingCmd.Image = CType(resources.GetObject("LblOutstandingCmd.Image"), System.Drawing.Image)
        Me.LblOutstandingCmd.Location = New System.Drawing.Point(349, 0)
        Me.LblOutstandingCmd.Name = "LblOutstandingCmd"
        Me.LblOutstandingCmd.Size = New System.Drawing.Size(105, 24)
        Me.LblOutstandingCmd.TabIndex = 37
        Me.LblOutstandingCmd.Text = "Outstanding"
        Me.LblOutstandingCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblModifyCmd
        '
        Me.LblModifyCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblModifyCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblModifyCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblModifyCmd.ForeColor = System.Drawing.Color.Black
        Me.LblModifyCmd.Image = CType(resources.GetObject("LblModifyCmd.Image"), System.Drawing.Image)
        Me.LblModifyCmd.Location = New System.Drawing.Point(213, 0)
        Me.LblModifyCmd.Name = "LblModifyCmd"
        Me.LblModifyCmd.Size = New System.Drawing.Size(71, 24)
        Me.LblModifyCmd.TabIndex = 35
        Me.LblModifyCmd.Text = "Modify"
        Me.LblModifyCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblSummaryCmd
        '
        Me.LblSummaryCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblSummaryCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblSummaryCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSummaryCmd.ForeColor = System.Drawing.Color.Black
        Me.LblSummaryCmd.Image = CType(resources.GetObject("LblSummaryCmd.Image"), System.Drawing.Image)
        Me.LblSummaryCmd.Location = New System.Drawing.Point(822, 0)
        Me.LblSummaryCmd.Name = "LblSummaryCmd"
        Me.LblSummaryCmd.Size = New System.Drawing.Size(84, 24)
        Me.LblSummaryCmd.TabIndex = 43
        Me.LblSummaryCmd.Text = "Summary"
        Me.LblSummaryCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblPdcCmd
        '
        Me.LblPdcCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblPdcCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblPdcCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPdcCmd.ForeColor = System.Drawing.Color.Black
        Me.LblPdcCmd.Image = CType(resources.GetObject("LblPdcCmd.Image"), System.Drawing.Image)
        Me.LblPdcCmd.Location = New System.Drawing.Point(764, 0)
        Me.LblPdcCmd.Name = "LblPdcCmd"
        Me.LblPdcCmd.Size = New System.Drawing.Size(58, 24)
        Me.LblPdcCmd.TabIndex = 42
        Me.LblPdcCmd.Text = "PDC"
        Me.LblPdcCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblUnDoLineCmd
        '
        Me.LblUnDoLineCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblUnDoLineCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblUnDoLineCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUnDoLineCmd.ForeColor = System.Drawing.Color.Black
        Me.LblUnDoLineCmd.Image = CType(resources.GetObject("LblUnDoLineCmd.Image"), System.Drawing.Image)
        Me.LblUnDoLineCmd.Location = New System.Drawing.Point(659, 0)
        Me.LblUnDoLineCmd.Name = "LblUnDoLineCmd"
        Me.LblUnDoLineCmd.Size = New System.Drawing.Size(105, 24)
        Me.LblUnDoLineCmd.TabIndex = 41
        Me.LblUnDoLineCmd.Text = "UnDo Line"
        Me.LblUnDoLineCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblDelLineCmd
        '
        Me.LblDelLineCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblDelLineCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblDelLineCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDelLineCmd.ForeColor = System.Drawing.Color.Black
        Me.LblDelLineCmd.Image = CType(resources.GetObject("LblDelLineCmd.Image"), System.Drawing.Image)
        Me.LblDelLineCmd.Location = New System.Drawing.Point(574, 0)
        Me.LblDelLineCmd.Name = "LblDelLineCmd"
        Me.LblDelLineCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblDelLineCmd.TabIndex = 40
        Me.LblDelLineCmd.Text = "Del. Line"
        Me.LblDelLineCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblFilterCmd
        '
        Me.LblFilterCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblFilterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblFilterCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFilterCmd.ForeColor = System.Drawing.Color.Black
        Me.LblFilterCmd.Image = CType(resources.GetObject("LblFilterCmd.Image"), System.Drawing.Image)
        Me.LblFilterCmd.Location = New System.Drawing.Point(514, 0)
        Me.LblFilterCmd.Name = "LblFilterCmd"
        Me.LblFilterCmd.Size = New System.Drawing.Size(60, 24)
        Me.LblFilterCmd.TabIndex = 39
        Me.LblFilterCmd.Text = "Filter"
        Me.LblFilterCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblStyleCmd
        '
        Me.LblStyleCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblStyleCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblStyleCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStyleCmd.ForeColor = System.Drawing.Color.Black
        Me.LblStyleCmd.Image = CType(resources.GetObject("LblStyleCmd.Image"), System.Drawing.Image)
        Me.LblStyleCmd.Location = New System.Drawing.Point(454, 0)
        Me.LblStyleCmd.Name = "LblStyleCmd"
        Me.LblStyleCmd.Size = New System.Drawing.Size(60, 24)
        Me.LblStyleCmd.TabIndex = 38
        Me.LblStyleCmd.Text = "Style"
        Me.LblStyleCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblDetailCmd
        '
        Me.LblDetailCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblDetailCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblDetailCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDetailCmd.ForeColor = System.Drawing.Color.Black
        Me.LblDetailCmd.Image = CType(resources.GetObject("LblDetailCmd.Image"), System.Drawing.Image)
        Me.LblDetailCmd.Location = New System.Drawing.Point(284, 0)
        Me.LblDetailCmd.Name = "LblDetailCmd"
        Me.LblDetailCmd.Size = New System.Drawing.Size(65, 24)
        Me.LblDetailCmd.TabIndex = 36
        Me.LblDetailCmd.Text = "Detail"
        Me.LblDetailCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblCopyVoucherCmd
        '
        Me.LblCopyVoucherCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblCopyVoucherCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblCopyVoucherCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCopyVoucherCmd.ForeColor = System.Drawing.Color.Black
        Me.LblCopyVoucherCmd.Image = CType(resources.GetObject("LblCopyVoucherCmd.Image"), System.Drawing.Image)
        Me.LblCopyVoucherCmd.Location = New System.Drawing.Point(95, 0)
        Me.LblCopyVoucherCmd.Name = "LblCopyVoucherCmd"
        Me.LblCopyVoucherCmd.Size = New System.Drawing.Size(118, 24)
        Me.LblCopyVoucherCmd.TabIndex = 34
        Me.LblCopyVoucherCmd.Text = "Copy Voucher"
        Me.LblCopyVoucherCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblNewVoucherCmd
        '
        Me.LblNewVoucherCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblNewVoucherCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblNewVoucherCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNewVoucherCmd.ForeColor = System.Drawing.Color.Black
        Me.LblNewVoucherCmd.Image = CType(resources.GetObject("LblNewVoucherCmd.Image"), System.Drawing.Image)
        Me.LblNewVoucherCmd.Location = New System.Drawing.Point(28, 0)
        Me.LblNewVoucherCmd.Name = "LblNewVoucherCmd"
        Me.LblNewVoucherCmd.Size = New System.Drawing.Size(67, 24)
        Me.LblNewVoucherCmd.TabIndex = 33
        Me.LblNewVoucherCmd.Text = "New Voucher"
        Me.LblNewVoucherCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblPhone
        '
        Me.LblPhone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblPhone.BackColor = System.Drawing.Color.Transparent
        Me.LblPhone.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblPhone.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPhone.ForeColor = System.Drawing.Color.Blue
        Me.LblPhone.Image = My.Resources.Resources._call
        Me.LblPhone.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPhone.Location = New System.Drawing.Point(724, 38)
        Me.LblPhone.Name = "LblPhone"
        Me.LblPhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblPhone.Size = New System.Drawing.Size(300, 25)
        Me.LblPhone.TabIndex = 81
        Me.LblPhone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblGstNo
        '
        Me.LblGstNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblGstNo.BackColor = System.Drawing.Color.Transparent
        Me.LblGstNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblGstNo.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblGstNo.ForeColor = System.Drawing.Color.Blue
        Me.LblGstNo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblGstNo.Location = New System.Drawing.Point(724, 66)
        Me.LblGstNo.Name = "LblGstNo"
        Me.LblGstNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblGstNo.Size = New System.Drawing.Size(300, 25)
        Me.LblGstNo.TabIndex = 81
        Me.LblGstNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn1.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 60
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 15
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn3.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 80
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.White
        Me.btnCancel.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnCancel.BorderRadius = 20
        Me.btnCancel.BorderSize = 0
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.btnCancel.FlatAppearance.BorderSize = 0
        Me.btnCancel.FlatAppearance.CheckedBackColor = System.Drawing.Color.Blue
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Blue
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.Location = New System.Drawing.Point(328, 309)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(95, 34)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'BtnExport
        '
        Me.BtnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnExport.BackColor = System.Drawing.Color.White
        Me.BtnExport.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnExport.BorderRadius = 20
        Me.BtnExport.BorderSize = 0
        Me.BtnExport.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.BtnExport.FlatAppearance.BorderSize = 0
        Me.BtnExport.FlatAppearance.CheckedBackColor = System.Drawing.Color.Blue
        Me.BtnExport.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Blue
        Me.BtnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnExport.Font = New System.Drawing.Font("Arial", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnExport.ForeColor = System.Drawing.Color.Black
        Me.BtnExport.Location = New System.Drawing.Point(223, 309)
        Me.BtnExport.Name = "BtnExport"
        Me.BtnExport.Size = New System.Drawing.Size(95, 34)
        Me.BtnExport.TabIndex = 14
        Me.BtnExport.Text = "&Export"
        Me.BtnExport.UseVisualStyleBackColor = True
        '
        'btnPrnt
        '
        Me.btnPrnt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrnt.BackColor = System.Drawing.Color.White
        Me.btnPrnt.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnPrnt.BorderRadius = 20
        Me.btnPrnt.BorderSize = 0
        Me.btnPrnt.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.btnPrnt.FlatAppearance.BorderSize = 0
        Me.btnPrnt.FlatAppearance.CheckedBackColor = System.Drawing.Color.Blue
        Me.btnPrnt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Blue
        Me.btnPrnt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrnt.Font = New System.Drawing.Font("Arial", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrnt.ForeColor = System.Drawing.Color.Black
        Me.btnPrnt.Location = New System.Drawing.Point(118, 309)
        Me.btnPrnt.Name = "btnPrnt"
        Me.btnPrnt.Size = New System.Drawing.Size(95, 34)
        Me.btnPrnt.TabIndex = 13
        Me.btnPrnt.Text = "&Print"
        Me.btnPrnt.UseVisualStyleBackColor = True
        '
        'btnView
        '
        Me.btnView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnView.BorderRadius = 20
        Me.btnView.BorderSize = 0
        Me.btnView.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.btnView.FlatAppearance.BorderSize = 0
        Me.btnView.FlatAppearance.CheckedBackColor = System.Drawing.Color.Blue
        Me.btnView.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Blue
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnView.Font = New System.Drawing.Font("Arial", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Black
        Me.btnView.Location = New System.Drawing.Point(13, 309)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(95, 34)
        Me.btnView.TabIndex = 12
        Me.btnView.Text = "&View"
        Me.btnView.UseVisualStyleBackColor = True
        '
        'btnFiltCancel
        '
        Me.btnFiltCancel.BackColor = System.Drawing.Color.White
        Me.btnFiltCancel.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnFiltCancel.BorderRadius = 20
        Me.btnFiltCancel.BorderSize = 0
        Me.btnFiltCancel.FlatAppearance.BorderSize = 0
        Me.btnFiltCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Silver
        Me.btnFiltCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFiltCancel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFiltCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnFiltCancel.Location = New System.Drawing.Point(353, 482)
        Me.btnFiltCancel.Name = "btnFiltCancel"
        Me.btnFiltCancel.Size = New System.Drawing.Size(112, 33)
        Me.btnFiltCancel.TabIndex = 18
        Me.btnFiltCancel.Text = "&Cancel"
        Me.btnFiltCancel.UseVisualStyleBackColor = False
        '
        'btnFiltOk
        '
        Me.btnFiltOk.BackColor = System.Drawing.Color.White
        Me.btnFiltOk.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnFiltOk.BorderRadius = 20
        Me.btnFiltOk.BorderSize = 0
        Me.btnFiltOk.FlatAppearance.BorderSize = 0
        Me.btnFiltOk.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Silver
        Me.btnFiltOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFiltOk.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFiltOk.ForeColor = System.Drawing.Color.Blue
        Me.btnFiltOk.Location = New System.Drawing.Point(177, 482)
        Me.btnFiltOk.Name = "btnFiltOk"
        Me.btnFiltOk.Size = New System.Drawing.Size(112, 33)
        Me.btnFiltOk.TabIndex = 16
        Me.btnFiltOk.Text = "&Ok"
        Me.btnFiltOk.UseVisualStyleBackColor = False
        '
        'colTotHed
        '
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colTotHed.DefaultCellStyle = DataGridViewCellStyle14
        Me.colTotHed.HeaderText = "Column1"
        Me.colTotHed.MinimumWidth = 6
        Me.colTotHed.Name = "colTotHed"
        Me.colTotHed.Width = 60
        '
        'colTotColon
        '
        Me.colTotColon.HeaderText = "Column1"
        Me.colTotColon.MinimumWidth = 6
        Me.colTotColon.Name = "colTotColon"
        Me.colTotColon.Width = 15
        '
        'colTotValue
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colTotValue.DefaultCellStyle = DataGridViewCellStyle15
        Me.colTotValue.HeaderText = "Column1"
        Me.colTotValue.MinimumWidth = 6
        Me.colTotValue.Name = "colTotValue"
        Me.colTotValue.Width = 80
        '
        'singleledgerform
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Aquamarine
        Me.ClientSize = New System.Drawing.Size(1024, 658)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblGstNo)
        Me.Controls.Add(Me.LblPhone)
        Me.Controls.Add(Me.TxtRecDate)
        Me.Controls.Add(Me.panelPrintControl)
        Me.Controls.Add(Me.panelPrintShadow)
        Me.Controls.Add(Me.panelFilter)
        Me.Controls.Add(Me.FrmCreditLess)
        Me.Controls.Add(Me.FrmDebitLess)
        Me.Controls.Add(Me.panelGene1)
        Me.Controls.Add(Me.panelOthers)
        Me.Controls.Add(Me.panelRemarkChange)
        Me.Controls.Add(Me.lblCompName)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblLedgerAddress)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.cmbGraphStyle)
        Me.Controls.Add(Me.frmBalance)
        Me.Controls.Add(Me.frmREmark)
        Me.Controls.Add(Me.frmType)
        Me.Controls.Add(Me.frmCredit)
        Me.Controls.Add(Me.frmDebit)
        Me.Controls.Add(Me.panelHeder)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.panelLeft)
        Me.Controls.Add(Me.panelButton)
        Me.Controls.Add(Me.PanelCommands)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(417, 130)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "singleledgerform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.panelHeder.ResumeLayout(False)
        Me.panelButton.ResumeLayout(False)
        CType(Me.pbReturn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelLeft.ResumeLayout(False)
        CType(Me.DGV_TOTAL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelReconcile.ResumeLayout(False)
        Me.panelRemarkChange.ResumeLayout(False)
        Me.panelRemarkChange.PerformLayout()
        Me.panelPrintControl.ResumeLayout(False)
        Me.panelPrintControl.PerformLayout()
        Me.panelOthers.ResumeLayout(False)
        Me.panelOthers.PerformLayout()
        Me.panelFilter.ResumeLayout(False)
        Me.panelFilter.PerformLayout()
        Me.PanelCommands.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
