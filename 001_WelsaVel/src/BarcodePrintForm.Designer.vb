Partial Class BarcodePrintForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.lblQtyPrint = New System.Windows.Forms.Label()
        Me.lblBarcode = New System.Windows.Forms.Label()
        Me.lblItemPacking = New System.Windows.Forms.Label()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.panelBarcodePrint = New System.Windows.Forms.Panel()
        Me.txtDatePrint = New System.Windows.Forms.MaskedTextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtFormat = New System.Windows.Forms.TextBox()
        Me.txtPrint = New System.Windows.Forms.TextBox()
        Me.txtLabelRemark = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtLabelNo = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.btnPrintNo = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.lblSelQty = New System.Windows.Forms.Label()
        Me.lblTotQty = New System.Windows.Forms.Label()
        Me.lblSelQtyHed = New System.Windows.Forms.Label()
        Me.lblTotalQtyHed = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.panelOrder = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnOrderGrid = New System.Windows.Forms.Button()
        Me.txtAddStart = New System.Windows.Forms.TextBox()
        Me.txtAxis = New System.Windows.Forms.TextBox()
        Me.txtType = New System.Windows.Forms.TextBox()
        Me.txtSphStart = New System.Windows.Forms.TextBox()
        Me.txtCylStart = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAddEnd = New System.Windows.Forms.TextBox()
        Me.lblSph = New System.Windows.Forms.Label()
        Me.txtSph = New System.Windows.Forms.TextBox()
        Me.lblCyl = New System.Windows.Forms.Label()
        Me.txtCyl = New System.Windows.Forms.TextBox()
        Me.btnOrderQuit = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.panelListPrint = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnListQuit = New System.Windows.Forms.Button()
        Me.btnListView = New System.Windows.Forms.Button()
        Me.btnListExcel = New System.Windows.Forms.Button()
        Me.btnListPrint = New System.Windows.Forms.Button()
        Me.PbExcel = New System.Windows.Forms.PictureBox()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        Me.panelBarcodePrint.SuspendLayout()
        Me.panelSearch.SuspendLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelOrder.SuspendLayout()
        Me.panelListPrint.SuspendLayout()
        CType(Me.PbExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV
        '
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToResizeColumns = False
        Me.DGV.AllowUserToResizeRows = False
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(22, 98)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(216, 104)
        Me.DGV.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(-2, -3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1015, 31)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "Barcode Print"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.CheckBox1)
        Me.panelHeader.Controls.Add(Me.lblQtyPrint)
        Me.panelHeader.Controls.Add(Me.lblBarcode)
        Me.panelHeader.Controls.Add(Me.lblItemPacking)
        Me.panelHeader.Controls.Add(Me.lblItemName)
        Me.panelHeader.Location = New System.Drawing.Point(2, 31)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1038, 36)
        Me.panelHeader.TabIndex = 3
        '
        'CheckBox1
        '
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox1.Location = New System.Drawing.Point(8, 7)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(44, 17)
        Me.CheckBox1.TabIndex = 7
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'lblQtyPrint
        '
        Me.lblQtyPrint.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtyPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblQtyPrint.Location = New System.Drawing.Point(830, 1)
        Me.lblQtyPrint.Name = "lblQtyPrint"
        Me.lblQtyPrint.Size = New System.Drawing.Size(164, 29)
        Me.lblQtyPrint.TabIndex = 6
        Me.lblQtyPrint.Text = "Qty Print"
        Me.lblQtyPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBarcode
        '
        Me.lblBarcode.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBarcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblBarcode.Location = New System.Drawing.Point(585, 1)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(244, 29)
        Me.lblBarcode.TabIndex = 5
        Me.lblBarcode.Text = "Bar Code"
        Me.lblBarcode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemPacking
        '
        Me.lblItemPacking.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemPacking.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItemPacking.Location = New System.Drawing.Point(373, 1)
        Me.lblItemPacking.Name = "lblItemPacking"
        Me.lblItemPacking.Size = New System.Drawing.Size(206, 29)
        Me.lblItemPacking.TabIndex = 4
        Me.lblItemPacking.Text = "Packing"
        Me.lblItemPacking.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemName
        '
        Me.lblItemName.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItemName.Location = New System.Drawing.Point(51, 1)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(316, 29)
        Me.lblItemName.TabIndex = 3
        Me.lblItemName.Text = "Description"
        Me.lblItemName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelBarcodePrint
        '
        Me.panelBarcodePrint.BackColor = System.Drawing.Color.Linen
        Me.panelBarcodePrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBarcodePrint.Controls.Add(Me.txtDatePrint)
        Me.panelBarcodePrint.Controls.Add(Me.Label52)
        Me.panelBarcodePrint.Controls.Add(Me.txtFormat)
        Me.panelBarcodePrint.Controls.Add(Me.txtPrint)
        Me.panelBarcodePrint.Controls.Add(Me.txtLabelRemark)
        Me.panelBarcodePrint.Controls.Add(Me.Label1)
        Me.panelBarcodePrint.Controls.Add(Me.Label54)
        Me.panelBarcodePrint.Controls.Add(Me.Label57)
        Me.panelBarcodePrint.Controls.Add(Me.txtLabelNo)
        Me.panelBarcodePrint.Controls.Add(Me.Label60)
        Me.panelBarcodePrint.Controls.Add(Me.Label61)
        Me.panelBarcodePrint.Controls.Add(Me.btnQuit)
        Me.panelBarcodePrint.Controls.Add(Me.btnPrintNo)
        Me.panelBarcodePrint.Controls.Add(Me.btnView)
        Me.panelBarcodePrint.Controls.Add(Me.btnPrint)
        Me.panelBarcodePrint.Location = New System.Drawing.Point(95, 141)
        Me.panelBarcodePrint.Name = "panelBarcodePrint"
        Me.panelBarcodePrint.Size = New System.Drawing.Size(426, 245)
        Me.panelBarcodePrint.TabIndex = 4
        '
        'txtDatePrint
        '
        Me.txtDatePrint.BackColor = System.Drawing.Color.Linen
        Me.txtDatePrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDatePrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDatePrint.ForeColor = System.Drawing.Color.Blue
        Me.txtDatePrint.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDatePrint.Location = New System.Drawing.Point(165, 130)
        Me.txtDatePrint.Mask = "00-00-0000"
        Me.txtDatePrint.Name = "txtDatePrint"
        Me.txtDatePrint.Size = New System.Drawing.Size(134, 27)
        Me.txtDatePrint.TabIndex = 3
        '
        'Label52
        '
        Me.Label52.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(10, 40)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(153, 23)
        Me.Label52.TabIndex = 30
        Me.Label52.Text = "PRINT       :"
        '
        'txtFormat
        '
        Me.txtFormat.BackColor = System.Drawing.Color.Linen
        Me.txtFormat.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormat.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormat.ForeColor = System.Drawing.Color.Blue
        Me.txtFormat.Location = New System.Drawing.Point(166, 70)
        Me.txtFormat.Name = "txtFormat"
        Me.txtFormat.ReadOnly = True
        Me.txtFormat.Size = New System.Drawing.Size(113, 27)
        Me.txtFormat.TabIndex = 1
        Me.txtFormat.Text = "SELECTED"
        '
        'txtPrint
        '
        Me.txtPrint.BackColor = System.Drawing.Color.Linen
        Me.txtPrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrint.ForeColor = System.Drawing.Color.Blue
        Me.txtPrint.Location = New System.Drawing.Point(165, 40)
        Me.txtPrint.Name = "txtPrint"
        Me.txtPrint.ReadOnly = True
        Me.txtPrint.Size = New System.Drawing.Size(113, 27)
        Me.txtPrint.TabIndex = 0
        Me.txtPrint.Text = "SELECTED"
        '
        'txtLabelRemark
        '
        Me.txtLabelRemark.BackColor = System.Drawing.Color.Linen
        Me.txtLabelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelRemark.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelRemark.Location = New System.Drawing.Point(165, 160)
        Me.txtLabelRemark.Name = "txtLabelRemark"
        Me.txtLabelRemark.Size = New System.Drawing.Size(243, 27)
        Me.txtLabelRemark.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 130)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 23)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Print Date  :"
        '
        'Label54
        '
        Me.Label54.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(10, 160)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(153, 23)
        Me.Label54.TabIndex = 29
        Me.Label54.Text = "Remark      :"
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(10, 100)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(153, 23)
        Me.Label57.TabIndex = 28
        Me.Label57.Text = "Label No.   :"
        '
        'txtLabelNo
        '
        Me.txtLabelNo.BackColor = System.Drawing.Color.Linen
        Me.txtLabelNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelNo.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelNo.Location = New System.Drawing.Point(165, 100)
        Me.txtLabelNo.Name = "txtLabelNo"
        Me.txtLabelNo.Size = New System.Drawing.Size(113, 27)
        Me.txtLabelNo.TabIndex = 2
        Me.txtLabelNo.Text = "1"
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(10, 70)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(153, 23)
        Me.Label60.TabIndex = 27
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
        Me.Label61.Size = New System.Drawing.Size(424, 32)
        Me.Label61.TabIndex = 26
        Me.Label61.Text = "LABEL SETTING"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnQuit
        '
        Me.btnQuit.BackColor = System.Drawing.Color.White
        Me.btnQuit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnQuit.Location = New System.Drawing.Point(307, 202)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(83, 30)
        Me.btnQuit.TabIndex = 8
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = False
        '
        'btnPrintNo
        '
        Me.btnPrintNo.BackColor = System.Drawing.Color.White
        Me.btnPrintNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintNo.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintNo.Location = New System.Drawing.Point(216, 202)
        Me.btnPrintNo.Name = "btnPrintNo"
        Me.btnPrintNo.Size = New System.Drawing.Size(83, 30)
        Me.btnPrintNo.TabIndex = 7
        Me.btnPrintNo.Text = "&No"
        Me.btnPrintNo.UseVisualStyleBackColor = False
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Blue
        Me.btnView.Location = New System.Drawing.Point(125, 202)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(83, 30)
        Me.btnView.TabIndex = 6
        Me.btnView.Text = "&View"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.White
        Me.btnPrint.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnPrint.Location = New System.Drawing.Point(34, 202)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(83, 30)
        Me.btnPrint.TabIndex = 5
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'lblSelQty
        '
        Me.lblSelQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelQty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSelQty.Location = New System.Drawing.Point(727, 26)
        Me.lblSelQty.Name = "lblSelQty"
        Me.lblSelQty.Size = New System.Drawing.Size(129, 17)
        Me.lblSelQty.TabIndex = 8
        Me.lblSelQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotQty
        '
        Me.lblTotQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotQty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTotQty.Location = New System.Drawing.Point(858, 26)
        Me.lblTotQty.Name = "lblTotQty"
        Me.lblTotQty.Size = New System.Drawing.Size(129, 17)
        Me.lblTotQty.TabIndex = 7
        Me.lblTotQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSelQtyHed
        '
        Me.lblSelQtyHed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelQtyHed.Location = New System.Drawing.Point(727, 4)
        Me.lblSelQtyHed.Name = "lblSelQtyHed"
        Me.lblSelQtyHed.Size = New System.Drawing.Size(129, 17)
        Me.lblSelQtyHed.TabIndex = 6
        Me.lblSelQtyHed.Text = "Selected Total Qty"
        Me.lblSelQtyHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalQtyHed
        '
        Me.lblTotalQtyHed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalQtyHed.Location = New System.Drawing.Point(858, 4)
        Me.lblTotalQtyHed.Name = "lblTotalQtyHed"
        Me.lblTotalQtyHed.Size = New System.Drawing.Size(129, 17)
        Me.lblTotalQtyHed.TabIndex = 5
        Me.lblTotalQtyHed.Text = "Total Qty."
        Me.lblTotalQtyHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'txtQty
        '
        Me.txtQty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtQty.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQty.Location = New System.Drawing.Point(887, 82)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(101, 34)
        Me.txtQty.TabIndex = 5
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panelSearch
        '
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.PbExcel)
        Me.panelSearch.Controls.Add(Me.pbPrint)
        Me.panelSearch.Controls.Add(Me.lblSelQty)
        Me.panelSearch.Controls.Add(Me.lblTotQty)
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Controls.Add(Me.lblSelQtyHed)
        Me.panelSearch.Controls.Add(Me.Label6)
        Me.panelSearch.Controls.Add(Me.lblTotalQtyHed)
        Me.panelSearch.Controls.Add(Me.Label4)
        Me.panelSearch.Location = New System.Drawing.Point(2, 301)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(993, 51)
        Me.panelSearch.TabIndex = 6
        '
        'pbPrint
        '
        Me.pbPrint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPrint.Image = My.Resources.Resources.print_icon
        Me.pbPrint.Location = New System.Drawing.Point(687, 6)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(36, 25)
        Me.pbPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPrint.TabIndex = 53
        Me.pbPrint.TabStop = False
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(234, 5)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(381, 19)
        Me.lblSearch.TabIndex = 31
        Me.lblSearch.Text = "Label30"
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(617, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(25, 19)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = ">"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(235, 19)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "        Find Name :<"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelOrder
        '
        Me.panelOrder.BackColor = System.Drawing.Color.Snow
        Me.panelOrder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelOrder.Controls.Add(Me.Label7)
        Me.panelOrder.Controls.Add(Me.btnOrderGrid)
        Me.panelOrder.Controls.Add(Me.txtAddStart)
        Me.panelOrder.Controls.Add(Me.txtAxis)
        Me.panelOrder.Controls.Add(Me.txtType)
        Me.panelOrder.Controls.Add(Me.txtSphStart)
        Me.panelOrder.Controls.Add(Me.txtCylStart)
        Me.panelOrder.Controls.Add(Me.Label3)
        Me.panelOrder.Controls.Add(Me.Label5)
        Me.panelOrder.Controls.Add(Me.Label2)
        Me.panelOrder.Controls.Add(Me.txtAddEnd)
        Me.panelOrder.Controls.Add(Me.lblSph)
        Me.panelOrder.Controls.Add(Me.txtSph)
        Me.panelOrder.Controls.Add(Me.lblCyl)
        Me.panelOrder.Controls.Add(Me.txtCyl)
        Me.panelOrder.Controls.Add(Me.btnOrderQuit)
        Me.panelOrder.Location = New System.Drawing.Point(254, 98)
        Me.panelOrder.Name = "panelOrder"
        Me.panelOrder.Size = New System.Drawing.Size(328, 272)
        Me.panelOrder.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(326, 32)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "SELECT"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOrderGrid
        '
        Me.btnOrderGrid.BackColor = System.Drawing.Color.White
        Me.btnOrderGrid.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderGrid.ForeColor = System.Drawing.Color.Navy
        Me.btnOrderGrid.Location = New System.Drawing.Point(77, 225)
        Me.btnOrderGrid.Name = "btnOrderGrid"
        Me.btnOrderGrid.Size = New System.Drawing.Size(73, 30)
        Me.btnOrderGrid.TabIndex = 8
        Me.btnOrderGrid.Text = "&Order"
        Me.btnOrderGrid.UseVisualStyleBackColor = False
        '
        'txtAddStart
        '
        Me.txtAddStart.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAddStart.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddStart.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddStart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAddStart.Location = New System.Drawing.Point(84, 180)
        Me.txtAddStart.Name = "txtAddStart"
        Me.txtAddStart.Size = New System.Drawing.Size(46, 27)
        Me.txtAddStart.TabIndex = 6
        Me.txtAddStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAxis
        '
        Me.txtAxis.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAxis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAxis.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAxis.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAxis.Location = New System.Drawing.Point(84, 148)
        Me.txtAxis.Name = "txtAxis"
        Me.txtAxis.Size = New System.Drawing.Size(46, 27)
        Me.txtAxis.TabIndex = 5
        Me.txtAxis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtType
        '
        Me.txtType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtType.Location = New System.Drawing.Point(84, 52)
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(225, 27)
        Me.txtType.TabIndex = 0
        Me.txtType.Text = "SINGLE VISION"
        '
        'txtSphStart
        '
        Me.txtSphStart.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtSphStart.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSphStart.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSphStart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSphStart.Location = New System.Drawing.Point(84, 84)
        Me.txtSphStart.Name = "txtSphStart"
        Me.txtSphStart.Size = New System.Drawing.Size(46, 27)
        Me.txtSphStart.TabIndex = 1
        Me.txtSphStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCylStart
        '
        Me.txtCylStart.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCylStart.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCylStart.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCylStart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCylStart.Location = New System.Drawing.Point(84, 116)
        Me.txtCylStart.Name = "txtCylStart"
        Me.txtCylStart.Size = New System.Drawing.Size(46, 27)
        Me.txtCylStart.TabIndex = 3
        Me.txtCylStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 181)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 22)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Add.:"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 22)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Type:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 149)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 22)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Axis:"
        '
        'txtAddEnd
        '
        Me.txtAddEnd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAddEnd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddEnd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddEnd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAddEnd.Location = New System.Drawing.Point(139, 180)
        Me.txtAddEnd.Name = "txtAddEnd"
        Me.txtAddEnd.Size = New System.Drawing.Size(46, 27)
        Me.txtAddEnd.TabIndex = 7
        Me.txtAddEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSph
        '
        Me.lblSph.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSph.Location = New System.Drawing.Point(24, 85)
        Me.lblSph.Name = "lblSph"
        Me.lblSph.Size = New System.Drawing.Size(59, 22)
        Me.lblSph.TabIndex = 10
        Me.lblSph.Text = "Sph :"
        '
        'txtSph
        '
        Me.txtSph.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtSph.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSph.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSph.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSph.Location = New System.Drawing.Point(139, 84)
        Me.txtSph.Name = "txtSph"
        Me.txtSph.Size = New System.Drawing.Size(46, 27)
        Me.txtSph.TabIndex = 2
        Me.txtSph.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCyl
        '
        Me.lblCyl.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCyl.Location = New System.Drawing.Point(24, 117)
        Me.lblCyl.Name = "lblCyl"
        Me.lblCyl.Size = New System.Drawing.Size(59, 22)
        Me.lblCyl.TabIndex = 8
        Me.lblCyl.Text = "Cyl :"
        '
        'txtCyl
        '
        Me.txtCyl.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCyl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCyl.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCyl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCyl.Location = New System.Drawing.Point(139, 116)
        Me.txtCyl.Name = "txtCyl"
        Me.txtCyl.Size = New System.Drawing.Size(46, 27)
        Me.txtCyl.TabIndex = 4
        Me.txtCyl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnOrderQuit
        '
        Me.btnOrderQuit.BackColor = System.Drawing.Color.White
        Me.btnOrderQuit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderQuit.ForeColor = System.Drawing.Color.Navy
        Me.btnOrderQuit.Location = New System.Drawing.Point(176, 225)
        Me.btnOrderQuit.Name = "btnOrderQuit"
        Me.btnOrderQuit.Size = New System.Drawing.Size(73, 30)
        Me.btnOrderQuit.TabIndex = 9
        Me.btnOrderQuit.Text = "&Quit"
        Me.btnOrderQuit.UseVisualStyleBackColor = False
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(611, 98)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(328, 197)
        Me.panelShadow.TabIndex = 33
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Blue
        Me.Button1.Location = New System.Drawing.Point(216, 202)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 30)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "&No"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'panelListPrint
        '
        Me.panelListPrint.BackColor = System.Drawing.Color.White
        Me.panelListPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelListPrint.Controls.Add(Me.Label13)
        Me.panelListPrint.Controls.Add(Me.btnListQuit)
        Me.panelListPrint.Controls.Add(Me.btnListView)
        Me.panelListPrint.Controls.Add(Me.btnListExcel)
        Me.panelListPrint.Controls.Add(Me.btnListPrint)
        Me.panelListPrint.Location = New System.Drawing.Point(571, 332)
        Me.panelListPrint.Name = "panelListPrint"
        Me.panelListPrint.Size = New System.Drawing.Size(420, 104)
        Me.panelListPrint.TabIndex = 34
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Blue
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label13.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(0, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(418, 32)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "LIST PRINT"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnListQuit
        '
        Me.btnListQuit.BackColor = System.Drawing.Color.White
        Me.btnListQuit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnListQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnListQuit.Location = New System.Drawing.Point(301, 51)
        Me.btnListQuit.Name = "btnListQuit"
        Me.btnListQuit.Size = New System.Drawing.Size(83, 30)
        Me.btnListQuit.TabIndex = 3
        Me.btnListQuit.Text = "&Quit"
        Me.btnListQuit.UseVisualStyleBackColor = False
        '
        'btnListView
        '
        Me.btnListView.BackColor = System.Drawing.Color.White
        Me.btnListView.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnListView.ForeColor = System.Drawing.Color.Blue
        Me.btnListView.Location = New System.Drawing.Point(34, 51)
        Me.btnListView.Name = "btnListView"
        Me.btnListView.Size = New System.Drawing.Size(83, 30)
        Me.btnListView.TabIndex = 0
        Me.btnListView.Text = "&View"
        Me.btnListView.UseVisualStyleBackColor = False
        '
        'btnListExcel
        '
        Me.btnListExcel.BackColor = System.Drawing.Color.White
        Me.btnListExcel.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnListExcel.ForeColor = System.Drawing.Color.Blue
        Me.btnListExcel.Location = New System.Drawing.Point(212, 51)
        Me.btnListExcel.Name = "btnListExcel"
        Me.btnListExcel.Size = New System.Drawing.Size(83, 30)
        Me.btnListExcel.TabIndex = 2
        Me.btnListExcel.Text = "&Excel"
        Me.btnListExcel.UseVisualStyleBackColor = False
        '
        'btnListPrint
        '
        Me.btnListPrint.BackColor = System.Drawing.Color.White
        Me.btnListPrint.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnListPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnListPrint.Location = New System.Drawing.Point(123, 51)
        Me.btnListPrint.Name = "btnListPrint"
        Me.btnListPrint.Size = New System.Drawing.Size(83, 30)
        Me.btnListPrint.TabIndex = 1
        Me.btnListPrint.Text = "&Print"
        Me.btnListPrint.UseVisualStyleBackColor = False
        '
        'PbExcel
        '
        Me.PbExcel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PbExcel.Image = My.Resources.Resources.microsoft_excel_48px
        Me.PbExcel.Location = New System.Drawing.Point(645, 1)
        Me.PbExcel.Name = "PbExcel"
        Me.PbExcel.Size = New System.Drawing.Size(36, 34)
        Me.PbExcel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PbExcel.TabIndex = 54
        Me.PbExcel.TabStop = False
        '
        'BarcodePrintForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1000, 448)
        Me.Controls.Add(Me.panelListPrint)
        Me.Controls.Add(Me.panelBarcodePrint)
        Me.Controls.Add(Me.panelOrder)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelSearch)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.DGV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "BarcodePrintForm"
        Me.Text = "Form1"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        Me.panelBarcodePrint.ResumeLayout(False)
        Me.panelBarcodePrint.PerformLayout()
        Me.panelSearch.ResumeLayout(False)
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelOrder.ResumeLayout(False)
        Me.panelOrder.PerformLayout()
        Me.panelListPrint.ResumeLayout(False)
        CType(Me.PbExcel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
