Partial Class itemform
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(itemform))
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.PbMinMax = New System.Windows.Forms.PictureBox()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.panelDetail2 = New System.Windows.Forms.Panel()
        Me.lblShortage = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblFreeSchm = New System.Windows.Forms.Label()
        Me.lblPurFtaxRate = New System.Windows.Forms.Label()
        Me.lblPurType = New System.Windows.Forms.Label()
        Me.lblPCost = New System.Windows.Forms.Label()
        Me.lblPRate = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.lblUnit = New System.Windows.Forms.Label()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.lblPacking = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.panelCommands = New System.Windows.Forms.Panel()
        Me.LblLedgerCmd = New System.Windows.Forms.Label()
        Me.LblSaltCmd = New System.Windows.Forms.Label()
        Me.LblCategCmd = New System.Windows.Forms.Label()
        Me.LblFindCmd = New System.Windows.Forms.Label()
        Me.LblBalOnlyCmd = New System.Windows.Forms.Label()
        Me.LblGroupCmd = New System.Windows.Forms.Label()
        Me.LblFilterCmd = New System.Windows.Forms.Label()
        Me.LblHsnCmd = New System.Windows.Forms.Label()
        Me.LblRefreshCmd = New System.Windows.Forms.Label()
        Me.LblModifyCmd = New System.Windows.Forms.Label()
        Me.LblNewCmd = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelDetail1 = New System.Windows.Forms.Panel()
        Me.lblConv = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblSaleMargin = New System.Windows.Forms.Label()
        Me.lblSaleFtaxRate = New System.Windows.Forms.Label()
        Me.lblSaleType = New System.Windows.Forms.Label()
        Me.lblRateB = New System.Windows.Forms.Label()
        Me.lblMRP = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.panelDetail3 = New System.Windows.Forms.Panel()
        Me.lblSchh1 = New System.Windows.Forms.Label()
        Me.lblSchH1Hed = New System.Windows.Forms.Label()
        Me.lblSchh = New System.Windows.Forms.Label()
        Me.lblSchhHed = New System.Windows.Forms.Label()
        Me.lblNarco = New System.Windows.Forms.Label()
        Me.lblNarcoHed = New System.Windows.Forms.Label()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.lblSaltName = New System.Windows.Forms.Label()
        Me.lblCategary = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblGroupName = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblBarcode = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.panelBorder = New System.Windows.Forms.Panel()
        Me.BKG = New System.ComponentModel.BackgroundWorker()
        Me.lblStore = New System.Windows.Forms.Label()
        Me.panelSelectPeriod = New System.Windows.Forms.Panel()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnAccept = New System.Windows.Forms.Button()
        Me.lbldatefrom = New System.Windows.Forms.Label()
        Me.lblDateto = New System.Windows.Forms.Label()
        Me.lblSelectPeriodHead = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelChoice = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.btnMatrix = New System.Windows.Forms.Button()
        Me.btnBatchDetail = New System.Windows.Forms.Button()
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.txtStock = New System.Windows.Forms.TextBox()
        Me.panelWait = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.panelSalt = New System.Windows.Forms.Panel()
        Me.lblSalt = New System.Windows.Forms.Label()
        Me.txtSalt = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.panelFilter = New System.Windows.Forms.Panel()
        Me.txtMrpTo = New System.Windows.Forms.TextBox()
        Me.txtMrpFrom = New System.Windows.Forms.TextBox()
        Me.txtPacking = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.txtMRPType = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtPackType = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtCodeType = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtNameType = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.panelChangeSearch = New System.Windows.Forms.Panel()
        Me.txtSeachMethod = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.LblClose = New System.Windows.Forms.Label()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSearch.SuspendLayout()
        CType(Me.PbMinMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelDetail2.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        Me.panelCommands.SuspendLayout()
        Me.panelDetail1.SuspendLayout()
        Me.panelDetail3.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSelectPeriod.SuspendLayout()
        Me.panelChoice.SuspendLayout()
        Me.panelWait.SuspendLayout()
        Me.panelSalt.SuspendLayout()
        Me.panelFilter.SuspendLayout()
        Me.panelChangeSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(12, 81)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(937, 265)
        Me.DGV.TabIndex = 0
        '
        'panelSearch
        '
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.PbMinMax)
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Controls.Add(Me.Label6)
        Me.panelSearch.Controls.Add(Me.Label4)
        Me.panelSearch.Controls.Add(Me.lblCount)
        Me.panelSearch.Location = New System.Drawing.Point(3, 353)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(956, 28)
        Me.panelSearch.TabIndex = 34
        '
        'PbMinMax
        '
        Me.PbMinMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PbMinMax.BackColor = System.Drawing.Color.Transparent
        Me.PbMinMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.PbMinMax.Image = My.Resources.Resources.downarrow1
        Me.PbMinMax.Location = New System.Drawing.Point(910, 0)
        Me.PbMinMax.Name = "PbMinMax"
        Me.PbMinMax.Size = New System.Drawing.Size(44, 25)
        Me.PbMinMax.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbMinMax.TabIndex = 44
        Me.PbMinMax.TabStop = False
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(234, 4)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(570, 19)
        Me.lblSearch.TabIndex = 28
        Me.lblSearch.Text = "Label30"
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(806, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(14, 19)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = ">"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(235, 19)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "        Find Name :<"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCount
        '
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCount.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.Black
        Me.lblCount.Location = New System.Drawing.Point(820, 1)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCount.Size = New System.Drawing.Size(91, 24)
        Me.lblCount.TabIndex = 48
        '
        'panelDetail2
        '
        Me.panelDetail2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDetail2.Controls.Add(Me.lblShortage)
        Me.panelDetail2.Controls.Add(Me.Label29)
        Me.panelDetail2.Controls.Add(Me.lblFreeSchm)
        Me.panelDetail2.Controls.Add(Me.lblPurFtaxRate)
        Me.panelDetail2.Controls.Add(Me.lblPurType)
        Me.panelDetail2.Controls.Add(Me.lblPCost)
        Me.panelDetail2.Controls.Add(Me.lblPRate)
        Me.panelDetail2.Controls.Add(Me.Label12)
        Me.panelDetail2.Controls.Add(Me.Label2)
        Me.panelDetail2.Controls.Add(Me.Label8)
        Me.panelDetail2.Controls.Add(Me.Label7)
        Me.panelDetail2.Controls.Add(Me.Label5)
        Me.panelDetail2.Location = New System.Drawing.Point(293, 380)
        Me.panelDetail2.Name = "panelDetail2"
        Me.panelDetail2.Size = New System.Drawing.Size(275, 157)
        Me.panelDetail2.TabIndex = 35
        '
        'lblShortage
        '
        Me.lblShortage.BackColor = System.Drawing.Color.Transparent
        Me.lblShortage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShortage.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShortage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblShortage.Location = New System.Drawing.Point(118, 133)
        Me.lblShortage.Name = "lblShortage"
        Me.lblShortage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShortage.Size = New System.Drawing.Size(153, 17)
        Me.lblShortage.TabIndex = 34
        Me.lblShortage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(2, 133)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(118, 17)
        Me.Label29.TabIndex = 33
        Me.Label29.Text = "Shortage  :"
        '
        'lblFreeSchm
        '
        Me.lblFreeSchm.BackColor = System.Drawing.Color.Transparent
        Me.lblFreeSchm.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFreeSchm.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFreeSchm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFreeSchm.Location = New System.Drawing.Point(118, 108)
        Me.lblFreeSchm.Name = "lblFreeSchm"
        Me.lblFreeSchm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFreeSchm.Size = New System.Drawing.Size(153, 17)
        Me.lblFreeSchm.TabIndex = 32
        Me.lblFreeSchm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPurFtaxRate
        '
        Me.lblPurFtaxRate.BackColor = System.Drawing.Color.Transparent
        Me.lblPurFtaxRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPurFtaxRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurFtaxRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPurFtaxRate.Location = New System.Drawing.Point(118, 82)
        Me.lblPurFtaxRate.Name = "lblPurFtaxRate"
        Me.lblPurFtaxRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPurFtaxRate.Size = New System.Drawing.Size(153, 17)
        Me.lblPurFtaxRate.TabIndex = 31
        Me.lblPurFtaxRate.Text = "0.00"
        Me.lblPurFtaxRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPurType
        '
        Me.lblPurType.BackColor = System.Drawing.Color.Transparent
        Me.lblPurType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPurType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPurType.Location = New System.Drawing.Point(118, 56)
        Me.lblPurType.Name = "lblPurType"
        Me.lblPurType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPurType.Size = New System.Drawing.Size(153, 17)
        Me.lblPurType.TabIndex = 30
        Me.lblPurType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPCost
        '
        Me.lblPCost.BackColor = System.Drawing.Color.Transparent
        Me.lblPCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPCost.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPCost.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPCost.Location = New System.Drawing.Point(118, 30)
        Me.lblPCost.Name = "lblPCost"
        Me.lblPCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPCost.Size = New System.Drawing.Size(153, 17)
        Me.lblPCost.TabIndex = 29
        Me.lblPCost.Text = "0.00"
        Me.lblPCost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPRate
        '
        Me.lblPRate.BackColor = System.Drawing.Color.Transparent
        Me.lblPRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPRate.Location = New System.Drawing.Point(118, 5)
        Me.lblPRate.Name = "lblPRate"
        Me.lblPRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPRate.Size = New System.Drawing.Size(153, 17)
        Me.lblPRate.TabIndex = 28
        Me.lblPRate.Text = "0.00"
        Me.lblPRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(2, 108)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(118, 17)
        Me.Label12.TabIndex = 27
        Me.Label12.Text = "Free Schm.:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(2, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(118, 17)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Pur. Rate :"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(2, 82)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(118, 17)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "F.Tax Rate:"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(2, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(118, 17)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Pur. Tax  :"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(2, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(118, 17)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Pur. Cost :"
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblRate)
        Me.panelHeader.Controls.Add(Me.lblUnit)
        Me.panelHeader.Controls.Add(Me.lblBalance)
        Me.panelHeader.Controls.Add(Me.lblPacking)
        Me.panelHeader.Controls.Add(Me.lblName)
        Me.panelHeader.Controls.Add(Me.lblCode)
        Me.panelHeader.Location = New System.Drawing.Point(0, 30)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(961, 39)
        Me.panelHeader.TabIndex = 36
        '
        'lblRate
        '
        Me.lblRate.BackColor = System.Drawing.Color.Transparent
        Me.lblRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRate.Location = New System.Drawing.Point(785, 7)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRate.Size = New System.Drawing.Size(160, 21)
        Me.lblRate.TabIndex = 6
        Me.lblRate.Text = "RATE"
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUnit
        '
        Me.lblUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnit.Location = New System.Drawing.Point(720, 7)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnit.Size = New System.Drawing.Size(65, 21)
        Me.lblUnit.TabIndex = 5
        Me.lblUnit.Text = "UNIT"
        '
        'lblBalance
        '
        Me.lblBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBalance.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBalance.Location = New System.Drawing.Point(585, 8)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBalance.Size = New System.Drawing.Size(135, 21)
        Me.lblBalance.TabIndex = 4
        Me.lblBalance.Text = "BALANCE"
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPacking
        '
        Me.lblPacking.BackColor = System.Drawing.Color.Transparent
        Me.lblPacking.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPacking.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPacking.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPacking.Location = New System.Drawing.Point(465, 8)
        Me.lblPacking.Name = "lblPacking"
        Me.lblPacking.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPacking.Size = New System.Drawing.Size(120, 21)
        Me.lblPacking.TabIndex = 3
        Me.lblPacking.Text = "PACKING"
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblName.Location = New System.Drawing.Point(165, 8)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(300, 21)
        Me.lblName.TabIndex = 2
        Me.lblName.Text = "DESCRIPTION"
        '
        'lblCode
        '
        Me.lblCode.BackColor = System.Drawing.Color.Transparent
        Me.lblCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCode.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCode.Location = New System.Drawing.Point(5, 8)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCode.Size = New System.Drawing.Size(160, 21)
        Me.lblCode.TabIndex = 1
        Me.lblCode.Text = "CODE"
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.panelCommands)
        Me.panelFooter.Location = New System.Drawing.Point(3, 536)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(957, 24)
        Me.panelFooter.TabIndex = 41
        '
        'panelCommands
        '
        Me.panelCommands.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.panelCommands.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCommands.Controls.Add(Me.LblLedgerCmd)
        Me.panelCommands.Controls.Add(Me.LblSaltCmd)
        Me.panelCommands.Controls.Add(Me.LblCategCmd)
        Me.panelCommands.Controls.Add(Me.LblFindCmd)
        Me.panelCommands.Controls.Add(Me.LblBalOnlyCmd)
        Me.panelCommands.Controls.Add(Me.LblGroupCmd)
        Me.panelCommands.Controls.Add(Me.LblFilterCmd)
        Me.panelCommands.Controls.Add(Me.LblHsnCmd)
        Me.panelCommands.Controls.Add(Me.LblRefreshCmd)
        Me.panelCommands.Controls.Add(Me.LblModifyCmd)
        Me.panelCommands.Controls.Add(Me.LblNewCmd)
        Me.panelCommands.Location = New System.Drawing.Point(-13, -1)
        Me.panelCommands.Name = "panelCommands"
        Me.panelCommands.Size = New System.Drawing.Size(980, 24)
        Me.panelCommands.TabIndex = 84
        '
        'LblLedgerCmd
        '
        Me.LblLedgerCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblLedgerCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLedgerCmd.ForeColor = System.Drawing.Color.Black
        Me.LblLedgerCmd.Image = CType(resources.GetObject("LblLedgerCmd.Image"), System.Drawing.Image)
        Me.LblLedgerCmd.Location = New System.Drawing.Point(169, -2)
        Me.LblLedgerCmd.Name = "LblLedgerCmd"
        Me.LblLedgerCmd.Size = New System.Drawing.Size(110, 24)
        Me.LblLedgerCmd.TabIndex = 24
        Me.LblLedgerCmd.Text = "Transactions"
        Me.LblLedgerCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblSaltCmd
        '
        Me.LblSaltCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblSaltCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSaltCmd.ForeColor = System.Drawing.Color.Black
        Me.LblSaltCmd.Image = CType(resources.GetObject("LblSaltCmd.Image"), System.Drawing.Image)
        Me.LblSaltCmd.Location = New System.Drawing.Point(894, -2)
        Me.LblSaltCmd.Name = "LblSaltCmd"
        Me.LblSaltCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblSaltCmd.TabIndex = 32
        Me.LblSaltCmd.Text = "Salt"
        Me.LblSaltCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblCategCmd
        '
        Me.LblCategCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblCategCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCategCmd.ForeColor = System.Drawing.Color.Black
        Me.LblCategCmd.Image = CType(resources.GetObject("LblCategCmd.Image"), System.Drawing.Image)
        Me.LblCategCmd.Location = New System.Drawing.Point(809, -1)
        Me.LblCategCmd.Name = "LblCategCmd"
        Me.LblCategCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblCategCmd.TabIndex = 31
        Me.LblCategCmd.Text = "Categary"
        Me.LblCategCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblFindCmd
        '
        Me.LblFindCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblFindCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFindCmd.ForeColor = System.Drawing.Color.Black
        Me.LblFindCmd.Image = CType(resources.GetObject("LblFindCmd.Image"), System.Drawing.Image)
        Me.LblFindCmd.Location = New System.Drawing.Point(704, -2)
        Me.LblFindCmd.Name = "LblFindCmd"
        Me.LblFindCmd.Size = New System.Drawing.Size(105, 24)
        Me.LblFindCmd.TabIndex = 30
        Me.LblFindCmd.Text = "Find Method"
        Me.LblFindCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblBalOnlyCmd
        '
        Me.LblBalOnlyCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblBalOnlyCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBalOnlyCmd.ForeColor = System.Drawing.Color.Black
        Me.LblBalOnlyCmd.Image = CType(resources.GetObject("LblBalOnlyCmd.Image"), System.Drawing.Image)
        Me.LblBalOnlyCmd.Location = New System.Drawing.Point(619, -1)
        Me.LblBalOnlyCmd.Name = "LblBalOnlyCmd"
        Me.LblBalOnlyCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblBalOnlyCmd.TabIndex = 29
        Me.LblBalOnlyCmd.Text = "Bal.Only"
        Me.LblBalOnlyCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblGroupCmd
        '
        Me.LblGroupCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblGroupCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblGroupCmd.ForeColor = System.Drawing.Color.Black
        Me.LblGroupCmd.Image = CType(resources.GetObject("LblGroupCmd.Image"), System.Drawing.Image)
        Me.LblGroupCmd.Location = New System.Drawing.Point(534, -2)
        Me.LblGroupCmd.Name = "LblGroupCmd"
        Me.LblGroupCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblGroupCmd.TabIndex = 28
        Me.LblGroupCmd.Text = "Group"
        Me.LblGroupCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblFilterCmd
        '
        Me.LblFilterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblFilterCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFilterCmd.ForeColor = System.Drawing.Color.Black
        Me.LblFilterCmd.Image = CType(resources.GetObject("LblFilterCmd.Image"), System.Drawing.Image)
        Me.LblFilterCmd.Location = New System.Drawing.Point(449, -1)
        Me.LblFilterCmd.Name = "LblFilterCmd"
        Me.LblFilterCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblFilterCmd.TabIndex = 27
        Me.LblFilterCmd.Text = "Filter"
        Me.LblFilterCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblHsnCmd
        '
        Me.LblHsnCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblHsnCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHsnCmd.ForeColor = System.Drawing.Color.Black
        Me.LblHsnCmd.Image = CType(resources.GetObject("LblHsnCmd.Image"), System.Drawing.Image)
        Me.LblHsnCmd.Location = New System.Drawing.Point(364, -2)
        Me.LblHsnCmd.Name = "LblHsnCmd"
        Me.LblHsnCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblHsnCmd.TabIndex = 26
        Me.LblHsnCmd.Text = "Hsn/Sac"
        Me.LblHsnCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblRefreshCmd
        '
        Me.LblRefreshCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblRefreshCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRefreshCmd.ForeColor = System.Drawing.Color.Black
        Me.LblRefreshCmd.Image = CType(resources.GetObject("LblRefreshCmd.Image"), System.Drawing.Image)
        Me.LblRefreshCmd.Location = New System.Drawing.Point(279, -1)
        Me.LblRefreshCmd.Name = "LblRefreshCmd"
        Me.LblRefreshCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblRefreshCmd.TabIndex = 25
        Me.LblRefreshCmd.Text = "Refresh"
        Me.LblRefreshCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblModifyCmd
        '
        Me.LblModifyCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblModifyCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblModifyCmd.ForeColor = System.Drawing.Color.Black
        Me.LblModifyCmd.Image = CType(resources.GetObject("LblModifyCmd.Image"), System.Drawing.Image)
        Me.LblModifyCmd.Location = New System.Drawing.Point(84, -1)
        Me.LblModifyCmd.Name = "LblModifyCmd"
        Me.LblModifyCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblModifyCmd.TabIndex = 23
        Me.LblModifyCmd.Text = "Modify"
        Me.LblModifyCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblNewCmd
        '
        Me.LblNewCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblNewCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNewCmd.ForeColor = System.Drawing.Color.Black
        Me.LblNewCmd.Image = CType(resources.GetObject("LblNewCmd.Image"), System.Drawing.Image)
        Me.LblNewCmd.Location = New System.Drawing.Point(-1, -2)
        Me.LblNewCmd.Name = "LblNewCmd"
        Me.LblNewCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblNewCmd.TabIndex = 22
        Me.LblNewCmd.Text = "New"
        Me.LblNewCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1000, 30)
        Me.lblTitle.TabIndex = 42
        Me.lblTitle.Text = "Label3"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelDetail1
        '
        Me.panelDetail1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDetail1.Controls.Add(Me.lblConv)
        Me.panelDetail1.Controls.Add(Me.Label11)
        Me.panelDetail1.Controls.Add(Me.lblSaleMargin)
        Me.panelDetail1.Controls.Add(Me.lblSaleFtaxRate)
        Me.panelDetail1.Controls.Add(Me.lblSaleType)
        Me.panelDetail1.Controls.Add(Me.lblRateB)
        Me.panelDetail1.Controls.Add(Me.lblMRP)
        Me.panelDetail1.Controls.Add(Me.Label17)
        Me.panelDetail1.Controls.Add(Me.Label16)
        Me.panelDetail1.Controls.Add(Me.Label15)
        Me.panelDetail1.Controls.Add(Me.Label14)
        Me.panelDetail1.Controls.Add(Me.Label13)
        Me.panelDetail1.Location = New System.Drawing.Point(3, 380)
        Me.panelDetail1.Name = "panelDetail1"
        Me.panelDetail1.Size = New System.Drawing.Size(291, 157)
        Me.panelDetail1.TabIndex = 43
        '
        'lblConv
        '
        Me.lblConv.BackColor = System.Drawing.Color.Transparent
        Me.lblConv.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConv.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblConv.Location = New System.Drawing.Point(130, 134)
        Me.lblConv.Name = "lblConv"
        Me.lblConv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConv.Size = New System.Drawing.Size(153, 17)
        Me.lblConv.TabIndex = 29
        Me.lblConv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(4, 134)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(131, 17)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Conversion :"
        '
        'lblSaleMargin
        '
        Me.lblSaleMargin.BackColor = System.Drawing.Color.Transparent
        Me.lblSaleMargin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSaleMargin.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleMargin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSaleMargin.Location = New System.Drawing.Point(131, 108)
        Me.lblSaleMargin.Name = "lblSaleMargin"
        Me.lblSaleMargin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSaleMargin.Size = New System.Drawing.Size(153, 17)
        Me.lblSaleMargin.TabIndex = 27
        Me.lblSaleMargin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSaleFtaxRate
        '
        Me.lblSaleFtaxRate.BackColor = System.Drawing.Color.Transparent
        Me.lblSaleFtaxRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSaleFtaxRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleFtaxRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSaleFtaxRate.Location = New System.Drawing.Point(131, 82)
        Me.lblSaleFtaxRate.Name = "lblSaleFtaxRate"
        Me.lblSaleFtaxRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSaleFtaxRate.Size = New System.Drawing.Size(153, 17)
        Me.lblSaleFtaxRate.TabIndex = 26
        Me.lblSaleFtaxRate.Text = "0.00"
        Me.lblSaleFtaxRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSaleType
        '
        Me.lblSaleType.BackColor = System.Drawing.Color.Transparent
        Me.lblSaleType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSaleType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSaleType.Location = New System.Drawing.Point(131, 56)
        Me.lblSaleType.Name = "lblSaleType"
        Me.lblSaleType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSaleType.Size = New System.Drawing.Size(153, 17)
        Me.lblSaleType.TabIndex = 25
        Me.lblSaleType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRateB
        '
        Me.lblRateB.BackColor = System.Drawing.Color.Transparent
        Me.lblRateB.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRateB.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRateB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRateB.Location = New System.Drawing.Point(131, 30)
        Me.lblRateB.Name = "lblRateB"
        Me.lblRateB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRateB.Size = New System.Drawing.Size(153, 17)
        Me.lblRateB.TabIndex = 24
        Me.lblRateB.Text = "0.00"
        Me.lblRateB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMRP
        '
        Me.lblMRP.BackColor = System.Drawing.Color.Transparent
        Me.lblMRP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMRP.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMRP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMRP.Location = New System.Drawing.Point(131, 4)
        Me.lblMRP.Name = "lblMRP"
        Me.lblMRP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMRP.Size = New System.Drawing.Size(153, 17)
        Me.lblMRP.TabIndex = 23
        Me.lblMRP.Text = "0.00"
        Me.lblMRP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(5, 108)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(131, 17)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "Margin     :"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(5, 82)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(131, 17)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "F.Tax Rate :"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(5, 56)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(131, 17)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = "Sales Tax  :"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(5, 30)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(131, 17)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "Rate B     :"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(5, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(131, 17)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "M.R.P.     :"
        '
        'panelDetail3
        '
        Me.panelDetail3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDetail3.Controls.Add(Me.lblSchh1)
        Me.panelDetail3.Controls.Add(Me.lblSchH1Hed)
        Me.panelDetail3.Controls.Add(Me.lblSchh)
        Me.panelDetail3.Controls.Add(Me.lblSchhHed)
        Me.panelDetail3.Controls.Add(Me.lblNarco)
        Me.panelDetail3.Controls.Add(Me.lblNarcoHed)
        Me.panelDetail3.Controls.Add(Me.Image1)
        Me.panelDetail3.Controls.Add(Me.lblSaltName)
        Me.panelDetail3.Controls.Add(Me.lblCategary)
        Me.panelDetail3.Controls.Add(Me.Label26)
        Me.panelDetail3.Controls.Add(Me.lblGroupName)
        Me.panelDetail3.Controls.Add(Me.Label10)
        Me.panelDetail3.Controls.Add(Me.lblBarcode)
        Me.panelDetail3.Controls.Add(Me.Label9)
        Me.panelDetail3.Controls.Add(Me.Label28)
        Me.panelDetail3.Location = New System.Drawing.Point(567, 380)
        Me.panelDetail3.Name = "panelDetail3"
        Me.panelDetail3.Size = New System.Drawing.Size(392, 157)
        Me.panelDetail3.TabIndex = 44
        '
        'lblSchh1
        '
        Me.lblSchh1.BackColor = System.Drawing.Color.Transparent
        Me.lblSchh1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSchh1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchh1.ForeColor = System.Drawing.Color.Blue
        Me.lblSchh1.Location = New System.Drawing.Point(81, 115)
        Me.lblSchh1.Name = "lblSchh1"
        Me.lblSchh1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSchh1.Size = New System.Drawing.Size(89, 17)
        Me.lblSchh1.TabIndex = 54
        '
        'lblSchH1Hed
        '
        Me.lblSchH1Hed.BackColor = System.Drawing.Color.Transparent
        Me.lblSchH1Hed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSchH1Hed.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchH1Hed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSchH1Hed.Location = New System.Drawing.Point(5, 115)
        Me.lblSchH1Hed.Name = "lblSchH1Hed"
        Me.lblSchH1Hed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSchH1Hed.Size = New System.Drawing.Size(78, 17)
        Me.lblSchH1Hed.TabIndex = 53
        Me.lblSchH1Hed.Text = "Sch.H1:"
        '
        'lblSchh
        '
        Me.lblSchh.BackColor = System.Drawing.Color.Transparent
        Me.lblSchh.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSchh.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchh.ForeColor = System.Drawing.Color.Blue
        Me.lblSchh.Location = New System.Drawing.Point(81, 93)
        Me.lblSchh.Name = "lblSchh"
        Me.lblSchh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSchh.Size = New System.Drawing.Size(89, 17)
        Me.lblSchh.TabIndex = 52
        '
        'lblSchhHed
        '
        Me.lblSchhHed.BackColor = System.Drawing.Color.Transparent
        Me.lblSchhHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSchhHed.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchhHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSchhHed.Location = New System.Drawing.Point(5, 93)
        Me.lblSchhHed.Name = "lblSchhHed"
        Me.lblSchhHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSchhHed.Size = New System.Drawing.Size(78, 17)
        Me.lblSchhHed.TabIndex = 51
        Me.lblSchhHed.Text = "Sch.H :"
        '
        'lblNarco
        '
        Me.lblNarco.BackColor = System.Drawing.Color.Transparent
        Me.lblNarco.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNarco.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNarco.ForeColor = System.Drawing.Color.Blue
        Me.lblNarco.Location = New System.Drawing.Point(81, 73)
        Me.lblNarco.Name = "lblNarco"
        Me.lblNarco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNarco.Size = New System.Drawing.Size(89, 17)
        Me.lblNarco.TabIndex = 50
        '
        'lblNarcoHed
        '
        Me.lblNarcoHed.BackColor = System.Drawing.Color.Transparent
        Me.lblNarcoHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNarcoHed.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNarcoHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNarcoHed.Location = New System.Drawing.Point(5, 73)
        Me.lblNarcoHed.Name = "lblNarcoHed"
        Me.lblNarcoHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNarcoHed.Size = New System.Drawing.Size(78, 17)
        Me.lblNarcoHed.TabIndex = 49
        Me.lblNarcoHed.Text = "Narco.:"
        '
        'Image1
        '
        Me.Image1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Location = New System.Drawing.Point(254, 3)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(133, 149)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Image1.TabIndex = 43
        Me.Image1.TabStop = False
        '
        'lblSaltName
        '
        Me.lblSaltName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSaltName.BackColor = System.Drawing.Color.Transparent
        Me.lblSaltName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSaltName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaltName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSaltName.Location = New System.Drawing.Point(81, 51)
        Me.lblSaltName.Name = "lblSaltName"
        Me.lblSaltName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSaltName.Size = New System.Drawing.Size(200, 17)
        Me.lblSaltName.TabIndex = 47
        '
        'lblCategary
        '
        Me.lblCategary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCategary.BackColor = System.Drawing.Color.Transparent
        Me.lblCategary.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCategary.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategary.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCategary.Location = New System.Drawing.Point(81, 29)
        Me.lblCategary.Name = "lblCategary"
        Me.lblCategary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCategary.Size = New System.Drawing.Size(200, 17)
        Me.lblCategary.TabIndex = 47
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(5, 51)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(78, 17)
        Me.Label26.TabIndex = 46
        Me.Label26.Text = "Salt. :"
        '
        'lblGroupName
        '
        Me.lblGroupName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGroupName.BackColor = System.Drawing.Color.Transparent
        Me.lblGroupName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGroupName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroupName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblGroupName.Location = New System.Drawing.Point(81, 4)
        Me.lblGroupName.Name = "lblGroupName"
        Me.lblGroupName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGroupName.Size = New System.Drawing.Size(200, 17)
        Me.lblGroupName.TabIndex = 42
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(5, 29)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(78, 17)
        Me.Label10.TabIndex = 46
        Me.Label10.Text = "Categ.:"
        '
        'lblBarcode
        '
        Me.lblBarcode.BackColor = System.Drawing.Color.Transparent
        Me.lblBarcode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBarcode.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBarcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBarcode.Location = New System.Drawing.Point(102, 135)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBarcode.Size = New System.Drawing.Size(209, 17)
        Me.lblBarcode.TabIndex = 45
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(5, 135)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(92, 17)
        Me.Label9.TabIndex = 44
        Me.Label9.Text = "Barcode:"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(5, 4)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(78, 17)
        Me.Label28.TabIndex = 41
        Me.Label28.Text = "Group :"
        '
        'panelBorder
        '
        Me.panelBorder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBorder.Location = New System.Drawing.Point(553, 211)
        Me.panelBorder.Name = "panelBorder"
        Me.panelBorder.Size = New System.Drawing.Size(71, 31)
        Me.panelBorder.TabIndex = 45
        '
        'lblStore
        '
        Me.lblStore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStore.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStore.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStore.ForeColor = System.Drawing.Color.White
        Me.lblStore.Location = New System.Drawing.Point(559, 0)
        Me.lblStore.Name = "lblStore"
        Me.lblStore.Size = New System.Drawing.Size(395, 30)
        Me.lblStore.TabIndex = 46
        Me.lblStore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelSelectPeriod
        '
        Me.panelSelectPeriod.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelSelectPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSelectPeriod.Controls.Add(Me.txtDateTo)
        Me.panelSelectPeriod.Controls.Add(Me.txtDateFrom)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker2)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker1)
        Me.panelSelectPeriod.Controls.Add(Me.btnCancel)
        Me.panelSelectPeriod.Controls.Add(Me.btnAccept)
        Me.panelSelectPeriod.Controls.Add(Me.lbldatefrom)
        Me.panelSelectPeriod.Controls.Add(Me.lblDateto)
        Me.panelSelectPeriod.Controls.Add(Me.lblSelectPeriodHead)
        Me.panelSelectPeriod.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSelectPeriod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSelectPeriod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSelectPeriod.Location = New System.Drawing.Point(264, 218)
        Me.panelSelectPeriod.Name = "panelSelectPeriod"
        Me.panelSelectPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSelectPeriod.Size = New System.Drawing.Size(472, 125)
        Me.panelSelectPeriod.TabIndex = 63
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(312, 46)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(121, 27)
        Me.txtDateTo.TabIndex = 2
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(88, 46)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(117, 27)
        Me.txtDateFrom.TabIndex = 1
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker2.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(439, 50)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(17, 26)
        Me.DateTimePicker2.TabIndex = 36
        Me.DateTimePicker2.TabStop = False
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker1.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(211, 50)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(17, 26)
        Me.DateTimePicker1.TabIndex = 35
        Me.DateTimePicker1.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.White
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(250, 84)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(113, 33)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnAccept
        '
        Me.btnAccept.BackColor = System.Drawing.Color.White
        Me.btnAccept.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAccept.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAccept.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAccept.Location = New System.Drawing.Point(107, 84)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAccept.Size = New System.Drawing.Size(105, 33)
        Me.btnAccept.TabIndex = 3
        Me.btnAccept.Text = "Accept"
        Me.btnAccept.UseVisualStyleBackColor = False
        '
        'lbldatefrom
        '
        Me.lbldatefrom.BackColor = System.Drawing.Color.Transparent
        Me.lbldatefrom.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldatefrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldatefrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbldatefrom.Location = New System.Drawing.Point(8, 48)
        Me.lbldatefrom.Name = "lbldatefrom"
        Me.lbldatefrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbldatefrom.Size = New System.Drawing.Size(80, 25)
        Me.lbldatefrom.TabIndex = 20
        Me.lbldatefrom.Text = "From :"
        '
        'lblDateto
        '
        Me.lblDateto.BackColor = System.Drawing.Color.Transparent
        Me.lblDateto.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateto.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDateto.Location = New System.Drawing.Point(250, 48)
        Me.lblDateto.Name = "lblDateto"
        Me.lblDateto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDateto.Size = New System.Drawing.Size(56, 25)
        Me.lblDateto.TabIndex = 19
        Me.lblDateto.Text = "To :"
        '
        'lblSelectPeriodHead
        '
        Me.lblSelectPeriodHead.BackColor = System.Drawing.Color.Blue
        Me.lblSelectPeriodHead.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSelectPeriodHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelectPeriodHead.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectPeriodHead.ForeColor = System.Drawing.Color.Yellow
        Me.lblSelectPeriodHead.Location = New System.Drawing.Point(-2, 0)
        Me.lblSelectPeriodHead.Name = "lblSelectPeriodHead"
        Me.lblSelectPeriodHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelectPeriodHead.Size = New System.Drawing.Size(473, 27)
        Me.lblSelectPeriodHead.TabIndex = 18
        Me.lblSelectPeriodHead.Text = "SELECT PERIOD"
        Me.lblSelectPeriodHead.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelShadow.Location = New System.Drawing.Point(284, 235)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(477, 125)
        Me.panelShadow.TabIndex = 66
        '
        'panelChoice
        '
        Me.panelChoice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelChoice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelChoice.Controls.Add(Me.Label25)
        Me.panelChoice.Controls.Add(Me.btnMatrix)
        Me.panelChoice.Controls.Add(Me.btnBatchDetail)
        Me.panelChoice.Controls.Add(Me.btnRegister)
        Me.panelChoice.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelChoice.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelChoice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelChoice.Location = New System.Drawing.Point(238, 248)
        Me.panelChoice.Name = "panelChoice"
        Me.panelChoice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelChoice.Size = New System.Drawing.Size(645, 107)
        Me.panelChoice.TabIndex = 75
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Blue
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label25.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Yellow
        Me.Label25.Location = New System.Drawing.Point(0, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(643, 28)
        Me.Label25.TabIndex = 19
        Me.Label25.Text = "SELECT TASK"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnMatrix
        '
        Me.btnMatrix.BackColor = System.Drawing.Color.White
        Me.btnMatrix.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMatrix.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMatrix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMatrix.Location = New System.Drawing.Point(447, 52)
        Me.btnMatrix.Name = "btnMatrix"
        Me.btnMatrix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnMatrix.Size = New System.Drawing.Size(172, 33)
        Me.btnMatrix.TabIndex = 2
        Me.btnMatrix.Text = "STOCK MATRIX"
        Me.btnMatrix.UseVisualStyleBackColor = False
        '
        'btnBatchDetail
        '
        Me.btnBatchDetail.BackColor = System.Drawing.Color.White
        Me.btnBatchDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBatchDetail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBatchDetail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBatchDetail.Location = New System.Drawing.Point(235, 52)
        Me.btnBatchDetail.Name = "btnBatchDetail"
        Me.btnBatchDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBatchDetail.Size = New System.Drawing.Size(172, 33)
        Me.btnBatchDetail.TabIndex = 1
        Me.btnBatchDetail.Text = "BATCH DETAIL"
        Me.btnBatchDetail.UseVisualStyleBackColor = False
        '
        'btnRegister
        '
        Me.btnRegister.BackColor = System.Drawing.Color.White
        Me.btnRegister.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRegister.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRegister.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRegister.Location = New System.Drawing.Point(23, 52)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRegister.Size = New System.Drawing.Size(172, 33)
        Me.btnRegister.TabIndex = 0
        Me.btnRegister.Text = "REGISTER"
        Me.btnRegister.UseVisualStyleBackColor = False
        '
        'txtStock
        '
        Me.txtStock.AcceptsReturn = True
        Me.txtStock.BackColor = System.Drawing.SystemColors.Control
        Me.txtStock.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStock.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStock.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStock.ForeColor = System.Drawing.Color.Blue
        Me.txtStock.Location = New System.Drawing.Point(501, 81)
        Me.txtStock.MaxLength = 0
        Me.txtStock.Name = "txtStock"
        Me.txtStock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStock.Size = New System.Drawing.Size(220, 34)
        Me.txtStock.TabIndex = 80
        Me.txtStock.Text = "0.00"
        Me.txtStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panelWait
        '
        Me.panelWait.BackColor = System.Drawing.Color.Green
        Me.panelWait.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelWait.Controls.Add(Me.Label1)
        Me.panelWait.Controls.Add(Me.Label3)
        Me.panelWait.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelWait.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelWait.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelWait.Location = New System.Drawing.Point(401, 238)
        Me.panelWait.Name = "panelWait"
        Me.panelWait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelWait.Size = New System.Drawing.Size(198, 84)
        Me.panelWait.TabIndex = 81
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Lime
        Me.Label1.Location = New System.Drawing.Point(0, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(197, 27)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Loading Items"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Lime
        Me.Label3.Location = New System.Drawing.Point(0, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(197, 27)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Please Relax"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panelSalt
        '
        Me.panelSalt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelSalt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSalt.Controls.Add(Me.lblSalt)
        Me.panelSalt.Controls.Add(Me.txtSalt)
        Me.panelSalt.Controls.Add(Me.Label18)
        Me.panelSalt.Controls.Add(Me.Label20)
        Me.panelSalt.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSalt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSalt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSalt.Location = New System.Drawing.Point(34, 139)
        Me.panelSalt.Name = "panelSalt"
        Me.panelSalt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSalt.Size = New System.Drawing.Size(892, 125)
        Me.panelSalt.TabIndex = 82
        '
        'lblSalt
        '
        Me.lblSalt.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalt.ForeColor = System.Drawing.Color.DarkRed
        Me.lblSalt.Location = New System.Drawing.Point(198, 63)
        Me.lblSalt.Name = "lblSalt"
        Me.lblSalt.Size = New System.Drawing.Size(687, 26)
        Me.lblSalt.TabIndex = 21
        Me.lblSalt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSalt
        '
        Me.txtSalt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSalt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSalt.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalt.ForeColor = System.Drawing.Color.Blue
        Me.txtSalt.Location = New System.Drawing.Point(113, 63)
        Me.txtSalt.Name = "txtSalt"
        Me.txtSalt.ReadOnly = True
        Me.txtSalt.Size = New System.Drawing.Size(79, 30)
        Me.txtSalt.TabIndex = 20
        Me.txtSalt.Text = "No"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(23, 61)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(87, 26)
        Me.Label18.TabIndex = 19
        Me.Label18.Text = "Salt  :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Blue
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label20.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Yellow
        Me.Label20.Location = New System.Drawing.Point(0, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(890, 27)
        Me.Label20.TabIndex = 18
        Me.Label20.Text = "SALT CONTROLS"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFilter
        '
        Me.panelFilter.BackColor = System.Drawing.Color.SeaShell
        Me.panelFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFilter.Controls.Add(Me.txtMrpTo)
        Me.panelFilter.Controls.Add(Me.txtMrpFrom)
        Me.panelFilter.Controls.Add(Me.txtPacking)
        Me.panelFilter.Controls.Add(Me.txtName)
        Me.panelFilter.Controls.Add(Me.txtCode)
        Me.panelFilter.Controls.Add(Me.txtMRPType)
        Me.panelFilter.Controls.Add(Me.Label24)
        Me.panelFilter.Controls.Add(Me.txtPackType)
        Me.panelFilter.Controls.Add(Me.Label23)
        Me.panelFilter.Controls.Add(Me.txtCodeType)
        Me.panelFilter.Controls.Add(Me.Label19)
        Me.panelFilter.Controls.Add(Me.txtNameType)
        Me.panelFilter.Controls.Add(Me.Label21)
        Me.panelFilter.Controls.Add(Me.Label22)
        Me.panelFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelFilter.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelFilter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelFilter.Location = New System.Drawing.Point(28, 72)
        Me.panelFilter.Name = "panelFilter"
        Me.panelFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFilter.Size = New System.Drawing.Size(537, 215)
        Me.panelFilter.TabIndex = 0
        '
        'txtMrpTo
        '
        Me.txtMrpTo.BackColor = System.Drawing.Color.MistyRose
        Me.txtMrpTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMrpTo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMrpTo.ForeColor = System.Drawing.Color.Blue
        Me.txtMrpTo.Location = New System.Drawing.Point(391, 154)
        Me.txtMrpTo.Name = "txtMrpTo"
        Me.txtMrpTo.Size = New System.Drawing.Size(113, 30)
        Me.txtMrpTo.TabIndex = 8
        Me.txtMrpTo.Text = "0.00"
        Me.txtMrpTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMrpFrom
        '
        Me.txtMrpFrom.BackColor = System.Drawing.Color.MistyRose
        Me.txtMrpFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMrpFrom.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMrpFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtMrpFrom.Location = New System.Drawing.Point(270, 154)
        Me.txtMrpFrom.Name = "txtMrpFrom"
        Me.txtMrpFrom.Size = New System.Drawing.Size(115, 30)
        Me.txtMrpFrom.TabIndex = 7
        Me.txtMrpFrom.Text = "0.00"
        Me.txtMrpFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPacking
        '
        Me.txtPacking.BackColor = System.Drawing.Color.MistyRose
        Me.txtPacking.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPacking.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPacking.ForeColor = System.Drawing.Color.Blue
        Me.txtPacking.Location = New System.Drawing.Point(270, 119)
        Me.txtPacking.Name = "txtPacking"
        Me.txtPacking.Size = New System.Drawing.Size(234, 30)
        Me.txtPacking.TabIndex = 5
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.MistyRose
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.ForeColor = System.Drawing.Color.Blue
        Me.txtName.Location = New System.Drawing.Point(270, 84)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(234, 30)
        Me.txtName.TabIndex = 3
        '
        'txtCode
        '
        Me.txtCode.BackColor = System.Drawing.Color.MistyRose
        Me.txtCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCode.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode.ForeColor = System.Drawing.Color.Blue
        Me.txtCode.Location = New System.Drawing.Point(270, 49)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(234, 30)
        Me.txtCode.TabIndex = 1
        '
        'txtMRPType
        '
        Me.txtMRPType.BackColor = System.Drawing.Color.SeaShell
        Me.txtMRPType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMRPType.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMRPType.ForeColor = System.Drawing.Color.Blue
        Me.txtMRPType.Location = New System.Drawing.Point(128, 154)
        Me.txtMRPType.Name = "txtMRPType"
        Me.txtMRPType.ReadOnly = True
        Me.txtMRPType.Size = New System.Drawing.Size(126, 30)
        Me.txtMRPType.TabIndex = 6
        Me.txtMRPType.Text = "Not Req."
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(29, 153)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(98, 26)
        Me.Label24.TabIndex = 25
        Me.Label24.Text = "M.R.P. :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPackType
        '
        Me.txtPackType.BackColor = System.Drawing.Color.SeaShell
        Me.txtPackType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPackType.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPackType.ForeColor = System.Drawing.Color.Blue
        Me.txtPackType.Location = New System.Drawing.Point(127, 119)
        Me.txtPackType.Name = "txtPackType"
        Me.txtPackType.ReadOnly = True
        Me.txtPackType.Size = New System.Drawing.Size(127, 30)
        Me.txtPackType.TabIndex = 4
        Me.txtPackType.Text = "Not Req."
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(28, 118)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(98, 26)
        Me.Label23.TabIndex = 23
        Me.Label23.Text = "Packing:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCodeType
        '
        Me.txtCodeType.BackColor = System.Drawing.Color.SeaShell
        Me.txtCodeType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCodeType.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodeType.ForeColor = System.Drawing.Color.Blue
        Me.txtCodeType.Location = New System.Drawing.Point(127, 49)
        Me.txtCodeType.Name = "txtCodeType"
        Me.txtCodeType.ReadOnly = True
        Me.txtCodeType.Size = New System.Drawing.Size(127, 30)
        Me.txtCodeType.TabIndex = 0
        Me.txtCodeType.Text = "Not Req."
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(28, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(98, 26)
        Me.Label19.TabIndex = 21
        Me.Label19.Text = "Code   :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNameType
        '
        Me.txtNameType.BackColor = System.Drawing.Color.SeaShell
        Me.txtNameType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNameType.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNameType.ForeColor = System.Drawing.Color.Blue
        Me.txtNameType.Location = New System.Drawing.Point(127, 84)
        Me.txtNameType.Name = "txtNameType"
        Me.txtNameType.ReadOnly = True
        Me.txtNameType.Size = New System.Drawing.Size(127, 30)
        Me.txtNameType.TabIndex = 2
        Me.txtNameType.Text = "Any Where"
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(28, 83)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(98, 26)
        Me.Label21.TabIndex = 19
        Me.Label21.Text = "Name   :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Blue
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label22.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Yellow
        Me.Label22.Location = New System.Drawing.Point(0, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(535, 27)
        Me.Label22.TabIndex = 18
        Me.Label22.Text = "FILTER"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelChangeSearch
        '
        Me.panelChangeSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelChangeSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelChangeSearch.Controls.Add(Me.txtSeachMethod)
        Me.panelChangeSearch.Controls.Add(Me.Label33)
        Me.panelChangeSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelChangeSearch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelChangeSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelChangeSearch.Location = New System.Drawing.Point(232, 173)
        Me.panelChangeSearch.Name = "panelChangeSearch"
        Me.panelChangeSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelChangeSearch.Size = New System.Drawing.Size(392, 104)
        Me.panelChangeSearch.TabIndex = 83
        '
        'txtSeachMethod
        '
        Me.txtSeachMethod.BackColor = System.Drawing.Color.Blue
        Me.txtSeachMethod.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSeachMethod.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeachMethod.ForeColor = System.Drawing.Color.White
        Me.txtSeachMethod.Location = New System.Drawing.Point(44, 48)
        Me.txtSeachMethod.Name = "txtSeachMethod"
        Me.txtSeachMethod.ReadOnly = True
        Me.txtSeachMethod.Size = New System.Drawing.Size(302, 30)
        Me.txtSeachMethod.TabIndex = 22
        Me.txtSeachMethod.Text = "FIND TEXT ANYWHERE"
        Me.txtSeachMethod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Maroon
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label33.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Yellow
        Me.Label33.Location = New System.Drawing.Point(0, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(390, 27)
        Me.Label33.TabIndex = 18
        Me.Label33.Text = "CHANGE SEARCH METHOD"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblClose
        '
        Me.LblClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblClose.Font = New System.Drawing.Font("Arial", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.Yellow
        Me.LblClose.Location = New System.Drawing.Point(954, 0)
        Me.LblClose.Name = "LblClose"
        Me.LblClose.Size = New System.Drawing.Size(45, 30)
        Me.LblClose.TabIndex = 84
        Me.LblClose.Text = "X"
        Me.LblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'itemform
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1000, 560)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblClose)
        Me.Controls.Add(Me.panelChangeSearch)
        Me.Controls.Add(Me.panelFilter)
        Me.Controls.Add(Me.panelSalt)
        Me.Controls.Add(Me.panelChoice)
        Me.Controls.Add(Me.panelSelectPeriod)
        Me.Controls.Add(Me.panelWait)
        Me.Controls.Add(Me.txtStock)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.lblStore)
        Me.Controls.Add(Me.panelDetail3)
        Me.Controls.Add(Me.panelDetail1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.panelSearch)
        Me.Controls.Add(Me.panelDetail2)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelBorder)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "itemform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSearch.ResumeLayout(False)
        CType(Me.PbMinMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelDetail2.ResumeLayout(False)
        Me.panelHeader.ResumeLayout(False)
        Me.panelFooter.ResumeLayout(False)
        Me.panelCommands.ResumeLayout(False)
        Me.panelDetail1.ResumeLayout(False)
        Me.panelDetail3.ResumeLayout(False)
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSelectPeriod.ResumeLayout(False)
        Me.panelSelectPeriod.PerformLayout()
        Me.panelChoice.ResumeLayout(False)
        Me.panelWait.ResumeLayout(False)
        Me.panelSalt.ResumeLayout(False)
        Me.panelSalt.PerformLayout()
        Me.panelFilter.ResumeLayout(False)
        Me.panelFilter.PerformLayout()
        Me.panelChangeSearch.ResumeLayout(False)
        Me.panelChangeSearch.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
