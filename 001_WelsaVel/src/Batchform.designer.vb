Partial Class Batchform
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Batchform))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.LblLedgerCmd = New System.Windows.Forms.Label()
        Me.LblBalOnlyCmd = New System.Windows.Forms.Label()
        Me.LblHsnCmd = New System.Windows.Forms.Label()
        Me.LblRefreshCmd = New System.Windows.Forms.Label()
        Me.LblModifyCmd = New System.Windows.Forms.Label()
        Me.LblNewCmd = New System.Windows.Forms.Label()
        Me.panelDetail3 = New System.Windows.Forms.Panel()
        Me.DGV_LASTPURCH = New System.Windows.Forms.DataGridView()
        Me.SuppName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SuppDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SuppQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SuppRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SuppCost = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.panelDetail1 = New System.Windows.Forms.Panel()
        Me.DGV_PURCHASE = New System.Windows.Forms.DataGridView()
        Me.colHed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colColon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.txtSph = New System.Windows.Forms.TextBox()
        Me.txtCyl = New System.Windows.Forms.TextBox()
        Me.txtAxis = New System.Windows.Forms.TextBox()
        Me.txtAdd = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.panelDetail2 = New System.Windows.Forms.Panel()
        Me.DGV_SALE = New System.Windows.Forms.DataGridView()
        Me.colTotHed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotColon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.lblSaleQty = New System.Windows.Forms.Label()
        Me.lblMrp = New System.Windows.Forms.Label()
        Me.lblExp = New System.Windows.Forms.Label()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.lblStock = New System.Windows.Forms.Label()
        Me.lblPacking = New System.Windows.Forms.Label()
        Me.lblBatch = New System.Windows.Forms.Label()
        Me.lblUnit = New System.Windows.Forms.Label()
        Me.panelBorder = New System.Windows.Forms.Panel()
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
        Me.panelRates = New System.Windows.Forms.Panel()
        Me.txtCost = New System.Windows.Forms.TextBox()
        Me.txtPurRate = New System.Windows.Forms.TextBox()
        Me.txtMRP = New System.Windows.Forms.TextBox()
        Me.txtIrate = New System.Windows.Forms.TextBox()
        Me.txtHrate = New System.Windows.Forms.TextBox()
        Me.txtGrate = New System.Windows.Forms.TextBox()
        Me.txtFrate = New System.Windows.Forms.TextBox()
        Me.txtErate = New System.Windows.Forms.TextBox()
        Me.txtDrate = New System.Windows.Forms.TextBox()
        Me.txtCrate = New System.Windows.Forms.TextBox()
        Me.txtBrate = New System.Windows.Forms.TextBox()
        Me.txtArate = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.lblHeaderRates = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtSaleQty = New System.Windows.Forms.TextBox()
        Me.txtStock = New System.Windows.Forms.TextBox()
        Me.panelFooter.SuspendLayout()
        Me.panelDetail3.SuspendLayout()
        CType(Me.DGV_LASTPURCH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelDetail1.SuspendLayout()
        CType(Me.DGV_PURCHASE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSearch.SuspendLayout()
        Me.panelDetail2.SuspendLayout()
        CType(Me.DGV_SALE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        Me.panelSelectPeriod.SuspendLayout()
        Me.panelRates.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(961, 30)
        Me.lblTitle.TabIndex = 51
        Me.lblTitle.Text = "Label3"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.LblLedgerCmd)
        Me.panelFooter.Controls.Add(Me.LblBalOnlyCmd)
        Me.panelFooter.Controls.Add(Me.LblHsnCmd)
        Me.panelFooter.Controls.Add(Me.LblRefreshCmd)
        Me.panelFooter.Controls.Add(Me.LblModifyCmd)
        Me.panelFooter.Controls.Add(Me.LblNewCmd)
        Me.panelFooter.Location = New System.Drawing.Point(-10, 532)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(976, 24)
        Me.panelFooter.TabIndex = 50
        '
        'LblLedgerCmd
        '
        Me.LblLedgerCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblLedgerCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLedgerCmd.ForeColor = System.Drawing.Color.Black
        Me.LblLedgerCmd.Image = CType(resources.GetObject("LblLedgerCmd.Image"), System.Drawing.Image)
        Me.LblLedgerCmd.Location = New System.Drawing.Point(390, -1)
        Me.LblLedgerCmd.Name = "LblLedgerCmd"
        Me.LblLedgerCmd.Size = New System.Drawing.Size(110, 24)
        Me.LblLedgerCmd.TabIndex = 32
        Me.LblLedgerCmd.Text = "Transactions"
        Me.LblLedgerCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblBalOnlyCmd
        '
        Me.LblBalOnlyCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblBalOnlyCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBalOnlyCmd.ForeColor = System.Drawing.Color.Black
        Me.LblBalOnlyCmd.Image = CType(resources.GetObject("LblBalOnlyCmd.Image"), System.Drawing.Image)
        Me.LblBalOnlyCmd.Location = New System.Drawing.Point(670, 0)
        Me.LblBalOnlyCmd.Name = "LblBalOnlyCmd"
        Me.LblBalOnlyCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblBalOnlyCmd.TabIndex = 37
        Me.LblBalOnlyCmd.Text = "Bal.Only"
        Me.LblBalOnlyCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblHsnCmd
        '
        Me.LblHsnCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblHsnCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHsnCmd.ForeColor = System.Drawing.Color.Black
        Me.LblHsnCmd.Image = CType(resources.GetObject("LblHsnCmd.Image"), System.Drawing.Image)
        Me.LblHsnCmd.Location = New System.Drawing.Point(585, -1)
        Me.LblHsnCmd.Name = "LblHsnCmd"
        Me.LblHsnCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblHsnCmd.TabIndex = 34
        Me.LblHsnCmd.Text = "All Rates"
        Me.LblHsnCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblRefreshCmd
        '
        Me.LblRefreshCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblRefreshCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRefreshCmd.ForeColor = System.Drawing.Color.Black
        Me.LblRefreshCmd.Image = CType(resources.GetObject("LblRefreshCmd.Image"), System.Drawing.Image)
        Me.LblRefreshCmd.Location = New System.Drawing.Point(500, 0)
        Me.LblRefreshCmd.Name = "LblRefreshCmd"
        Me.LblRefreshCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblRefreshCmd.TabIndex = 33
        Me.LblRefreshCmd.Text = "Refresh"
        Me.LblRefreshCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblModifyCmd
        '
        Me.LblModifyCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblModifyCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblModifyCmd.ForeColor = System.Drawing.Color.Black
        Me.LblModifyCmd.Image = CType(resources.GetObject("LblModifyCmd.Image"), System.Drawing.Image)
        Me.LblModifyCmd.Location = New System.Drawing.Point(305, 0)
        Me.LblModifyCmd.Name = "LblModifyCmd"
        Me.LblModifyCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblModifyCmd.TabIndex = 31
        Me.LblModifyCmd.Text = "Modify"
        Me.LblModifyCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblNewCmd
        '
        Me.LblNewCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblNewCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNewCmd.ForeColor = System.Drawing.Color.Black
        Me.LblNewCmd.Image = CType(resources.GetObject("LblNewCmd.Image"), System.Drawing.Image)
        Me.LblNewCmd.Location = New System.Drawing.Point(220, -1)
        Me.LblNewCmd.Name = "LblNewCmd"
        Me.LblNewCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblNewCmd.TabIndex = 30
        Me.LblNewCmd.Text = "New"
        Me.LblNewCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panelDetail3
        '
        Me.panelDetail3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDetail3.Controls.Add(Me.DGV_LASTPURCH)
        Me.panelDetail3.Location = New System.Drawing.Point(563, 376)
        Me.panelDetail3.Name = "panelDetail3"
        Me.panelDetail3.Size = New System.Drawing.Size(392, 157)
        Me.panelDetail3.TabIndex = 53
        '
        'DGV_LASTPURCH
        '
        Me.DGV_LASTPURCH.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_LASTPURCH.BackgroundColor = System.Drawing.Color.White
        Me.DGV_LASTPURCH.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_LASTPURCH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV_LASTPURCH.ColumnHeadersVisible = False
        Me.DGV_LASTPURCH.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SuppName, Me.SuppDate, Me.SuppQty, Me.SuppRate, Me.SuppCost})
        Me.DGV_LASTPURCH.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_LASTPURCH.Enabled = False
        Me.DGV_LASTPURCH.EnableHeadersVisualStyles = False
        Me.DGV_LASTPURCH.GridColor = System.Drawing.Color.White
        Me.DGV_LASTPURCH.Location = New System.Drawing.Point(0, 2)
        Me.DGV_LASTPURCH.Name = "DGV_LASTPURCH"
        Me.DGV_LASTPURCH.RowHeadersVisible = False
        Me.DGV_LASTPURCH.RowTemplate.Height = 25
        Me.DGV_LASTPURCH.Size = New System.Drawing.Size(388, 152)
        Me.DGV_LASTPURCH.TabIndex = 83
        '
        'SuppName
        '
        Me.SuppName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuppName.DefaultCellStyle = DataGridViewCellStyle1
        Me.SuppName.HeaderText = "SuppName"
        Me.SuppName.Name = "SuppName"
        '
        'SuppDate
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuppDate.DefaultCellStyle = DataGridViewCellStyle2
        Me.SuppDate.HeaderText = "SuppDate"
        Me.SuppDate.Name = "SuppDate"
        Me.SuppDate.Width = 70
        '
        'SuppQty
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuppQty.DefaultCellStyle = DataGridViewCellStyle3
        Me.SuppQty.HeaderText = "SuppQty"
        Me.SuppQty.Name = "SuppQty"
        Me.SuppQty.Width = 70
        '
        'SuppRate
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuppRate.DefaultCellStyle = DataGridViewCellStyle4
        Me.SuppRate.HeaderText = "SuppRate"
        Me.SuppRate.Name = "SuppRate"
        Me.SuppRate.Width = 70
        '
        'SuppCost
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuppCost.DefaultCellStyle = DataGridViewCellStyle5
        Me.SuppCost.HeaderText = "SuppCost"
        Me.SuppCost.Name = "SuppCost"
        Me.SuppCost.Width = 70
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCount.Location = New System.Drawing.Point(892, 4)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCount.Size = New System.Drawing.Size(63, 17)
        Me.lblCount.TabIndex = 48
        '
        'panelDetail1
        '
        Me.panelDetail1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDetail1.Controls.Add(Me.DGV_PURCHASE)
        Me.panelDetail1.Location = New System.Drawing.Point(-1, 376)
        Me.panelDetail1.Name = "panelDetail1"
        Me.panelDetail1.Size = New System.Drawing.Size(291, 157)
        Me.panelDetail1.TabIndex = 52
        '
        'DGV_PURCHASE
        '
        Me.DGV_PURCHASE.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_PURCHASE.BackgroundColor = System.Drawing.Color.White
        Me.DGV_PURCHASE.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_PURCHASE.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV_PURCHASE.ColumnHeadersVisible = False
        Me.DGV_PURCHASE.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colHed, Me.colColon, Me.colValue})
        Me.DGV_PURCHASE.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_PURCHASE.Enabled = False
        Me.DGV_PURCHASE.EnableHeadersVisualStyles = False
        Me.DGV_PURCHASE.GridColor = System.Drawing.Color.White
        Me.DGV_PURCHASE.Location = New System.Drawing.Point(1, 2)
        Me.DGV_PURCHASE.Name = "DGV_PURCHASE"
        Me.DGV_PURCHASE.RowHeadersVisible = False
        Me.DGV_PURCHASE.RowTemplate.Height = 25
        Me.DGV_PURCHASE.Size = New System.Drawing.Size(287, 152)
        Me.DGV_PURCHASE.TabIndex = 82
        '
        'colHed
        '
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colHed.DefaultCellStyle = DataGridViewCellStyle6
        Me.colHed.HeaderText = "colHed"
        Me.colHed.Name = "colHed"
        Me.colHed.Width = 60
        '
        'colColon
        '
        Me.colColon.HeaderText = "colColon"
        Me.colColon.Name = "colColon"
        Me.colColon.Width = 15
        '
        'colValue
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colValue.DefaultCellStyle = DataGridViewCellStyle7
        Me.colValue.HeaderText = "colValue"
        Me.colValue.Name = "colValue"
        Me.colValue.Width = 80
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(8, 77)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(240, 150)
        Me.DGV.TabIndex = 0
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(101, 4)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(441, 19)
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
        Me.Label6.Location = New System.Drawing.Point(542, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(25, 19)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = ">"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelSearch
        '
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.lblCount)
        Me.panelSearch.Controls.Add(Me.txtSph)
        Me.panelSearch.Controls.Add(Me.txtCyl)
        Me.panelSearch.Controls.Add(Me.txtAxis)
        Me.panelSearch.Controls.Add(Me.txtAdd)
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Controls.Add(Me.Label6)
        Me.panelSearch.Controls.Add(Me.Label4)
        Me.panelSearch.Location = New System.Drawing.Point(-7, 348)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(981, 28)
        Me.panelSearch.TabIndex = 47
        '
        'txtSph
        '
        Me.txtSph.AcceptsReturn = True
        Me.txtSph.BackColor = System.Drawing.Color.White
        Me.txtSph.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSph.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSph.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSph.ForeColor = System.Drawing.Color.Blue
        Me.txtSph.Location = New System.Drawing.Point(81, 3)
        Me.txtSph.MaxLength = 0
        Me.txtSph.Name = "txtSph"
        Me.txtSph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSph.Size = New System.Drawing.Size(115, 22)
        Me.txtSph.TabIndex = 0
        '
        'txtCyl
        '
        Me.txtCyl.AcceptsReturn = True
        Me.txtCyl.BackColor = System.Drawing.Color.White
        Me.txtCyl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCyl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCyl.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCyl.ForeColor = System.Drawing.Color.Blue
        Me.txtCyl.Location = New System.Drawing.Point(201, 3)
        Me.txtCyl.MaxLength = 0
        Me.txtCyl.Name = "txtCyl"
        Me.txtCyl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCyl.Size = New System.Drawing.Size(115, 22)
        Me.txtCyl.TabIndex = 1
        '
        'txtAxis
        '
        Me.txtAxis.AcceptsReturn = True
        Me.txtAxis.BackColor = System.Drawing.Color.White
        Me.txtAxis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAxis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAxis.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAxis.ForeColor = System.Drawing.Color.Blue
        Me.txtAxis.Location = New System.Drawing.Point(322, 2)
        Me.txtAxis.MaxLength = 0
        Me.txtAxis.Name = "txtAxis"
        Me.txtAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAxis.Size = New System.Drawing.Size(115, 22)
        Me.txtAxis.TabIndex = 2
        '
        'txtAdd
        '
        Me.txtAdd.AcceptsReturn = True
        Me.txtAdd.BackColor = System.Drawing.Color.White
        Me.txtAdd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAdd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd.ForeColor = System.Drawing.Color.Blue
        Me.txtAdd.Location = New System.Drawing.Point(443, 2)
        Me.txtAdd.MaxLength = 0
        Me.txtAdd.Name = "txtAdd"
        Me.txtAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAdd.Size = New System.Drawing.Size(115, 22)
        Me.txtAdd.TabIndex = 3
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
        Me.Label4.Size = New System.Drawing.Size(87, 19)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Find :<"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelDetail2
        '
        Me.panelDetail2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDetail2.Controls.Add(Me.DGV_SALE)
        Me.panelDetail2.Location = New System.Drawing.Point(289, 376)
        Me.panelDetail2.Name = "panelDetail2"
        Me.panelDetail2.Size = New System.Drawing.Size(275, 157)
        Me.panelDetail2.TabIndex = 48
        '
        'DGV_SALE
        '
        Me.DGV_SALE.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_SALE.BackgroundColor = System.Drawing.Color.White
        Me.DGV_SALE.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_SALE.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV_SALE.ColumnHeadersVisible = False
        Me.DGV_SALE.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTotHed, Me.colTotColon, Me.colTotValue})
        Me.DGV_SALE.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_SALE.Enabled = False
        Me.DGV_SALE.EnableHeadersVisualStyles = False
        Me.DGV_SALE.GridColor = System.Drawing.Color.White
        Me.DGV_SALE.Location = New System.Drawing.Point(0, 2)
        Me.DGV_SALE.Name = "DGV_SALE"
        Me.DGV_SALE.RowHeadersVisible = False
        Me.DGV_SALE.RowTemplate.Height = 25
        Me.DGV_SALE.Size = New System.Drawing.Size(272, 152)
        Me.DGV_SALE.TabIndex = 83
        '
        'colTotHed
        '
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colTotHed.DefaultCellStyle = DataGridViewCellStyle8
        Me.colTotHed.HeaderText = "colTotHed"
        Me.colTotHed.Name = "colTotHed"
        Me.colTotHed.Width = 60
        '
        'colTotColon
        '
        Me.colTotColon.HeaderText = "colTotColon"
        Me.colTotColon.Name = "colTotColon"
        Me.colTotColon.Width = 15
        '
        'colTotValue
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colTotValue.DefaultCellStyle = DataGridViewCellStyle9
        Me.colTotValue.HeaderText = "colTotValue"
        Me.colTotValue.Name = "colTotValue"
        Me.colTotValue.Width = 80
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblItemName)
        Me.panelHeader.Controls.Add(Me.lblSaleQty)
        Me.panelHeader.Controls.Add(Me.lblMrp)
        Me.panelHeader.Controls.Add(Me.lblExp)
        Me.panelHeader.Controls.Add(Me.lblRate)
        Me.panelHeader.Controls.Add(Me.lblStock)
        Me.panelHeader.Controls.Add(Me.lblPacking)
        Me.panelHeader.Controls.Add(Me.lblBatch)
        Me.panelHeader.Controls.Add(Me.lblUnit)
        Me.panelHeader.Location = New System.Drawing.Point(0, 30)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(961, 39)
        Me.panelHeader.TabIndex = 49
        '
        'lblItemName
        '
        Me.lblItemName.BackColor = System.Drawing.Color.Transparent
        Me.lblItemName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItemName.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemName.Location = New System.Drawing.Point(1, 5)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItemName.Size = New System.Drawing.Size(59, 28)
        Me.lblItemName.TabIndex = 0
        Me.lblItemName.Text = "Item Name"
        Me.lblItemName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSaleQty
        '
        Me.lblSaleQty.BackColor = System.Drawing.Color.Transparent
        Me.lblSaleQty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSaleQty.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSaleQty.Location = New System.Drawing.Point(778, 5)
        Me.lblSaleQty.Name = "lblSaleQty"
        Me.lblSaleQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSaleQty.Size = New System.Drawing.Size(108, 28)
        Me.lblSaleQty.TabIndex = 7
        Me.lblSaleQty.Text = "Qty"
        Me.lblSaleQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMrp
        '
        Me.lblMrp.BackColor = System.Drawing.Color.Transparent
        Me.lblMrp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMrp.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMrp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMrp.Location = New System.Drawing.Point(485, 5)
        Me.lblMrp.Name = "lblMrp"
        Me.lblMrp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMrp.Size = New System.Drawing.Size(120, 28)
        Me.lblMrp.TabIndex = 4
        Me.lblMrp.Text = "M.R.P."
        Me.lblMrp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblExp
        '
        Me.lblExp.BackColor = System.Drawing.Color.Transparent
        Me.lblExp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExp.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblExp.Location = New System.Drawing.Point(365, 5)
        Me.lblExp.Name = "lblExp"
        Me.lblExp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExp.Size = New System.Drawing.Size(120, 28)
        Me.lblExp.TabIndex = 3
        Me.lblExp.Text = "Exp.Date"
        Me.lblExp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRate
        '
        Me.lblRate.BackColor = System.Drawing.Color.Transparent
        Me.lblRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRate.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRate.Location = New System.Drawing.Point(805, 5)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRate.Size = New System.Drawing.Size(147, 28)
        Me.lblRate.TabIndex = 8
        Me.lblRate.Text = "Rate"
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStock
        '
        Me.lblStock.BackColor = System.Drawing.Color.Transparent
        Me.lblStock.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStock.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStock.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStock.Location = New System.Drawing.Point(605, 5)
        Me.lblStock.Name = "lblStock"
        Me.lblStock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStock.Size = New System.Drawing.Size(135, 28)
        Me.lblStock.TabIndex = 5
        Me.lblStock.Text = "Stock"
        Me.lblStock.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPacking
        '
        Me.lblPacking.BackColor = System.Drawing.Color.Transparent
        Me.lblPacking.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPacking.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPacking.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPacking.Location = New System.Drawing.Point(245, 5)
        Me.lblPacking.Name = "lblPacking"
        Me.lblPacking.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPacking.Size = New System.Drawing.Size(120, 28)
        Me.lblPacking.TabIndex = 2
        Me.lblPacking.Text = "Packing"
        Me.lblPacking.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBatch
        '
        Me.lblBatch.BackColor = System.Drawing.Color.Transparent
        Me.lblBatch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBatch.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBatch.Location = New System.Drawing.Point(5, 5)
        Me.lblBatch.Name = "lblBatch"
        Me.lblBatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBatch.Size = New System.Drawing.Size(240, 28)
        Me.lblBatch.TabIndex = 1
        Me.lblBatch.Text = "Batch"
        Me.lblBatch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUnit
        '
        Me.lblUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnit.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnit.Location = New System.Drawing.Point(740, 5)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnit.Size = New System.Drawing.Size(65, 28)
        Me.lblUnit.TabIndex = 6
        Me.lblUnit.Text = "Unit"
        Me.lblUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelBorder
        '
        Me.panelBorder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBorder.Location = New System.Drawing.Point(549, 207)
        Me.panelBorder.Name = "panelBorder"
        Me.panelBorder.Size = New System.Drawing.Size(71, 31)
        Me.panelBorder.TabIndex = 54
        '
        'lblStore
        '
        Me.lblStore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStore.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStore.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStore.ForeColor = System.Drawing.Color.Yellow
        Me.lblStore.Location = New System.Drawing.Point(549, 0)
        Me.lblStore.Name = "lblStore"
        Me.lblStore.Size = New System.Drawing.Size(412, 30)
        Me.lblStore.TabIndex = 55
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
        Me.panelSelectPeriod.Location = New System.Drawing.Point(241, 124)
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
        Me.txtDateTo.Size = New System.Drawing.Size(121, 22)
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
        Me.txtDateFrom.Size = New System.Drawing.Size(117, 22)
        Me.txtDateFrom.TabIndex = 1
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker2.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(428, 47)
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
        Me.DateTimePicker1.Location = New System.Drawing.Point(207, 46)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(17, 22)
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
        Me.panelShadow.Location = New System.Drawing.Point(252, 137)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(472, 125)
        Me.panelShadow.TabIndex = 66
        '
        'panelRates
        '
        Me.panelRates.BackColor = System.Drawing.Color.Cornsilk
        Me.panelRates.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRates.Controls.Add(Me.txtCost)
        Me.panelRates.Controls.Add(Me.txtPurRate)
        Me.panelRates.Controls.Add(Me.txtMRP)
        Me.panelRates.Controls.Add(Me.txtIrate)
        Me.panelRates.Controls.Add(Me.txtHrate)
        Me.panelRates.Controls.Add(Me.txtGrate)
        Me.panelRates.Controls.Add(Me.txtFrate)
        Me.panelRates.Controls.Add(Me.txtErate)
        Me.panelRates.Controls.Add(Me.txtDrate)
        Me.panelRates.Controls.Add(Me.txtCrate)
        Me.panelRates.Controls.Add(Me.txtBrate)
        Me.panelRates.Controls.Add(Me.txtArate)
        Me.panelRates.Controls.Add(Me.Label1)
        Me.panelRates.Controls.Add(Me.Label3)
        Me.panelRates.Controls.Add(Me.Label11)
        Me.panelRates.Controls.Add(Me.Label30)
        Me.panelRates.Controls.Add(Me.Label31)
        Me.panelRates.Controls.Add(Me.Label32)
        Me.panelRates.Controls.Add(Me.Label33)
        Me.panelRates.Controls.Add(Me.Label34)
        Me.panelRates.Controls.Add(Me.lblHeaderRates)
        Me.panelRates.Controls.Add(Me.Label37)
        Me.panelRates.Controls.Add(Me.Label38)
        Me.panelRates.Controls.Add(Me.Label39)
        Me.panelRates.Controls.Add(Me.Label40)
        Me.panelRates.Location = New System.Drawing.Point(118, 184)
        Me.panelRates.Name = "panelRates"
        Me.panelRates.Size = New System.Drawing.Size(731, 168)
        Me.panelRates.TabIndex = 67
        '
        'txtCost
        '
        Me.txtCost.AcceptsReturn = True
        Me.txtCost.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCost.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCost.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCost.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCost.ForeColor = System.Drawing.Color.Blue
        Me.txtCost.Location = New System.Drawing.Point(581, 41)
        Me.txtCost.MaxLength = 0
        Me.txtCost.Name = "txtCost"
        Me.txtCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCost.Size = New System.Drawing.Size(137, 22)
        Me.txtCost.TabIndex = 4
        Me.txtCost.Text = "Text12"
        Me.txtCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPurRate
        '
        Me.txtPurRate.AcceptsReturn = True
        Me.txtPurRate.BackColor = System.Drawing.Color.Cornsilk
        Me.txtPurRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPurRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPurRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurRate.ForeColor = System.Drawing.Color.Blue
        Me.txtPurRate.Location = New System.Drawing.Point(342, 41)
        Me.txtPurRate.MaxLength = 0
        Me.txtPurRate.Name = "txtPurRate"
        Me.txtPurRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPurRate.Size = New System.Drawing.Size(137, 22)
        Me.txtPurRate.TabIndex = 3
        Me.txtPurRate.Text = "Text11"
        Me.txtPurRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMRP
        '
        Me.txtMRP.AcceptsReturn = True
        Me.txtMRP.BackColor = System.Drawing.Color.Cornsilk
        Me.txtMRP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMRP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMRP.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMRP.ForeColor = System.Drawing.Color.Blue
        Me.txtMRP.Location = New System.Drawing.Point(101, 41)
        Me.txtMRP.MaxLength = 0
        Me.txtMRP.Name = "txtMRP"
        Me.txtMRP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMRP.Size = New System.Drawing.Size(137, 22)
        Me.txtMRP.TabIndex = 2
        Me.txtMRP.Text = "Text10"
        Me.txtMRP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIrate
        '
        Me.txtIrate.AcceptsReturn = True
        Me.txtIrate.BackColor = System.Drawing.Color.Cornsilk
        Me.txtIrate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIrate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIrate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIrate.ForeColor = System.Drawing.Color.Blue
        Me.txtIrate.Location = New System.Drawing.Point(581, 137)
        Me.txtIrate.MaxLength = 0
        Me.txtIrate.Name = "txtIrate"
        Me.txtIrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIrate.Size = New System.Drawing.Size(137, 22)
        Me.txtIrate.TabIndex = 13
        Me.txtIrate.Text = "Text9"
        Me.txtIrate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHrate
        '
        Me.txtHrate.AcceptsReturn = True
        Me.txtHrate.BackColor = System.Drawing.Color.Cornsilk
        Me.txtHrate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHrate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHrate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHrate.ForeColor = System.Drawing.Color.Blue
        Me.txtHrate.Location = New System.Drawing.Point(342, 137)
        Me.txtHrate.MaxLength = 0
        Me.txtHrate.Name = "txtHrate"
        Me.txtHrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHrate.Size = New System.Drawing.Size(137, 22)
        Me.txtHrate.TabIndex = 12
        Me.txtHrate.Text = "Text8"
        Me.txtHrate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGrate
        '
        Me.txtGrate.AcceptsReturn = True
        Me.txtGrate.BackColor = System.Drawing.Color.Cornsilk
        Me.txtGrate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGrate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGrate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrate.ForeColor = System.Drawing.Color.Blue
        Me.txtGrate.Location = New System.Drawing.Point(101, 137)
        Me.txtGrate.MaxLength = 0
        Me.txtGrate.Name = "txtGrate"
        Me.txtGrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGrate.Size = New System.Drawing.Size(137, 22)
        Me.txtGrate.TabIndex = 11
        Me.txtGrate.Text = "Text7"
        Me.txtGrate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFrate
        '
        Me.txtFrate.AcceptsReturn = True
        Me.txtFrate.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFrate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFrate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFrate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFrate.ForeColor = System.Drawing.Color.Blue
        Me.txtFrate.Location = New System.Drawing.Point(581, 105)
        Me.txtFrate.MaxLength = 0
        Me.txtFrate.Name = "txtFrate"
        Me.txtFrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFrate.Size = New System.Drawing.Size(137, 22)
        Me.txtFrate.TabIndex = 10
        Me.txtFrate.Text = "Text6"
        Me.txtFrate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtErate
        '
        Me.txtErate.AcceptsReturn = True
        Me.txtErate.BackColor = System.Drawing.Color.Cornsilk
        Me.txtErate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtErate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtErate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtErate.ForeColor = System.Drawing.Color.Blue
        Me.txtErate.Location = New System.Drawing.Point(342, 105)
        Me.txtErate.MaxLength = 0
        Me.txtErate.Name = "txtErate"
        Me.txtErate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtErate.Size = New System.Drawing.Size(137, 22)
        Me.txtErate.TabIndex = 9
        Me.txtErate.Text = "Text5"
        Me.txtErate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDrate
        '
        Me.txtDrate.AcceptsReturn = True
        Me.txtDrate.BackColor = System.Drawing.Color.Cornsilk
        Me.txtDrate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDrate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDrate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDrate.ForeColor = System.Drawing.Color.Blue
        Me.txtDrate.Location = New System.Drawing.Point(101, 105)
        Me.txtDrate.MaxLength = 0
        Me.txtDrate.Name = "txtDrate"
        Me.txtDrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDrate.Size = New System.Drawing.Size(137, 22)
        Me.txtDrate.TabIndex = 8
        Me.txtDrate.Text = "Text4"
        Me.txtDrate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCrate
        '
        Me.txtCrate.AcceptsReturn = True
        Me.txtCrate.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCrate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCrate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCrate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCrate.ForeColor = System.Drawing.Color.Blue
        Me.txtCrate.Location = New System.Drawing.Point(581, 73)
        Me.txtCrate.MaxLength = 0
        Me.txtCrate.Name = "txtCrate"
        Me.txtCrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCrate.Size = New System.Drawing.Size(137, 22)
        Me.txtCrate.TabIndex = 7
        Me.txtCrate.Text = "Text3"
        Me.txtCrate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBrate
        '
        Me.txtBrate.AcceptsReturn = True
        Me.txtBrate.BackColor = System.Drawing.Color.Cornsilk
        Me.txtBrate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBrate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBrate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBrate.ForeColor = System.Drawing.Color.Blue
        Me.txtBrate.Location = New System.Drawing.Point(342, 73)
        Me.txtBrate.MaxLength = 0
        Me.txtBrate.Name = "txtBrate"
        Me.txtBrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBrate.Size = New System.Drawing.Size(137, 22)
        Me.txtBrate.TabIndex = 6
        Me.txtBrate.Text = "0.00"
        Me.txtBrate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtArate
        '
        Me.txtArate.AcceptsReturn = True
        Me.txtArate.BackColor = System.Drawing.Color.Cornsilk
        Me.txtArate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtArate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArate.ForeColor = System.Drawing.Color.Blue
        Me.txtArate.Location = New System.Drawing.Point(101, 73)
        Me.txtArate.MaxLength = 0
        Me.txtArate.Name = "txtArate"
        Me.txtArate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArate.Size = New System.Drawing.Size(137, 22)
        Me.txtArate.TabIndex = 5
        Me.txtArate.Text = "Text1"
        Me.txtArate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(246, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(98, 25)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "Pr.Rate:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(5, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(98, 25)
        Me.Label3.TabIndex = 72
        Me.Label3.Text = "M.R.P. :"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(246, 137)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(98, 25)
        Me.Label11.TabIndex = 61
        Me.Label11.Text = "Rate H :"
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(5, 137)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(98, 25)
        Me.Label30.TabIndex = 60
        Me.Label30.Text = "Rate G :"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(246, 105)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(98, 25)
        Me.Label31.TabIndex = 58
        Me.Label31.Text = "Rate E :"
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(5, 105)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(98, 25)
        Me.Label32.TabIndex = 57
        Me.Label32.Text = "Rate D :"
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(246, 73)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(98, 25)
        Me.Label33.TabIndex = 55
        Me.Label33.Text = "Rate B :"
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(5, 73)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(98, 25)
        Me.Label34.TabIndex = 54
        Me.Label34.Text = "Rate A :"
        '
        'lblHeaderRates
        '
        Me.lblHeaderRates.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHeaderRates.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderRates.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHeaderRates.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderRates.ForeColor = System.Drawing.Color.White
        Me.lblHeaderRates.Location = New System.Drawing.Point(0, 0)
        Me.lblHeaderRates.Name = "lblHeaderRates"
        Me.lblHeaderRates.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderRates.Size = New System.Drawing.Size(729, 28)
        Me.lblHeaderRates.TabIndex = 49
        Me.lblHeaderRates.Text = "Date Wise Rates"
        Me.lblHeaderRates.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(486, 41)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(98, 25)
        Me.Label37.TabIndex = 74
        Me.Label37.Text = "Cost   :"
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(486, 137)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(98, 25)
        Me.Label38.TabIndex = 62
        Me.Label38.Text = "Rate I :"
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(486, 105)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(98, 25)
        Me.Label39.TabIndex = 59
        Me.Label39.Text = "Rate F :"
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(486, 73)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(98, 25)
        Me.Label40.TabIndex = 56
        Me.Label40.Text = "Rate C :"
        '
        'txtSaleQty
        '
        Me.txtSaleQty.AcceptsReturn = True
        Me.txtSaleQty.BackColor = System.Drawing.Color.Cornsilk
        Me.txtSaleQty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSaleQty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSaleQty.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaleQty.ForeColor = System.Drawing.Color.Blue
        Me.txtSaleQty.Location = New System.Drawing.Point(686, 77)
        Me.txtSaleQty.MaxLength = 0
        Me.txtSaleQty.Name = "txtSaleQty"
        Me.txtSaleQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSaleQty.Size = New System.Drawing.Size(137, 25)
        Me.txtSaleQty.TabIndex = 6
        Me.txtSaleQty.Text = "0.00"
        Me.txtSaleQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStock
        '
        Me.txtStock.AcceptsReturn = True
        Me.txtStock.BackColor = System.Drawing.Color.Cornsilk
        Me.txtStock.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStock.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStock.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStock.ForeColor = System.Drawing.Color.Blue
        Me.txtStock.Location = New System.Drawing.Point(534, 77)
        Me.txtStock.MaxLength = 0
        Me.txtStock.Name = "txtStock"
        Me.txtStock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStock.Size = New System.Drawing.Size(137, 25)
        Me.txtStock.TabIndex = 68
        Me.txtStock.Text = "0.00"
        Me.txtStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Batchform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Bisque
        Me.ClientSize = New System.Drawing.Size(961, 560)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtStock)
        Me.Controls.Add(Me.panelRates)
        Me.Controls.Add(Me.panelSelectPeriod)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.lblStore)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.panelDetail3)
        Me.Controls.Add(Me.panelDetail1)
        Me.Controls.Add(Me.panelSearch)
        Me.Controls.Add(Me.txtSaleQty)
        Me.Controls.Add(Me.panelDetail2)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelBorder)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Batchform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Batch List :"
        Me.panelFooter.ResumeLayout(False)
        Me.panelDetail3.ResumeLayout(False)
        CType(Me.DGV_LASTPURCH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelDetail1.ResumeLayout(False)
        CType(Me.DGV_PURCHASE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSearch.ResumeLayout(False)
        Me.panelSearch.PerformLayout()
        Me.panelDetail2.ResumeLayout(False)
        CType(Me.DGV_SALE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        Me.panelSelectPeriod.ResumeLayout(False)
        Me.panelSelectPeriod.PerformLayout()
        Me.panelRates.ResumeLayout(False)
        Me.panelRates.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
