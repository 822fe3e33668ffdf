Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pbDetail = New System.Windows.Forms.PictureBox()
        Me.pbReport = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.PbQrCode = New System.Windows.Forms.PictureBox()
        Me.panelSelectperiod = New System.Windows.Forms.Panel()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.btnCancel = New WavesControlsLib.WavesButton()
        Me.btnAccept = New WavesControlsLib.WavesButton()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblPartyName = New System.Windows.Forms.Label()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblMR = New System.Windows.Forms.Label()
        Me.lblPrn = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.panelFooterRight = New System.Windows.Forms.Panel()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.DGV_OTHER = New System.Windows.Forms.DataGridView()
        Me.colHed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colColon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_TOTAL = New System.Windows.Forms.DataGridView()
        Me.colTotHed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotColon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panelAmount = New System.Windows.Forms.Panel()
        Me.panelStatus = New System.Windows.Forms.Panel()
        Me.panelName = New System.Windows.Forms.Panel()
        Me.panelDate = New System.Windows.Forms.Panel()
        Me.panelCity = New System.Windows.Forms.Panel()
        Me.panelControlReport = New System.Windows.Forms.Panel()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtSelected = New System.Windows.Forms.TextBox()
        Me.txtRemark = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtRemarkCond = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCompReport = New System.Windows.Forms.TextBox()
        Me.txtMrReport = New System.Windows.Forms.TextBox()
        Me.txtCityReport = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtPartyReport = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtRoutReport = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtAreaRerpot = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtTotalReport = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtOrderReport = New System.Windows.Forms.TextBox()
        Me.txtCashCreditReport = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNumberTo = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtNumberFrom = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtItemsReport = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtFormatReport = New System.Windows.Forms.TextBox()
        Me.txtRepDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtRepDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnExportReport = New WavesButton()
        Me.btnCancelReort = New WavesButton()
        Me.btnPreviewReport = New WavesButton()
        Me.btnPrintReport = New WavesButton()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelFooterLeft = New System.Windows.Forms.Panel()
        Me.DGV_PARTY = New System.Windows.Forms.DataGridView()
        Me.PHead = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PIcon = New System.Windows.Forms.DataGridViewImageColumn()
        Me.PartyColon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cmbGraphStyle = New System.Windows.Forms.ComboBox()
        Me.panelFilter = New System.Windows.Forms.Panel()
        Me.txtFiltCashCredit = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtEWayBillFilter = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtEInvoiceFilter = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TxtFiltEntryBy = New System.Windows.Forms.TextBox()
        Me.txtFiltMr = New System.Windows.Forms.TextBox()
        Me.txtFiltCity = New System.Windows.Forms.TextBox()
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
        Me.panelMenu = New System.Windows.Forms.Panel()
        Me.btnUploadWovvTech = New WavesButton()
        Me.btnUploadEVSANO = New WavesButton()
        Me.btnPrintLabel = New WavesButton()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.btnSaveSoft = New WavesButton()
        Me.btnEmailSoft = New WavesButton()
        Me.btnSaveCSV = New WavesButton()
        Me.btnEmailCSV = New WavesButton()
        Me.panelWait = New System.Windows.Forms.Panel()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.panelLabel = New System.Windows.Forms.Panel()
        Me.txtLabelDatePrint = New System.Windows.Forms.MaskedTextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtLabelFormatName = New System.Windows.Forms.TextBox()
        Me.txtPrint = New System.Windows.Forms.TextBox()
        Me.txtLabelRemark = New System.Windows.Forms.TextBox()
        Me.btnLabelCancel = New WavesButton()
        Me.btnLabelView = New WavesButton()
        Me.btnLabelPrint = New WavesButton()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtLabelNo = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.panelMultiPrint = New System.Windows.Forms.Panel()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtORIGINAL = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtFormatName = New System.Windows.Forms.TextBox()
        Me.txtEXTRACOPY = New System.Windows.Forms.TextBox()
        Me.txtTRIPLICATE = New System.Windows.Forms.TextBox()
        Me.txtDUPLICATE = New System.Windows.Forms.TextBox()
        Me.txtMultiPrint = New System.Windows.Forms.TextBox()
        Me.btnMultiPrintCancel = New WavesButton()
        Me.btnMultiPrintOk = New WavesButton()
        Me.lblMultiPrintFormatHed = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.panelPrn = New System.Windows.Forms.Panel()
        Me.panelMR = New System.Windows.Forms.Panel()
        Me.lblComp = New System.Windows.Forms.Label()
        Me.PanelCommands = New System.Windows.Forms.Panel()
        Me.LblOutstandingCmd = New System.Windows.Forms.Label()
        Me.LblModifyCmd = New System.Windows.Forms.Label()
        Me.LblPrintCmd = New System.Windows.Forms.Label()
        Me.LblTransportCmd = New System.Windows.Forms.Label()
        Me.LblRportCmd = New System.Windows.Forms.Label()
        Me.LblFilterCmd = New System.Windows.Forms.Label()
        Me.LblEwayBillCmd = New System.Windows.Forms.Label()
        Me.LblExportCmd = New System.Windows.Forms.Label()
        Me.LblLedgerCmd = New System.Windows.Forms.Label()
        Me.LblModifyPartyCmd = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.pbDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbQrCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSelectperiod.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSearch.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        Me.panelFooterRight.SuspendLayout()
        CType(Me.DGV_OTHER, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_TOTAL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelControlReport.SuspendLayout()
        Me.panelFooterLeft.SuspendLayout()
        CType(Me.DGV_PARTY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFilter.SuspendLayout()
        Me.panelMenu.SuspendLayout()
        Me.panelWait.SuspendLayout()
        Me.panelLabel.SuspendLayout()
        Me.panelMultiPrint.SuspendLayout()
        Me.PanelCommands.SuspendLayout()
        Me.SuspendLayout()
        '
        'pbDetail
        '
        Me.pbDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbDetail.Image = My.Resources.Resources.details_21px
        Me.pbDetail.Location = New System.Drawing.Point(916, -1)
        Me.pbDetail.Name = "pbDetail"
        Me.pbDetail.Size = New System.Drawing.Size(36, 31)
        Me.pbDetail.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbDetail.TabIndex = 54
        Me.pbDetail.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbDetail, "Detail    Ctrl+T")
        '
        'pbReport
        '
        Me.pbReport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbReport.Image = My.Resources.Resources.report_file_21px
        Me.pbReport.Location = New System.Drawing.Point(952, -1)
        Me.pbReport.Name = "pbReport"
        Me.pbReport.Size = New System.Drawing.Size(36, 29)
        Me.pbReport.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbReport.TabIndex = 53
        Me.pbReport.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbReport, "Report   Ctrl+R")
        '
        'pbPrint
        '
        Me.pbPrint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPrint.Image = My.Resources.Resources.print_48px
        Me.pbPrint.Location = New System.Drawing.Point(988, -1)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(34, 29)
        Me.pbPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPrint.TabIndex = 52
        Me.pbPrint.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbPrint, "Print   Ctrl+P")
        '
        'PbQrCode
        '
        Me.PbQrCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PbQrCode.Image = My.Resources.Resources.QrCode_50px
        Me.PbQrCode.Location = New System.Drawing.Point(874, -3)
        Me.PbQrCode.Name = "PbQrCode"
        Me.PbQrCode.Size = New System.Drawing.Size(40, 33)
        Me.PbQrCode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PbQrCode.TabIndex = 55
        Me.PbQrCode.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PbQrCode, "Detail    Ctrl+T")
        '
        'panelSelectperiod
        '
        Me.panelSelectperiod.BackColor = System.Drawing.Color.Linen
        Me.panelSelectperiod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSelectperiod.Controls.Add(Me.DateTimePicker2)
        Me.panelSelectperiod.Controls.Add(Me.DateTimePicker1)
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
        Me.panelSelectperiod.Location = New System.Drawing.Point(12, 314)
        Me.panelSelectperiod.Name = "panelSelectperiod"
        Me.panelSelectperiod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSelectperiod.Size = New System.Drawing.Size(457, 137)
        Me.panelSelectperiod.TabIndex = 14
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker2.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(415, 46)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(17, 22)
        Me.DateTimePicker2.TabIndex = 40
        Me.DateTimePicker2.TabStop = False
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker1.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(203, 46)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(17, 22)
        Me.DateTimePicker1.TabIndex = 39
        Me.DateTimePicker1.TabStop = False
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.Linen
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.Blue
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(288, 46)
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
        Me.txtDateFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(80, 46)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(117, 22)
        Me.txtDateFrom.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BorderColor = System.Drawing.Color.Black
        Me.btnCancel.BorderRadius = 20
        Me.btnCancel.BorderSize = 0
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Navy
        Me.btnCancel.Location = New System.Drawing.Point(247, 87)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(121, 33)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnAccept
        '
        Me.btnAccept.BackColor = System.Drawing.Color.Transparent
        Me.btnAccept.BorderColor = System.Drawing.Color.Black
        Me.btnAccept.BorderRadius = 20
        Me.btnAccept.BorderSize = 1
        Me.btnAccept.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAccept.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnAccept.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnAccept.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAccept.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAccept.ForeColor = System.Drawing.Color.Navy
        Me.btnAccept.Location = New System.Drawing.Point(87, 87)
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
        Me.Label24.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(0, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(455, 28)
        Me.Label24.TabIndex = 19
        Me.Label24.Text = "SELECT PERIOD"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(237, 46)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(54, 22)
        Me.Label23.TabIndex = 18
        Me.Label23.Text = "To :"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(6, 45)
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
        Me.lblHeading.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.ForeColor = System.Drawing.Color.White
        Me.lblHeading.Location = New System.Drawing.Point(0, 0)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeading.Size = New System.Drawing.Size(1125, 29)
        Me.lblHeading.TabIndex = 0
        Me.lblHeading.Text = "Label5"
        Me.lblHeading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToOrderColumns = True
        Me.DGV.AllowUserToResizeColumns = False
        Me.DGV.AllowUserToResizeRows = False
        Me.DGV.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(11, 72)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(387, 83)
        Me.DGV.TabIndex = 15
        Me.DGV.Visible = False
        '
        'lblNumber
        '
        Me.lblNumber.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumber.Location = New System.Drawing.Point(21, 6)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(256, 23)
        Me.lblNumber.TabIndex = 16
        Me.lblNumber.Text = "NUMBER"
        Me.lblNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDate
        '
        Me.lblDate.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(236, 6)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(104, 23)
        Me.lblDate.TabIndex = 17
        Me.lblDate.Text = "DATE"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(793, 6)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(88, 23)
        Me.lblStatus.TabIndex = 18
        Me.lblStatus.Text = "STATUS"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPartyName
        '
        Me.lblPartyName.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyName.Location = New System.Drawing.Point(351, 6)
        Me.lblPartyName.Name = "lblPartyName"
        Me.lblPartyName.Size = New System.Drawing.Size(140, 23)
        Me.lblPartyName.TabIndex = 19
        Me.lblPartyName.Text = "PARTY NAME"
        '
        'lblAmount
        '
        Me.lblAmount.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(812, 6)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(200, 23)
        Me.lblAmount.TabIndex = 20
        Me.lblAmount.Text = "AMOUNT"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelSearch
        '
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.PbQrCode)
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Controls.Add(Me.Label3)
        Me.panelSearch.Controls.Add(Me.pbDetail)
        Me.panelSearch.Controls.Add(Me.pbReport)
        Me.panelSearch.Controls.Add(Me.pbPrint)
        Me.panelSearch.Controls.Add(Me.Label4)
        Me.panelSearch.Location = New System.Drawing.Point(1, 418)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(1024, 29)
        Me.panelSearch.TabIndex = 47
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSearch.Location = New System.Drawing.Point(164, 5)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(168, 17)
        Me.lblSearch.TabIndex = 5
        Me.lblSearch.Text = "Search"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(1, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(168, 17)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Find Anywhere :["
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(331, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(534, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "]"
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblMR)
        Me.panelHeader.Controls.Add(Me.lblPrn)
        Me.panelHeader.Controls.Add(Me.lblCity)
        Me.panelHeader.Controls.Add(Me.lblStatus)
        Me.panelHeader.Controls.Add(Me.lblNumber)
        Me.panelHeader.Controls.Add(Me.lblDate)
        Me.panelHeader.Controls.Add(Me.lblPartyName)
        Me.panelHeader.Controls.Add(Me.lblAmount)
        Me.panelHeader.Location = New System.Drawing.Point(-15, 28)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1062, 40)
        Me.panelHeader.TabIndex = 48
        '
        'lblMR
        '
        Me.lblMR.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMR.Location = New System.Drawing.Point(645, 8)
        Me.lblMR.Name = "lblMR"
        Me.lblMR.Size = New System.Drawing.Size(155, 23)
        Me.lblMR.TabIndex = 22
        Me.lblMR.Text = "SAL.MAN"
        Me.lblMR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPrn
        '
        Me.lblPrn.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrn.Location = New System.Drawing.Point(1000, 6)
        Me.lblPrn.Name = "lblPrn"
        Me.lblPrn.Size = New System.Drawing.Size(49, 23)
        Me.lblPrn.TabIndex = 21
        Me.lblPrn.Text = "PRN"
        Me.lblPrn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCity
        '
        Me.lblCity.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.Location = New System.Drawing.Point(567, 6)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(150, 23)
        Me.lblCity.TabIndex = 19
        Me.lblCity.Text = "CITY"
        Me.lblCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooterRight
        '
        Me.panelFooterRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooterRight.Controls.Add(Me.lblCancel)
        Me.panelFooterRight.Controls.Add(Me.DGV_OTHER)
        Me.panelFooterRight.Controls.Add(Me.DGV_TOTAL)
        Me.panelFooterRight.Location = New System.Drawing.Point(437, 453)
        Me.panelFooterRight.Name = "panelFooterRight"
        Me.panelFooterRight.Size = New System.Drawing.Size(561, 199)
        Me.panelFooterRight.TabIndex = 49
        '
        'lblCancel
        '
        Me.lblCancel.BackColor = System.Drawing.Color.White
        Me.lblCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.ForeColor = System.Drawing.Color.Red
        Me.lblCancel.Location = New System.Drawing.Point(0, 0)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(559, 197)
        Me.lblCancel.TabIndex = 54
        Me.lblCancel.Text = "*** CANCEL ***"
        Me.lblCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCancel.Visible = False
        '
        'DGV_OTHER
        '
        Me.DGV_OTHER.BackgroundColor = System.Drawing.Color.White
        Me.DGV_OTHER.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_OTHER.ColumnHeadersHeight = 29
        Me.DGV_OTHER.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV_OTHER.ColumnHeadersVisible = False
        Me.DGV_OTHER.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colHed, Me.colColon, Me.colValue})
        Me.DGV_OTHER.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_OTHER.Enabled = False
        Me.DGV_OTHER.EnableHeadersVisualStyles = False
        Me.DGV_OTHER.GridColor = System.Drawing.Color.White
        Me.DGV_OTHER.Location = New System.Drawing.Point(4, 4)
        Me.DGV_OTHER.Name = "DGV_OTHER"
        Me.DGV_OTHER.RowHeadersVisible = False
        Me.DGV_OTHER.RowHeadersWidth = 51
        Me.DGV_OTHER.RowTemplate.Height = 25
        Me.DGV_OTHER.Size = New System.Drawing.Size(269, 190)
        Me.DGV_OTHER.TabIndex = 81
        '
        'colHed
        '
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colHed.DefaultCellStyle = DataGridViewCellStyle1
        Me.colHed.HeaderText = "Column1"
        Me.colHed.MinimumWidth = 6
        Me.colHed.Name = "colHed"
        Me.colHed.Width = 60
        '
        'colColon
        '
        Me.colColon.HeaderText = "Column1"
        Me.colColon.MinimumWidth = 6
        Me.colColon.Name = "colColon"
        Me.colColon.Width = 15
        '
        'colValue
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colValue.DefaultCellStyle = DataGridViewCellStyle2
        Me.colValue.HeaderText = "Column1"
        Me.colValue.MinimumWidth = 6
        Me.colValue.Name = "colValue"
        Me.colValue.Width = 80
        '
        'DGV_TOTAL
        '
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
        Me.DGV_TOTAL.Location = New System.Drawing.Point(287, 3)
        Me.DGV_TOTAL.Name = "DGV_TOTAL"
        Me.DGV_TOTAL.RowHeadersVisible = False
        Me.DGV_TOTAL.RowHeadersWidth = 51
        Me.DGV_TOTAL.RowTemplate.Height = 25
        Me.DGV_TOTAL.Size = New System.Drawing.Size(269, 190)
        Me.DGV_TOTAL.TabIndex = 82
        '
        'colTotHed
        '
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colTotHed.DefaultCellStyle = DataGridViewCellStyle3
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
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colTotValue.DefaultCellStyle = DataGridViewCellStyle4
        Me.colTotValue.HeaderText = "Column1"
        Me.colTotValue.MinimumWidth = 6
        Me.colTotValue.Name = "colTotValue"
        Me.colTotValue.Width = 80
        '
        'panelAmount
        '
        Me.panelAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelAmount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelAmount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelAmount.Location = New System.Drawing.Point(822, 29)
        Me.panelAmount.Name = "panelAmount"
        Me.panelAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelAmount.Size = New System.Drawing.Size(1, 389)
        Me.panelAmount.TabIndex = 64
        '
        'panelStatus
        '
        Me.panelStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelStatus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelStatus.Location = New System.Drawing.Point(704, 29)
        Me.panelStatus.Name = "panelStatus"
        Me.panelStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelStatus.Size = New System.Drawing.Size(1, 389)
        Me.panelStatus.TabIndex = 65
        '
        'panelName
        '
        Me.panelName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelName.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelName.Location = New System.Drawing.Point(330, 28)
        Me.panelName.Name = "panelName"
        Me.panelName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelName.Size = New System.Drawing.Size(1, 390)
        Me.panelName.TabIndex = 66
        '
        'panelDate
        '
        Me.panelDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelDate.Location = New System.Drawing.Point(218, 29)
        Me.panelDate.Name = "panelDate"
        Me.panelDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDate.Size = New System.Drawing.Size(1, 389)
        Me.panelDate.TabIndex = 67
        '
        'panelCity
        '
        Me.panelCity.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelCity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCity.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelCity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelCity.Location = New System.Drawing.Point(547, 29)
        Me.panelCity.Name = "panelCity"
        Me.panelCity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCity.Size = New System.Drawing.Size(1, 389)
        Me.panelCity.TabIndex = 68
        '
        'panelControlReport
        '
        Me.panelControlReport.BackColor = System.Drawing.Color.Honeydew
        Me.panelControlReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelControlReport.Controls.Add(Me.Label68)
        Me.panelControlReport.Controls.Add(Me.txtSelected)
        Me.panelControlReport.Controls.Add(Me.txtRemark)
        Me.panelControlReport.Controls.Add(Me.Label58)
        Me.panelControlReport.Controls.Add(Me.txtRemarkCond)
        Me.panelControlReport.Controls.Add(Me.Label67)
        Me.panelControlReport.Controls.Add(Me.Label1)
        Me.panelControlReport.Controls.Add(Me.txtCompReport)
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
        Me.panelControlReport.Location = New System.Drawing.Point(479, 28)
        Me.panelControlReport.Name = "panelControlReport"
        Me.panelControlReport.Size = New System.Drawing.Size(475, 545)
        Me.panelControlReport.TabIndex = 89
        '
        'Label68
        '
        Me.Label68.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.Location = New System.Drawing.Point(8, 40)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(153, 23)
        Me.Label68.TabIndex = 38
        Me.Label68.Text = "From        :"
        '
        'txtSelected
        '
        Me.txtSelected.BackColor = System.Drawing.Color.Honeydew
        Me.txtSelected.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSelected.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSelected.ForeColor = System.Drawing.Color.Navy
        Me.txtSelected.Location = New System.Drawing.Point(167, 40)
        Me.txtSelected.Name = "txtSelected"
        Me.txtSelected.ReadOnly = True
        Me.txtSelected.Size = New System.Drawing.Size(290, 22)
        Me.txtSelected.TabIndex = 0
        Me.txtSelected.Text = "ALL RECORD"
        '
        'txtRemark
        '
        Me.txtRemark.BackColor = System.Drawing.Color.Honeydew
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark.ForeColor = System.Drawing.Color.Navy
        Me.txtRemark.Location = New System.Drawing.Point(282, 462)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(175, 22)
        Me.txtRemark.TabIndex = 17
        '
        'Label58
        '
        Me.Label58.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(10, 462)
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
        Me.txtRemarkCond.Location = New System.Drawing.Point(168, 462)
        Me.txtRemarkCond.Name = "txtRemarkCond"
        Me.txtRemarkCond.ReadOnly = True
        Me.txtRemarkCond.Size = New System.Drawing.Size(107, 22)
        Me.txtRemarkCond.TabIndex = 16
        Me.txtRemarkCond.Text = "Not Req."
        '
        'Label67
        '
        Me.Label67.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(9, 431)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(153, 23)
        Me.Label67.TabIndex = 34
        Me.Label67.Text = "Company     :"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 401)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 23)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Sal.Man     :"
        '
        'txtCompReport
        '
        Me.txtCompReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtCompReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCompReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompReport.ForeColor = System.Drawing.Color.Navy
        Me.txtCompReport.Location = New System.Drawing.Point(168, 431)
        Me.txtCompReport.Name = "txtCompReport"
        Me.txtCompReport.ReadOnly = True
        Me.txtCompReport.Size = New System.Drawing.Size(117, 22)
        Me.txtCompReport.TabIndex = 15
        Me.txtCompReport.Text = "All"
        '
        'txtMrReport
        '
        Me.txtMrReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtMrReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMrReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMrReport.ForeColor = System.Drawing.Color.Navy
        Me.txtMrReport.Location = New System.Drawing.Point(168, 401)
        Me.txtMrReport.Name = "txtMrReport"
        Me.txtMrReport.ReadOnly = True
        Me.txtMrReport.Size = New System.Drawing.Size(117, 22)
        Me.txtMrReport.TabIndex = 14
        Me.txtMrReport.Text = "All"
        '
        'txtCityReport
        '
        Me.txtCityReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtCityReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCityReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCityReport.ForeColor = System.Drawing.Color.Navy
        Me.txtCityReport.Location = New System.Drawing.Point(168, 311)
        Me.txtCityReport.Name = "txtCityReport"
        Me.txtCityReport.ReadOnly = True
        Me.txtCityReport.Size = New System.Drawing.Size(117, 22)
        Me.txtCityReport.TabIndex = 11
        Me.txtCityReport.Text = "All"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(9, 311)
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
        Me.txtPartyReport.Location = New System.Drawing.Point(168, 281)
        Me.txtPartyReport.Name = "txtPartyReport"
        Me.txtPartyReport.ReadOnly = True
        Me.txtPartyReport.Size = New System.Drawing.Size(117, 22)
        Me.txtPartyReport.TabIndex = 10
        Me.txtPartyReport.Text = "All"
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(9, 281)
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
        Me.txtRoutReport.Location = New System.Drawing.Point(167, 371)
        Me.txtRoutReport.Name = "txtRoutReport"
        Me.txtRoutReport.ReadOnly = True
        Me.txtRoutReport.Size = New System.Drawing.Size(117, 22)
        Me.txtRoutReport.TabIndex = 13
        Me.txtRoutReport.Text = "All"
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(8, 371)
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
        Me.txtAreaRerpot.Location = New System.Drawing.Point(168, 341)
        Me.txtAreaRerpot.Name = "txtAreaRerpot"
        Me.txtAreaRerpot.ReadOnly = True
        Me.txtAreaRerpot.Size = New System.Drawing.Size(117, 22)
        Me.txtAreaRerpot.TabIndex = 12
        Me.txtAreaRerpot.Text = "All"
        '
        'Label49
        '
        Me.Label49.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(9, 341)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(153, 23)
        Me.Label49.TabIndex = 30
        Me.Label49.Text = "Area        :"
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(8, 251)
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
        Me.txtTotalReport.Location = New System.Drawing.Point(167, 251)
        Me.txtTotalReport.Name = "txtTotalReport"
        Me.txtTotalReport.ReadOnly = True
        Me.txtTotalReport.Size = New System.Drawing.Size(128, 22)
        Me.txtTotalReport.TabIndex = 9
        Me.txtTotalReport.Text = "No"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 221)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(153, 23)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "Order By    :"
        '
        'txtOrderReport
        '
        Me.txtOrderReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtOrderReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOrderReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderReport.ForeColor = System.Drawing.Color.Navy
        Me.txtOrderReport.Location = New System.Drawing.Point(167, 221)
        Me.txtOrderReport.Name = "txtOrderReport"
        Me.txtOrderReport.ReadOnly = True
        Me.txtOrderReport.Size = New System.Drawing.Size(128, 22)
        Me.txtOrderReport.TabIndex = 8
        Me.txtOrderReport.Text = "Date"
        '
        'txtCashCreditReport
        '
        Me.txtCashCreditReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtCashCreditReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCashCreditReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCashCreditReport.ForeColor = System.Drawing.Color.Navy
        Me.txtCashCreditReport.Location = New System.Drawing.Point(167, 161)
        Me.txtCashCreditReport.Name = "txtCashCreditReport"
        Me.txtCashCreditReport.ReadOnly = True
        Me.txtCashCreditReport.Size = New System.Drawing.Size(128, 22)
        Me.txtCashCreditReport.TabIndex = 6
        Me.txtCashCreditReport.Text = "Both"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 161)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 23)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Cash/Credit :"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(292, 101)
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
        Me.txtNumberTo.Location = New System.Drawing.Point(344, 101)
        Me.txtNumberTo.Name = "txtNumberTo"
        Me.txtNumberTo.Size = New System.Drawing.Size(113, 22)
        Me.txtNumberTo.TabIndex = 4
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(8, 101)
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
        Me.txtNumberFrom.Location = New System.Drawing.Point(167, 101)
        Me.txtNumberFrom.Name = "txtNumberFrom"
        Me.txtNumberFrom.Size = New System.Drawing.Size(113, 22)
        Me.txtNumberFrom.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 131)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(153, 23)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Report Type :"
        '
        'txtItemsReport
        '
        Me.txtItemsReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtItemsReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemsReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemsReport.ForeColor = System.Drawing.Color.Navy
        Me.txtItemsReport.Location = New System.Drawing.Point(167, 191)
        Me.txtItemsReport.Name = "txtItemsReport"
        Me.txtItemsReport.ReadOnly = True
        Me.txtItemsReport.Size = New System.Drawing.Size(128, 22)
        Me.txtItemsReport.TabIndex = 7
        Me.txtItemsReport.Text = "No"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 191)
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
        Me.txtFormatReport.Location = New System.Drawing.Point(167, 131)
        Me.txtFormatReport.Name = "txtFormatReport"
        Me.txtFormatReport.ReadOnly = True
        Me.txtFormatReport.Size = New System.Drawing.Size(290, 22)
        Me.txtFormatReport.TabIndex = 5
        Me.txtFormatReport.Text = "Summary"
        '
        'txtRepDateTo
        '
        Me.txtRepDateTo.BackColor = System.Drawing.Color.Honeydew
        Me.txtRepDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRepDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRepDateTo.ForeColor = System.Drawing.Color.Navy
        Me.txtRepDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtRepDateTo.Location = New System.Drawing.Point(354, 71)
        Me.txtRepDateTo.Mask = "00-00-0000"
        Me.txtRepDateTo.Name = "txtRepDateTo"
        Me.txtRepDateTo.Size = New System.Drawing.Size(114, 22)
        Me.txtRepDateTo.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(292, 71)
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
        Me.txtRepDateFrom.Location = New System.Drawing.Point(167, 71)
        Me.txtRepDateFrom.Mask = "00-00-0000"
        Me.txtRepDateFrom.Name = "txtRepDateFrom"
        Me.txtRepDateFrom.Size = New System.Drawing.Size(114, 22)
        Me.txtRepDateFrom.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 71)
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
        Me.Label16.Location = New System.Drawing.Point(0, -1)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(474, 32)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "REPORT CONTROLS"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnExportReport
        '
        Me.btnExportReport.BackColor = System.Drawing.Color.White
        Me.btnExportReport.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnExportReport.BorderRadius = 20
        Me.btnExportReport.BorderSize = 0
        Me.btnExportReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExportReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportReport.ForeColor = System.Drawing.Color.Blue
        Me.btnExportReport.Location = New System.Drawing.Point(237, 501)
        Me.btnExportReport.Name = "btnExportReport"
        Me.btnExportReport.Size = New System.Drawing.Size(110, 33)
        Me.btnExportReport.TabIndex = 20
        Me.btnExportReport.Text = "&Export"
        Me.btnExportReport.UseVisualStyleBackColor = False
        '
        'btnCancelReort
        '
        Me.btnCancelReort.BackColor = System.Drawing.Color.White
        Me.btnCancelReort.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnCancelReort.BorderRadius = 20
        Me.btnCancelReort.BorderSize = 0
        Me.btnCancelReort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelReort.Location = New System.Drawing.Point(349, 501)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(110, 33)
        Me.btnCancelReort.TabIndex = 21
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = False
        '
        'btnPreviewReport
        '
        Me.btnPreviewReport.BackColor = System.Drawing.Color.White
        Me.btnPreviewReport.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnPreviewReport.BorderRadius = 20
        Me.btnPreviewReport.BorderSize = 0
        Me.btnPreviewReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPreviewReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPreviewReport.Location = New System.Drawing.Point(13, 501)
        Me.btnPreviewReport.Name = "btnPreviewReport"
        Me.btnPreviewReport.Size = New System.Drawing.Size(110, 33)
        Me.btnPreviewReport.TabIndex = 18
        Me.btnPreviewReport.Text = "Pre&View"
        Me.btnPreviewReport.UseVisualStyleBackColor = False
        '
        'btnPrintReport
        '
        Me.btnPrintReport.BackColor = System.Drawing.Color.White
        Me.btnPrintReport.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnPrintReport.BorderRadius = 20
        Me.btnPrintReport.BorderSize = 0
        Me.btnPrintReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintReport.Location = New System.Drawing.Point(125, 501)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(110, 33)
        Me.btnPrintReport.TabIndex = 19
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = False
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelShadow.Location = New System.Drawing.Point(496, 67)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(473, 372)
        Me.panelShadow.TabIndex = 90
        Me.panelShadow.Text = "Frame6"
        '
        'panelFooterLeft
        '
        Me.panelFooterLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooterLeft.Controls.Add(Me.DGV_PARTY)
        Me.panelFooterLeft.Controls.Add(Me.Chart1)
        Me.panelFooterLeft.Location = New System.Drawing.Point(5, 449)
        Me.panelFooterLeft.Name = "panelFooterLeft"
        Me.panelFooterLeft.Size = New System.Drawing.Size(561, 199)
        Me.panelFooterLeft.TabIndex = 91
        '
        'DGV_PARTY
        '
        Me.DGV_PARTY.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_PARTY.BackgroundColor = System.Drawing.Color.White
        Me.DGV_PARTY.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_PARTY.ColumnHeadersHeight = 29
        Me.DGV_PARTY.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV_PARTY.ColumnHeadersVisible = False
        Me.DGV_PARTY.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PHead, Me.PIcon, Me.PartyColon, Me.PValue})
        Me.DGV_PARTY.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_PARTY.EnableHeadersVisualStyles = False
        Me.DGV_PARTY.GridColor = System.Drawing.Color.White
        Me.DGV_PARTY.Location = New System.Drawing.Point(2, 3)
        Me.DGV_PARTY.Name = "DGV_PARTY"
        Me.DGV_PARTY.RowHeadersVisible = False
        Me.DGV_PARTY.RowHeadersWidth = 51
        Me.DGV_PARTY.RowTemplate.Height = 25
        Me.DGV_PARTY.Size = New System.Drawing.Size(555, 190)
        Me.DGV_PARTY.TabIndex = 82
        '
        'PHead
        '
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PHead.DefaultCellStyle = DataGridViewCellStyle5
        Me.PHead.HeaderText = "PHead"
        Me.PHead.MinimumWidth = 6
        Me.PHead.Name = "PHead"
        Me.PHead.Width = 60
        '
        'PIcon
        '
        Me.PIcon.HeaderText = "PIcon"
        Me.PIcon.MinimumWidth = 6
        Me.PIcon.Name = "PIcon"
        Me.PIcon.Width = 25
        '
        'PartyColon
        '
        Me.PartyColon.HeaderText = "PartyColon"
        Me.PartyColon.MinimumWidth = 6
        Me.PartyColon.Name = "PartyColon"
        Me.PartyColon.Width = 15
        '
        'PValue
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PValue.DefaultCellStyle = DataGridViewCellStyle6
        Me.PValue.HeaderText = "PValue"
        Me.PValue.MinimumWidth = 6
        Me.PValue.Name = "PValue"
        Me.PValue.Width = 80
        '
        'Chart1
        '
        Me.Chart1.BorderlineWidth = 0
        ChartArea1.Area3DStyle.Inclination = 90
        ChartArea1.Area3DStyle.Rotation = 10
        ChartArea1.Area3DStyle.WallWidth = 20
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart1.Location = New System.Drawing.Point(0, 0)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Me.Chart1.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.Red}
        Me.Chart1.Size = New System.Drawing.Size(559, 197)
        Me.Chart1.TabIndex = 0
        Me.Chart1.Text = "Chart1"
        '
        'cmbGraphStyle
        '
        Me.cmbGraphStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGraphStyle.Font = New System.Drawing.Font("Arial Rounded MT Bold", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGraphStyle.FormattingEnabled = True
        Me.cmbGraphStyle.Items.AddRange(New Object() {"2D", "3D"})
        Me.cmbGraphStyle.Location = New System.Drawing.Point(34, 373)
        Me.cmbGraphStyle.Name = "cmbGraphStyle"
        Me.cmbGraphStyle.Size = New System.Drawing.Size(41, 20)
        Me.cmbGraphStyle.TabIndex = 1
        '
        'panelFilter
        '
        Me.panelFilter.BackColor = System.Drawing.Color.AntiqueWhite
        Me.panelFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFilter.Controls.Add(Me.txtFiltCashCredit)
        Me.panelFilter.Controls.Add(Me.Label53)
        Me.panelFilter.Controls.Add(Me.Label7)
        Me.panelFilter.Controls.Add(Me.TxtEWayBillFilter)
        Me.panelFilter.Controls.Add(Me.Label6)
        Me.panelFilter.Controls.Add(Me.TxtEInvoiceFilter)
        Me.panelFilter.Controls.Add(Me.Label8)
        Me.panelFilter.Controls.Add(Me.Label38)
        Me.panelFilter.Controls.Add(Me.TxtFiltEntryBy)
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
        Me.panelFilter.Location = New System.Drawing.Point(14, 55)
        Me.panelFilter.Name = "panelFilter"
        Me.panelFilter.Size = New System.Drawing.Size(475, 400)
        Me.panelFilter.TabIndex = 92
        '
        'txtFiltCashCredit
        '
        Me.txtFiltCashCredit.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltCashCredit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltCashCredit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltCashCredit.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltCashCredit.Location = New System.Drawing.Point(167, 101)
        Me.txtFiltCashCredit.Name = "txtFiltCashCredit"
        Me.txtFiltCashCredit.ReadOnly = True
        Me.txtFiltCashCredit.Size = New System.Drawing.Size(128, 22)
        Me.txtFiltCashCredit.TabIndex = 4
        Me.txtFiltCashCredit.Text = "Both"
        '
        'Label53
        '
        Me.Label53.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(8, 101)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(153, 23)
        Me.Label53.TabIndex = 24
        Me.Label53.Text = "Cash/Credit :"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 364)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(153, 23)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "E-Way Bill  :"
        '
        'TxtEWayBillFilter
        '
        Me.TxtEWayBillFilter.BackColor = System.Drawing.Color.AntiqueWhite
        Me.TxtEWayBillFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtEWayBillFilter.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEWayBillFilter.ForeColor = System.Drawing.Color.Navy
        Me.TxtEWayBillFilter.Location = New System.Drawing.Point(168, 364)
        Me.TxtEWayBillFilter.Name = "TxtEWayBillFilter"
        Me.TxtEWayBillFilter.ReadOnly = True
        Me.TxtEWayBillFilter.Size = New System.Drawing.Size(270, 22)
        Me.TxtEWayBillFilter.TabIndex = 12
        Me.TxtEWayBillFilter.Text = "All"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 330)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(153, 23)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "E-Invoice   :"
        '
        'TxtEInvoiceFilter
        '
        Me.TxtEInvoiceFilter.BackColor = System.Drawing.Color.AntiqueWhite
        Me.TxtEInvoiceFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtEInvoiceFilter.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEInvoiceFilter.ForeColor = System.Drawing.Color.Navy
        Me.TxtEInvoiceFilter.Location = New System.Drawing.Point(167, 330)
        Me.TxtEInvoiceFilter.Name = "TxtEInvoiceFilter"
        Me.TxtEInvoiceFilter.ReadOnly = True
        Me.TxtEInvoiceFilter.Size = New System.Drawing.Size(270, 22)
        Me.TxtEInvoiceFilter.TabIndex = 11
        Me.TxtEInvoiceFilter.Text = "All"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(7, 290)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(153, 23)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Entry By    :"
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(8, 256)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(153, 23)
        Me.Label38.TabIndex = 22
        Me.Label38.Text = "Sal.Man     :"
        '
        'TxtFiltEntryBy
        '
        Me.TxtFiltEntryBy.BackColor = System.Drawing.Color.AntiqueWhite
        Me.TxtFiltEntryBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtFiltEntryBy.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFiltEntryBy.ForeColor = System.Drawing.Color.Navy
        Me.TxtFiltEntryBy.Location = New System.Drawing.Point(166, 290)
        Me.TxtFiltEntryBy.Name = "TxtFiltEntryBy"
        Me.TxtFiltEntryBy.ReadOnly = True
        Me.TxtFiltEntryBy.Size = New System.Drawing.Size(117, 22)
        Me.TxtFiltEntryBy.TabIndex = 10
        Me.TxtFiltEntryBy.Text = "All"
        '
        'txtFiltMr
        '
        Me.txtFiltMr.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltMr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltMr.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltMr.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltMr.Location = New System.Drawing.Point(167, 256)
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
        Me.txtFiltCity.Location = New System.Drawing.Point(167, 161)
        Me.txtFiltCity.Name = "txtFiltCity"
        Me.txtFiltCity.ReadOnly = True
        Me.txtFiltCity.Size = New System.Drawing.Size(117, 22)
        Me.txtFiltCity.TabIndex = 6
        Me.txtFiltCity.Text = "All"
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(8, 161)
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
        Me.txtFiltParty.Location = New System.Drawing.Point(167, 130)
        Me.txtFiltParty.Name = "txtFiltParty"
        Me.txtFiltParty.ReadOnly = True
        Me.txtFiltParty.Size = New System.Drawing.Size(117, 22)
        Me.txtFiltParty.TabIndex = 5
        Me.txtFiltParty.Text = "All"
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(8, 130)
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
        Me.txtFiltRout.Location = New System.Drawing.Point(166, 223)
        Me.txtFiltRout.Name = "txtFiltRout"
        Me.txtFiltRout.ReadOnly = True
        Me.txtFiltRout.Size = New System.Drawing.Size(117, 22)
        Me.txtFiltRout.TabIndex = 8
        Me.txtFiltRout.Text = "All"
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(7, 223)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(153, 23)
        Me.Label41.TabIndex = 17
        Me.Label41.Text = "Rout        :"
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(292, 71)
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
        Me.txtFiltNoTo.Location = New System.Drawing.Point(344, 71)
        Me.txtFiltNoTo.Name = "txtFiltNoTo"
        Me.txtFiltNoTo.Size = New System.Drawing.Size(113, 22)
        Me.txtFiltNoTo.TabIndex = 3
        '
        'Label43
        '
        Me.Label43.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(8, 71)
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
        Me.txtFiltNoFrom.Location = New System.Drawing.Point(167, 71)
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
        Me.txtFiltArea.Location = New System.Drawing.Point(167, 192)
        Me.txtFiltArea.Name = "txtFiltArea"
        Me.txtFiltArea.ReadOnly = True
        Me.txtFiltArea.Size = New System.Drawing.Size(117, 22)
        Me.txtFiltArea.TabIndex = 7
        Me.txtFiltArea.Text = "All"
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(8, 192)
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
        Me.txtFiltDateTo.Location = New System.Drawing.Point(354, 40)
        Me.txtFiltDateTo.Mask = "00-00-0000"
        Me.txtFiltDateTo.Name = "txtFiltDateTo"
        Me.txtFiltDateTo.Size = New System.Drawing.Size(114, 22)
        Me.txtFiltDateTo.TabIndex = 1
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(292, 40)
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
        Me.txtFiltDateFrom.Location = New System.Drawing.Point(167, 40)
        Me.txtFiltDateFrom.Mask = "00-00-0000"
        Me.txtFiltDateFrom.Name = "txtFiltDateFrom"
        Me.txtFiltDateFrom.Size = New System.Drawing.Size(114, 22)
        Me.txtFiltDateFrom.TabIndex = 0
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(8, 40)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(163, 23)
        Me.Label47.TabIndex = 5
        Me.Label47.Text = "Date From   :"
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label48.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.White
        Me.Label48.Location = New System.Drawing.Point(0, -1)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(474, 32)
        Me.Label48.TabIndex = 4
        Me.Label48.Text = "FILTERS"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelMenu
        '
        Me.panelMenu.BackColor = System.Drawing.Color.GhostWhite
        Me.panelMenu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMenu.Controls.Add(Me.btnUploadWovvTech)
        Me.panelMenu.Controls.Add(Me.btnUploadEVSANO)
        Me.panelMenu.Controls.Add(Me.btnPrintLabel)
        Me.panelMenu.Controls.Add(Me.Label64)
        Me.panelMenu.Controls.Add(Me.btnSaveSoft)
        Me.panelMenu.Controls.Add(Me.btnEmailSoft)
        Me.panelMenu.Controls.Add(Me.btnSaveCSV)
        Me.panelMenu.Controls.Add(Me.btnEmailCSV)
        Me.panelMenu.Location = New System.Drawing.Point(281, 109)
        Me.panelMenu.Name = "panelMenu"
        Me.panelMenu.Size = New System.Drawing.Size(305, 404)
        Me.panelMenu.TabIndex = 93
        '
        'btnUploadWovvTech
        '
        Me.btnUploadWovvTech.BackColor = System.Drawing.Color.White
        Me.btnUploadWovvTech.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnUploadWovvTech.BorderRadius = 20
        Me.btnUploadWovvTech.BorderSize = 0
        Me.btnUploadWovvTech.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUploadWovvTech.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUploadWovvTech.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnUploadWovvTech.Location = New System.Drawing.Point(31, 337)
        Me.btnUploadWovvTech.Name = "btnUploadWovvTech"
        Me.btnUploadWovvTech.Size = New System.Drawing.Size(237, 43)
        Me.btnUploadWovvTech.TabIndex = 6
        Me.btnUploadWovvTech.Text = "Upload to WOVVTECH"
        Me.btnUploadWovvTech.UseVisualStyleBackColor = False
        '
        'btnUploadEVSANO
        '
        Me.btnUploadEVSANO.BackColor = System.Drawing.Color.White
        Me.btnUploadEVSANO.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnUploadEVSANO.BorderRadius = 20
        Me.btnUploadEVSANO.BorderSize = 0
        Me.btnUploadEVSANO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUploadEVSANO.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUploadEVSANO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnUploadEVSANO.Location = New System.Drawing.Point(31, 290)
        Me.btnUploadEVSANO.Name = "btnUploadEVSANO"
        Me.btnUploadEVSANO.Size = New System.Drawing.Size(237, 43)
        Me.btnUploadEVSANO.TabIndex = 5
        Me.btnUploadEVSANO.Text = "Upload to IEMS"
        Me.btnUploadEVSANO.UseVisualStyleBackColor = False
        '
        'btnPrintLabel
        '
        Me.btnPrintLabel.BackColor = System.Drawing.Color.White
        Me.btnPrintLabel.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnPrintLabel.BorderRadius = 20
        Me.btnPrintLabel.BorderSize = 0
        Me.btnPrintLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintLabel.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPrintLabel.Location = New System.Drawing.Point(31, 243)
        Me.btnPrintLabel.Name = "btnPrintLabel"
        Me.btnPrintLabel.Size = New System.Drawing.Size(237, 43)
        Me.btnPrintLabel.TabIndex = 4
        Me.btnPrintLabel.Text = "Address Label"
        Me.btnPrintLabel.UseVisualStyleBackColor = False
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label64.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.White
        Me.Label64.Location = New System.Drawing.Point(0, -1)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(474, 32)
        Me.Label64.TabIndex = 4
        Me.Label64.Text = "Menu"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSaveSoft
        '
        Me.btnSaveSoft.BackColor = System.Drawing.Color.White
        Me.btnSaveSoft.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnSaveSoft.BorderRadius = 20
        Me.btnSaveSoft.BorderSize = 0
        Me.btnSaveSoft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveSoft.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveSoft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSaveSoft.Location = New System.Drawing.Point(31, 149)
        Me.btnSaveSoft.Name = "btnSaveSoft"
        Me.btnSaveSoft.Size = New System.Drawing.Size(237, 43)
        Me.btnSaveSoft.TabIndex = 2
        Me.btnSaveSoft.Text = "Save Soft Copy"
        Me.btnSaveSoft.UseVisualStyleBackColor = False
        '
        'btnEmailSoft
        '
        Me.btnEmailSoft.BackColor = System.Drawing.Color.White
        Me.btnEmailSoft.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnEmailSoft.BorderRadius = 20
        Me.btnEmailSoft.BorderSize = 0
        Me.btnEmailSoft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEmailSoft.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmailSoft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnEmailSoft.Location = New System.Drawing.Point(31, 196)
        Me.btnEmailSoft.Name = "btnEmailSoft"
        Me.btnEmailSoft.Size = New System.Drawing.Size(237, 43)
        Me.btnEmailSoft.TabIndex = 3
        Me.btnEmailSoft.Text = "E-mail Soft Copy"
        Me.btnEmailSoft.UseVisualStyleBackColor = False
        '
        'btnSaveCSV
        '
        Me.btnSaveCSV.BackColor = System.Drawing.Color.White
        Me.btnSaveCSV.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnSaveCSV.BorderRadius = 20
        Me.btnSaveCSV.BorderSize = 0
        Me.btnSaveCSV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveCSV.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveCSV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSaveCSV.Location = New System.Drawing.Point(31, 55)
        Me.btnSaveCSV.Name = "btnSaveCSV"
        Me.btnSaveCSV.Size = New System.Drawing.Size(237, 43)
        Me.btnSaveCSV.TabIndex = 0
        Me.btnSaveCSV.Text = "Save CSV File"
        Me.btnSaveCSV.UseVisualStyleBackColor = False
        '
        'btnEmailCSV
        '
        Me.btnEmailCSV.BackColor = System.Drawing.Color.White
        Me.btnEmailCSV.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnEmailCSV.BorderRadius = 20
        Me.btnEmailCSV.BorderSize = 0
        Me.btnEmailCSV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEmailCSV.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmailCSV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnEmailCSV.Location = New System.Drawing.Point(31, 102)
        Me.btnEmailCSV.Name = "btnEmailCSV"
        Me.btnEmailCSV.Size = New System.Drawing.Size(237, 43)
        Me.btnEmailCSV.TabIndex = 1
        Me.btnEmailCSV.Text = "E-mail CSV File"
        Me.btnEmailCSV.UseVisualStyleBackColor = False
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
        Me.panelWait.Location = New System.Drawing.Point(419, 291)
        Me.panelWait.Name = "panelWait"
        Me.panelWait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelWait.Size = New System.Drawing.Size(198, 84)
        Me.panelWait.TabIndex = 94
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.Lime
        Me.Label50.Location = New System.Drawing.Point(0, 31)
        Me.Label50.Name = "Label50"
        Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label50.Size = New System.Drawing.Size(197, 47)
        Me.Label50.TabIndex = 19
        Me.Label50.Text = "Loading Transaction"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Lime
        Me.Label51.Location = New System.Drawing.Point(0, 6)
        Me.Label51.Name = "Label51"
        Me.Label51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label51.Size = New System.Drawing.Size(197, 27)
        Me.Label51.TabIndex = 18
        Me.Label51.Text = "Please Relax"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panelLabel
        '
        Me.panelLabel.BackColor = System.Drawing.Color.LemonChiffon
        Me.panelLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLabel.Controls.Add(Me.txtLabelDatePrint)
        Me.panelLabel.Controls.Add(Me.Label59)
        Me.panelLabel.Controls.Add(Me.Label52)
        Me.panelLabel.Controls.Add(Me.txtLabelFormatName)
        Me.panelLabel.Controls.Add(Me.txtPrint)
        Me.panelLabel.Controls.Add(Me.txtLabelRemark)
        Me.panelLabel.Controls.Add(Me.btnLabelCancel)
        Me.panelLabel.Controls.Add(Me.btnLabelView)
        Me.panelLabel.Controls.Add(Me.btnLabelPrint)
        Me.panelLabel.Controls.Add(Me.Label54)
        Me.panelLabel.Controls.Add(Me.Label57)
        Me.panelLabel.Controls.Add(Me.txtLabelNo)
        Me.panelLabel.Controls.Add(Me.Label60)
        Me.panelLabel.Controls.Add(Me.Label61)
        Me.panelLabel.Location = New System.Drawing.Point(39, 199)
        Me.panelLabel.Name = "panelLabel"
        Me.panelLabel.Size = New System.Drawing.Size(475, 240)
        Me.panelLabel.TabIndex = 95
        '
        'txtLabelDatePrint
        '
        Me.txtLabelDatePrint.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtLabelDatePrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelDatePrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelDatePrint.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelDatePrint.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtLabelDatePrint.Location = New System.Drawing.Point(163, 132)
        Me.txtLabelDatePrint.Mask = "00-00-0000"
        Me.txtLabelDatePrint.Name = "txtLabelDatePrint"
        Me.txtLabelDatePrint.Size = New System.Drawing.Size(134, 22)
        Me.txtLabelDatePrint.TabIndex = 3
        '
        'Label59
        '
        Me.Label59.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(8, 132)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(153, 23)
        Me.Label59.TabIndex = 31
        Me.Label59.Text = "Print Date  :"
        '
        'Label52
        '
        Me.Label52.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(8, 40)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(153, 23)
        Me.Label52.TabIndex = 21
        Me.Label52.Text = "PRINT       :"
        '
        'txtLabelFormatName
        '
        Me.txtLabelFormatName.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtLabelFormatName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelFormatName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelFormatName.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelFormatName.Location = New System.Drawing.Point(163, 72)
        Me.txtLabelFormatName.Name = "txtLabelFormatName"
        Me.txtLabelFormatName.ReadOnly = True
        Me.txtLabelFormatName.Size = New System.Drawing.Size(219, 22)
        Me.txtLabelFormatName.TabIndex = 1
        '
        'txtPrint
        '
        Me.txtPrint.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtPrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrint.ForeColor = System.Drawing.Color.Blue
        Me.txtPrint.Location = New System.Drawing.Point(163, 40)
        Me.txtPrint.Name = "txtPrint"
        Me.txtPrint.ReadOnly = True
        Me.txtPrint.Size = New System.Drawing.Size(113, 22)
        Me.txtPrint.TabIndex = 0
        Me.txtPrint.Text = "SELECTED"
        '
        'txtLabelRemark
        '
        Me.txtLabelRemark.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtLabelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelRemark.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelRemark.Location = New System.Drawing.Point(163, 160)
        Me.txtLabelRemark.Name = "txtLabelRemark"
        Me.txtLabelRemark.Size = New System.Drawing.Size(295, 22)
        Me.txtLabelRemark.TabIndex = 4
        '
        'btnLabelCancel
        '
        Me.btnLabelCancel.BackColor = System.Drawing.Color.White
        Me.btnLabelCancel.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnLabelCancel.BorderRadius = 20
        Me.btnLabelCancel.BorderSize = 0
        Me.btnLabelCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLabelCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLabelCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnLabelCancel.Location = New System.Drawing.Point(308, 192)
        Me.btnLabelCancel.Name = "btnLabelCancel"
        Me.btnLabelCancel.Size = New System.Drawing.Size(110, 33)
        Me.btnLabelCancel.TabIndex = 7
        Me.btnLabelCancel.Text = "&Cancel"
        Me.btnLabelCancel.UseVisualStyleBackColor = False
        '
        'btnLabelView
        '
        Me.btnLabelView.BackColor = System.Drawing.Color.White
        Me.btnLabelView.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnLabelView.BorderRadius = 20
        Me.btnLabelView.BorderSize = 0
        Me.btnLabelView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLabelView.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLabelView.ForeColor = System.Drawing.Color.Blue
        Me.btnLabelView.Location = New System.Drawing.Point(54, 192)
        Me.btnLabelView.Name = "btnLabelView"
        Me.btnLabelView.Size = New System.Drawing.Size(110, 33)
        Me.btnLabelView.TabIndex = 5
        Me.btnLabelView.Text = "Pre&View"
        Me.btnLabelView.UseVisualStyleBackColor = False
        '
        'btnLabelPrint
        '
        Me.btnLabelPrint.BackColor = System.Drawing.Color.White
        Me.btnLabelPrint.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnLabelPrint.BorderRadius = 20
        Me.btnLabelPrint.BorderSize = 0
        Me.btnLabelPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLabelPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLabelPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnLabelPrint.Location = New System.Drawing.Point(181, 192)
        Me.btnLabelPrint.Name = "btnLabelPrint"
        Me.btnLabelPrint.Size = New System.Drawing.Size(110, 33)
        Me.btnLabelPrint.TabIndex = 6
        Me.btnLabelPrint.Text = "&Print"
        Me.btnLabelPrint.UseVisualStyleBackColor = False
        '
        'Label54
        '
        Me.Label54.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(8, 160)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(153, 23)
        Me.Label54.TabIndex = 19
        Me.Label54.Text = "Remark      :"
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(8, 102)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(153, 23)
        Me.Label57.TabIndex = 13
        Me.Label57.Text = "Label No.   :"
        '
        'txtLabelNo
        '
        Me.txtLabelNo.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtLabelNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelNo.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelNo.Location = New System.Drawing.Point(163, 102)
        Me.txtLabelNo.Name = "txtLabelNo"
        Me.txtLabelNo.Size = New System.Drawing.Size(113, 22)
        Me.txtLabelNo.TabIndex = 2
        Me.txtLabelNo.Text = "1"
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(8, 71)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(153, 23)
        Me.Label60.TabIndex = 5
        Me.Label60.Text = "Format Name :"
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label61.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.White
        Me.Label61.Location = New System.Drawing.Point(0, -1)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(474, 32)
        Me.Label61.TabIndex = 4
        Me.Label61.Text = "LABEL SETTING"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelMultiPrint
        '
        Me.panelMultiPrint.BackColor = System.Drawing.Color.LemonChiffon
        Me.panelMultiPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMultiPrint.Controls.Add(Me.Label66)
        Me.panelMultiPrint.Controls.Add(Me.Label65)
        Me.panelMultiPrint.Controls.Add(Me.Label63)
        Me.panelMultiPrint.Controls.Add(Me.Label56)
        Me.panelMultiPrint.Controls.Add(Me.txtORIGINAL)
        Me.panelMultiPrint.Controls.Add(Me.Label55)
        Me.panelMultiPrint.Controls.Add(Me.txtFormatName)
        Me.panelMultiPrint.Controls.Add(Me.txtEXTRACOPY)
        Me.panelMultiPrint.Controls.Add(Me.txtTRIPLICATE)
        Me.panelMultiPrint.Controls.Add(Me.txtDUPLICATE)
        Me.panelMultiPrint.Controls.Add(Me.txtMultiPrint)
        Me.panelMultiPrint.Controls.Add(Me.btnMultiPrintCancel)
        Me.panelMultiPrint.Controls.Add(Me.btnMultiPrintOk)
        Me.panelMultiPrint.Controls.Add(Me.lblMultiPrintFormatHed)
        Me.panelMultiPrint.Controls.Add(Me.Label62)
        Me.panelMultiPrint.Location = New System.Drawing.Point(324, 227)
        Me.panelMultiPrint.Name = "panelMultiPrint"
        Me.panelMultiPrint.Size = New System.Drawing.Size(475, 277)
        Me.panelMultiPrint.TabIndex = 96
        '
        'Label66
        '
        Me.Label66.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(70, 154)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(175, 23)
        Me.Label66.TabIndex = 23
        Me.Label66.Text = "EXTRA COPY    :"
        '
        'Label65
        '
        Me.Label65.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(70, 127)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(175, 23)
        Me.Label65.TabIndex = 23
        Me.Label65.Text = "TRIPLICATE    :"
        '
        'Label63
        '
        Me.Label63.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(70, 100)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(175, 23)
        Me.Label63.TabIndex = 23
        Me.Label63.Text = "DUPLICATE     :"
        '
        'Label56
        '
        Me.Label56.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(70, 73)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(175, 23)
        Me.Label56.TabIndex = 23
        Me.Label56.Text = "PRINT ORIGINAL:"
        '
        'txtORIGINAL
        '
        Me.txtORIGINAL.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtORIGINAL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtORIGINAL.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtORIGINAL.ForeColor = System.Drawing.Color.Blue
        Me.txtORIGINAL.Location = New System.Drawing.Point(248, 73)
        Me.txtORIGINAL.Name = "txtORIGINAL"
        Me.txtORIGINAL.ReadOnly = True
        Me.txtORIGINAL.Size = New System.Drawing.Size(113, 22)
        Me.txtORIGINAL.TabIndex = 1
        Me.txtORIGINAL.Text = "YES"
        '
        'Label55
        '
        Me.Label55.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(70, 46)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(175, 23)
        Me.Label55.TabIndex = 21
        Me.Label55.Text = "PRINT         :"
        '
        'txtFormatName
        '
        Me.txtFormatName.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtFormatName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormatName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormatName.ForeColor = System.Drawing.Color.Blue
        Me.txtFormatName.Location = New System.Drawing.Point(248, 181)
        Me.txtFormatName.Name = "txtFormatName"
        Me.txtFormatName.ReadOnly = True
        Me.txtFormatName.Size = New System.Drawing.Size(222, 22)
        Me.txtFormatName.TabIndex = 5
        Me.txtFormatName.Text = "FORMAT"
        '
        'txtEXTRACOPY
        '
        Me.txtEXTRACOPY.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtEXTRACOPY.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEXTRACOPY.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEXTRACOPY.ForeColor = System.Drawing.Color.Blue
        Me.txtEXTRACOPY.Location = New System.Drawing.Point(248, 154)
        Me.txtEXTRACOPY.Name = "txtEXTRACOPY"
        Me.txtEXTRACOPY.ReadOnly = True
        Me.txtEXTRACOPY.Size = New System.Drawing.Size(113, 22)
        Me.txtEXTRACOPY.TabIndex = 4
        Me.txtEXTRACOPY.Text = "NO"
        '
        'txtTRIPLICATE
        '
        Me.txtTRIPLICATE.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtTRIPLICATE.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTRIPLICATE.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTRIPLICATE.ForeColor = System.Drawing.Color.Blue
        Me.txtTRIPLICATE.Location = New System.Drawing.Point(248, 127)
        Me.txtTRIPLICATE.Name = "txtTRIPLICATE"
        Me.txtTRIPLICATE.ReadOnly = True
        Me.txtTRIPLICATE.Size = New System.Drawing.Size(113, 22)
        Me.txtTRIPLICATE.TabIndex = 3
        Me.txtTRIPLICATE.Text = "NO"
        '
        'txtDUPLICATE
        '
        Me.txtDUPLICATE.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtDUPLICATE.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDUPLICATE.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDUPLICATE.ForeColor = System.Drawing.Color.Blue
        Me.txtDUPLICATE.Location = New System.Drawing.Point(248, 100)
        Me.txtDUPLICATE.Name = "txtDUPLICATE"
        Me.txtDUPLICATE.ReadOnly = True
        Me.txtDUPLICATE.Size = New System.Drawing.Size(113, 22)
        Me.txtDUPLICATE.TabIndex = 2
        Me.txtDUPLICATE.Text = "NO"
        '
        'txtMultiPrint
        '
        Me.txtMultiPrint.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtMultiPrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMultiPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMultiPrint.ForeColor = System.Drawing.Color.Blue
        Me.txtMultiPrint.Location = New System.Drawing.Point(248, 46)
        Me.txtMultiPrint.Name = "txtMultiPrint"
        Me.txtMultiPrint.ReadOnly = True
        Me.txtMultiPrint.Size = New System.Drawing.Size(113, 22)
        Me.txtMultiPrint.TabIndex = 0
        Me.txtMultiPrint.Text = "SELECTED"
        '
        'btnMultiPrintCancel
        '
        Me.btnMultiPrintCancel.BackColor = System.Drawing.Color.White
        Me.btnMultiPrintCancel.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnMultiPrintCancel.BorderRadius = 20
        Me.btnMultiPrintCancel.BorderSize = 0
        Me.btnMultiPrintCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMultiPrintCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMultiPrintCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnMultiPrintCancel.Location = New System.Drawing.Point(245, 217)
        Me.btnMultiPrintCancel.Name = "btnMultiPrintCancel"
        Me.btnMultiPrintCancel.Size = New System.Drawing.Size(110, 33)
        Me.btnMultiPrintCancel.TabIndex = 7
        Me.btnMultiPrintCancel.Text = "&Cancel"
        Me.btnMultiPrintCancel.UseVisualStyleBackColor = False
        '
        'btnMultiPrintOk
        '
        Me.btnMultiPrintOk.BackColor = System.Drawing.Color.White
        Me.btnMultiPrintOk.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnMultiPrintOk.BorderRadius = 20
        Me.btnMultiPrintOk.BorderSize = 0
        Me.btnMultiPrintOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMultiPrintOk.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMultiPrintOk.ForeColor = System.Drawing.Color.Blue
        Me.btnMultiPrintOk.Location = New System.Drawing.Point(118, 217)
        Me.btnMultiPrintOk.Name = "btnMultiPrintOk"
        Me.btnMultiPrintOk.Size = New System.Drawing.Size(110, 33)
        Me.btnMultiPrintOk.TabIndex = 6
        Me.btnMultiPrintOk.Text = "&Print"
        Me.btnMultiPrintOk.UseVisualStyleBackColor = False
        '
        'lblMultiPrintFormatHed
        '
        Me.lblMultiPrintFormatHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMultiPrintFormatHed.Location = New System.Drawing.Point(70, 181)
        Me.lblMultiPrintFormatHed.Name = "lblMultiPrintFormatHed"
        Me.lblMultiPrintFormatHed.Size = New System.Drawing.Size(175, 23)
        Me.lblMultiPrintFormatHed.TabIndex = 5
        Me.lblMultiPrintFormatHed.Text = "Format Name   :"
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label62.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.White
        Me.Label62.Location = New System.Drawing.Point(0, -1)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(474, 32)
        Me.Label62.TabIndex = 4
        Me.Label62.Text = "MULTI PRINTING"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelPrn
        '
        Me.panelPrn.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelPrn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrn.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelPrn.Location = New System.Drawing.Point(989, 33)
        Me.panelPrn.Name = "panelPrn"
        Me.panelPrn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrn.Size = New System.Drawing.Size(1, 389)
        Me.panelPrn.TabIndex = 97
        '
        'panelMR
        '
        Me.panelMR.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelMR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMR.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelMR.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelMR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelMR.Location = New System.Drawing.Point(638, 32)
        Me.panelMR.Name = "panelMR"
        Me.panelMR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelMR.Size = New System.Drawing.Size(1, 389)
        Me.panelMR.TabIndex = 98
        '
        'lblComp
        '
        Me.lblComp.BackColor = System.Drawing.Color.Blue
        Me.lblComp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComp.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComp.ForeColor = System.Drawing.Color.Yellow
        Me.lblComp.Location = New System.Drawing.Point(626, -1)
        Me.lblComp.Name = "lblComp"
        Me.lblComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComp.Size = New System.Drawing.Size(499, 29)
        Me.lblComp.TabIndex = 99
        Me.lblComp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelCommands
        '
        Me.PanelCommands.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCommands.Controls.Add(Me.LblOutstandingCmd)
        Me.PanelCommands.Controls.Add(Me.LblModifyCmd)
        Me.PanelCommands.Controls.Add(Me.LblPrintCmd)
        Me.PanelCommands.Controls.Add(Me.LblTransportCmd)
        Me.PanelCommands.Controls.Add(Me.LblRportCmd)
        Me.PanelCommands.Controls.Add(Me.LblFilterCmd)
        Me.PanelCommands.Controls.Add(Me.LblEwayBillCmd)
        Me.PanelCommands.Controls.Add(Me.LblExportCmd)
        Me.PanelCommands.Controls.Add(Me.LblLedgerCmd)
        Me.PanelCommands.Controls.Add(Me.LblModifyPartyCmd)
        Me.PanelCommands.Location = New System.Drawing.Point(43, 639)
        Me.PanelCommands.Name = "PanelCommands"
        Me.PanelCommands.Size = New System.Drawing.Size(1026, 26)
        Me.PanelCommands.TabIndex = 100
        '
        'LblOutstandingCmd
        '
        Me.LblOutstandingCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblOutstandingCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblOutstandingCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblOutstandingCmd.ForeColor = System.Drawing.Color.Black
        Me.LblOutstandingCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblOutstandingCmd.Location = New System.Drawing.Point(391, 0)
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
        Me.LblModifyCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblModifyCmd.Location = New System.Drawing.Point(209, 0)
        Me.LblModifyCmd.Name = "LblModifyCmd"
        Me.LblModifyCmd.Size = New System.Drawing.Size(89, 24)
        Me.LblModifyCmd.TabIndex = 35
        Me.LblModifyCmd.Text = "Modify"
        Me.LblModifyCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblPrintCmd
        '
        Me.LblPrintCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblPrintCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblPrintCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPrintCmd.ForeColor = System.Drawing.Color.Black
        Me.LblPrintCmd.Image = My.Resources.Resources.Grey_Top
        Me.LblPrintCmd.Location = New System.Drawing.Point(914, 0)
        Me.LblPrintCmd.Name = "LblPrintCmd"
        Me.LblPrintCmd.Size = New System.Drawing.Size(93, 24)
        Me.LblPrintCmd.TabIndex = 42
        Me.LblPrintCmd.Text = "Multi Print"
        Me.LblPrintCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblTransportCmd
        '
        Me.LblTransportCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblTransportCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblTransportCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTransportCmd.ForeColor = System.Drawing.Color.Black
        Me.LblTransportCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblTransportCmd.Location = New System.Drawing.Point(809, 0)
        Me.LblTransportCmd.Name = "LblTransportCmd"
        Me.LblTransportCmd.Size = New System.Drawing.Size(105, 24)
        Me.LblTransportCmd.TabIndex = 41
        Me.LblTransportCmd.Text = "Transport"
        Me.LblTransportCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblRportCmd
        '
        Me.LblRportCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblRportCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblRportCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRportCmd.ForeColor = System.Drawing.Color.Black
        Me.LblRportCmd.Image = My.Resources.Resources.Grey_Top
        Me.LblRportCmd.Location = New System.Drawing.Point(724, 0)
        Me.LblRportCmd.Name = "LblRportCmd"
        Me.LblRportCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblRportCmd.TabIndex = 40
        Me.LblRportCmd.Text = "Report"
        Me.LblRportCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblFilterCmd
        '
        Me.LblFilterCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblFilterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblFilterCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFilterCmd.ForeColor = System.Drawing.Color.Black
        Me.LblFilterCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblFilterCmd.Location = New System.Drawing.Point(644, 0)
        Me.LblFilterCmd.Name = "LblFilterCmd"
        Me.LblFilterCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblFilterCmd.TabIndex = 39
        Me.LblFilterCmd.Text = "Filter"
        Me.LblFilterCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblEwayBillCmd
        '
        Me.LblEwayBillCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblEwayBillCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblEwayBillCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblEwayBillCmd.ForeColor = System.Drawing.Color.Black
        Me.LblEwayBillCmd.Image = My.Resources.Resources.Grey_Top
        Me.LblEwayBillCmd.Location = New System.Drawing.Point(496, 0)
        Me.LblEwayBillCmd.Name = "LblEwayBillCmd"
        Me.LblEwayBillCmd.Size = New System.Drawing.Size(148, 24)
        Me.LblEwayBillCmd.TabIndex = 38
        Me.LblEwayBillCmd.Text = "E-Way/E-Invoice"
        Me.LblEwayBillCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblExportCmd
        '
        Me.LblExportCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblExportCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblExportCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblExportCmd.ForeColor = System.Drawing.Color.Black
        Me.LblExportCmd.Image = My.Resources.Resources.Grey_Top
        Me.LblExportCmd.Location = New System.Drawing.Point(298, 0)
        Me.LblExportCmd.Name = "LblExportCmd"
        Me.LblExportCmd.Size = New System.Drawing.Size(93, 24)
        Me.LblExportCmd.TabIndex = 36
        Me.LblExportCmd.Text = "Export"
        Me.LblExportCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLedgerCmd
        '
        Me.LblLedgerCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblLedgerCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblLedgerCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLedgerCmd.ForeColor = System.Drawing.Color.Black
        Me.LblLedgerCmd.Image = My.Resources.Resources.Grey_Top
        Me.LblLedgerCmd.Location = New System.Drawing.Point(127, 0)
        Me.LblLedgerCmd.Name = "LblLedgerCmd"
        Me.LblLedgerCmd.Size = New System.Drawing.Size(82, 24)
        Me.LblLedgerCmd.TabIndex = 34
        Me.LblLedgerCmd.Text = "Ledger"
        Me.LblLedgerCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblModifyPartyCmd
        '
        Me.LblModifyPartyCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblModifyPartyCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblModifyPartyCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblModifyPartyCmd.ForeColor = System.Drawing.Color.Black
        Me.LblModifyPartyCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblModifyPartyCmd.Location = New System.Drawing.Point(17, 0)
        Me.LblModifyPartyCmd.Name = "LblModifyPartyCmd"
        Me.LblModifyPartyCmd.Size = New System.Drawing.Size(110, 24)
        Me.LblModifyPartyCmd.TabIndex = 33
        Me.LblModifyPartyCmd.Text = "Modify Party"
        Me.LblModifyPartyCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn1.HeaderText = "PHead"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 60
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "PartyColon"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 15
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn3.HeaderText = "PValue"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 80
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn4.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 60
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 15
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn6.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn6.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 80
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn7.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn7.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 60
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn8.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 15
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn9.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn9.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 80
        '
        'modifyTransactionform
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1125, 666)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelSelectperiod)
        Me.Controls.Add(Me.panelFilter)
        Me.Controls.Add(Me.lblComp)
        Me.Controls.Add(Me.panelMenu)
        Me.Controls.Add(Me.panelControlReport)
        Me.Controls.Add(Me.panelMultiPrint)
        Me.Controls.Add(Me.panelLabel)
        Me.Controls.Add(Me.panelPrn)
        Me.Controls.Add(Me.panelWait)
        Me.Controls.Add(Me.cmbGraphStyle)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelCity)
        Me.Controls.Add(Me.panelDate)
        Me.Controls.Add(Me.panelName)
        Me.Controls.Add(Me.panelStatus)
        Me.Controls.Add(Me.panelAmount)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.panelMR)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.PanelCommands)
        Me.Controls.Add(Me.panelFooterRight)
        Me.Controls.Add(Me.panelFooterLeft)
        Me.Controls.Add(Me.panelSearch)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(417, 129)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "modifyTransactionform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        CType(Me.pbDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbQrCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSelectperiod.ResumeLayout(False)
        Me.panelSelectperiod.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSearch.ResumeLayout(False)
        Me.panelHeader.ResumeLayout(False)
        Me.panelFooterRight.ResumeLayout(False)
        CType(Me.DGV_OTHER, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_TOTAL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelControlReport.ResumeLayout(False)
        Me.panelControlReport.PerformLayout()
        Me.panelFooterLeft.ResumeLayout(False)
        CType(Me.DGV_PARTY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFilter.ResumeLayout(False)
        Me.panelFilter.PerformLayout()
        Me.panelMenu.ResumeLayout(False)
        Me.panelWait.ResumeLayout(False)
        Me.panelLabel.ResumeLayout(False)
        Me.panelLabel.PerformLayout()
        Me.panelMultiPrint.ResumeLayout(False)
        Me.panelMultiPrint.PerformLayout()
        Me.PanelCommands.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
