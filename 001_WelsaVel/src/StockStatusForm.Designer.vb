Partial Class StockStatusForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StockStatusForm))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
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
        Me.lblItemCode = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblPeriod = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelItemHeader = New System.Windows.Forms.Panel()
        Me.lblBatch = New System.Windows.Forms.Label()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.lblUnit = New System.Windows.Forms.Label()
        Me.lblStock = New System.Windows.Forms.Label()
        Me.lblPacking = New System.Windows.Forms.Label()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.lblCompName = New System.Windows.Forms.Label()
        Me.panelSerchToolBar = New System.Windows.Forms.Panel()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbExcel = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabDetail = New System.Windows.Forms.TabPage()
        Me.panelDrCrDetail = New System.Windows.Forms.Panel()
        Me.lblTotalQty = New System.Windows.Forms.Label()
        Me.lblTotQtyHead = New System.Windows.Forms.Label()
        Me.lblOpening = New System.Windows.Forms.Label()
        Me.lblValueHead = New System.Windows.Forms.Label()
        Me.lblTotalValue = New System.Windows.Forms.Label()
        Me.lblOpeHead = New System.Windows.Forms.Label()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.lblTotalPurchase = New System.Windows.Forms.Label()
        Me.lblCreHead = New System.Windows.Forms.Label()
        Me.lblTotalSale = New System.Windows.Forms.Label()
        Me.lblBalHead = New System.Windows.Forms.Label()
        Me.lblDebHead = New System.Windows.Forms.Label()
        Me.panelSaleDetail = New System.Windows.Forms.Panel()
        Me.lblPtaxRate = New System.Windows.Forms.Label()
        Me.lblStaxRate = New System.Windows.Forms.Label()
        Me.lblPtax = New System.Windows.Forms.Label()
        Me.lblStax = New System.Windows.Forms.Label()
        Me.lblPcost = New System.Windows.Forms.Label()
        Me.lblHeadPInEx = New System.Windows.Forms.Label()
        Me.lblHeadPCost = New System.Windows.Forms.Label()
        Me.lblSaleInExHead = New System.Windows.Forms.Label()
        Me.lblSaleTaxHead = New System.Windows.Forms.Label()
        Me.lblHeadPType = New System.Windows.Forms.Label()
        Me.lblHeadPrate = New System.Windows.Forms.Label()
        Me.lblPrate = New System.Windows.Forms.Label()
        Me.panelPurchaseDetail = New System.Windows.Forms.Panel()
        Me.lblConv = New System.Windows.Forms.Label()
        Me.lblRateA = New System.Windows.Forms.Label()
        Me.lblMRP = New System.Windows.Forms.Label()
        Me.lblSaltName = New System.Windows.Forms.Label()
        Me.lblCategName = New System.Windows.Forms.Label()
        Me.lblSaltHead = New System.Windows.Forms.Label()
        Me.lblGroupName = New System.Windows.Forms.Label()
        Me.lblCategHead = New System.Windows.Forms.Label()
        Me.lblRateAHead = New System.Windows.Forms.Label()
        Me.lblHeadGroup = New System.Windows.Forms.Label()
        Me.lblConvHead = New System.Windows.Forms.Label()
        Me.lblMrpHead = New System.Windows.Forms.Label()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.tabGraph = New System.Windows.Forms.TabPage()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelPrintControl = New System.Windows.Forms.Panel()
        Me.btnPrintCancel = New System.Windows.Forms.Button()
        Me.btnPrintAccept = New System.Windows.Forms.Button()
        Me.cmbReportTo = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.panelRegister = New System.Windows.Forms.Panel()
        Me.cmbQty = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.cmbValue = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.cmbBatch = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtRepDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.txtRepDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cmbPrint = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmbIndex = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cmbReportType = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.panelFilter = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtStockSign = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtStockWithTax = New System.Windows.Forms.TextBox()
        Me.btnValueCancel = New System.Windows.Forms.Button()
        Me.txtStockValueOn = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnValueOk = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtBatchAt = New System.Windows.Forms.TextBox()
        Me.txtBatchEquel = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtBatchNot = New System.Windows.Forms.TextBox()
        Me.txtStockType = New System.Windows.Forms.TextBox()
        Me.txtMrp = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblStore = New System.Windows.Forms.Label()
        Me.panelChoice = New System.Windows.Forms.Panel()
        Me.BtnSalesMatrix = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnMatrix = New System.Windows.Forms.Button()
        Me.btnBatchDetail = New System.Windows.Forms.Button()
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.panelUpTo = New System.Windows.Forms.Panel()
        Me.txtUpToDate = New System.Windows.Forms.MaskedTextBox()
        Me.calUpToDate = New System.Windows.Forms.DateTimePicker()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.panelProgress = New System.Windows.Forms.Panel()
        Me.lblPer = New System.Windows.Forms.Label()
        Me.lblCur = New System.Windows.Forms.Label()
        Me.lblTot = New System.Windows.Forms.Label()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblUpToHed = New System.Windows.Forms.Label()
        Me.txtStock = New System.Windows.Forms.TextBox()
        Me.panelGroupFooter = New System.Windows.Forms.Panel()
        Me.lblGroupTotalAmount = New System.Windows.Forms.Label()
        Me.lblGroupTotalQty = New System.Windows.Forms.Label()
        Me.lblGroupTotalHead = New System.Windows.Forms.Label()
        Me.NoEnterColumn1 = New WelsaVel.NoEnterColumn()
        Me.NoEnterColumn2 = New WelsaVel.NoEnterColumn()
        Me.panelChangeSearch = New System.Windows.Forms.Panel()
        Me.txtSeachMethod = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.panelSelectPeriod.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelItemHeader.SuspendLayout()
        Me.panelSerchToolBar.SuspendLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabDetail.SuspendLayout()
        Me.panelDrCrDetail.SuspendLayout()
        Me.panelSaleDetail.SuspendLayout()
        Me.panelPurchaseDetail.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelPrintControl.SuspendLayout()
        Me.panelRegister.SuspendLayout()
        Me.panelFilter.SuspendLayout()
        Me.panelChoice.SuspendLayout()
        Me.panelUpTo.SuspendLayout()
        Me.panelProgress.SuspendLayout()
        Me.panelGroupFooter.SuspendLayout()
        Me.panelChangeSearch.SuspendLayout()
        Me.SuspendLayout()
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
        Me.panelSelectPeriod.Location = New System.Drawing.Point(12, 241)
        Me.panelSelectPeriod.Name = "panelSelectPeriod"
        Me.panelSelectPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSelectPeriod.Size = New System.Drawing.Size(472, 125)
        Me.panelSelectPeriod.TabIndex = 62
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
        'lblItemCode
        '
        Me.lblItemCode.BackColor = System.Drawing.Color.Transparent
        Me.lblItemCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItemCode.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCode.ForeColor = System.Drawing.Color.Navy
        Me.lblItemCode.Location = New System.Drawing.Point(8, 3)
        Me.lblItemCode.Name = "lblItemCode"
        Me.lblItemCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItemCode.Size = New System.Drawing.Size(100, 25)
        Me.lblItemCode.TabIndex = 61
        Me.lblItemCode.Text = "Code"
        Me.lblItemCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Cyan
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(1044, 29)
        Me.lblTitle.TabIndex = 60
        Me.lblTitle.Text = "Label2"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPeriod
        '
        Me.lblPeriod.BackColor = System.Drawing.Color.Transparent
        Me.lblPeriod.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPeriod.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriod.ForeColor = System.Drawing.Color.Blue
        Me.lblPeriod.Location = New System.Drawing.Point(1, 29)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPeriod.Size = New System.Drawing.Size(497, 29)
        Me.lblPeriod.TabIndex = 54
        Me.lblPeriod.Text = "Label10"
        Me.lblPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGV
        '
        Me.DGV.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(10, 147)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(993, 83)
        Me.DGV.TabIndex = 51
        '
        'panelItemHeader
        '
        Me.panelItemHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelItemHeader.Controls.Add(Me.lblBatch)
        Me.panelItemHeader.Controls.Add(Me.lblAmount)
        Me.panelItemHeader.Controls.Add(Me.lblItemCode)
        Me.panelItemHeader.Controls.Add(Me.lblRate)
        Me.panelItemHeader.Controls.Add(Me.lblUnit)
        Me.panelItemHeader.Controls.Add(Me.lblStock)
        Me.panelItemHeader.Controls.Add(Me.lblPacking)
        Me.panelItemHeader.Controls.Add(Me.lblProductName)
        Me.panelItemHeader.Location = New System.Drawing.Point(-2, 70)
        Me.panelItemHeader.Name = "panelItemHeader"
        Me.panelItemHeader.Size = New System.Drawing.Size(1035, 34)
        Me.panelItemHeader.TabIndex = 63
        '
        'lblBatch
        '
        Me.lblBatch.BackColor = System.Drawing.Color.Transparent
        Me.lblBatch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBatch.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatch.ForeColor = System.Drawing.Color.Navy
        Me.lblBatch.Location = New System.Drawing.Point(418, 3)
        Me.lblBatch.Name = "lblBatch"
        Me.lblBatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBatch.Size = New System.Drawing.Size(107, 25)
        Me.lblBatch.TabIndex = 68
        Me.lblBatch.Text = "Batch"
        Me.lblBatch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAmount.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.ForeColor = System.Drawing.Color.Navy
        Me.lblAmount.Location = New System.Drawing.Point(842, 3)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAmount.Size = New System.Drawing.Size(160, 25)
        Me.lblAmount.TabIndex = 67
        Me.lblAmount.Text = "Amount"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRate
        '
        Me.lblRate.BackColor = System.Drawing.Color.Transparent
        Me.lblRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRate.ForeColor = System.Drawing.Color.Navy
        Me.lblRate.Location = New System.Drawing.Point(704, 3)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRate.Size = New System.Drawing.Size(129, 25)
        Me.lblRate.TabIndex = 66
        Me.lblRate.Text = "Rate"
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUnit
        '
        Me.lblUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblUnit.Location = New System.Drawing.Point(632, 3)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnit.Size = New System.Drawing.Size(62, 25)
        Me.lblUnit.TabIndex = 65
        Me.lblUnit.Text = "Unit"
        Me.lblUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStock
        '
        Me.lblStock.BackColor = System.Drawing.Color.Transparent
        Me.lblStock.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStock.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStock.ForeColor = System.Drawing.Color.Navy
        Me.lblStock.Location = New System.Drawing.Point(535, 3)
        Me.lblStock.Name = "lblStock"
        Me.lblStock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStock.Size = New System.Drawing.Size(87, 25)
        Me.lblStock.TabIndex = 64
        Me.lblStock.Text = "Stock"
        Me.lblStock.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPacking
        '
        Me.lblPacking.BackColor = System.Drawing.Color.Transparent
        Me.lblPacking.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPacking.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPacking.ForeColor = System.Drawing.Color.Navy
        Me.lblPacking.Location = New System.Drawing.Point(317, 3)
        Me.lblPacking.Name = "lblPacking"
        Me.lblPacking.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPacking.Size = New System.Drawing.Size(73, 25)
        Me.lblPacking.TabIndex = 63
        Me.lblPacking.Text = "Pack"
        Me.lblPacking.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProductName
        '
        Me.lblProductName.BackColor = System.Drawing.Color.Transparent
        Me.lblProductName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProductName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductName.ForeColor = System.Drawing.Color.Navy
        Me.lblProductName.Location = New System.Drawing.Point(108, 3)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProductName.Size = New System.Drawing.Size(200, 25)
        Me.lblProductName.TabIndex = 62
        Me.lblProductName.Text = "Product Name"
        Me.lblProductName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCompName
        '
        Me.lblCompName.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCompName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCompName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompName.ForeColor = System.Drawing.Color.Yellow
        Me.lblCompName.Location = New System.Drawing.Point(657, 0)
        Me.lblCompName.Name = "lblCompName"
        Me.lblCompName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCompName.Size = New System.Drawing.Size(384, 29)
        Me.lblCompName.TabIndex = 56
        Me.lblCompName.Text = "Label8"
        Me.lblCompName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelSerchToolBar
        '
        Me.panelSerchToolBar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSerchToolBar.Controls.Add(Me.lblSearch)
        Me.panelSerchToolBar.Controls.Add(Me.pbPrint)
        Me.panelSerchToolBar.Controls.Add(Me.pbExcel)
        Me.panelSerchToolBar.Controls.Add(Me.Label5)
        Me.panelSerchToolBar.Controls.Add(Me.Label3)
        Me.panelSerchToolBar.Controls.Add(Me.TabControl1)
        Me.panelSerchToolBar.Location = New System.Drawing.Point(-3, 407)
        Me.panelSerchToolBar.Name = "panelSerchToolBar"
        Me.panelSerchToolBar.Size = New System.Drawing.Size(1016, 183)
        Me.panelSerchToolBar.TabIndex = 64
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSearch.Location = New System.Drawing.Point(400, 1)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(292, 19)
        Me.lblSearch.TabIndex = 61
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbPrint
        '
        Me.pbPrint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPrint.Image = My.Resources.Resources.print_icon
        Me.pbPrint.Location = New System.Drawing.Point(970, -1)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(36, 28)
        Me.pbPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPrint.TabIndex = 65
        Me.pbPrint.TabStop = False
        '
        'pbExcel
        '
        Me.pbExcel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbExcel.Image = My.Resources.Resources.excel_icon
        Me.pbExcel.Location = New System.Drawing.Point(926, -1)
        Me.pbExcel.Name = "pbExcel"
        Me.pbExcel.Size = New System.Drawing.Size(35, 28)
        Me.pbExcel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbExcel.TabIndex = 64
        Me.pbExcel.TabStop = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Location = New System.Drawing.Point(692, 1)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(120, 19)
        Me.Label5.TabIndex = 60
        Me.Label5.Text = ">"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(170, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(230, 19)
        Me.Label3.TabIndex = 62
        Me.Label3.Text = "        Find Name :<"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabDetail)
        Me.TabControl1.Controls.Add(Me.tabGraph)
        Me.TabControl1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(1, -1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1010, 184)
        Me.TabControl1.TabIndex = 63
        '
        'tabDetail
        '
        Me.tabDetail.Controls.Add(Me.panelDrCrDetail)
        Me.tabDetail.Controls.Add(Me.panelSaleDetail)
        Me.tabDetail.Controls.Add(Me.panelPurchaseDetail)
        Me.tabDetail.Controls.Add(Me.Image1)
        Me.tabDetail.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabDetail.Location = New System.Drawing.Point(4, 32)
        Me.tabDetail.Name = "tabDetail"
        Me.tabDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDetail.Size = New System.Drawing.Size(1002, 148)
        Me.tabDetail.TabIndex = 0
        Me.tabDetail.Text = "Detail"
        Me.tabDetail.UseVisualStyleBackColor = True
        '
        'panelDrCrDetail
        '
        Me.panelDrCrDetail.Controls.Add(Me.lblTotalQty)
        Me.panelDrCrDetail.Controls.Add(Me.lblTotQtyHead)
        Me.panelDrCrDetail.Controls.Add(Me.lblOpening)
        Me.panelDrCrDetail.Controls.Add(Me.lblValueHead)
        Me.panelDrCrDetail.Controls.Add(Me.lblTotalValue)
        Me.panelDrCrDetail.Controls.Add(Me.lblOpeHead)
        Me.panelDrCrDetail.Controls.Add(Me.lblBalance)
        Me.panelDrCrDetail.Controls.Add(Me.lblTotalPurchase)
        Me.panelDrCrDetail.Controls.Add(Me.lblCreHead)
        Me.panelDrCrDetail.Controls.Add(Me.lblTotalSale)
        Me.panelDrCrDetail.Controls.Add(Me.lblBalHead)
        Me.panelDrCrDetail.Controls.Add(Me.lblDebHead)
        Me.panelDrCrDetail.Location = New System.Drawing.Point(733, 3)
        Me.panelDrCrDetail.Name = "panelDrCrDetail"
        Me.panelDrCrDetail.Size = New System.Drawing.Size(268, 154)
        Me.panelDrCrDetail.TabIndex = 65
        '
        'lblTotalQty
        '
        Me.lblTotalQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalQty.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalQty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalQty.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTotalQty.Location = New System.Drawing.Point(108, 99)
        Me.lblTotalQty.Name = "lblTotalQty"
        Me.lblTotalQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalQty.Size = New System.Drawing.Size(150, 21)
        Me.lblTotalQty.TabIndex = 78
        Me.lblTotalQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotQtyHead
        '
        Me.lblTotQtyHead.BackColor = System.Drawing.Color.Transparent
        Me.lblTotQtyHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotQtyHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotQtyHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotQtyHead.Location = New System.Drawing.Point(3, 100)
        Me.lblTotQtyHead.Name = "lblTotQtyHead"
        Me.lblTotQtyHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotQtyHead.Size = New System.Drawing.Size(108, 21)
        Me.lblTotQtyHead.TabIndex = 79
        Me.lblTotQtyHead.Text = "Total Qty:"
        Me.lblTotQtyHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOpening
        '
        Me.lblOpening.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOpening.BackColor = System.Drawing.Color.Transparent
        Me.lblOpening.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOpening.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpening.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOpening.Location = New System.Drawing.Point(108, 3)
        Me.lblOpening.Name = "lblOpening"
        Me.lblOpening.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOpening.Size = New System.Drawing.Size(150, 21)
        Me.lblOpening.TabIndex = 77
        Me.lblOpening.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblValueHead
        '
        Me.lblValueHead.BackColor = System.Drawing.Color.Transparent
        Me.lblValueHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblValueHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValueHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValueHead.Location = New System.Drawing.Point(3, 125)
        Me.lblValueHead.Name = "lblValueHead"
        Me.lblValueHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblValueHead.Size = New System.Drawing.Size(108, 21)
        Me.lblValueHead.TabIndex = 78
        Me.lblValueHead.Text = "Value    :"
        '
        'lblTotalValue
        '
        Me.lblTotalValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalValue.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalValue.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTotalValue.Location = New System.Drawing.Point(108, 125)
        Me.lblTotalValue.Name = "lblTotalValue"
        Me.lblTotalValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalValue.Size = New System.Drawing.Size(153, 21)
        Me.lblTotalValue.TabIndex = 28
        Me.lblTotalValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOpeHead
        '
        Me.lblOpeHead.BackColor = System.Drawing.Color.Transparent
        Me.lblOpeHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOpeHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpeHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOpeHead.Location = New System.Drawing.Point(3, 4)
        Me.lblOpeHead.Name = "lblOpeHead"
        Me.lblOpeHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOpeHead.Size = New System.Drawing.Size(108, 21)
        Me.lblOpeHead.TabIndex = 76
        Me.lblOpeHead.Text = "Opeing   :"
        Me.lblOpeHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBalance
        '
        Me.lblBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBalance.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBalance.Location = New System.Drawing.Point(108, 75)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBalance.Size = New System.Drawing.Size(150, 21)
        Me.lblBalance.TabIndex = 73
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalPurchase
        '
        Me.lblTotalPurchase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalPurchase.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalPurchase.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalPurchase.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalPurchase.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTotalPurchase.Location = New System.Drawing.Point(108, 27)
        Me.lblTotalPurchase.Name = "lblTotalPurchase"
        Me.lblTotalPurchase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalPurchase.Size = New System.Drawing.Size(150, 21)
        Me.lblTotalPurchase.TabIndex = 74
        Me.lblTotalPurchase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCreHead
        '
        Me.lblCreHead.BackColor = System.Drawing.Color.Transparent
        Me.lblCreHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCreHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCreHead.Location = New System.Drawing.Point(3, 28)
        Me.lblCreHead.Name = "lblCreHead"
        Me.lblCreHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCreHead.Size = New System.Drawing.Size(108, 21)
        Me.lblCreHead.TabIndex = 72
        Me.lblCreHead.Text = "Receive  :"
        Me.lblCreHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalSale
        '
        Me.lblTotalSale.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalSale.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalSale.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalSale.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSale.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTotalSale.Location = New System.Drawing.Point(108, 50)
        Me.lblTotalSale.Name = "lblTotalSale"
        Me.lblTotalSale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalSale.Size = New System.Drawing.Size(150, 21)
        Me.lblTotalSale.TabIndex = 75
        Me.lblTotalSale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBalHead
        '
        Me.lblBalHead.BackColor = System.Drawing.Color.Transparent
        Me.lblBalHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBalHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBalHead.Location = New System.Drawing.Point(3, 76)
        Me.lblBalHead.Name = "lblBalHead"
        Me.lblBalHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBalHead.Size = New System.Drawing.Size(108, 21)
        Me.lblBalHead.TabIndex = 70
        Me.lblBalHead.Text = "Balance  :"
        Me.lblBalHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDebHead
        '
        Me.lblDebHead.BackColor = System.Drawing.Color.Transparent
        Me.lblDebHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDebHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDebHead.Location = New System.Drawing.Point(3, 51)
        Me.lblDebHead.Name = "lblDebHead"
        Me.lblDebHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDebHead.Size = New System.Drawing.Size(108, 21)
        Me.lblDebHead.TabIndex = 71
        Me.lblDebHead.Text = "Issue    :"
        Me.lblDebHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelSaleDetail
        '
        Me.panelSaleDetail.Controls.Add(Me.lblPtaxRate)
        Me.panelSaleDetail.Controls.Add(Me.lblStaxRate)
        Me.panelSaleDetail.Controls.Add(Me.lblPtax)
        Me.panelSaleDetail.Controls.Add(Me.lblStax)
        Me.panelSaleDetail.Controls.Add(Me.lblPcost)
        Me.panelSaleDetail.Controls.Add(Me.lblHeadPInEx)
        Me.panelSaleDetail.Controls.Add(Me.lblHeadPCost)
        Me.panelSaleDetail.Controls.Add(Me.lblSaleInExHead)
        Me.panelSaleDetail.Controls.Add(Me.lblSaleTaxHead)
        Me.panelSaleDetail.Controls.Add(Me.lblHeadPType)
        Me.panelSaleDetail.Controls.Add(Me.lblHeadPrate)
        Me.panelSaleDetail.Controls.Add(Me.lblPrate)
        Me.panelSaleDetail.Location = New System.Drawing.Point(1, 0)
        Me.panelSaleDetail.Name = "panelSaleDetail"
        Me.panelSaleDetail.Size = New System.Drawing.Size(306, 154)
        Me.panelSaleDetail.TabIndex = 66
        '
        'lblPtaxRate
        '
        Me.lblPtaxRate.BackColor = System.Drawing.Color.Transparent
        Me.lblPtaxRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPtaxRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPtaxRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPtaxRate.Location = New System.Drawing.Point(126, 127)
        Me.lblPtaxRate.Name = "lblPtaxRate"
        Me.lblPtaxRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPtaxRate.Size = New System.Drawing.Size(153, 20)
        Me.lblPtaxRate.TabIndex = 27
        Me.lblPtaxRate.Text = "Label27"
        '
        'lblStaxRate
        '
        Me.lblStaxRate.BackColor = System.Drawing.Color.Transparent
        Me.lblStaxRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStaxRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStaxRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStaxRate.Location = New System.Drawing.Point(126, 28)
        Me.lblStaxRate.Name = "lblStaxRate"
        Me.lblStaxRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStaxRate.Size = New System.Drawing.Size(153, 20)
        Me.lblStaxRate.TabIndex = 27
        Me.lblStaxRate.Text = "Label22"
        '
        'lblPtax
        '
        Me.lblPtax.BackColor = System.Drawing.Color.Transparent
        Me.lblPtax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPtax.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPtax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPtax.Location = New System.Drawing.Point(126, 103)
        Me.lblPtax.Name = "lblPtax"
        Me.lblPtax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPtax.Size = New System.Drawing.Size(153, 20)
        Me.lblPtax.TabIndex = 25
        Me.lblPtax.Text = "Label25"
        '
        'lblStax
        '
        Me.lblStax.BackColor = System.Drawing.Color.Transparent
        Me.lblStax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStax.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStax.Location = New System.Drawing.Point(126, 3)
        Me.lblStax.Name = "lblStax"
        Me.lblStax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStax.Size = New System.Drawing.Size(153, 20)
        Me.lblStax.TabIndex = 25
        Me.lblStax.Text = "Label20"
        '
        'lblPcost
        '
        Me.lblPcost.BackColor = System.Drawing.Color.Transparent
        Me.lblPcost.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPcost.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPcost.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPcost.Location = New System.Drawing.Point(126, 78)
        Me.lblPcost.Name = "lblPcost"
        Me.lblPcost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPcost.Size = New System.Drawing.Size(153, 20)
        Me.lblPcost.TabIndex = 24
        Me.lblPcost.Text = "Label24"
        Me.lblPcost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHeadPInEx
        '
        Me.lblHeadPInEx.BackColor = System.Drawing.Color.Transparent
        Me.lblHeadPInEx.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeadPInEx.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeadPInEx.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeadPInEx.Location = New System.Drawing.Point(3, 129)
        Me.lblHeadPInEx.Name = "lblHeadPInEx"
        Me.lblHeadPInEx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeadPInEx.Size = New System.Drawing.Size(128, 17)
        Me.lblHeadPInEx.TabIndex = 12
        Me.lblHeadPInEx.Text = "F.TAX Rate :"
        '
        'lblHeadPCost
        '
        Me.lblHeadPCost.BackColor = System.Drawing.Color.Transparent
        Me.lblHeadPCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeadPCost.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeadPCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeadPCost.Location = New System.Drawing.Point(3, 80)
        Me.lblHeadPCost.Name = "lblHeadPCost"
        Me.lblHeadPCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeadPCost.Size = New System.Drawing.Size(128, 17)
        Me.lblHeadPCost.TabIndex = 8
        Me.lblHeadPCost.Text = "Purch. Cost:"
        '
        'lblSaleInExHead
        '
        Me.lblSaleInExHead.BackColor = System.Drawing.Color.Transparent
        Me.lblSaleInExHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSaleInExHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleInExHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSaleInExHead.Location = New System.Drawing.Point(3, 29)
        Me.lblSaleInExHead.Name = "lblSaleInExHead"
        Me.lblSaleInExHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSaleInExHead.Size = New System.Drawing.Size(128, 17)
        Me.lblSaleInExHead.TabIndex = 22
        Me.lblSaleInExHead.Text = "F.TAX Rate :"
        '
        'lblSaleTaxHead
        '
        Me.lblSaleTaxHead.BackColor = System.Drawing.Color.Transparent
        Me.lblSaleTaxHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSaleTaxHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleTaxHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSaleTaxHead.Location = New System.Drawing.Point(3, 4)
        Me.lblSaleTaxHead.Name = "lblSaleTaxHead"
        Me.lblSaleTaxHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSaleTaxHead.Size = New System.Drawing.Size(128, 17)
        Me.lblSaleTaxHead.TabIndex = 20
        Me.lblSaleTaxHead.Text = "Sales TAX  :"
        '
        'lblHeadPType
        '
        Me.lblHeadPType.BackColor = System.Drawing.Color.Transparent
        Me.lblHeadPType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeadPType.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeadPType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeadPType.Location = New System.Drawing.Point(3, 105)
        Me.lblHeadPType.Name = "lblHeadPType"
        Me.lblHeadPType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeadPType.Size = New System.Drawing.Size(128, 17)
        Me.lblHeadPType.TabIndex = 9
        Me.lblHeadPType.Text = "Purch. TAX :"
        '
        'lblHeadPrate
        '
        Me.lblHeadPrate.BackColor = System.Drawing.Color.Transparent
        Me.lblHeadPrate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeadPrate.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeadPrate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeadPrate.Location = New System.Drawing.Point(3, 55)
        Me.lblHeadPrate.Name = "lblHeadPrate"
        Me.lblHeadPrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeadPrate.Size = New System.Drawing.Size(128, 17)
        Me.lblHeadPrate.TabIndex = 11
        Me.lblHeadPrate.Text = "Purch. Rate:"
        '
        'lblPrate
        '
        Me.lblPrate.BackColor = System.Drawing.Color.Transparent
        Me.lblPrate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPrate.Location = New System.Drawing.Point(126, 53)
        Me.lblPrate.Name = "lblPrate"
        Me.lblPrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrate.Size = New System.Drawing.Size(153, 20)
        Me.lblPrate.TabIndex = 23
        Me.lblPrate.Text = "Label23"
        Me.lblPrate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelPurchaseDetail
        '
        Me.panelPurchaseDetail.Controls.Add(Me.lblConv)
        Me.panelPurchaseDetail.Controls.Add(Me.lblRateA)
        Me.panelPurchaseDetail.Controls.Add(Me.lblMRP)
        Me.panelPurchaseDetail.Controls.Add(Me.lblSaltName)
        Me.panelPurchaseDetail.Controls.Add(Me.lblCategName)
        Me.panelPurchaseDetail.Controls.Add(Me.lblSaltHead)
        Me.panelPurchaseDetail.Controls.Add(Me.lblGroupName)
        Me.panelPurchaseDetail.Controls.Add(Me.lblCategHead)
        Me.panelPurchaseDetail.Controls.Add(Me.lblRateAHead)
        Me.panelPurchaseDetail.Controls.Add(Me.lblHeadGroup)
        Me.panelPurchaseDetail.Controls.Add(Me.lblConvHead)
        Me.panelPurchaseDetail.Controls.Add(Me.lblMrpHead)
        Me.panelPurchaseDetail.Location = New System.Drawing.Point(307, 0)
        Me.panelPurchaseDetail.Name = "panelPurchaseDetail"
        Me.panelPurchaseDetail.Size = New System.Drawing.Size(334, 154)
        Me.panelPurchaseDetail.TabIndex = 77
        '
        'lblConv
        '
        Me.lblConv.BackColor = System.Drawing.Color.Transparent
        Me.lblConv.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConv.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblConv.Location = New System.Drawing.Point(115, 130)
        Me.lblConv.Name = "lblConv"
        Me.lblConv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConv.Size = New System.Drawing.Size(153, 17)
        Me.lblConv.TabIndex = 29
        Me.lblConv.Text = "Label6"
        '
        'lblRateA
        '
        Me.lblRateA.BackColor = System.Drawing.Color.Transparent
        Me.lblRateA.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRateA.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRateA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRateA.Location = New System.Drawing.Point(115, 30)
        Me.lblRateA.Name = "lblRateA"
        Me.lblRateA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRateA.Size = New System.Drawing.Size(153, 17)
        Me.lblRateA.TabIndex = 24
        Me.lblRateA.Text = "Label19"
        Me.lblRateA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMRP
        '
        Me.lblMRP.BackColor = System.Drawing.Color.Transparent
        Me.lblMRP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMRP.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMRP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMRP.Location = New System.Drawing.Point(115, 5)
        Me.lblMRP.Name = "lblMRP"
        Me.lblMRP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMRP.Size = New System.Drawing.Size(153, 17)
        Me.lblMRP.TabIndex = 23
        Me.lblMRP.Text = "12345678901234"
        Me.lblMRP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSaltName
        '
        Me.lblSaltName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSaltName.BackColor = System.Drawing.Color.Transparent
        Me.lblSaltName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSaltName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaltName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSaltName.Location = New System.Drawing.Point(115, 105)
        Me.lblSaltName.Name = "lblSaltName"
        Me.lblSaltName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSaltName.Size = New System.Drawing.Size(216, 17)
        Me.lblSaltName.TabIndex = 69
        Me.lblSaltName.Text = "Label29"
        '
        'lblCategName
        '
        Me.lblCategName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCategName.BackColor = System.Drawing.Color.Transparent
        Me.lblCategName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCategName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCategName.Location = New System.Drawing.Point(115, 80)
        Me.lblCategName.Name = "lblCategName"
        Me.lblCategName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCategName.Size = New System.Drawing.Size(216, 17)
        Me.lblCategName.TabIndex = 69
        Me.lblCategName.Text = "Label29"
        '
        'lblSaltHead
        '
        Me.lblSaltHead.BackColor = System.Drawing.Color.Transparent
        Me.lblSaltHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSaltHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaltHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSaltHead.Location = New System.Drawing.Point(3, 105)
        Me.lblSaltHead.Name = "lblSaltHead"
        Me.lblSaltHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSaltHead.Size = New System.Drawing.Size(118, 17)
        Me.lblSaltHead.TabIndex = 68
        Me.lblSaltHead.Text = "Salt      :"
        '
        'lblGroupName
        '
        Me.lblGroupName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGroupName.BackColor = System.Drawing.Color.Transparent
        Me.lblGroupName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGroupName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroupName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblGroupName.Location = New System.Drawing.Point(115, 55)
        Me.lblGroupName.Name = "lblGroupName"
        Me.lblGroupName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGroupName.Size = New System.Drawing.Size(216, 17)
        Me.lblGroupName.TabIndex = 69
        Me.lblGroupName.Text = "Label29"
        '
        'lblCategHead
        '
        Me.lblCategHead.BackColor = System.Drawing.Color.Transparent
        Me.lblCategHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCategHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCategHead.Location = New System.Drawing.Point(3, 80)
        Me.lblCategHead.Name = "lblCategHead"
        Me.lblCategHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCategHead.Size = New System.Drawing.Size(118, 17)
        Me.lblCategHead.TabIndex = 68
        Me.lblCategHead.Text = "Categary  :"
        '
        'lblRateAHead
        '
        Me.lblRateAHead.BackColor = System.Drawing.Color.Transparent
        Me.lblRateAHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRateAHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRateAHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRateAHead.Location = New System.Drawing.Point(3, 30)
        Me.lblRateAHead.Name = "lblRateAHead"
        Me.lblRateAHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRateAHead.Size = New System.Drawing.Size(118, 17)
        Me.lblRateAHead.TabIndex = 19
        Me.lblRateAHead.Text = "Rate A    :"
        '
        'lblHeadGroup
        '
        Me.lblHeadGroup.BackColor = System.Drawing.Color.Transparent
        Me.lblHeadGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeadGroup.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeadGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeadGroup.Location = New System.Drawing.Point(3, 55)
        Me.lblHeadGroup.Name = "lblHeadGroup"
        Me.lblHeadGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeadGroup.Size = New System.Drawing.Size(118, 17)
        Me.lblHeadGroup.TabIndex = 68
        Me.lblHeadGroup.Text = "Group     :"
        '
        'lblConvHead
        '
        Me.lblConvHead.BackColor = System.Drawing.Color.Transparent
        Me.lblConvHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConvHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConvHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConvHead.Location = New System.Drawing.Point(3, 130)
        Me.lblConvHead.Name = "lblConvHead"
        Me.lblConvHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConvHead.Size = New System.Drawing.Size(118, 17)
        Me.lblConvHead.TabIndex = 28
        Me.lblConvHead.Text = "Conversion:"
        '
        'lblMrpHead
        '
        Me.lblMrpHead.BackColor = System.Drawing.Color.Transparent
        Me.lblMrpHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMrpHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMrpHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMrpHead.Location = New System.Drawing.Point(3, 5)
        Me.lblMrpHead.Name = "lblMrpHead"
        Me.lblMrpHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMrpHead.Size = New System.Drawing.Size(118, 17)
        Me.lblMrpHead.TabIndex = 18
        Me.lblMrpHead.Text = "M.R.P.    :"
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = My.Resources.Resources.nophotoicon
        Me.Image1.Location = New System.Drawing.Point(585, 0)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(148, 151)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Image1.TabIndex = 67
        Me.Image1.TabStop = False
        '
        'tabGraph
        '
        Me.tabGraph.Location = New System.Drawing.Point(4, 32)
        Me.tabGraph.Name = "tabGraph"
        Me.tabGraph.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGraph.Size = New System.Drawing.Size(1002, 148)
        Me.tabGraph.TabIndex = 1
        Me.tabGraph.Text = "Graph"
        Me.tabGraph.UseVisualStyleBackColor = True
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelShadow.Location = New System.Drawing.Point(271, 268)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(477, 125)
        Me.panelShadow.TabIndex = 65
        '
        'panelPrintControl
        '
        Me.panelPrintControl.BackColor = System.Drawing.Color.SandyBrown
        Me.panelPrintControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrintControl.Controls.Add(Me.btnPrintCancel)
        Me.panelPrintControl.Controls.Add(Me.btnPrintAccept)
        Me.panelPrintControl.Controls.Add(Me.cmbReportTo)
        Me.panelPrintControl.Controls.Add(Me.Label32)
        Me.panelPrintControl.Controls.Add(Me.panelRegister)
        Me.panelPrintControl.Controls.Add(Me.cmbPrint)
        Me.panelPrintControl.Controls.Add(Me.Label31)
        Me.panelPrintControl.Controls.Add(Me.cmbIndex)
        Me.panelPrintControl.Controls.Add(Me.Label30)
        Me.panelPrintControl.Controls.Add(Me.cmbReportType)
        Me.panelPrintControl.Controls.Add(Me.Label28)
        Me.panelPrintControl.Controls.Add(Me.Label36)
        Me.panelPrintControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrintControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrintControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelPrintControl.Location = New System.Drawing.Point(572, 326)
        Me.panelPrintControl.Name = "panelPrintControl"
        Me.panelPrintControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrintControl.Size = New System.Drawing.Size(488, 430)
        Me.panelPrintControl.TabIndex = 71
        '
        'btnPrintCancel
        '
        Me.btnPrintCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrintCancel.BackColor = System.Drawing.Color.White
        Me.btnPrintCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrintCancel.Location = New System.Drawing.Point(258, 385)
        Me.btnPrintCancel.Name = "btnPrintCancel"
        Me.btnPrintCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintCancel.Size = New System.Drawing.Size(113, 33)
        Me.btnPrintCancel.TabIndex = 50
        Me.btnPrintCancel.Text = "&Cancel"
        Me.btnPrintCancel.UseVisualStyleBackColor = False
        '
        'btnPrintAccept
        '
        Me.btnPrintAccept.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrintAccept.BackColor = System.Drawing.Color.White
        Me.btnPrintAccept.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintAccept.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintAccept.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrintAccept.Location = New System.Drawing.Point(115, 385)
        Me.btnPrintAccept.Name = "btnPrintAccept"
        Me.btnPrintAccept.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintAccept.Size = New System.Drawing.Size(105, 33)
        Me.btnPrintAccept.TabIndex = 49
        Me.btnPrintAccept.Text = "&Accept"
        Me.btnPrintAccept.UseVisualStyleBackColor = False
        '
        'cmbReportTo
        '
        Me.cmbReportTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbReportTo.BackColor = System.Drawing.Color.SandyBrown
        Me.cmbReportTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbReportTo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReportTo.FormattingEnabled = True
        Me.cmbReportTo.Items.AddRange(New Object() {"PREVIEW", "PRINTER", "EXCEL", "PDF"})
        Me.cmbReportTo.Location = New System.Drawing.Point(191, 342)
        Me.cmbReportTo.Name = "cmbReportTo"
        Me.cmbReportTo.Size = New System.Drawing.Size(281, 38)
        Me.cmbReportTo.TabIndex = 48
        '
        'Label32
        '
        Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label32.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(14, 344)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(179, 26)
        Me.Label32.TabIndex = 47
        Me.Label32.Text = "Report To   :"
        '
        'panelRegister
        '
        Me.panelRegister.Controls.Add(Me.cmbQty)
        Me.panelRegister.Controls.Add(Me.Label35)
        Me.panelRegister.Controls.Add(Me.cmbValue)
        Me.panelRegister.Controls.Add(Me.Label37)
        Me.panelRegister.Controls.Add(Me.cmbBatch)
        Me.panelRegister.Controls.Add(Me.Label38)
        Me.panelRegister.Controls.Add(Me.txtRepDateTo)
        Me.panelRegister.Controls.Add(Me.txtRepDateFrom)
        Me.panelRegister.Controls.Add(Me.Label33)
        Me.panelRegister.Controls.Add(Me.Label34)
        Me.panelRegister.Location = New System.Drawing.Point(3, 165)
        Me.panelRegister.Name = "panelRegister"
        Me.panelRegister.Size = New System.Drawing.Size(481, 170)
        Me.panelRegister.TabIndex = 46
        '
        'cmbQty
        '
        Me.cmbQty.BackColor = System.Drawing.Color.SandyBrown
        Me.cmbQty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbQty.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbQty.FormattingEnabled = True
        Me.cmbQty.Items.AddRange(New Object() {"MERGE", "SEPARATE"})
        Me.cmbQty.Location = New System.Drawing.Point(188, 132)
        Me.cmbQty.Name = "cmbQty"
        Me.cmbQty.Size = New System.Drawing.Size(281, 38)
        Me.cmbQty.TabIndex = 51
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(10, 134)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(179, 26)
        Me.Label35.TabIndex = 50
        Me.Label35.Text = "Qty + Free  :"
        '
        'cmbValue
        '
        Me.cmbValue.BackColor = System.Drawing.Color.SandyBrown
        Me.cmbValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbValue.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbValue.FormattingEnabled = True
        Me.cmbValue.Items.AddRange(New Object() {"YES", "NO"})
        Me.cmbValue.Location = New System.Drawing.Point(188, 90)
        Me.cmbValue.Name = "cmbValue"
        Me.cmbValue.Size = New System.Drawing.Size(281, 38)
        Me.cmbValue.TabIndex = 49
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(10, 95)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(179, 26)
        Me.Label37.TabIndex = 48
        Me.Label37.Text = "Print Value :"
        '
        'cmbBatch
        '
        Me.cmbBatch.BackColor = System.Drawing.Color.SandyBrown
        Me.cmbBatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBatch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbBatch.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBatch.FormattingEnabled = True
        Me.cmbBatch.Items.AddRange(New Object() {"YES", "NO"})
        Me.cmbBatch.Location = New System.Drawing.Point(188, 48)
        Me.cmbBatch.Name = "cmbBatch"
        Me.cmbBatch.Size = New System.Drawing.Size(281, 38)
        Me.cmbBatch.TabIndex = 47
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(10, 53)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(179, 26)
        Me.Label38.TabIndex = 46
        Me.Label38.Text = "Print Batch :"
        '
        'txtRepDateTo
        '
        Me.txtRepDateTo.BackColor = System.Drawing.Color.SandyBrown
        Me.txtRepDateTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRepDateTo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRepDateTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRepDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtRepDateTo.Location = New System.Drawing.Point(311, 6)
        Me.txtRepDateTo.Mask = "00-00-0000"
        Me.txtRepDateTo.Name = "txtRepDateTo"
        Me.txtRepDateTo.Size = New System.Drawing.Size(147, 37)
        Me.txtRepDateTo.TabIndex = 22
        '
        'txtRepDateFrom
        '
        Me.txtRepDateFrom.BackColor = System.Drawing.Color.SandyBrown
        Me.txtRepDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRepDateFrom.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRepDateFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRepDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtRepDateFrom.Location = New System.Drawing.Point(91, 6)
        Me.txtRepDateFrom.Mask = "00-00-0000"
        Me.txtRepDateFrom.Name = "txtRepDateFrom"
        Me.txtRepDateFrom.Size = New System.Drawing.Size(143, 37)
        Me.txtRepDateFrom.TabIndex = 21
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(8, 9)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(88, 25)
        Me.Label33.TabIndex = 24
        Me.Label33.Text = "From :"
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(253, 9)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(63, 25)
        Me.Label34.TabIndex = 23
        Me.Label34.Text = "To :"
        '
        'cmbPrint
        '
        Me.cmbPrint.BackColor = System.Drawing.Color.SandyBrown
        Me.cmbPrint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbPrint.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPrint.FormattingEnabled = True
        Me.cmbPrint.Items.AddRange(New Object() {"CONTINUE", "SEPARATE"})
        Me.cmbPrint.Location = New System.Drawing.Point(191, 126)
        Me.cmbPrint.Name = "cmbPrint"
        Me.cmbPrint.Size = New System.Drawing.Size(281, 38)
        Me.cmbPrint.TabIndex = 2
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(14, 128)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(179, 26)
        Me.Label31.TabIndex = 44
        Me.Label31.Text = "Printing    :"
        '
        'cmbIndex
        '
        Me.cmbIndex.BackColor = System.Drawing.Color.SandyBrown
        Me.cmbIndex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIndex.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbIndex.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbIndex.FormattingEnabled = True
        Me.cmbIndex.Items.AddRange(New Object() {"ITEM NAME", "COMPANY NAME", "TAX %", "COMPANY + TAX %", "RACK NO."})
        Me.cmbIndex.Location = New System.Drawing.Point(191, 84)
        Me.cmbIndex.Name = "cmbIndex"
        Me.cmbIndex.Size = New System.Drawing.Size(281, 38)
        Me.cmbIndex.TabIndex = 1
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(14, 89)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(179, 26)
        Me.Label30.TabIndex = 42
        Me.Label30.Text = "Index On    :"
        '
        'cmbReportType
        '
        Me.cmbReportType.BackColor = System.Drawing.Color.SandyBrown
        Me.cmbReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbReportType.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReportType.FormattingEnabled = True
        Me.cmbReportType.Items.AddRange(New Object() {"STOCK STATEMENT", "STOCK STATEMENT 2 COL", "STOCK STATEMENT 3 COL", "STOCK REGISTER", "STOCK SUMMARY"})
        Me.cmbReportType.Location = New System.Drawing.Point(191, 42)
        Me.cmbReportType.Name = "cmbReportType"
        Me.cmbReportType.Size = New System.Drawing.Size(281, 38)
        Me.cmbReportType.TabIndex = 0
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(14, 47)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(179, 26)
        Me.Label28.TabIndex = 40
        Me.Label28.Text = "Report Type :"
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label36.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label36.Location = New System.Drawing.Point(0, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(486, 28)
        Me.Label36.TabIndex = 39
        Me.Label36.Text = "SELECT REPORT "
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'panelFilter
        '
        Me.panelFilter.BackColor = System.Drawing.Color.Gainsboro
        Me.panelFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFilter.Controls.Add(Me.Label6)
        Me.panelFilter.Controls.Add(Me.TxtStockSign)
        Me.panelFilter.Controls.Add(Me.Label4)
        Me.panelFilter.Controls.Add(Me.Label24)
        Me.panelFilter.Controls.Add(Me.Label23)
        Me.panelFilter.Controls.Add(Me.Label7)
        Me.panelFilter.Controls.Add(Me.txtStockWithTax)
        Me.panelFilter.Controls.Add(Me.btnValueCancel)
        Me.panelFilter.Controls.Add(Me.txtStockValueOn)
        Me.panelFilter.Controls.Add(Me.Label13)
        Me.panelFilter.Controls.Add(Me.btnValueOk)
        Me.panelFilter.Controls.Add(Me.Label11)
        Me.panelFilter.Controls.Add(Me.Label25)
        Me.panelFilter.Controls.Add(Me.Label10)
        Me.panelFilter.Controls.Add(Me.Label8)
        Me.panelFilter.Controls.Add(Me.Label22)
        Me.panelFilter.Controls.Add(Me.Label19)
        Me.panelFilter.Controls.Add(Me.txtBatchAt)
        Me.panelFilter.Controls.Add(Me.txtBatchEquel)
        Me.panelFilter.Controls.Add(Me.Label18)
        Me.panelFilter.Controls.Add(Me.txtBatchNot)
        Me.panelFilter.Controls.Add(Me.txtStockType)
        Me.panelFilter.Controls.Add(Me.txtMrp)
        Me.panelFilter.Controls.Add(Me.Label9)
        Me.panelFilter.Controls.Add(Me.Label20)
        Me.panelFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelFilter.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelFilter.Location = New System.Drawing.Point(70, 204)
        Me.panelFilter.Name = "panelFilter"
        Me.panelFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFilter.Size = New System.Drawing.Size(469, 308)
        Me.panelFilter.TabIndex = 72
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(142, 69)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 26)
        Me.Label6.TabIndex = 56
        Me.Label6.Text = ":"
        Me.Label6.Visible = False
        '
        'TxtStockSign
        '
        Me.TxtStockSign.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtStockSign.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TxtStockSign.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtStockSign.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtStockSign.ForeColor = System.Drawing.Color.Black
        Me.TxtStockSign.Location = New System.Drawing.Point(99, 101)
        Me.TxtStockSign.Name = "TxtStockSign"
        Me.TxtStockSign.ReadOnly = True
        Me.TxtStockSign.Size = New System.Drawing.Size(41, 33)
        Me.TxtStockSign.TabIndex = 2
        Me.TxtStockSign.Text = ">"
        Me.TxtStockSign.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtStockSign.Visible = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(142, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 26)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = ":"
        Me.Label4.Visible = False
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(11, 38)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(141, 26)
        Me.Label24.TabIndex = 45
        Me.Label24.Text = "Value On"
        Me.Label24.Visible = False
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(11, 69)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(141, 26)
        Me.Label23.TabIndex = 46
        Me.Label23.Text = "With Tax"
        Me.Label23.Visible = False
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(142, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 26)
        Me.Label7.TabIndex = 57
        Me.Label7.Text = ":"
        Me.Label7.Visible = False
        '
        'txtStockWithTax
        '
        Me.txtStockWithTax.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtStockWithTax.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStockWithTax.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStockWithTax.ForeColor = System.Drawing.Color.Black
        Me.txtStockWithTax.Location = New System.Drawing.Point(163, 70)
        Me.txtStockWithTax.Name = "txtStockWithTax"
        Me.txtStockWithTax.ReadOnly = True
        Me.txtStockWithTax.Size = New System.Drawing.Size(281, 33)
        Me.txtStockWithTax.TabIndex = 1
        Me.txtStockWithTax.Text = "NO"
        Me.txtStockWithTax.Visible = False
        '
        'btnValueCancel
        '
        Me.btnValueCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnValueCancel.BackColor = System.Drawing.Color.White
        Me.btnValueCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnValueCancel.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnValueCancel.ForeColor = System.Drawing.Color.Black
        Me.btnValueCancel.Location = New System.Drawing.Point(248, 264)
        Me.btnValueCancel.Name = "btnValueCancel"
        Me.btnValueCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnValueCancel.Size = New System.Drawing.Size(113, 33)
        Me.btnValueCancel.TabIndex = 9
        Me.btnValueCancel.Text = "&Cancel"
        Me.btnValueCancel.UseVisualStyleBackColor = False
        '
        'txtStockValueOn
        '
        Me.txtStockValueOn.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtStockValueOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStockValueOn.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStockValueOn.ForeColor = System.Drawing.Color.Black
        Me.txtStockValueOn.Location = New System.Drawing.Point(163, 39)
        Me.txtStockValueOn.Name = "txtStockValueOn"
        Me.txtStockValueOn.ReadOnly = True
        Me.txtStockValueOn.Size = New System.Drawing.Size(281, 33)
        Me.txtStockValueOn.TabIndex = 0
        Me.txtStockValueOn.Text = "PUR.RATE"
        Me.txtStockValueOn.Visible = False
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label13.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(142, 224)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(17, 26)
        Me.Label13.TabIndex = 57
        Me.Label13.Text = ":"
        Me.Label13.Visible = False
        '
        'btnValueOk
        '
        Me.btnValueOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnValueOk.BackColor = System.Drawing.Color.White
        Me.btnValueOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnValueOk.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnValueOk.ForeColor = System.Drawing.Color.Black
        Me.btnValueOk.Location = New System.Drawing.Point(105, 264)
        Me.btnValueOk.Name = "btnValueOk"
        Me.btnValueOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnValueOk.Size = New System.Drawing.Size(105, 33)
        Me.btnValueOk.TabIndex = 8
        Me.btnValueOk.Text = "&Accept"
        Me.btnValueOk.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(142, 193)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(17, 26)
        Me.Label11.TabIndex = 57
        Me.Label11.Text = ":"
        Me.Label11.Visible = False
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label25.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.White
        Me.Label25.Location = New System.Drawing.Point(0, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(467, 28)
        Me.Label25.TabIndex = 39
        Me.Label25.Text = "BATCH CONTROLS"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(142, 162)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(17, 26)
        Me.Label10.TabIndex = 57
        Me.Label10.Text = ":"
        Me.Label10.Visible = False
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(142, 131)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 26)
        Me.Label8.TabIndex = 57
        Me.Label8.Text = ":"
        Me.Label8.Visible = False
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label22.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(11, 100)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(141, 26)
        Me.Label22.TabIndex = 47
        Me.Label22.Text = "Stock"
        Me.Label22.Visible = False
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label19.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(11, 131)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(141, 26)
        Me.Label19.TabIndex = 56
        Me.Label19.Text = "Batch  ="
        Me.Label19.Visible = False
        '
        'txtBatchAt
        '
        Me.txtBatchAt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtBatchAt.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtBatchAt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBatchAt.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBatchAt.ForeColor = System.Drawing.Color.Black
        Me.txtBatchAt.Location = New System.Drawing.Point(163, 194)
        Me.txtBatchAt.Name = "txtBatchAt"
        Me.txtBatchAt.ReadOnly = True
        Me.txtBatchAt.Size = New System.Drawing.Size(281, 33)
        Me.txtBatchAt.TabIndex = 6
        Me.txtBatchAt.Text = "Exact"
        Me.txtBatchAt.Visible = False
        '
        'txtBatchEquel
        '
        Me.txtBatchEquel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtBatchEquel.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtBatchEquel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBatchEquel.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBatchEquel.ForeColor = System.Drawing.Color.Black
        Me.txtBatchEquel.Location = New System.Drawing.Point(163, 132)
        Me.txtBatchEquel.Name = "txtBatchEquel"
        Me.txtBatchEquel.Size = New System.Drawing.Size(281, 33)
        Me.txtBatchEquel.TabIndex = 4
        Me.txtBatchEquel.Visible = False
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(11, 162)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(141, 26)
        Me.Label18.TabIndex = 57
        Me.Label18.Text = "Batch  # "
        Me.Label18.Visible = False
        '
        'txtBatchNot
        '
        Me.txtBatchNot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtBatchNot.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtBatchNot.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBatchNot.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBatchNot.ForeColor = System.Drawing.Color.Black
        Me.txtBatchNot.Location = New System.Drawing.Point(163, 163)
        Me.txtBatchNot.Name = "txtBatchNot"
        Me.txtBatchNot.Size = New System.Drawing.Size(281, 33)
        Me.txtBatchNot.TabIndex = 5
        Me.txtBatchNot.Visible = False
        '
        'txtStockType
        '
        Me.txtStockType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtStockType.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtStockType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStockType.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStockType.ForeColor = System.Drawing.Color.Black
        Me.txtStockType.Location = New System.Drawing.Point(163, 101)
        Me.txtStockType.Name = "txtStockType"
        Me.txtStockType.Size = New System.Drawing.Size(109, 33)
        Me.txtStockType.TabIndex = 3
        Me.txtStockType.Text = "0"
        Me.txtStockType.Visible = False
        '
        'txtMrp
        '
        Me.txtMrp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMrp.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtMrp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMrp.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMrp.ForeColor = System.Drawing.Color.Black
        Me.txtMrp.Location = New System.Drawing.Point(163, 225)
        Me.txtMrp.Name = "txtMrp"
        Me.txtMrp.Size = New System.Drawing.Size(281, 33)
        Me.txtMrp.TabIndex = 7
        Me.txtMrp.Visible = False
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(11, 193)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(141, 26)
        Me.Label9.TabIndex = 58
        Me.Label9.Text = "Batch Look At"
        Me.Label9.Visible = False
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label20.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(11, 224)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(141, 26)
        Me.Label20.TabIndex = 59
        Me.Label20.Text = "M.R.P.  ="
        Me.Label20.Visible = False
        '
        'lblStore
        '
        Me.lblStore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStore.BackColor = System.Drawing.Color.Transparent
        Me.lblStore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStore.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStore.ForeColor = System.Drawing.Color.Blue
        Me.lblStore.Location = New System.Drawing.Point(548, 29)
        Me.lblStore.Name = "lblStore"
        Me.lblStore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStore.Size = New System.Drawing.Size(497, 29)
        Me.lblStore.TabIndex = 73
        Me.lblStore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelChoice
        '
        Me.panelChoice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelChoice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelChoice.Controls.Add(Me.BtnSalesMatrix)
        Me.panelChoice.Controls.Add(Me.Label1)
        Me.panelChoice.Controls.Add(Me.btnMatrix)
        Me.panelChoice.Controls.Add(Me.btnBatchDetail)
        Me.panelChoice.Controls.Add(Me.btnRegister)
        Me.panelChoice.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelChoice.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelChoice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelChoice.Location = New System.Drawing.Point(145, 276)
        Me.panelChoice.Name = "panelChoice"
        Me.panelChoice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelChoice.Size = New System.Drawing.Size(850, 111)
        Me.panelChoice.TabIndex = 74
        '
        'BtnSalesMatrix
        '
        Me.BtnSalesMatrix.BackColor = System.Drawing.Color.White
        Me.BtnSalesMatrix.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnSalesMatrix.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSalesMatrix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnSalesMatrix.Location = New System.Drawing.Point(641, 50)
        Me.BtnSalesMatrix.Name = "BtnSalesMatrix"
        Me.BtnSalesMatrix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnSalesMatrix.Size = New System.Drawing.Size(181, 33)
        Me.BtnSalesMatrix.TabIndex = 20
        Me.BtnSalesMatrix.Text = "SALES MATRIX"
        Me.BtnSalesMatrix.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Blue
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Yellow
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(848, 27)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "SELECT TASK"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnMatrix
        '
        Me.btnMatrix.BackColor = System.Drawing.Color.White
        Me.btnMatrix.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMatrix.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMatrix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMatrix.Location = New System.Drawing.Point(435, 50)
        Me.btnMatrix.Name = "btnMatrix"
        Me.btnMatrix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnMatrix.Size = New System.Drawing.Size(181, 33)
        Me.btnMatrix.TabIndex = 2
        Me.btnMatrix.Text = "STOCK MATRIX"
        Me.btnMatrix.UseVisualStyleBackColor = False
        '
        'btnBatchDetail
        '
        Me.btnBatchDetail.BackColor = System.Drawing.Color.White
        Me.btnBatchDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBatchDetail.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBatchDetail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBatchDetail.Location = New System.Drawing.Point(229, 50)
        Me.btnBatchDetail.Name = "btnBatchDetail"
        Me.btnBatchDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBatchDetail.Size = New System.Drawing.Size(181, 33)
        Me.btnBatchDetail.TabIndex = 1
        Me.btnBatchDetail.Text = "BATCH DETAIL"
        Me.btnBatchDetail.UseVisualStyleBackColor = False
        '
        'btnRegister
        '
        Me.btnRegister.BackColor = System.Drawing.Color.White
        Me.btnRegister.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRegister.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRegister.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRegister.Location = New System.Drawing.Point(23, 50)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRegister.Size = New System.Drawing.Size(181, 33)
        Me.btnRegister.TabIndex = 0
        Me.btnRegister.Text = "REGISTER"
        Me.btnRegister.UseVisualStyleBackColor = False
        '
        'panelUpTo
        '
        Me.panelUpTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.panelUpTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelUpTo.Controls.Add(Me.txtUpToDate)
        Me.panelUpTo.Controls.Add(Me.calUpToDate)
        Me.panelUpTo.Controls.Add(Me.Label12)
        Me.panelUpTo.Controls.Add(Me.Label21)
        Me.panelUpTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelUpTo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelUpTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelUpTo.Location = New System.Drawing.Point(279, 276)
        Me.panelUpTo.Name = "panelUpTo"
        Me.panelUpTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelUpTo.Size = New System.Drawing.Size(268, 101)
        Me.panelUpTo.TabIndex = 75
        '
        'txtUpToDate
        '
        Me.txtUpToDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtUpToDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUpToDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUpToDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtUpToDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtUpToDate.Location = New System.Drawing.Point(94, 47)
        Me.txtUpToDate.Mask = "00-00-0000"
        Me.txtUpToDate.Name = "txtUpToDate"
        Me.txtUpToDate.Size = New System.Drawing.Size(121, 27)
        Me.txtUpToDate.TabIndex = 2
        '
        'calUpToDate
        '
        Me.calUpToDate.CustomFormat = "dd-MM-yyyy"
        Me.calUpToDate.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.calUpToDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.calUpToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.calUpToDate.Location = New System.Drawing.Point(221, 47)
        Me.calUpToDate.Name = "calUpToDate"
        Me.calUpToDate.Size = New System.Drawing.Size(17, 26)
        Me.calUpToDate.TabIndex = 36
        Me.calUpToDate.TabStop = False
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(9, 46)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(79, 25)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "UpTo :"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Blue
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label21.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Yellow
        Me.Label21.Location = New System.Drawing.Point(0, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(266, 27)
        Me.Label21.TabIndex = 18
        Me.Label21.Text = "STOCK UPTO DATE"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panelProgress
        '
        Me.panelProgress.BackColor = System.Drawing.Color.PaleTurquoise
        Me.panelProgress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelProgress.Controls.Add(Me.lblPer)
        Me.panelProgress.Controls.Add(Me.lblCur)
        Me.panelProgress.Controls.Add(Me.lblTot)
        Me.panelProgress.Controls.Add(Me.ProgressBar)
        Me.panelProgress.Controls.Add(Me.lblUpToHed)
        Me.panelProgress.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelProgress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelProgress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelProgress.Location = New System.Drawing.Point(490, 159)
        Me.panelProgress.Name = "panelProgress"
        Me.panelProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelProgress.Size = New System.Drawing.Size(515, 130)
        Me.panelProgress.TabIndex = 76
        '
        'lblPer
        '
        Me.lblPer.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPer.Location = New System.Drawing.Point(190, 73)
        Me.lblPer.Name = "lblPer"
        Me.lblPer.Size = New System.Drawing.Size(132, 48)
        Me.lblPer.TabIndex = 22
        Me.lblPer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCur
        '
        Me.lblCur.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCur.Location = New System.Drawing.Point(374, 73)
        Me.lblCur.Name = "lblCur"
        Me.lblCur.Size = New System.Drawing.Size(132, 48)
        Me.lblCur.TabIndex = 21
        Me.lblCur.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTot
        '
        Me.lblTot.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTot.Location = New System.Drawing.Point(14, 73)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(132, 48)
        Me.lblTot.TabIndex = 20
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(17, 40)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(481, 27)
        Me.ProgressBar.TabIndex = 19
        '
        'lblUpToHed
        '
        Me.lblUpToHed.BackColor = System.Drawing.Color.Blue
        Me.lblUpToHed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUpToHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUpToHed.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblUpToHed.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpToHed.ForeColor = System.Drawing.Color.Yellow
        Me.lblUpToHed.Location = New System.Drawing.Point(0, 0)
        Me.lblUpToHed.Name = "lblUpToHed"
        Me.lblUpToHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUpToHed.Size = New System.Drawing.Size(513, 27)
        Me.lblUpToHed.TabIndex = 18
        Me.lblUpToHed.Text = "UPDATING STOCK UPTO "
        Me.lblUpToHed.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtStock
        '
        Me.txtStock.AcceptsReturn = True
        Me.txtStock.BackColor = System.Drawing.SystemColors.Control
        Me.txtStock.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStock.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStock.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStock.ForeColor = System.Drawing.Color.Blue
        Me.txtStock.Location = New System.Drawing.Point(401, 136)
        Me.txtStock.MaxLength = 0
        Me.txtStock.Name = "txtStock"
        Me.txtStock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStock.Size = New System.Drawing.Size(220, 34)
        Me.txtStock.TabIndex = 80
        Me.txtStock.Text = "0.00"
        Me.txtStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panelGroupFooter
        '
        Me.panelGroupFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelGroupFooter.Controls.Add(Me.lblGroupTotalAmount)
        Me.panelGroupFooter.Controls.Add(Me.lblGroupTotalQty)
        Me.panelGroupFooter.Controls.Add(Me.lblGroupTotalHead)
        Me.panelGroupFooter.Location = New System.Drawing.Point(6, 661)
        Me.panelGroupFooter.Name = "panelGroupFooter"
        Me.panelGroupFooter.Size = New System.Drawing.Size(1035, 56)
        Me.panelGroupFooter.TabIndex = 81
        '
        'lblGroupTotalAmount
        '
        Me.lblGroupTotalAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblGroupTotalAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGroupTotalAmount.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroupTotalAmount.ForeColor = System.Drawing.Color.Navy
        Me.lblGroupTotalAmount.Location = New System.Drawing.Point(842, 3)
        Me.lblGroupTotalAmount.Name = "lblGroupTotalAmount"
        Me.lblGroupTotalAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGroupTotalAmount.Size = New System.Drawing.Size(160, 25)
        Me.lblGroupTotalAmount.TabIndex = 67
        Me.lblGroupTotalAmount.Text = "0.00"
        Me.lblGroupTotalAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGroupTotalQty
        '
        Me.lblGroupTotalQty.BackColor = System.Drawing.Color.Transparent
        Me.lblGroupTotalQty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGroupTotalQty.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroupTotalQty.ForeColor = System.Drawing.Color.Navy
        Me.lblGroupTotalQty.Location = New System.Drawing.Point(612, 3)
        Me.lblGroupTotalQty.Name = "lblGroupTotalQty"
        Me.lblGroupTotalQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGroupTotalQty.Size = New System.Drawing.Size(129, 25)
        Me.lblGroupTotalQty.TabIndex = 66
        Me.lblGroupTotalQty.Text = "0"
        Me.lblGroupTotalQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGroupTotalHead
        '
        Me.lblGroupTotalHead.BackColor = System.Drawing.Color.Transparent
        Me.lblGroupTotalHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGroupTotalHead.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroupTotalHead.ForeColor = System.Drawing.Color.Navy
        Me.lblGroupTotalHead.Location = New System.Drawing.Point(414, 3)
        Me.lblGroupTotalHead.Name = "lblGroupTotalHead"
        Me.lblGroupTotalHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGroupTotalHead.Size = New System.Drawing.Size(145, 25)
        Me.lblGroupTotalHead.TabIndex = 64
        Me.lblGroupTotalHead.Text = "Total :"
        Me.lblGroupTotalHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NoEnterColumn1
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Blue
        Me.NoEnterColumn1.DefaultCellStyle = DataGridViewCellStyle3
        Me.NoEnterColumn1.HeaderText = "Column1"
        Me.NoEnterColumn1.MinimumWidth = 6
        Me.NoEnterColumn1.Name = "NoEnterColumn1"
        Me.NoEnterColumn1.Width = 125
        '
        'NoEnterColumn2
        '
        Me.NoEnterColumn2.HeaderText = "Column1"
        Me.NoEnterColumn2.MinimumWidth = 6
        Me.NoEnterColumn2.Name = "NoEnterColumn2"
        Me.NoEnterColumn2.Width = 125
        '
        'panelChangeSearch
        '
        Me.panelChangeSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelChangeSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelChangeSearch.Controls.Add(Me.txtSeachMethod)
        Me.panelChangeSearch.Controls.Add(Me.Label2)
        Me.panelChangeSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelChangeSearch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelChangeSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelChangeSearch.Location = New System.Drawing.Point(326, 334)
        Me.panelChangeSearch.Name = "panelChangeSearch"
        Me.panelChangeSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelChangeSearch.Size = New System.Drawing.Size(392, 104)
        Me.panelChangeSearch.TabIndex = 84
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
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Maroon
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Yellow
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(390, 27)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "CHANGE SEARCH METHOD"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StockStatusForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1044, 772)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelChoice)
        Me.Controls.Add(Me.panelUpTo)
        Me.Controls.Add(Me.panelFilter)
        Me.Controls.Add(Me.panelChangeSearch)
        Me.Controls.Add(Me.panelPrintControl)
        Me.Controls.Add(Me.txtStock)
        Me.Controls.Add(Me.panelProgress)
        Me.Controls.Add(Me.panelSelectPeriod)
        Me.Controls.Add(Me.lblStore)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.panelItemHeader)
        Me.Controls.Add(Me.lblCompName)
        Me.Controls.Add(Me.panelGroupFooter)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelSerchToolBar)
        Me.ForeColor = System.Drawing.SystemColors.Window
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StockStatusForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.panelSelectPeriod.ResumeLayout(False)
        Me.panelSelectPeriod.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelItemHeader.ResumeLayout(False)
        Me.panelSerchToolBar.ResumeLayout(False)
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabDetail.ResumeLayout(False)
        Me.panelDrCrDetail.ResumeLayout(False)
        Me.panelSaleDetail.ResumeLayout(False)
        Me.panelPurchaseDetail.ResumeLayout(False)
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelPrintControl.ResumeLayout(False)
        Me.panelRegister.ResumeLayout(False)
        Me.panelRegister.PerformLayout()
        Me.panelFilter.ResumeLayout(False)
        Me.panelFilter.PerformLayout()
        Me.panelChoice.ResumeLayout(False)
        Me.panelUpTo.ResumeLayout(False)
        Me.panelUpTo.PerformLayout()
        Me.panelProgress.ResumeLayout(False)
        Me.panelGroupFooter.ResumeLayout(False)
        Me.panelChangeSearch.ResumeLayout(False)
        Me.panelChangeSearch.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
