Partial Class ItemOpeningBalanceForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.panelName = New System.Windows.Forms.Panel()
        Me.txtBalOnly = New System.Windows.Forms.TextBox()
        Me.txtGroupWise = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.panelPrint = New System.Windows.Forms.Panel()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.lblHedPrint = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pbPdf = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbExcel = New System.Windows.Forms.PictureBox()
        Me.lblNameHed = New System.Windows.Forms.Label()
        Me.panelPacking = New System.Windows.Forms.Panel()
        Me.panelStock = New System.Windows.Forms.Panel()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblUnitHed = New System.Windows.Forms.Label()
        Me.lblStockHed = New System.Windows.Forms.Label()
        Me.lblPackingHed = New System.Windows.Forms.Label()
        Me.lblCodeHed = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblStore = New System.Windows.Forms.Label()
        Me.panelDetail3 = New System.Windows.Forms.Panel()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.lblCategary = New System.Windows.Forms.Label()
        Me.lblGroupName = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblBarcode = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.panelDetail1 = New System.Windows.Forms.Panel()
        Me.lblConv = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblSaleInEx = New System.Windows.Forms.Label()
        Me.lblSaleTax = New System.Windows.Forms.Label()
        Me.lblSaleType = New System.Windows.Forms.Label()
        Me.lblRateB = New System.Windows.Forms.Label()
        Me.lblMRP = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.panelDetail2 = New System.Windows.Forms.Panel()
        Me.lblPurInEx = New System.Windows.Forms.Label()
        Me.lblPurTax = New System.Windows.Forms.Label()
        Me.lblPurType = New System.Windows.Forms.Label()
        Me.lblPCost = New System.Windows.Forms.Label()
        Me.lblPRate = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.panelChoice = New System.Windows.Forms.Panel()
        Me.btnBatchDetail = New System.Windows.Forms.Button()
        Me.btnRegister = New System.Windows.Forms.Button()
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
        Me.txtStock = New System.Windows.Forms.TextBox()
        Me.PanelBarcode = New System.Windows.Forms.Panel()
        Me.TxtBarcode = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.panelPrint.SuspendLayout()
        CType(Me.pbPdf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelDetail3.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelDetail1.SuspendLayout()
        Me.panelSearch.SuspendLayout()
        Me.panelDetail2.SuspendLayout()
        Me.panelChoice.SuspendLayout()
        Me.panelSelectPeriod.SuspendLayout()
        Me.PanelBarcode.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelName
        '
        Me.panelName.BackColor = System.Drawing.Color.Black
        Me.panelName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelName.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelName.Location = New System.Drawing.Point(367, 74)
        Me.panelName.Name = "panelName"
        Me.panelName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelName.Size = New System.Drawing.Size(1, 441)
        Me.panelName.TabIndex = 41
        Me.panelName.Text = "Frame5"
        '
        'txtBalOnly
        '
        Me.txtBalOnly.AcceptsReturn = True
        Me.txtBalOnly.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBalOnly.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBalOnly.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBalOnly.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBalOnly.ForeColor = System.Drawing.Color.Blue
        Me.txtBalOnly.Location = New System.Drawing.Point(240, 56)
        Me.txtBalOnly.MaxLength = 0
        Me.txtBalOnly.Name = "txtBalOnly"
        Me.txtBalOnly.ReadOnly = True
        Me.txtBalOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBalOnly.Size = New System.Drawing.Size(94, 24)
        Me.txtBalOnly.TabIndex = 12
        Me.txtBalOnly.Text = "Yes"
        '
        'txtGroupWise
        '
        Me.txtGroupWise.AcceptsReturn = True
        Me.txtGroupWise.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtGroupWise.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGroupWise.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGroupWise.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroupWise.ForeColor = System.Drawing.Color.Blue
        Me.txtGroupWise.Location = New System.Drawing.Point(240, 32)
        Me.txtGroupWise.MaxLength = 0
        Me.txtGroupWise.Name = "txtGroupWise"
        Me.txtGroupWise.ReadOnly = True
        Me.txtGroupWise.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGroupWise.Size = New System.Drawing.Size(94, 24)
        Me.txtGroupWise.TabIndex = 0
        Me.txtGroupWise.Text = "Yes"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(22, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(218, 25)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Balance Only   :"
        '
        'panelPrint
        '
        Me.panelPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrint.Controls.Add(Me.txtBalOnly)
        Me.panelPrint.Controls.Add(Me.txtGroupWise)
        Me.panelPrint.Controls.Add(Me.Label4)
        Me.panelPrint.Controls.Add(Me.btnQuit)
        Me.panelPrint.Controls.Add(Me.btnPrint)
        Me.panelPrint.Controls.Add(Me.btnView)
        Me.panelPrint.Controls.Add(Me.lblHedPrint)
        Me.panelPrint.Controls.Add(Me.Label2)
        Me.panelPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelPrint.Location = New System.Drawing.Point(200, 98)
        Me.panelPrint.Name = "panelPrint"
        Me.panelPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrint.Size = New System.Drawing.Size(480, 130)
        Me.panelPrint.TabIndex = 44
        Me.panelPrint.Text = "Frame8"
        '
        'btnQuit
        '
        Me.btnQuit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.Location = New System.Drawing.Point(316, 91)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(107, 28)
        Me.btnQuit.TabIndex = 4
        Me.btnQuit.Text = "Quit"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(187, 91)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(107, 28)
        Me.btnPrint.TabIndex = 3
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnView
        '
        Me.btnView.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.Location = New System.Drawing.Point(58, 91)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(107, 28)
        Me.btnView.TabIndex = 2
        Me.btnView.Text = "Preview"
        Me.btnView.UseVisualStyleBackColor = True
        '
        'lblHedPrint
        '
        Me.lblHedPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblHedPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedPrint.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHedPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedPrint.ForeColor = System.Drawing.Color.Cyan
        Me.lblHedPrint.Location = New System.Drawing.Point(0, 0)
        Me.lblHedPrint.Name = "lblHedPrint"
        Me.lblHedPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedPrint.Size = New System.Drawing.Size(478, 22)
        Me.lblHedPrint.TabIndex = 11
        Me.lblHedPrint.Text = "Print Options"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(22, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(218, 25)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Group Wise     :"
        '
        'pbPdf
        '
        Me.pbPdf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPdf.Image = My.Resources.Resources.SC_Reader
        Me.pbPdf.Location = New System.Drawing.Point(893, 6)
        Me.pbPdf.Name = "pbPdf"
        Me.pbPdf.Size = New System.Drawing.Size(32, 29)
        Me.pbPdf.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPdf.TabIndex = 55
        Me.pbPdf.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPrint.Image = My.Resources.Resources.print_icon
        Me.pbPrint.Location = New System.Drawing.Point(974, 6)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(36, 29)
        Me.pbPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPrint.TabIndex = 54
        Me.pbPrint.TabStop = False
        '
        'pbExcel
        '
        Me.pbExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbExcel.Image = My.Resources.Resources.excel_icon
        Me.pbExcel.Location = New System.Drawing.Point(933, 6)
        Me.pbExcel.Name = "pbExcel"
        Me.pbExcel.Size = New System.Drawing.Size(35, 29)
        Me.pbExcel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbExcel.TabIndex = 53
        Me.pbExcel.TabStop = False
        '
        'lblNameHed
        '
        Me.lblNameHed.BackColor = System.Drawing.Color.Transparent
        Me.lblNameHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNameHed.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNameHed.Location = New System.Drawing.Point(199, 8)
        Me.lblNameHed.Name = "lblNameHed"
        Me.lblNameHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNameHed.Size = New System.Drawing.Size(248, 25)
        Me.lblNameHed.TabIndex = 2
        Me.lblNameHed.Text = "DESCRIPTION"
        '
        'panelPacking
        '
        Me.panelPacking.BackColor = System.Drawing.Color.Black
        Me.panelPacking.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPacking.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPacking.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPacking.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelPacking.Location = New System.Drawing.Point(574, 66)
        Me.panelPacking.Name = "panelPacking"
        Me.panelPacking.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPacking.Size = New System.Drawing.Size(1, 441)
        Me.panelPacking.TabIndex = 37
        Me.panelPacking.Text = "Frame5"
        '
        'panelStock
        '
        Me.panelStock.BackColor = System.Drawing.SystemColors.Window
        Me.panelStock.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelStock.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelStock.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelStock.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelStock.Location = New System.Drawing.Point(798, 66)
        Me.panelStock.Name = "panelStock"
        Me.panelStock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelStock.Size = New System.Drawing.Size(1, 442)
        Me.panelStock.TabIndex = 36
        Me.panelStock.Text = "Frame5"
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblUnitHed)
        Me.panelHeader.Controls.Add(Me.lblStockHed)
        Me.panelHeader.Controls.Add(Me.lblPackingHed)
        Me.panelHeader.Controls.Add(Me.lblNameHed)
        Me.panelHeader.Controls.Add(Me.lblCodeHed)
        Me.panelHeader.Location = New System.Drawing.Point(0, 30)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1016, 42)
        Me.panelHeader.TabIndex = 39
        '
        'lblUnitHed
        '
        Me.lblUnitHed.BackColor = System.Drawing.Color.Transparent
        Me.lblUnitHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitHed.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUnitHed.Location = New System.Drawing.Point(904, 8)
        Me.lblUnitHed.Name = "lblUnitHed"
        Me.lblUnitHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitHed.Size = New System.Drawing.Size(107, 25)
        Me.lblUnitHed.TabIndex = 6
        Me.lblUnitHed.Text = "UNIT"
        Me.lblUnitHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStockHed
        '
        Me.lblStockHed.BackColor = System.Drawing.Color.Transparent
        Me.lblStockHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStockHed.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStockHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStockHed.Location = New System.Drawing.Point(649, 8)
        Me.lblStockHed.Name = "lblStockHed"
        Me.lblStockHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStockHed.Size = New System.Drawing.Size(228, 25)
        Me.lblStockHed.TabIndex = 4
        Me.lblStockHed.Text = "STOCK"
        Me.lblStockHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPackingHed
        '
        Me.lblPackingHed.BackColor = System.Drawing.Color.Transparent
        Me.lblPackingHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPackingHed.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPackingHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPackingHed.Location = New System.Drawing.Point(497, 8)
        Me.lblPackingHed.Name = "lblPackingHed"
        Me.lblPackingHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPackingHed.Size = New System.Drawing.Size(159, 25)
        Me.lblPackingHed.TabIndex = 3
        Me.lblPackingHed.Text = "PACKING"
        Me.lblPackingHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCodeHed
        '
        Me.lblCodeHed.BackColor = System.Drawing.Color.Transparent
        Me.lblCodeHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCodeHed.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodeHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCodeHed.Location = New System.Drawing.Point(3, 8)
        Me.lblCodeHed.Name = "lblCodeHed"
        Me.lblCodeHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCodeHed.Size = New System.Drawing.Size(179, 25)
        Me.lblCodeHed.TabIndex = 1
        Me.lblCodeHed.Text = "CODE"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(1018, 31)
        Me.lblTitle.TabIndex = 33
        Me.lblTitle.Text = "OPENING STOCK"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(35, 81)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(838, 150)
        Me.DGV.TabIndex = 38
        '
        'lblStore
        '
        Me.lblStore.BackColor = System.Drawing.Color.Navy
        Me.lblStore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStore.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStore.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblStore.Location = New System.Drawing.Point(657, 0)
        Me.lblStore.Name = "lblStore"
        Me.lblStore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStore.Size = New System.Drawing.Size(461, 31)
        Me.lblStore.TabIndex = 45
        Me.lblStore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelDetail3
        '
        Me.panelDetail3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDetail3.Controls.Add(Me.lblCount)
        Me.panelDetail3.Controls.Add(Me.Image1)
        Me.panelDetail3.Controls.Add(Me.lblCategary)
        Me.panelDetail3.Controls.Add(Me.lblGroupName)
        Me.panelDetail3.Controls.Add(Me.Label10)
        Me.panelDetail3.Controls.Add(Me.lblBarcode)
        Me.panelDetail3.Controls.Add(Me.Label1)
        Me.panelDetail3.Controls.Add(Me.Label28)
        Me.panelDetail3.Location = New System.Drawing.Point(626, 417)
        Me.panelDetail3.Name = "panelDetail3"
        Me.panelDetail3.Size = New System.Drawing.Size(392, 157)
        Me.panelDetail3.TabIndex = 59
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.Maroon
        Me.lblCount.Location = New System.Drawing.Point(309, 134)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCount.Size = New System.Drawing.Size(78, 17)
        Me.lblCount.TabIndex = 48
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Image1
        '
        Me.Image1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Location = New System.Drawing.Point(282, 3)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(105, 113)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Image1.TabIndex = 43
        Me.Image1.TabStop = False
        '
        'lblCategary
        '
        Me.lblCategary.BackColor = System.Drawing.Color.Transparent
        Me.lblCategary.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCategary.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategary.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCategary.Location = New System.Drawing.Point(81, 36)
        Me.lblCategary.Name = "lblCategary"
        Me.lblCategary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCategary.Size = New System.Drawing.Size(200, 17)
        Me.lblCategary.TabIndex = 47
        '
        'lblGroupName
        '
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
        Me.Label10.Location = New System.Drawing.Point(5, 36)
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
        Me.lblBarcode.Location = New System.Drawing.Point(102, 132)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBarcode.Size = New System.Drawing.Size(209, 17)
        Me.lblBarcode.TabIndex = 45
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(5, 132)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(92, 17)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Barcode:"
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
        'panelDetail1
        '
        Me.panelDetail1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDetail1.Controls.Add(Me.lblConv)
        Me.panelDetail1.Controls.Add(Me.Label11)
        Me.panelDetail1.Controls.Add(Me.lblSaleInEx)
        Me.panelDetail1.Controls.Add(Me.lblSaleTax)
        Me.panelDetail1.Controls.Add(Me.lblSaleType)
        Me.panelDetail1.Controls.Add(Me.lblRateB)
        Me.panelDetail1.Controls.Add(Me.lblMRP)
        Me.panelDetail1.Controls.Add(Me.Label17)
        Me.panelDetail1.Controls.Add(Me.Label16)
        Me.panelDetail1.Controls.Add(Me.Label15)
        Me.panelDetail1.Controls.Add(Me.Label14)
        Me.panelDetail1.Controls.Add(Me.Label13)
        Me.panelDetail1.Location = New System.Drawing.Point(1, 417)
        Me.panelDetail1.Name = "panelDetail1"
        Me.panelDetail1.Size = New System.Drawing.Size(329, 157)
        Me.panelDetail1.TabIndex = 58
        '
        'lblConv
        '
        Me.lblConv.BackColor = System.Drawing.Color.Transparent
        Me.lblConv.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConv.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblConv.Location = New System.Drawing.Point(147, 134)
        Me.lblConv.Name = "lblConv"
        Me.lblConv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConv.Size = New System.Drawing.Size(153, 17)
        Me.lblConv.TabIndex = 29
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(21, 134)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(131, 17)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Conversion :"
        '
        'lblSaleInEx
        '
        Me.lblSaleInEx.BackColor = System.Drawing.Color.Transparent
        Me.lblSaleInEx.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSaleInEx.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleInEx.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSaleInEx.Location = New System.Drawing.Point(148, 108)
        Me.lblSaleInEx.Name = "lblSaleInEx"
        Me.lblSaleInEx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSaleInEx.Size = New System.Drawing.Size(153, 17)
        Me.lblSaleInEx.TabIndex = 27
        '
        'lblSaleTax
        '
        Me.lblSaleTax.BackColor = System.Drawing.Color.Transparent
        Me.lblSaleTax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSaleTax.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleTax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSaleTax.Location = New System.Drawing.Point(148, 82)
        Me.lblSaleTax.Name = "lblSaleTax"
        Me.lblSaleTax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSaleTax.Size = New System.Drawing.Size(153, 17)
        Me.lblSaleTax.TabIndex = 26
        Me.lblSaleTax.Text = "0.00"
        Me.lblSaleTax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSaleType
        '
        Me.lblSaleType.BackColor = System.Drawing.Color.Transparent
        Me.lblSaleType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSaleType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSaleType.Location = New System.Drawing.Point(148, 56)
        Me.lblSaleType.Name = "lblSaleType"
        Me.lblSaleType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSaleType.Size = New System.Drawing.Size(153, 17)
        Me.lblSaleType.TabIndex = 25
        '
        'lblRateB
        '
        Me.lblRateB.BackColor = System.Drawing.Color.Transparent
        Me.lblRateB.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRateB.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRateB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRateB.Location = New System.Drawing.Point(148, 30)
        Me.lblRateB.Name = "lblRateB"
        Me.lblRateB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRateB.Size = New System.Drawing.Size(153, 17)
        Me.lblRateB.TabIndex = 24
        Me.lblRateB.Text = "0.00"
        Me.lblRateB.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMRP
        '
        Me.lblMRP.BackColor = System.Drawing.Color.Transparent
        Me.lblMRP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMRP.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMRP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMRP.Location = New System.Drawing.Point(148, 4)
        Me.lblMRP.Name = "lblMRP"
        Me.lblMRP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMRP.Size = New System.Drawing.Size(153, 17)
        Me.lblMRP.TabIndex = 23
        Me.lblMRP.Text = "0.00"
        Me.lblMRP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(22, 108)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(131, 17)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "Sales In/Ex:"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(22, 82)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(131, 17)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "Sales VAT% :"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(22, 56)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(131, 17)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = "Sales Type :"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(22, 30)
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
        Me.Label13.Location = New System.Drawing.Point(22, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(131, 17)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "M.R.P.     :"
        '
        'panelSearch
        '
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Controls.Add(Me.Label6)
        Me.panelSearch.Controls.Add(Me.Label3)
        Me.panelSearch.Controls.Add(Me.pbExcel)
        Me.panelSearch.Controls.Add(Me.pbPdf)
        Me.panelSearch.Controls.Add(Me.pbPrint)
        Me.panelSearch.Location = New System.Drawing.Point(1, 376)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(1017, 42)
        Me.panelSearch.TabIndex = 56
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(149, 4)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(481, 19)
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
        Me.Label6.Location = New System.Drawing.Point(631, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(25, 19)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = ">"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(142, 19)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Find Name :<"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelDetail2
        '
        Me.panelDetail2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDetail2.Controls.Add(Me.lblPurInEx)
        Me.panelDetail2.Controls.Add(Me.lblPurTax)
        Me.panelDetail2.Controls.Add(Me.lblPurType)
        Me.panelDetail2.Controls.Add(Me.lblPCost)
        Me.panelDetail2.Controls.Add(Me.lblPRate)
        Me.panelDetail2.Controls.Add(Me.Label12)
        Me.panelDetail2.Controls.Add(Me.Label5)
        Me.panelDetail2.Controls.Add(Me.Label18)
        Me.panelDetail2.Controls.Add(Me.Label19)
        Me.panelDetail2.Controls.Add(Me.Label20)
        Me.panelDetail2.Location = New System.Drawing.Point(329, 417)
        Me.panelDetail2.Name = "panelDetail2"
        Me.panelDetail2.Size = New System.Drawing.Size(298, 157)
        Me.panelDetail2.TabIndex = 57
        '
        'lblPurInEx
        '
        Me.lblPurInEx.BackColor = System.Drawing.Color.Transparent
        Me.lblPurInEx.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPurInEx.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurInEx.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPurInEx.Location = New System.Drawing.Point(132, 133)
        Me.lblPurInEx.Name = "lblPurInEx"
        Me.lblPurInEx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPurInEx.Size = New System.Drawing.Size(153, 17)
        Me.lblPurInEx.TabIndex = 32
        '
        'lblPurTax
        '
        Me.lblPurTax.BackColor = System.Drawing.Color.Transparent
        Me.lblPurTax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPurTax.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurTax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPurTax.Location = New System.Drawing.Point(132, 101)
        Me.lblPurTax.Name = "lblPurTax"
        Me.lblPurTax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPurTax.Size = New System.Drawing.Size(153, 17)
        Me.lblPurTax.TabIndex = 31
        Me.lblPurTax.Text = "0.00"
        Me.lblPurTax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPurType
        '
        Me.lblPurType.BackColor = System.Drawing.Color.Transparent
        Me.lblPurType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPurType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPurType.Location = New System.Drawing.Point(132, 69)
        Me.lblPurType.Name = "lblPurType"
        Me.lblPurType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPurType.Size = New System.Drawing.Size(153, 17)
        Me.lblPurType.TabIndex = 30
        '
        'lblPCost
        '
        Me.lblPCost.BackColor = System.Drawing.Color.Transparent
        Me.lblPCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPCost.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPCost.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPCost.Location = New System.Drawing.Point(132, 37)
        Me.lblPCost.Name = "lblPCost"
        Me.lblPCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPCost.Size = New System.Drawing.Size(153, 17)
        Me.lblPCost.TabIndex = 29
        Me.lblPCost.Text = "0.00"
        Me.lblPCost.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPRate
        '
        Me.lblPRate.BackColor = System.Drawing.Color.Transparent
        Me.lblPRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPRate.Location = New System.Drawing.Point(132, 5)
        Me.lblPRate.Name = "lblPRate"
        Me.lblPRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPRate.Size = New System.Drawing.Size(153, 17)
        Me.lblPRate.TabIndex = 28
        Me.lblPRate.Text = "0.00"
        Me.lblPRate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(16, 133)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(118, 17)
        Me.Label12.TabIndex = 27
        Me.Label12.Text = "Pur. In/Ex:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(16, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(118, 17)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Pur. Rate :"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(16, 101)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(118, 17)
        Me.Label18.TabIndex = 25
        Me.Label18.Text = "Pur. VAT %:"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(16, 69)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(118, 17)
        Me.Label19.TabIndex = 24
        Me.Label19.Text = "Pur. Type :"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(16, 37)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(118, 17)
        Me.Label20.TabIndex = 23
        Me.Label20.Text = "Pur. Cost :"
        '
        'panelChoice
        '
        Me.panelChoice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelChoice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelChoice.Controls.Add(Me.btnBatchDetail)
        Me.panelChoice.Controls.Add(Me.btnRegister)
        Me.panelChoice.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelChoice.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelChoice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelChoice.Location = New System.Drawing.Point(247, 247)
        Me.panelChoice.Name = "panelChoice"
        Me.panelChoice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelChoice.Size = New System.Drawing.Size(525, 64)
        Me.panelChoice.TabIndex = 78
        '
        'btnBatchDetail
        '
        Me.btnBatchDetail.BackColor = System.Drawing.Color.White
        Me.btnBatchDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBatchDetail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBatchDetail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBatchDetail.Location = New System.Drawing.Point(273, 15)
        Me.btnBatchDetail.Name = "btnBatchDetail"
        Me.btnBatchDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBatchDetail.Size = New System.Drawing.Size(226, 33)
        Me.btnBatchDetail.TabIndex = 4
        Me.btnBatchDetail.Text = "BATCH DETAIL"
        Me.btnBatchDetail.UseVisualStyleBackColor = False
        '
        'btnRegister
        '
        Me.btnRegister.BackColor = System.Drawing.Color.White
        Me.btnRegister.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRegister.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRegister.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRegister.Location = New System.Drawing.Point(24, 15)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRegister.Size = New System.Drawing.Size(226, 33)
        Me.btnRegister.TabIndex = 3
        Me.btnRegister.Text = "REGISTER"
        Me.btnRegister.UseVisualStyleBackColor = False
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
        Me.panelSelectPeriod.Location = New System.Drawing.Point(273, 217)
        Me.panelSelectPeriod.Name = "panelSelectPeriod"
        Me.panelSelectPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSelectPeriod.Size = New System.Drawing.Size(472, 125)
        Me.panelSelectPeriod.TabIndex = 76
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
        Me.DateTimePicker2.Location = New System.Drawing.Point(439, 50)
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
        Me.DateTimePicker1.Location = New System.Drawing.Point(211, 50)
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
        Me.panelShadow.Location = New System.Drawing.Point(293, 234)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(477, 125)
        Me.panelShadow.TabIndex = 77
        '
        'txtStock
        '
        Me.txtStock.AcceptsReturn = True
        Me.txtStock.BackColor = System.Drawing.SystemColors.Control
        Me.txtStock.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStock.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStock.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStock.ForeColor = System.Drawing.Color.Blue
        Me.txtStock.Location = New System.Drawing.Point(649, 81)
        Me.txtStock.MaxLength = 0
        Me.txtStock.Name = "txtStock"
        Me.txtStock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStock.Size = New System.Drawing.Size(220, 28)
        Me.txtStock.TabIndex = 79
        Me.txtStock.Text = "0.00"
        Me.txtStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PanelBarcode
        '
        Me.PanelBarcode.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelBarcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelBarcode.Controls.Add(Me.TxtBarcode)
        Me.PanelBarcode.Controls.Add(Me.Label8)
        Me.PanelBarcode.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelBarcode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelBarcode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PanelBarcode.Location = New System.Drawing.Point(35, 247)
        Me.PanelBarcode.Name = "PanelBarcode"
        Me.PanelBarcode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelBarcode.Size = New System.Drawing.Size(413, 88)
        Me.PanelBarcode.TabIndex = 80
        Me.PanelBarcode.Text = "Frame8"
        '
        'TxtBarcode
        '
        Me.TxtBarcode.AcceptsReturn = True
        Me.TxtBarcode.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtBarcode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtBarcode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtBarcode.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBarcode.ForeColor = System.Drawing.Color.Blue
        Me.TxtBarcode.Location = New System.Drawing.Point(24, 41)
        Me.TxtBarcode.MaxLength = 0
        Me.TxtBarcode.Name = "TxtBarcode"
        Me.TxtBarcode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtBarcode.Size = New System.Drawing.Size(366, 24)
        Me.TxtBarcode.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Cyan
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(411, 22)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "BARCODE"
        '
        'ItemOpeningBalanceForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1018, 577)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelBarcode)
        Me.Controls.Add(Me.txtStock)
        Me.Controls.Add(Me.panelChoice)
        Me.Controls.Add(Me.panelSelectPeriod)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelDetail3)
        Me.Controls.Add(Me.panelDetail1)
        Me.Controls.Add(Me.panelSearch)
        Me.Controls.Add(Me.panelDetail2)
        Me.Controls.Add(Me.lblStore)
        Me.Controls.Add(Me.panelName)
        Me.Controls.Add(Me.panelPrint)
        Me.Controls.Add(Me.panelPacking)
        Me.Controls.Add(Me.panelStock)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.DGV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ItemOpeningBalanceForm"
        Me.Text = "ItemOpeningBalanceForm"
        Me.panelPrint.ResumeLayout(False)
        Me.panelPrint.PerformLayout()
        CType(Me.pbPdf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelDetail3.ResumeLayout(False)
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelDetail1.ResumeLayout(False)
        Me.panelSearch.ResumeLayout(False)
        Me.panelDetail2.ResumeLayout(False)
        Me.panelChoice.ResumeLayout(False)
        Me.panelSelectPeriod.ResumeLayout(False)
        Me.panelSelectPeriod.PerformLayout()
        Me.PanelBarcode.ResumeLayout(False)
        Me.PanelBarcode.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
