Partial Class TransactionSummeryForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.tabControl1 = New System.Windows.Forms.TabControl()
        Me.tpItemDis = New System.Windows.Forms.TabPage()
        Me.panelHeadItem = New System.Windows.Forms.Panel()
        Me.lblItemQtyConv = New System.Windows.Forms.Label()
        Me.lblItemVdis2 = New System.Windows.Forms.Label()
        Me.lblItemVdis1 = New System.Windows.Forms.Label()
        Me.lblItemAmount = New System.Windows.Forms.Label()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.lblItemQty = New System.Windows.Forms.Label()
        Me.lblItemDis2 = New System.Windows.Forms.Label()
        Me.lblItemSno = New System.Windows.Forms.Label()
        Me.lblItemDis1 = New System.Windows.Forms.Label()
        Me.lblItemCount = New System.Windows.Forms.Label()
        Me.DGV_item = New System.Windows.Forms.DataGridView()
        Me.tpCompany = New System.Windows.Forms.TabPage()
        Me.panelHeadComp = New System.Windows.Forms.Panel()
        Me.lblCompQtyConv = New System.Windows.Forms.Label()
        Me.lblCompVdis2 = New System.Windows.Forms.Label()
        Me.lblCompVdis1 = New System.Windows.Forms.Label()
        Me.lblCompAmount = New System.Windows.Forms.Label()
        Me.lblCompName = New System.Windows.Forms.Label()
        Me.lblCompQty = New System.Windows.Forms.Label()
        Me.lblCompDis2 = New System.Windows.Forms.Label()
        Me.lblCompSno = New System.Windows.Forms.Label()
        Me.lblCompDis1 = New System.Windows.Forms.Label()
        Me.lblCompCount = New System.Windows.Forms.Label()
        Me.DGV_comp = New System.Windows.Forms.DataGridView()
        Me.tpTax = New System.Windows.Forms.TabPage()
        Me.panelHeadTax = New System.Windows.Forms.Panel()
        Me.lblTaxQtyConv = New System.Windows.Forms.Label()
        Me.lblTaxVdis2 = New System.Windows.Forms.Label()
        Me.lblTaxVdis1 = New System.Windows.Forms.Label()
        Me.lblTaxDis2 = New System.Windows.Forms.Label()
        Me.lblTaxDis1 = New System.Windows.Forms.Label()
        Me.lblTaxQty = New System.Windows.Forms.Label()
        Me.lblTaxType = New System.Windows.Forms.Label()
        Me.lblTaxTax = New System.Windows.Forms.Label()
        Me.lblTAxTaxAmo = New System.Windows.Forms.Label()
        Me.lblTaxSno = New System.Windows.Forms.Label()
        Me.lblTaxAmount = New System.Windows.Forms.Label()
        Me.lblTaxCount = New System.Windows.Forms.Label()
        Me.DGV_tax = New System.Windows.Forms.DataGridView()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDis1 = New System.Windows.Forms.TextBox()
        Me.txtDis2 = New System.Windows.Forms.TextBox()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnNo = New System.Windows.Forms.Button()
        Me.btnYes = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelVolumeDis = New System.Windows.Forms.Panel()
        Me.lblVDis2Hed = New System.Windows.Forms.Label()
        Me.lblVDis1Hed = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtVDis2 = New System.Windows.Forms.TextBox()
        Me.txtVTDis2 = New System.Windows.Forms.TextBox()
        Me.txtVTDis1 = New System.Windows.Forms.TextBox()
        Me.txtVDis1 = New System.Windows.Forms.TextBox()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.panelMain.SuspendLayout()
        Me.tabControl1.SuspendLayout()
        Me.tpItemDis.SuspendLayout()
        Me.panelHeadItem.SuspendLayout()
        CType(Me.DGV_item, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCompany.SuspendLayout()
        Me.panelHeadComp.SuspendLayout()
        CType(Me.DGV_comp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTax.SuspendLayout()
        Me.panelHeadTax.SuspendLayout()
        CType(Me.DGV_tax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSearch.SuspendLayout()
        Me.panelSave.SuspendLayout()
        Me.panelVolumeDis.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1050, 27)
        Me.lblTitle.TabIndex = 3
        Me.lblTitle.Text = "DETAIL"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.tabControl1)
        Me.panelMain.Location = New System.Drawing.Point(6, 60)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(1000, 265)
        Me.panelMain.TabIndex = 4
        '
        'tabControl1
        '
        Me.tabControl1.Controls.Add(Me.tpItemDis)
        Me.tabControl1.Controls.Add(Me.tpCompany)
        Me.tabControl1.Controls.Add(Me.tpTax)
        Me.tabControl1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabControl1.Location = New System.Drawing.Point(-3, 3)
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.SelectedIndex = 0
        Me.tabControl1.Size = New System.Drawing.Size(998, 241)
        Me.tabControl1.TabIndex = 0
        '
        'tpItemDis
        '
        Me.tpItemDis.Controls.Add(Me.panelHeadItem)
        Me.tpItemDis.Controls.Add(Me.DGV_item)
        Me.tpItemDis.Location = New System.Drawing.Point(4, 25)
        Me.tpItemDis.Name = "tpItemDis"
        Me.tpItemDis.Padding = New System.Windows.Forms.Padding(3)
        Me.tpItemDis.Size = New System.Drawing.Size(990, 212)
        Me.tpItemDis.TabIndex = 0
        Me.tpItemDis.Text = "ITEM DISCOUNT"
        Me.tpItemDis.UseVisualStyleBackColor = True
        '
        'panelHeadItem
        '
        Me.panelHeadItem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelHeadItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeadItem.Controls.Add(Me.lblItemQtyConv)
        Me.panelHeadItem.Controls.Add(Me.lblItemVdis2)
        Me.panelHeadItem.Controls.Add(Me.lblItemVdis1)
        Me.panelHeadItem.Controls.Add(Me.lblItemAmount)
        Me.panelHeadItem.Controls.Add(Me.lblItemName)
        Me.panelHeadItem.Controls.Add(Me.lblRate)
        Me.panelHeadItem.Controls.Add(Me.lblItemQty)
        Me.panelHeadItem.Controls.Add(Me.lblItemDis2)
        Me.panelHeadItem.Controls.Add(Me.lblItemSno)
        Me.panelHeadItem.Controls.Add(Me.lblItemDis1)
        Me.panelHeadItem.Controls.Add(Me.lblItemCount)
        Me.panelHeadItem.Location = New System.Drawing.Point(-2, -1)
        Me.panelHeadItem.Name = "panelHeadItem"
        Me.panelHeadItem.Size = New System.Drawing.Size(992, 27)
        Me.panelHeadItem.TabIndex = 11
        '
        'lblItemQtyConv
        '
        Me.lblItemQtyConv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemQtyConv.BackColor = System.Drawing.Color.Transparent
        Me.lblItemQtyConv.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemQtyConv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemQtyConv.Location = New System.Drawing.Point(213, 3)
        Me.lblItemQtyConv.Name = "lblItemQtyConv"
        Me.lblItemQtyConv.Size = New System.Drawing.Size(97, 22)
        Me.lblItemQtyConv.TabIndex = 15
        Me.lblItemQtyConv.Text = "QTY."
        Me.lblItemQtyConv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemVdis2
        '
        Me.lblItemVdis2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemVdis2.BackColor = System.Drawing.Color.Transparent
        Me.lblItemVdis2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemVdis2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemVdis2.Location = New System.Drawing.Point(872, 4)
        Me.lblItemVdis2.Name = "lblItemVdis2"
        Me.lblItemVdis2.Size = New System.Drawing.Size(110, 20)
        Me.lblItemVdis2.TabIndex = 14
        Me.lblItemVdis2.Text = "VDIS2"
        Me.lblItemVdis2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemVdis1
        '
        Me.lblItemVdis1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemVdis1.BackColor = System.Drawing.Color.Transparent
        Me.lblItemVdis1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemVdis1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemVdis1.Location = New System.Drawing.Point(762, 4)
        Me.lblItemVdis1.Name = "lblItemVdis1"
        Me.lblItemVdis1.Size = New System.Drawing.Size(110, 20)
        Me.lblItemVdis1.TabIndex = 13
        Me.lblItemVdis1.Text = "VDIS1"
        Me.lblItemVdis1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemAmount
        '
        Me.lblItemAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblItemAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemAmount.Location = New System.Drawing.Point(471, 3)
        Me.lblItemAmount.Name = "lblItemAmount"
        Me.lblItemAmount.Size = New System.Drawing.Size(131, 22)
        Me.lblItemAmount.TabIndex = 10
        Me.lblItemAmount.Text = "AMOUNT"
        Me.lblItemAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemName
        '
        Me.lblItemName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemName.BackColor = System.Drawing.Color.Transparent
        Me.lblItemName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemName.Location = New System.Drawing.Point(137, 3)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(143, 22)
        Me.lblItemName.TabIndex = 9
        Me.lblItemName.Text = "NAME"
        Me.lblItemName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRate
        '
        Me.lblRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRate.BackColor = System.Drawing.Color.Transparent
        Me.lblRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRate.Location = New System.Drawing.Point(396, 3)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(97, 22)
        Me.lblRate.TabIndex = 6
        Me.lblRate.Text = "RATE"
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemQty
        '
        Me.lblItemQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemQty.BackColor = System.Drawing.Color.Transparent
        Me.lblItemQty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemQty.Location = New System.Drawing.Point(273, 3)
        Me.lblItemQty.Name = "lblItemQty"
        Me.lblItemQty.Size = New System.Drawing.Size(97, 22)
        Me.lblItemQty.TabIndex = 6
        Me.lblItemQty.Text = "QTY."
        Me.lblItemQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemDis2
        '
        Me.lblItemDis2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemDis2.BackColor = System.Drawing.Color.Transparent
        Me.lblItemDis2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemDis2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemDis2.Location = New System.Drawing.Point(682, 3)
        Me.lblItemDis2.Name = "lblItemDis2"
        Me.lblItemDis2.Size = New System.Drawing.Size(80, 22)
        Me.lblItemDis2.TabIndex = 8
        Me.lblItemDis2.Text = "DIS2%"
        Me.lblItemDis2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemSno
        '
        Me.lblItemSno.BackColor = System.Drawing.Color.Transparent
        Me.lblItemSno.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemSno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemSno.Location = New System.Drawing.Point(7, 3)
        Me.lblItemSno.Name = "lblItemSno"
        Me.lblItemSno.Size = New System.Drawing.Size(54, 22)
        Me.lblItemSno.TabIndex = 4
        Me.lblItemSno.Text = "NO."
        Me.lblItemSno.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemDis1
        '
        Me.lblItemDis1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemDis1.BackColor = System.Drawing.Color.Transparent
        Me.lblItemDis1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemDis1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemDis1.Location = New System.Drawing.Point(602, 3)
        Me.lblItemDis1.Name = "lblItemDis1"
        Me.lblItemDis1.Size = New System.Drawing.Size(80, 22)
        Me.lblItemDis1.TabIndex = 7
        Me.lblItemDis1.Text = "DIS1%"
        Me.lblItemDis1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemCount
        '
        Me.lblItemCount.BackColor = System.Drawing.Color.Transparent
        Me.lblItemCount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemCount.Location = New System.Drawing.Point(61, 3)
        Me.lblItemCount.Name = "lblItemCount"
        Me.lblItemCount.Size = New System.Drawing.Size(76, 22)
        Me.lblItemCount.TabIndex = 5
        Me.lblItemCount.Text = "COUNT"
        Me.lblItemCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DGV_item
        '
        Me.DGV_item.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_item.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_item.Location = New System.Drawing.Point(4, 32)
        Me.DGV_item.Name = "DGV_item"
        Me.DGV_item.Size = New System.Drawing.Size(982, 175)
        Me.DGV_item.TabIndex = 0
        '
        'tpCompany
        '
        Me.tpCompany.Controls.Add(Me.panelHeadComp)
        Me.tpCompany.Controls.Add(Me.DGV_comp)
        Me.tpCompany.Location = New System.Drawing.Point(4, 25)
        Me.tpCompany.Name = "tpCompany"
        Me.tpCompany.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCompany.Size = New System.Drawing.Size(990, 212)
        Me.tpCompany.TabIndex = 1
        Me.tpCompany.Text = "COMAPNY"
        Me.tpCompany.UseVisualStyleBackColor = True
        '
        'panelHeadComp
        '
        Me.panelHeadComp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeadComp.Controls.Add(Me.lblCompQtyConv)
        Me.panelHeadComp.Controls.Add(Me.lblCompVdis2)
        Me.panelHeadComp.Controls.Add(Me.lblCompVdis1)
        Me.panelHeadComp.Controls.Add(Me.lblCompAmount)
        Me.panelHeadComp.Controls.Add(Me.lblCompName)
        Me.panelHeadComp.Controls.Add(Me.lblCompQty)
        Me.panelHeadComp.Controls.Add(Me.lblCompDis2)
        Me.panelHeadComp.Controls.Add(Me.lblCompSno)
        Me.panelHeadComp.Controls.Add(Me.lblCompDis1)
        Me.panelHeadComp.Controls.Add(Me.lblCompCount)
        Me.panelHeadComp.Location = New System.Drawing.Point(-2, -2)
        Me.panelHeadComp.Name = "panelHeadComp"
        Me.panelHeadComp.Size = New System.Drawing.Size(992, 27)
        Me.panelHeadComp.TabIndex = 12
        '
        'lblCompQtyConv
        '
        Me.lblCompQtyConv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCompQtyConv.BackColor = System.Drawing.Color.Transparent
        Me.lblCompQtyConv.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompQtyConv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCompQtyConv.Location = New System.Drawing.Point(273, 3)
        Me.lblCompQtyConv.Name = "lblCompQtyConv"
        Me.lblCompQtyConv.Size = New System.Drawing.Size(97, 22)
        Me.lblCompQtyConv.TabIndex = 16
        Me.lblCompQtyConv.Text = "QTY."
        Me.lblCompQtyConv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompVdis2
        '
        Me.lblCompVdis2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCompVdis2.BackColor = System.Drawing.Color.Transparent
        Me.lblCompVdis2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompVdis2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCompVdis2.Location = New System.Drawing.Point(886, 4)
        Me.lblCompVdis2.Name = "lblCompVdis2"
        Me.lblCompVdis2.Size = New System.Drawing.Size(110, 20)
        Me.lblCompVdis2.TabIndex = 14
        Me.lblCompVdis2.Text = "VDIS2"
        Me.lblCompVdis2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompVdis1
        '
        Me.lblCompVdis1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCompVdis1.BackColor = System.Drawing.Color.Transparent
        Me.lblCompVdis1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompVdis1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCompVdis1.Location = New System.Drawing.Point(776, 4)
        Me.lblCompVdis1.Name = "lblCompVdis1"
        Me.lblCompVdis1.Size = New System.Drawing.Size(110, 20)
        Me.lblCompVdis1.TabIndex = 13
        Me.lblCompVdis1.Text = "VDIS1"
        Me.lblCompVdis1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompAmount
        '
        Me.lblCompAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblCompAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCompAmount.Location = New System.Drawing.Point(456, 3)
        Me.lblCompAmount.Name = "lblCompAmount"
        Me.lblCompAmount.Size = New System.Drawing.Size(160, 22)
        Me.lblCompAmount.TabIndex = 10
        Me.lblCompAmount.Text = "AMOUNT"
        Me.lblCompAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompName
        '
        Me.lblCompName.BackColor = System.Drawing.Color.Transparent
        Me.lblCompName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCompName.Location = New System.Drawing.Point(155, 3)
        Me.lblCompName.Name = "lblCompName"
        Me.lblCompName.Size = New System.Drawing.Size(189, 22)
        Me.lblCompName.TabIndex = 9
        Me.lblCompName.Text = "NAME"
        Me.lblCompName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCompQty
        '
        Me.lblCompQty.BackColor = System.Drawing.Color.Transparent
        Me.lblCompQty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCompQty.Location = New System.Drawing.Point(344, 3)
        Me.lblCompQty.Name = "lblCompQty"
        Me.lblCompQty.Size = New System.Drawing.Size(112, 22)
        Me.lblCompQty.TabIndex = 6
        Me.lblCompQty.Text = "QTY."
        Me.lblCompQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompDis2
        '
        Me.lblCompDis2.BackColor = System.Drawing.Color.Transparent
        Me.lblCompDis2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompDis2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCompDis2.Location = New System.Drawing.Point(696, 4)
        Me.lblCompDis2.Name = "lblCompDis2"
        Me.lblCompDis2.Size = New System.Drawing.Size(80, 20)
        Me.lblCompDis2.TabIndex = 8
        Me.lblCompDis2.Text = "DIS2%"
        Me.lblCompDis2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompSno
        '
        Me.lblCompSno.BackColor = System.Drawing.Color.Transparent
        Me.lblCompSno.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompSno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCompSno.Location = New System.Drawing.Point(13, 3)
        Me.lblCompSno.Name = "lblCompSno"
        Me.lblCompSno.Size = New System.Drawing.Size(54, 22)
        Me.lblCompSno.TabIndex = 4
        Me.lblCompSno.Text = "NO."
        Me.lblCompSno.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompDis1
        '
        Me.lblCompDis1.BackColor = System.Drawing.Color.Transparent
        Me.lblCompDis1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompDis1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCompDis1.Location = New System.Drawing.Point(616, 4)
        Me.lblCompDis1.Name = "lblCompDis1"
        Me.lblCompDis1.Size = New System.Drawing.Size(80, 20)
        Me.lblCompDis1.TabIndex = 7
        Me.lblCompDis1.Text = "DIS1%"
        Me.lblCompDis1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompCount
        '
        Me.lblCompCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCompCount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCompCount.Location = New System.Drawing.Point(67, 3)
        Me.lblCompCount.Name = "lblCompCount"
        Me.lblCompCount.Size = New System.Drawing.Size(88, 22)
        Me.lblCompCount.TabIndex = 5
        Me.lblCompCount.Text = "COUNT"
        Me.lblCompCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DGV_comp
        '
        Me.DGV_comp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_comp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_comp.Location = New System.Drawing.Point(7, 32)
        Me.DGV_comp.Name = "DGV_comp"
        Me.DGV_comp.Size = New System.Drawing.Size(977, 175)
        Me.DGV_comp.TabIndex = 1
        '
        'tpTax
        '
        Me.tpTax.Controls.Add(Me.panelHeadTax)
        Me.tpTax.Controls.Add(Me.DGV_tax)
        Me.tpTax.Location = New System.Drawing.Point(4, 25)
        Me.tpTax.Name = "tpTax"
        Me.tpTax.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTax.Size = New System.Drawing.Size(990, 212)
        Me.tpTax.TabIndex = 2
        Me.tpTax.Text = "TAX DETAIL"
        Me.tpTax.UseVisualStyleBackColor = True
        '
        'panelHeadTax
        '
        Me.panelHeadTax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeadTax.Controls.Add(Me.lblTaxQtyConv)
        Me.panelHeadTax.Controls.Add(Me.lblTaxVdis2)
        Me.panelHeadTax.Controls.Add(Me.lblTaxVdis1)
        Me.panelHeadTax.Controls.Add(Me.lblTaxDis2)
        Me.panelHeadTax.Controls.Add(Me.lblTaxDis1)
        Me.panelHeadTax.Controls.Add(Me.lblTaxQty)
        Me.panelHeadTax.Controls.Add(Me.lblTaxType)
        Me.panelHeadTax.Controls.Add(Me.lblTaxTax)
        Me.panelHeadTax.Controls.Add(Me.lblTAxTaxAmo)
        Me.panelHeadTax.Controls.Add(Me.lblTaxSno)
        Me.panelHeadTax.Controls.Add(Me.lblTaxAmount)
        Me.panelHeadTax.Controls.Add(Me.lblTaxCount)
        Me.panelHeadTax.Location = New System.Drawing.Point(-2, -1)
        Me.panelHeadTax.Name = "panelHeadTax"
        Me.panelHeadTax.Size = New System.Drawing.Size(992, 27)
        Me.panelHeadTax.TabIndex = 12
        '
        'lblTaxQtyConv
        '
        Me.lblTaxQtyConv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTaxQtyConv.BackColor = System.Drawing.Color.Transparent
        Me.lblTaxQtyConv.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxQtyConv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTaxQtyConv.Location = New System.Drawing.Point(252, 3)
        Me.lblTaxQtyConv.Name = "lblTaxQtyConv"
        Me.lblTaxQtyConv.Size = New System.Drawing.Size(97, 22)
        Me.lblTaxQtyConv.TabIndex = 16
        Me.lblTaxQtyConv.Text = "QTY."
        Me.lblTaxQtyConv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxVdis2
        '
        Me.lblTaxVdis2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTaxVdis2.BackColor = System.Drawing.Color.Transparent
        Me.lblTaxVdis2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxVdis2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTaxVdis2.Location = New System.Drawing.Point(867, 4)
        Me.lblTaxVdis2.Name = "lblTaxVdis2"
        Me.lblTaxVdis2.Size = New System.Drawing.Size(110, 20)
        Me.lblTaxVdis2.TabIndex = 12
        Me.lblTaxVdis2.Text = "VDIS2"
        Me.lblTaxVdis2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxVdis1
        '
        Me.lblTaxVdis1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTaxVdis1.BackColor = System.Drawing.Color.Transparent
        Me.lblTaxVdis1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxVdis1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTaxVdis1.Location = New System.Drawing.Point(757, 4)
        Me.lblTaxVdis1.Name = "lblTaxVdis1"
        Me.lblTaxVdis1.Size = New System.Drawing.Size(110, 20)
        Me.lblTaxVdis1.TabIndex = 11
        Me.lblTaxVdis1.Text = "VDIS1"
        Me.lblTaxVdis1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxDis2
        '
        Me.lblTaxDis2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTaxDis2.BackColor = System.Drawing.Color.Transparent
        Me.lblTaxDis2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxDis2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTaxDis2.Location = New System.Drawing.Point(677, 4)
        Me.lblTaxDis2.Name = "lblTaxDis2"
        Me.lblTaxDis2.Size = New System.Drawing.Size(80, 20)
        Me.lblTaxDis2.TabIndex = 12
        Me.lblTaxDis2.Text = "DIS2%"
        Me.lblTaxDis2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxDis1
        '
        Me.lblTaxDis1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTaxDis1.BackColor = System.Drawing.Color.Transparent
        Me.lblTaxDis1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxDis1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTaxDis1.Location = New System.Drawing.Point(597, 4)
        Me.lblTaxDis1.Name = "lblTaxDis1"
        Me.lblTaxDis1.Size = New System.Drawing.Size(80, 20)
        Me.lblTaxDis1.TabIndex = 11
        Me.lblTaxDis1.Text = "DIS1%"
        Me.lblTaxDis1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxQty
        '
        Me.lblTaxQty.BackColor = System.Drawing.Color.Transparent
        Me.lblTaxQty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTaxQty.Location = New System.Drawing.Point(287, 3)
        Me.lblTaxQty.Name = "lblTaxQty"
        Me.lblTaxQty.Size = New System.Drawing.Size(89, 22)
        Me.lblTaxQty.TabIndex = 10
        Me.lblTaxQty.Text = "QTY."
        Me.lblTaxQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxType
        '
        Me.lblTaxType.BackColor = System.Drawing.Color.Transparent
        Me.lblTaxType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTaxType.Location = New System.Drawing.Point(120, 3)
        Me.lblTaxType.Name = "lblTaxType"
        Me.lblTaxType.Size = New System.Drawing.Size(99, 22)
        Me.lblTaxType.TabIndex = 9
        Me.lblTaxType.Text = "TAX TYPE"
        Me.lblTaxType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTaxTax
        '
        Me.lblTaxTax.BackColor = System.Drawing.Color.Transparent
        Me.lblTaxTax.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxTax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTaxTax.Location = New System.Drawing.Point(219, 3)
        Me.lblTaxTax.Name = "lblTaxTax"
        Me.lblTaxTax.Size = New System.Drawing.Size(68, 22)
        Me.lblTaxTax.TabIndex = 6
        Me.lblTaxTax.Text = "TAX%"
        Me.lblTaxTax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTAxTaxAmo
        '
        Me.lblTAxTaxAmo.BackColor = System.Drawing.Color.Transparent
        Me.lblTAxTaxAmo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTAxTaxAmo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTAxTaxAmo.Location = New System.Drawing.Point(503, 3)
        Me.lblTAxTaxAmo.Name = "lblTAxTaxAmo"
        Me.lblTAxTaxAmo.Size = New System.Drawing.Size(94, 22)
        Me.lblTAxTaxAmo.TabIndex = 8
        Me.lblTAxTaxAmo.Text = "TAX"
        Me.lblTAxTaxAmo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxSno
        '
        Me.lblTaxSno.BackColor = System.Drawing.Color.Transparent
        Me.lblTaxSno.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxSno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTaxSno.Location = New System.Drawing.Point(9, 3)
        Me.lblTaxSno.Name = "lblTaxSno"
        Me.lblTaxSno.Size = New System.Drawing.Size(46, 22)
        Me.lblTaxSno.TabIndex = 4
        Me.lblTaxSno.Text = "NO."
        Me.lblTaxSno.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxAmount
        '
        Me.lblTaxAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblTaxAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTaxAmount.Location = New System.Drawing.Point(376, 3)
        Me.lblTaxAmount.Name = "lblTaxAmount"
        Me.lblTaxAmount.Size = New System.Drawing.Size(127, 22)
        Me.lblTaxAmount.TabIndex = 7
        Me.lblTaxAmount.Text = "AMOUNT"
        Me.lblTaxAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxCount
        '
        Me.lblTaxCount.BackColor = System.Drawing.Color.Transparent
        Me.lblTaxCount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTaxCount.Location = New System.Drawing.Point(55, 3)
        Me.lblTaxCount.Name = "lblTaxCount"
        Me.lblTaxCount.Size = New System.Drawing.Size(65, 22)
        Me.lblTaxCount.TabIndex = 5
        Me.lblTaxCount.Text = "COUNT"
        Me.lblTaxCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DGV_tax
        '
        Me.DGV_tax.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_tax.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_tax.Location = New System.Drawing.Point(7, 31)
        Me.DGV_tax.Name = "DGV_tax"
        Me.DGV_tax.Size = New System.Drawing.Size(977, 175)
        Me.DGV_tax.TabIndex = 2
        '
        'panelSearch
        '
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Controls.Add(Me.Label6)
        Me.panelSearch.Controls.Add(Me.Label4)
        Me.panelSearch.Location = New System.Drawing.Point(13, 329)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(956, 28)
        Me.panelSearch.TabIndex = 35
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
        Me.Label6.Size = New System.Drawing.Size(25, 19)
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
        'txtDis1
        '
        Me.txtDis1.BackColor = System.Drawing.Color.Blue
        Me.txtDis1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDis1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDis1.ForeColor = System.Drawing.Color.White
        Me.txtDis1.Location = New System.Drawing.Point(521, 395)
        Me.txtDis1.Name = "txtDis1"
        Me.txtDis1.Size = New System.Drawing.Size(100, 24)
        Me.txtDis1.TabIndex = 36
        Me.txtDis1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDis2
        '
        Me.txtDis2.BackColor = System.Drawing.Color.Blue
        Me.txtDis2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDis2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDis2.ForeColor = System.Drawing.Color.White
        Me.txtDis2.Location = New System.Drawing.Point(651, 395)
        Me.txtDis2.Name = "txtDis2"
        Me.txtDis2.Size = New System.Drawing.Size(100, 24)
        Me.txtDis2.TabIndex = 36
        Me.txtDis2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.btnQuit)
        Me.panelSave.Controls.Add(Me.Label15)
        Me.panelSave.Controls.Add(Me.btnNo)
        Me.panelSave.Controls.Add(Me.btnYes)
        Me.panelSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSave.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSave.Location = New System.Drawing.Point(109, 386)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSave.Size = New System.Drawing.Size(260, 103)
        Me.panelSave.TabIndex = 37
        '
        'btnQuit
        '
        Me.btnQuit.BackColor = System.Drawing.SystemColors.Control
        Me.btnQuit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnQuit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.ForeColor = System.Drawing.Color.Navy
        Me.btnQuit.Location = New System.Drawing.Point(174, 52)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnQuit.Size = New System.Drawing.Size(70, 33)
        Me.btnQuit.TabIndex = 2
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Blue
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label15.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(258, 33)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "SAVE"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnNo
        '
        Me.btnNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNo.ForeColor = System.Drawing.Color.Navy
        Me.btnNo.Location = New System.Drawing.Point(94, 52)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNo.Size = New System.Drawing.Size(70, 33)
        Me.btnNo.TabIndex = 1
        Me.btnNo.Text = "&No"
        Me.btnNo.UseVisualStyleBackColor = False
        '
        'btnYes
        '
        Me.btnYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnYes.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnYes.ForeColor = System.Drawing.Color.Navy
        Me.btnYes.Location = New System.Drawing.Point(14, 52)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnYes.Size = New System.Drawing.Size(70, 33)
        Me.btnYes.TabIndex = 0
        Me.btnYes.Text = "&Yes"
        Me.btnYes.UseVisualStyleBackColor = False
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.panelShadow.Location = New System.Drawing.Point(122, 400)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(267, 105)
        Me.panelShadow.TabIndex = 38
        '
        'panelVolumeDis
        '
        Me.panelVolumeDis.BackColor = System.Drawing.Color.MistyRose
        Me.panelVolumeDis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelVolumeDis.Controls.Add(Me.lblVDis2Hed)
        Me.panelVolumeDis.Controls.Add(Me.lblVDis1Hed)
        Me.panelVolumeDis.Controls.Add(Me.Label52)
        Me.panelVolumeDis.Location = New System.Drawing.Point(224, 204)
        Me.panelVolumeDis.Name = "panelVolumeDis"
        Me.panelVolumeDis.Size = New System.Drawing.Size(535, 124)
        Me.panelVolumeDis.TabIndex = 95
        '
        'lblVDis2Hed
        '
        Me.lblVDis2Hed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVDis2Hed.Location = New System.Drawing.Point(17, 75)
        Me.lblVDis2Hed.Name = "lblVDis2Hed"
        Me.lblVDis2Hed.Size = New System.Drawing.Size(292, 20)
        Me.lblVDis2Hed.TabIndex = 2
        Me.lblVDis2Hed.Text = "Volume Disc.2 [Lumsum  ]:"
        Me.lblVDis2Hed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVDis1Hed
        '
        Me.lblVDis1Hed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVDis1Hed.Location = New System.Drawing.Point(17, 42)
        Me.lblVDis1Hed.Name = "lblVDis1Hed"
        Me.lblVDis1Hed.Size = New System.Drawing.Size(292, 20)
        Me.lblVDis1Hed.TabIndex = 1
        Me.lblVDis1Hed.Text = "Volume Disc.1 [Lumsum  ]:"
        Me.lblVDis1Hed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.Navy
        Me.Label52.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label52.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.White
        Me.Label52.Location = New System.Drawing.Point(0, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(533, 24)
        Me.Label52.TabIndex = 0
        Me.Label52.Text = "VOLUME DISCOUNT"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtVDis2
        '
        Me.txtVDis2.BackColor = System.Drawing.Color.Blue
        Me.txtVDis2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVDis2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVDis2.ForeColor = System.Drawing.Color.White
        Me.txtVDis2.Location = New System.Drawing.Point(884, 395)
        Me.txtVDis2.Name = "txtVDis2"
        Me.txtVDis2.Size = New System.Drawing.Size(92, 24)
        Me.txtVDis2.TabIndex = 8
        Me.txtVDis2.Text = "0.00"
        Me.txtVDis2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtVTDis2
        '
        Me.txtVTDis2.BackColor = System.Drawing.Color.Blue
        Me.txtVTDis2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVTDis2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVTDis2.ForeColor = System.Drawing.Color.White
        Me.txtVTDis2.Location = New System.Drawing.Point(982, 395)
        Me.txtVTDis2.Name = "txtVTDis2"
        Me.txtVTDis2.ReadOnly = True
        Me.txtVTDis2.Size = New System.Drawing.Size(18, 24)
        Me.txtVTDis2.TabIndex = 4
        Me.txtVTDis2.Text = "U"
        '
        'txtVTDis1
        '
        Me.txtVTDis1.BackColor = System.Drawing.Color.Blue
        Me.txtVTDis1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVTDis1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVTDis1.ForeColor = System.Drawing.Color.White
        Me.txtVTDis1.Location = New System.Drawing.Point(862, 395)
        Me.txtVTDis1.Name = "txtVTDis1"
        Me.txtVTDis1.ReadOnly = True
        Me.txtVTDis1.Size = New System.Drawing.Size(18, 24)
        Me.txtVTDis1.TabIndex = 4
        Me.txtVTDis1.Text = "L"
        '
        'txtVDis1
        '
        Me.txtVDis1.BackColor = System.Drawing.Color.Blue
        Me.txtVDis1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVDis1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVDis1.ForeColor = System.Drawing.Color.White
        Me.txtVDis1.Location = New System.Drawing.Point(768, 395)
        Me.txtVDis1.Name = "txtVDis1"
        Me.txtVDis1.Size = New System.Drawing.Size(92, 24)
        Me.txtVDis1.TabIndex = 4
        Me.txtVDis1.Text = "0.00"
        Me.txtVDis1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRate
        '
        Me.txtRate.BackColor = System.Drawing.Color.Blue
        Me.txtRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRate.ForeColor = System.Drawing.Color.White
        Me.txtRate.Location = New System.Drawing.Point(415, 396)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(100, 24)
        Me.txtRate.TabIndex = 36
        Me.txtRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TransactionSummeryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1050, 532)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtVTDis2)
        Me.Controls.Add(Me.txtVDis2)
        Me.Controls.Add(Me.txtVTDis1)
        Me.Controls.Add(Me.panelVolumeDis)
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.txtVDis1)
        Me.Controls.Add(Me.txtDis2)
        Me.Controls.Add(Me.txtRate)
        Me.Controls.Add(Me.txtDis1)
        Me.Controls.Add(Me.panelSearch)
        Me.Controls.Add(Me.panelMain)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "TransactionSummeryForm"
        Me.panelMain.ResumeLayout(False)
        Me.tabControl1.ResumeLayout(False)
        Me.tpItemDis.ResumeLayout(False)
        Me.panelHeadItem.ResumeLayout(False)
        CType(Me.DGV_item, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCompany.ResumeLayout(False)
        Me.panelHeadComp.ResumeLayout(False)
        CType(Me.DGV_comp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTax.ResumeLayout(False)
        Me.panelHeadTax.ResumeLayout(False)
        CType(Me.DGV_tax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSearch.ResumeLayout(False)
        Me.panelSave.ResumeLayout(False)
        Me.panelVolumeDis.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
