Partial Class RateListform
    Inherits System.Windows.Forms.Form

    'Windows Form Designer generated code 
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblHed2 = New System.Windows.Forms.Label()
        Me.lblStockHed = New System.Windows.Forms.Label()
        Me.lblHed5 = New System.Windows.Forms.Label()
        Me.lblHed4 = New System.Windows.Forms.Label()
        Me.lblHed3 = New System.Windows.Forms.Label()
        Me.lblItemNameHed = New System.Windows.Forms.Label()
        Me.lblHed1 = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.lblGroup = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelRates = New System.Windows.Forms.Panel()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.txtCost = New System.Windows.Forms.TextBox()
        Me.txtPurRate = New System.Windows.Forms.TextBox()
        Me.txtMRP = New System.Windows.Forms.TextBox()
        Me.txtIrate = New System.Windows.Forms.TextBox()
        Me.TxtDisc2 = New System.Windows.Forms.TextBox()
        Me.txtHrate = New System.Windows.Forms.TextBox()
        Me.TxtDisc1 = New System.Windows.Forms.TextBox()
        Me.txtGrate = New System.Windows.Forms.TextBox()
        Me.txtFrate = New System.Windows.Forms.TextBox()
        Me.txtErate = New System.Windows.Forms.TextBox()
        Me.txtDrate = New System.Windows.Forms.TextBox()
        Me.txtCrate = New System.Windows.Forms.TextBox()
        Me.txtBrate = New System.Windows.Forms.TextBox()
        Me.txtArate = New System.Windows.Forms.TextBox()
        Me.DTPicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DTPicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblHeaderRates = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.panelMenu = New System.Windows.Forms.Panel()
        Me.DGV_Print = New System.Windows.Forms.DataGridView()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnPreviewFinal = New System.Windows.Forms.Button()
        Me.btnPrintFinal = New System.Windows.Forms.Button()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.panelPrintButton = New System.Windows.Forms.Panel()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.panelCustomizeRate = New System.Windows.Forms.Panel()
        Me.txtSchH1 = New System.Windows.Forms.TextBox()
        Me.txtSchh = New System.Windows.Forms.TextBox()
        Me.txtNarco = New System.Windows.Forms.TextBox()
        Me.lblSchhHed = New System.Windows.Forms.Label()
        Me.lblNarcoHed = New System.Windows.Forms.Label()
        Me.lblSchH1hed = New System.Windows.Forms.Label()
        Me.txtPrintRateChr = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtPrintNameChr = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtPrintIndex = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtPrintCopies = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtPrintCost = New System.Windows.Forms.TextBox()
        Me.txtPrintPurRate = New System.Windows.Forms.TextBox()
        Me.txtPrintMrp = New System.Windows.Forms.TextBox()
        Me.txtPrintRateI = New System.Windows.Forms.TextBox()
        Me.txtPrintRateH = New System.Windows.Forms.TextBox()
        Me.txtPrintRateG = New System.Windows.Forms.TextBox()
        Me.txtPrintRateF = New System.Windows.Forms.TextBox()
        Me.txtPrintRateE = New System.Windows.Forms.TextBox()
        Me.txtPrintRateD = New System.Windows.Forms.TextBox()
        Me.txtPrintRateC = New System.Windows.Forms.TextBox()
        Me.txtPrintRateB = New System.Windows.Forms.TextBox()
        Me.txtPrintRateA = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.panelChoice = New System.Windows.Forms.Panel()
        Me.btnBatchDetail = New System.Windows.Forms.Button()
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.panelSelectPeriod = New System.Windows.Forms.Panel()
        Me.txtDateToLedger = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateFromLedger = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.btnCancelLedger = New System.Windows.Forms.Button()
        Me.btnAccept = New System.Windows.Forms.Button()
        Me.lbldatefrom = New System.Windows.Forms.Label()
        Me.lblDateto = New System.Windows.Forms.Label()
        Me.lblSelectPeriodHead = New System.Windows.Forms.Label()
        Me.panelGST = New System.Windows.Forms.Panel()
        Me.txtGstType = New System.Windows.Forms.TextBox()
        Me.txtItemType = New System.Windows.Forms.TextBox()
        Me.txtHSNSAC = New System.Windows.Forms.TextBox()
        Me.txtIGSt = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.LblClose = New System.Windows.Forms.Label()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        Me.panelRates.SuspendLayout()
        Me.panelMenu.SuspendLayout()
        CType(Me.DGV_Print, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSearch.SuspendLayout()
        Me.panelPrintButton.SuspendLayout()
        Me.panelCustomizeRate.SuspendLayout()
        Me.panelChoice.SuspendLayout()
        Me.panelSelectPeriod.SuspendLayout()
        Me.panelGST.SuspendLayout()
        Me.SuspendLayout()
        '
        'pbPrint
        '
        Me.pbPrint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPrint.Image = My.Resources.Resources.print_icon
        Me.pbPrint.Location = New System.Drawing.Point(948, 1)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(36, 29)
        Me.pbPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPrint.TabIndex = 54
        Me.pbPrint.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbPrint, "Ctrl+P ShortCut for this Print Buttn")
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelShadow.Location = New System.Drawing.Point(27, 223)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(724, 207)
        Me.panelShadow.TabIndex = 30
        Me.panelShadow.Text = "Frame6"
        '
        'DGV
        '
        Me.DGV.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(12, 100)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(970, 83)
        Me.DGV.TabIndex = 43
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblHed2)
        Me.panelHeader.Controls.Add(Me.lblStockHed)
        Me.panelHeader.Controls.Add(Me.lblHed5)
        Me.panelHeader.Controls.Add(Me.lblHed4)
        Me.panelHeader.Controls.Add(Me.lblHed3)
        Me.panelHeader.Controls.Add(Me.lblItemNameHed)
        Me.panelHeader.Controls.Add(Me.lblHed1)
        Me.panelHeader.Location = New System.Drawing.Point(-1, 52)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1027, 41)
        Me.panelHeader.TabIndex = 44
        '
        'lblHed2
        '
        Me.lblHed2.BackColor = System.Drawing.Color.Transparent
        Me.lblHed2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHed2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHed2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHed2.Location = New System.Drawing.Point(320, 7)
        Me.lblHed2.Name = "lblHed2"
        Me.lblHed2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHed2.Size = New System.Drawing.Size(120, 26)
        Me.lblHed2.TabIndex = 6
        Me.lblHed2.Text = "Label1"
        Me.lblHed2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStockHed
        '
        Me.lblStockHed.BackColor = System.Drawing.Color.Transparent
        Me.lblStockHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStockHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStockHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStockHed.Location = New System.Drawing.Point(833, 7)
        Me.lblStockHed.Name = "lblStockHed"
        Me.lblStockHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStockHed.Size = New System.Drawing.Size(167, 26)
        Me.lblStockHed.TabIndex = 5
        Me.lblStockHed.Text = "STOCK Unit "
        Me.lblStockHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHed5
        '
        Me.lblHed5.BackColor = System.Drawing.Color.Transparent
        Me.lblHed5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHed5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHed5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHed5.Location = New System.Drawing.Point(707, 7)
        Me.lblHed5.Name = "lblHed5"
        Me.lblHed5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHed5.Size = New System.Drawing.Size(120, 26)
        Me.lblHed5.TabIndex = 5
        Me.lblHed5.Text = "Label1"
        Me.lblHed5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHed4
        '
        Me.lblHed4.BackColor = System.Drawing.Color.Transparent
        Me.lblHed4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHed4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHed4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHed4.Location = New System.Drawing.Point(578, 7)
        Me.lblHed4.Name = "lblHed4"
        Me.lblHed4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHed4.Size = New System.Drawing.Size(120, 26)
        Me.lblHed4.TabIndex = 4
        Me.lblHed4.Text = "1234678901"
        Me.lblHed4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHed3
        '
        Me.lblHed3.BackColor = System.Drawing.Color.Transparent
        Me.lblHed3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHed3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHed3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHed3.Location = New System.Drawing.Point(449, 7)
        Me.lblHed3.Name = "lblHed3"
        Me.lblHed3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHed3.Size = New System.Drawing.Size(120, 26)
        Me.lblHed3.TabIndex = 3
        Me.lblHed3.Text = "Label1"
        Me.lblHed3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemNameHed
        '
        Me.lblItemNameHed.BackColor = System.Drawing.Color.Transparent
        Me.lblItemNameHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItemNameHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemNameHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblItemNameHed.Location = New System.Drawing.Point(8, 7)
        Me.lblItemNameHed.Name = "lblItemNameHed"
        Me.lblItemNameHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItemNameHed.Size = New System.Drawing.Size(172, 26)
        Me.lblItemNameHed.TabIndex = 2
        Me.lblItemNameHed.Text = "Label1"
        Me.lblItemNameHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHed1
        '
        Me.lblHed1.BackColor = System.Drawing.Color.Transparent
        Me.lblHed1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHed1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHed1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHed1.Location = New System.Drawing.Point(180, 7)
        Me.lblHed1.Name = "lblHed1"
        Me.lblHed1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHed1.Size = New System.Drawing.Size(92, 26)
        Me.lblHed1.TabIndex = 1
        Me.lblHed1.Text = "PACKING"
        Me.lblHed1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.lblGroup)
        Me.panelFooter.Controls.Add(Me.lblCount)
        Me.panelFooter.Controls.Add(Me.Label2)
        Me.panelFooter.Controls.Add(Me.Label25)
        Me.panelFooter.Controls.Add(Me.Label24)
        Me.panelFooter.Controls.Add(Me.Label23)
        Me.panelFooter.Controls.Add(Me.Label22)
        Me.panelFooter.Controls.Add(Me.Label21)
        Me.panelFooter.Controls.Add(Me.Label20)
        Me.panelFooter.Controls.Add(Me.Label19)
        Me.panelFooter.Controls.Add(Me.Label18)
        Me.panelFooter.Controls.Add(Me.Label17)
        Me.panelFooter.Controls.Add(Me.Label16)
        Me.panelFooter.Controls.Add(Me.Label15)
        Me.panelFooter.Controls.Add(Me.Label14)
        Me.panelFooter.Location = New System.Drawing.Point(-1, 473)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1010, 100)
        Me.panelFooter.TabIndex = 0
        '
        'lblGroup
        '
        Me.lblGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGroup.BackColor = System.Drawing.Color.Transparent
        Me.lblGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGroup.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblGroup.Location = New System.Drawing.Point(732, 11)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGroup.Size = New System.Drawing.Size(256, 21)
        Me.lblGroup.TabIndex = 58
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.Red
        Me.lblCount.Location = New System.Drawing.Point(903, 69)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCount.Size = New System.Drawing.Size(90, 21)
        Me.lblCount.TabIndex = 57
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(636, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(90, 21)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "Group :"
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label25.Location = New System.Drawing.Point(346, 69)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(129, 21)
        Me.Label25.TabIndex = 54
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(346, 40)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(129, 21)
        Me.Label24.TabIndex = 53
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(346, 11)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(129, 21)
        Me.Label23.TabIndex = 52
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(107, 69)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(129, 21)
        Me.Label22.TabIndex = 51
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(107, 40)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(129, 21)
        Me.Label21.TabIndex = 50
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(105, 11)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(129, 21)
        Me.Label20.TabIndex = 49
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(246, 69)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(100, 21)
        Me.Label19.TabIndex = 48
        Me.Label19.Text = "Rate I :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(246, 40)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(100, 21)
        Me.Label18.TabIndex = 47
        Me.Label18.Text = "Rate H :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(246, 11)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(100, 21)
        Me.Label17.TabIndex = 46
        Me.Label17.Text = "Rate G :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(7, 69)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(100, 21)
        Me.Label16.TabIndex = 45
        Me.Label16.Text = "Rate F :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(7, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(100, 21)
        Me.Label15.TabIndex = 44
        Me.Label15.Text = "Rate E :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(7, 11)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(98, 21)
        Me.Label14.TabIndex = 43
        Me.Label14.Text = "Rate D :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1000, 31)
        Me.lblTitle.TabIndex = 45
        Me.lblTitle.Text = "PRICE LIST"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelRates
        '
        Me.panelRates.BackColor = System.Drawing.Color.BurlyWood
        Me.panelRates.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRates.Controls.Add(Me.txtDateTo)
        Me.panelRates.Controls.Add(Me.txtDateFrom)
        Me.panelRates.Controls.Add(Me.txtCost)
        Me.panelRates.Controls.Add(Me.txtPurRate)
        Me.panelRates.Controls.Add(Me.txtMRP)
        Me.panelRates.Controls.Add(Me.txtIrate)
        Me.panelRates.Controls.Add(Me.TxtDisc2)
        Me.panelRates.Controls.Add(Me.txtHrate)
        Me.panelRates.Controls.Add(Me.TxtDisc1)
        Me.panelRates.Controls.Add(Me.txtGrate)
        Me.panelRates.Controls.Add(Me.txtFrate)
        Me.panelRates.Controls.Add(Me.txtErate)
        Me.panelRates.Controls.Add(Me.txtDrate)
        Me.panelRates.Controls.Add(Me.txtCrate)
        Me.panelRates.Controls.Add(Me.txtBrate)
        Me.panelRates.Controls.Add(Me.txtArate)
        Me.panelRates.Controls.Add(Me.DTPicker2)
        Me.panelRates.Controls.Add(Me.DTPicker1)
        Me.panelRates.Controls.Add(Me.Label27)
        Me.panelRates.Controls.Add(Me.Label26)
        Me.panelRates.Controls.Add(Me.Label50)
        Me.panelRates.Controls.Add(Me.Label49)
        Me.panelRates.Controls.Add(Me.Label12)
        Me.panelRates.Controls.Add(Me.Label11)
        Me.panelRates.Controls.Add(Me.Label9)
        Me.panelRates.Controls.Add(Me.Label8)
        Me.panelRates.Controls.Add(Me.Label6)
        Me.panelRates.Controls.Add(Me.Label5)
        Me.panelRates.Controls.Add(Me.Label4)
        Me.panelRates.Controls.Add(Me.Label3)
        Me.panelRates.Controls.Add(Me.lblHeaderRates)
        Me.panelRates.Controls.Add(Me.Label28)
        Me.panelRates.Controls.Add(Me.Label13)
        Me.panelRates.Controls.Add(Me.Label10)
        Me.panelRates.Controls.Add(Me.Label7)
        Me.panelRates.Location = New System.Drawing.Point(7, 205)
        Me.panelRates.Name = "panelRates"
        Me.panelRates.Size = New System.Drawing.Size(725, 215)
        Me.panelRates.TabIndex = 46
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.BurlyWood
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(490, 33)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(120, 22)
        Me.txtDateTo.TabIndex = 1
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.BurlyWood
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(193, 35)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(120, 22)
        Me.txtDateFrom.TabIndex = 0
        '
        'txtCost
        '
        Me.txtCost.AcceptsReturn = True
        Me.txtCost.BackColor = System.Drawing.Color.BurlyWood
        Me.txtCost.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCost.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCost.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCost.ForeColor = System.Drawing.Color.Navy
        Me.txtCost.Location = New System.Drawing.Point(581, 66)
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
        Me.txtPurRate.BackColor = System.Drawing.Color.BurlyWood
        Me.txtPurRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPurRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPurRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurRate.ForeColor = System.Drawing.Color.Navy
        Me.txtPurRate.Location = New System.Drawing.Point(342, 66)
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
        Me.txtMRP.BackColor = System.Drawing.Color.BurlyWood
        Me.txtMRP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMRP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMRP.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMRP.ForeColor = System.Drawing.Color.Navy
        Me.txtMRP.Location = New System.Drawing.Point(101, 66)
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
        Me.txtIrate.BackColor = System.Drawing.Color.BurlyWood
        Me.txtIrate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIrate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIrate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIrate.ForeColor = System.Drawing.Color.Navy
        Me.txtIrate.Location = New System.Drawing.Point(581, 162)
        Me.txtIrate.MaxLength = 0
        Me.txtIrate.Name = "txtIrate"
        Me.txtIrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIrate.Size = New System.Drawing.Size(137, 22)
        Me.txtIrate.TabIndex = 13
        Me.txtIrate.Text = "Text9"
        Me.txtIrate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDisc2
        '
        Me.TxtDisc2.AcceptsReturn = True
        Me.TxtDisc2.BackColor = System.Drawing.Color.BurlyWood
        Me.TxtDisc2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtDisc2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtDisc2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc2.ForeColor = System.Drawing.Color.Navy
        Me.TxtDisc2.Location = New System.Drawing.Point(342, 187)
        Me.TxtDisc2.MaxLength = 0
        Me.TxtDisc2.Name = "TxtDisc2"
        Me.TxtDisc2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtDisc2.Size = New System.Drawing.Size(137, 22)
        Me.TxtDisc2.TabIndex = 15
        Me.TxtDisc2.Text = "Text8"
        Me.TxtDisc2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHrate
        '
        Me.txtHrate.AcceptsReturn = True
        Me.txtHrate.BackColor = System.Drawing.Color.BurlyWood
        Me.txtHrate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHrate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHrate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHrate.ForeColor = System.Drawing.Color.Navy
        Me.txtHrate.Location = New System.Drawing.Point(342, 162)
        Me.txtHrate.MaxLength = 0
        Me.txtHrate.Name = "txtHrate"
        Me.txtHrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHrate.Size = New System.Drawing.Size(137, 22)
        Me.txtHrate.TabIndex = 12
        Me.txtHrate.Text = "Text8"
        Me.txtHrate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDisc1
        '
        Me.TxtDisc1.AcceptsReturn = True
        Me.TxtDisc1.BackColor = System.Drawing.Color.BurlyWood
        Me.TxtDisc1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtDisc1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtDisc1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDisc1.ForeColor = System.Drawing.Color.Navy
        Me.TxtDisc1.Location = New System.Drawing.Point(101, 187)
        Me.TxtDisc1.MaxLength = 0
        Me.TxtDisc1.Name = "TxtDisc1"
        Me.TxtDisc1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtDisc1.Size = New System.Drawing.Size(137, 22)
        Me.TxtDisc1.TabIndex = 14
        Me.TxtDisc1.Text = "Disc1"
        Me.TxtDisc1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGrate
        '
        Me.txtGrate.AcceptsReturn = True
        Me.txtGrate.BackColor = System.Drawing.Color.BurlyWood
        Me.txtGrate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGrate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGrate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrate.ForeColor = System.Drawing.Color.Navy
        Me.txtGrate.Location = New System.Drawing.Point(101, 162)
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
        Me.txtFrate.BackColor = System.Drawing.Color.BurlyWood
        Me.txtFrate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFrate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFrate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFrate.ForeColor = System.Drawing.Color.Navy
        Me.txtFrate.Location = New System.Drawing.Point(581, 130)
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
        Me.txtErate.BackColor = System.Drawing.Color.BurlyWood
        Me.txtErate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtErate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtErate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtErate.ForeColor = System.Drawing.Color.Navy
        Me.txtErate.Location = New System.Drawing.Point(342, 130)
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
        Me.txtDrate.BackColor = System.Drawing.Color.BurlyWood
        Me.txtDrate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDrate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDrate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDrate.ForeColor = System.Drawing.Color.Navy
        Me.txtDrate.Location = New System.Drawing.Point(101, 130)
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
        Me.txtCrate.BackColor = System.Drawing.Color.BurlyWood
        Me.txtCrate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCrate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCrate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCrate.ForeColor = System.Drawing.Color.Navy
        Me.txtCrate.Location = New System.Drawing.Point(581, 98)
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
        Me.txtBrate.BackColor = System.Drawing.Color.BurlyWood
        Me.txtBrate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBrate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBrate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBrate.ForeColor = System.Drawing.Color.Navy
        Me.txtBrate.Location = New System.Drawing.Point(342, 98)
        Me.txtBrate.MaxLength = 0
        Me.txtBrate.Name = "txtBrate"
        Me.txtBrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBrate.Size = New System.Drawing.Size(137, 22)
        Me.txtBrate.TabIndex = 6
        Me.txtBrate.Text = "Text2"
        Me.txtBrate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtArate
        '
        Me.txtArate.AcceptsReturn = True
        Me.txtArate.BackColor = System.Drawing.Color.BurlyWood
        Me.txtArate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtArate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArate.ForeColor = System.Drawing.Color.Navy
        Me.txtArate.Location = New System.Drawing.Point(101, 98)
        Me.txtArate.MaxLength = 0
        Me.txtArate.Name = "txtArate"
        Me.txtArate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArate.Size = New System.Drawing.Size(137, 22)
        Me.txtArate.TabIndex = 5
        Me.txtArate.Text = "Text1"
        Me.txtArate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DTPicker2
        '
        Me.DTPicker2.Location = New System.Drawing.Point(621, 34)
        Me.DTPicker2.Name = "DTPicker2"
        Me.DTPicker2.Size = New System.Drawing.Size(18, 20)
        Me.DTPicker2.TabIndex = 53
        '
        'DTPicker1
        '
        Me.DTPicker1.Location = New System.Drawing.Point(323, 34)
        Me.DTPicker1.Name = "DTPicker1"
        Me.DTPicker1.Size = New System.Drawing.Size(18, 20)
        Me.DTPicker1.TabIndex = 52
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(246, 66)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(98, 25)
        Me.Label27.TabIndex = 73
        Me.Label27.Text = "Pr.Rate:"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(5, 66)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(98, 25)
        Me.Label26.TabIndex = 72
        Me.Label26.Text = "M.R.P. :"
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label50.Location = New System.Drawing.Point(246, 187)
        Me.Label50.Name = "Label50"
        Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label50.Size = New System.Drawing.Size(98, 25)
        Me.Label50.TabIndex = 61
        Me.Label50.Text = "Disc-2 :"
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label49.Location = New System.Drawing.Point(5, 187)
        Me.Label49.Name = "Label49"
        Me.Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label49.Size = New System.Drawing.Size(98, 25)
        Me.Label49.TabIndex = 60
        Me.Label49.Text = "Disc-1 :"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(246, 162)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(98, 25)
        Me.Label12.TabIndex = 61
        Me.Label12.Text = "Rate H :"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(5, 162)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(98, 25)
        Me.Label11.TabIndex = 60
        Me.Label11.Text = "Rate G :"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(246, 130)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(98, 25)
        Me.Label9.TabIndex = 58
        Me.Label9.Text = "Rate E :"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(5, 130)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(98, 25)
        Me.Label8.TabIndex = 57
        Me.Label8.Text = "Rate D :"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(246, 98)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(98, 25)
        Me.Label6.TabIndex = 55
        Me.Label6.Text = "Rate B :"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(5, 98)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(98, 25)
        Me.Label5.TabIndex = 54
        Me.Label5.Text = "Rate A :"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(378, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(110, 25)
        Me.Label4.TabIndex = 51
        Me.Label4.Text = "Date To :"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(61, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(131, 25)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "Date From :"
        '
        'lblHeaderRates
        '
        Me.lblHeaderRates.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHeaderRates.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderRates.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderRates.ForeColor = System.Drawing.Color.White
        Me.lblHeaderRates.Location = New System.Drawing.Point(-1, 0)
        Me.lblHeaderRates.Name = "lblHeaderRates"
        Me.lblHeaderRates.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderRates.Size = New System.Drawing.Size(726, 25)
        Me.lblHeaderRates.TabIndex = 49
        Me.lblHeaderRates.Text = "Date Wise Rates"
        Me.lblHeaderRates.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(486, 66)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(98, 25)
        Me.Label28.TabIndex = 74
        Me.Label28.Text = "Cost   :"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(486, 162)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(98, 25)
        Me.Label13.TabIndex = 62
        Me.Label13.Text = "Rate I :"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(486, 130)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(98, 25)
        Me.Label10.TabIndex = 59
        Me.Label10.Text = "Rate F :"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(486, 98)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(98, 25)
        Me.Label7.TabIndex = 56
        Me.Label7.Text = "Rate C :"
        '
        'panelMenu
        '
        Me.panelMenu.BackColor = System.Drawing.Color.Peru
        Me.panelMenu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMenu.Controls.Add(Me.DGV_Print)
        Me.panelMenu.Location = New System.Drawing.Point(21, 100)
        Me.panelMenu.Name = "panelMenu"
        Me.panelMenu.Size = New System.Drawing.Size(366, 171)
        Me.panelMenu.TabIndex = 47
        '
        'DGV_Print
        '
        Me.DGV_Print.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Print.Location = New System.Drawing.Point(20, 16)
        Me.DGV_Print.Name = "DGV_Print"
        Me.DGV_Print.Size = New System.Drawing.Size(325, 125)
        Me.DGV_Print.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.White
        Me.btnCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnCancel.Location = New System.Drawing.Point(306, 20)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(92, 37)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnPreviewFinal
        '
        Me.btnPreviewFinal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPreviewFinal.BackColor = System.Drawing.Color.White
        Me.btnPreviewFinal.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewFinal.ForeColor = System.Drawing.Color.Blue
        Me.btnPreviewFinal.Location = New System.Drawing.Point(110, 20)
        Me.btnPreviewFinal.Name = "btnPreviewFinal"
        Me.btnPreviewFinal.Size = New System.Drawing.Size(92, 37)
        Me.btnPreviewFinal.TabIndex = 1
        Me.btnPreviewFinal.Text = "&View"
        Me.btnPreviewFinal.UseVisualStyleBackColor = False
        '
        'btnPrintFinal
        '
        Me.btnPrintFinal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrintFinal.BackColor = System.Drawing.Color.White
        Me.btnPrintFinal.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintFinal.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintFinal.Location = New System.Drawing.Point(12, 20)
        Me.btnPrintFinal.Name = "btnPrintFinal"
        Me.btnPrintFinal.Size = New System.Drawing.Size(92, 37)
        Me.btnPrintFinal.TabIndex = 0
        Me.btnPrintFinal.Text = "&Print"
        Me.btnPrintFinal.UseVisualStyleBackColor = False
        '
        'panelSearch
        '
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.pbPrint)
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Controls.Add(Me.Label1)
        Me.panelSearch.Controls.Add(Me.Label29)
        Me.panelSearch.Location = New System.Drawing.Point(2, 436)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(990, 35)
        Me.panelSearch.TabIndex = 48
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(243, 4)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(481, 19)
        Me.lblSearch.TabIndex = 28
        Me.lblSearch.Text = "Label30"
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(724, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(25, 19)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = ">"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(8, 4)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(235, 19)
        Me.Label29.TabIndex = 26
        Me.Label29.Text = "        Find Name :<"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelPrintButton
        '
        Me.panelPrintButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelPrintButton.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrintButton.Controls.Add(Me.btnExport)
        Me.panelPrintButton.Controls.Add(Me.btnPrintFinal)
        Me.panelPrintButton.Controls.Add(Me.btnCancel)
        Me.panelPrintButton.Controls.Add(Me.btnPreviewFinal)
        Me.panelPrintButton.Location = New System.Drawing.Point(579, 251)
        Me.panelPrintButton.Name = "panelPrintButton"
        Me.panelPrintButton.Size = New System.Drawing.Size(413, 78)
        Me.panelPrintButton.TabIndex = 49
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackColor = System.Drawing.Color.White
        Me.btnExport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.Color.Blue
        Me.btnExport.Location = New System.Drawing.Point(208, 20)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(92, 37)
        Me.btnExport.TabIndex = 2
        Me.btnExport.Text = "&Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'panelCustomizeRate
        '
        Me.panelCustomizeRate.BackColor = System.Drawing.Color.BurlyWood
        Me.panelCustomizeRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCustomizeRate.Controls.Add(Me.txtSchH1)
        Me.panelCustomizeRate.Controls.Add(Me.txtSchh)
        Me.panelCustomizeRate.Controls.Add(Me.txtNarco)
        Me.panelCustomizeRate.Controls.Add(Me.lblSchhHed)
        Me.panelCustomizeRate.Controls.Add(Me.lblNarcoHed)
        Me.panelCustomizeRate.Controls.Add(Me.lblSchH1hed)
        Me.panelCustomizeRate.Controls.Add(Me.txtPrintRateChr)
        Me.panelCustomizeRate.Controls.Add(Me.Label46)
        Me.panelCustomizeRate.Controls.Add(Me.txtPrintNameChr)
        Me.panelCustomizeRate.Controls.Add(Me.Label45)
        Me.panelCustomizeRate.Controls.Add(Me.txtPrintIndex)
        Me.panelCustomizeRate.Controls.Add(Me.Label39)
        Me.panelCustomizeRate.Controls.Add(Me.txtPrintCopies)
        Me.panelCustomizeRate.Controls.Add(Me.Label38)
        Me.panelCustomizeRate.Controls.Add(Me.txtPrintCost)
        Me.panelCustomizeRate.Controls.Add(Me.txtPrintPurRate)
        Me.panelCustomizeRate.Controls.Add(Me.txtPrintMrp)
        Me.panelCustomizeRate.Controls.Add(Me.txtPrintRateI)
        Me.panelCustomizeRate.Controls.Add(Me.txtPrintRateH)
        Me.panelCustomizeRate.Controls.Add(Me.txtPrintRateG)
        Me.panelCustomizeRate.Controls.Add(Me.txtPrintRateF)
        Me.panelCustomizeRate.Controls.Add(Me.txtPrintRateE)
        Me.panelCustomizeRate.Controls.Add(Me.txtPrintRateD)
        Me.panelCustomizeRate.Controls.Add(Me.txtPrintRateC)
        Me.panelCustomizeRate.Controls.Add(Me.txtPrintRateB)
        Me.panelCustomizeRate.Controls.Add(Me.txtPrintRateA)
        Me.panelCustomizeRate.Controls.Add(Me.Label30)
        Me.panelCustomizeRate.Controls.Add(Me.Label31)
        Me.panelCustomizeRate.Controls.Add(Me.Label32)
        Me.panelCustomizeRate.Controls.Add(Me.Label33)
        Me.panelCustomizeRate.Controls.Add(Me.Label34)
        Me.panelCustomizeRate.Controls.Add(Me.Label35)
        Me.panelCustomizeRate.Controls.Add(Me.Label36)
        Me.panelCustomizeRate.Controls.Add(Me.Label37)
        Me.panelCustomizeRate.Controls.Add(Me.Label40)
        Me.panelCustomizeRate.Controls.Add(Me.Label41)
        Me.panelCustomizeRate.Controls.Add(Me.Label42)
        Me.panelCustomizeRate.Controls.Add(Me.Label43)
        Me.panelCustomizeRate.Controls.Add(Me.Label44)
        Me.panelCustomizeRate.Location = New System.Drawing.Point(350, 106)
        Me.panelCustomizeRate.Name = "panelCustomizeRate"
        Me.panelCustomizeRate.Size = New System.Drawing.Size(588, 262)
        Me.panelCustomizeRate.TabIndex = 50
        '
        'txtSchH1
        '
        Me.txtSchH1.AcceptsReturn = True
        Me.txtSchH1.BackColor = System.Drawing.Color.BurlyWood
        Me.txtSchH1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSchH1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSchH1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSchH1.ForeColor = System.Drawing.Color.Navy
        Me.txtSchH1.Location = New System.Drawing.Point(489, 222)
        Me.txtSchH1.MaxLength = 0
        Me.txtSchH1.Name = "txtSchH1"
        Me.txtSchH1.ReadOnly = True
        Me.txtSchH1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSchH1.Size = New System.Drawing.Size(72, 22)
        Me.txtSchH1.TabIndex = 18
        Me.txtSchH1.Text = "YES"
        '
        'txtSchh
        '
        Me.txtSchh.AcceptsReturn = True
        Me.txtSchh.BackColor = System.Drawing.Color.BurlyWood
        Me.txtSchh.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSchh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSchh.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSchh.ForeColor = System.Drawing.Color.Navy
        Me.txtSchh.Location = New System.Drawing.Point(294, 222)
        Me.txtSchh.MaxLength = 0
        Me.txtSchh.Name = "txtSchh"
        Me.txtSchh.ReadOnly = True
        Me.txtSchh.Size = New System.Drawing.Size(80, 22)
        Me.txtSchh.TabIndex = 17
        Me.txtSchh.Text = "YES"
        '
        'txtNarco
        '
        Me.txtNarco.AcceptsReturn = True
        Me.txtNarco.BackColor = System.Drawing.Color.BurlyWood
        Me.txtNarco.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNarco.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNarco.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNarco.ForeColor = System.Drawing.Color.Navy
        Me.txtNarco.Location = New System.Drawing.Point(101, 222)
        Me.txtNarco.MaxLength = 0
        Me.txtNarco.Name = "txtNarco"
        Me.txtNarco.ReadOnly = True
        Me.txtNarco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNarco.Size = New System.Drawing.Size(80, 22)
        Me.txtNarco.TabIndex = 16
        Me.txtNarco.Text = "YES"
        '
        'lblSchhHed
        '
        Me.lblSchhHed.BackColor = System.Drawing.Color.Transparent
        Me.lblSchhHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSchhHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchhHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSchhHed.Location = New System.Drawing.Point(199, 222)
        Me.lblSchhHed.Name = "lblSchhHed"
        Me.lblSchhHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSchhHed.Size = New System.Drawing.Size(98, 25)
        Me.lblSchhHed.TabIndex = 87
        Me.lblSchhHed.Text = "Sch.H  :"
        '
        'lblNarcoHed
        '
        Me.lblNarcoHed.BackColor = System.Drawing.Color.Transparent
        Me.lblNarcoHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNarcoHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNarcoHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNarcoHed.Location = New System.Drawing.Point(5, 222)
        Me.lblNarcoHed.Name = "lblNarcoHed"
        Me.lblNarcoHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNarcoHed.Size = New System.Drawing.Size(98, 25)
        Me.lblNarcoHed.TabIndex = 86
        Me.lblNarcoHed.Text = "Narco. :"
        '
        'lblSchH1hed
        '
        Me.lblSchH1hed.BackColor = System.Drawing.Color.Transparent
        Me.lblSchH1hed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSchH1hed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchH1hed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSchH1hed.Location = New System.Drawing.Point(394, 222)
        Me.lblSchH1hed.Name = "lblSchH1hed"
        Me.lblSchH1hed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSchH1hed.Size = New System.Drawing.Size(98, 25)
        Me.lblSchH1hed.TabIndex = 88
        Me.lblSchH1hed.Text = "Sch.H1 :"
        '
        'txtPrintRateChr
        '
        Me.txtPrintRateChr.AcceptsReturn = True
        Me.txtPrintRateChr.BackColor = System.Drawing.Color.BurlyWood
        Me.txtPrintRateChr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintRateChr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintRateChr.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintRateChr.ForeColor = System.Drawing.Color.Navy
        Me.txtPrintRateChr.Location = New System.Drawing.Point(295, 66)
        Me.txtPrintRateChr.MaxLength = 0
        Me.txtPrintRateChr.Name = "txtPrintRateChr"
        Me.txtPrintRateChr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintRateChr.Size = New System.Drawing.Size(93, 22)
        Me.txtPrintRateChr.TabIndex = 3
        Me.txtPrintRateChr.Text = "9"
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label46.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label46.Location = New System.Drawing.Point(199, 65)
        Me.Label46.Name = "Label46"
        Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label46.Size = New System.Drawing.Size(98, 25)
        Me.Label46.TabIndex = 82
        Me.Label46.Text = "RateChr:"
        '
        'txtPrintNameChr
        '
        Me.txtPrintNameChr.AcceptsReturn = True
        Me.txtPrintNameChr.BackColor = System.Drawing.Color.BurlyWood
        Me.txtPrintNameChr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintNameChr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintNameChr.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintNameChr.ForeColor = System.Drawing.Color.Navy
        Me.txtPrintNameChr.Location = New System.Drawing.Point(101, 65)
        Me.txtPrintNameChr.MaxLength = 0
        Me.txtPrintNameChr.Name = "txtPrintNameChr"
        Me.txtPrintNameChr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintNameChr.Size = New System.Drawing.Size(93, 22)
        Me.txtPrintNameChr.TabIndex = 2
        Me.txtPrintNameChr.Text = "35"
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label45.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Location = New System.Drawing.Point(5, 64)
        Me.Label45.Name = "Label45"
        Me.Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label45.Size = New System.Drawing.Size(98, 25)
        Me.Label45.TabIndex = 80
        Me.Label45.Text = "NameChr:"
        '
        'txtPrintIndex
        '
        Me.txtPrintIndex.AcceptsReturn = True
        Me.txtPrintIndex.BackColor = System.Drawing.Color.BurlyWood
        Me.txtPrintIndex.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintIndex.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintIndex.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintIndex.ForeColor = System.Drawing.Color.Navy
        Me.txtPrintIndex.Location = New System.Drawing.Point(295, 36)
        Me.txtPrintIndex.MaxLength = 0
        Me.txtPrintIndex.Name = "txtPrintIndex"
        Me.txtPrintIndex.ReadOnly = True
        Me.txtPrintIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintIndex.Size = New System.Drawing.Size(92, 22)
        Me.txtPrintIndex.TabIndex = 1
        Me.txtPrintIndex.Text = "NAME"
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(199, 35)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(98, 25)
        Me.Label39.TabIndex = 78
        Me.Label39.Text = "Index  :"
        '
        'txtPrintCopies
        '
        Me.txtPrintCopies.AcceptsReturn = True
        Me.txtPrintCopies.BackColor = System.Drawing.Color.BurlyWood
        Me.txtPrintCopies.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintCopies.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintCopies.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintCopies.ForeColor = System.Drawing.Color.Navy
        Me.txtPrintCopies.Location = New System.Drawing.Point(101, 36)
        Me.txtPrintCopies.MaxLength = 0
        Me.txtPrintCopies.Name = "txtPrintCopies"
        Me.txtPrintCopies.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintCopies.Size = New System.Drawing.Size(93, 22)
        Me.txtPrintCopies.TabIndex = 0
        Me.txtPrintCopies.Text = "1"
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(5, 35)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(98, 25)
        Me.Label38.TabIndex = 76
        Me.Label38.Text = "Copies :"
        '
        'txtPrintCost
        '
        Me.txtPrintCost.AcceptsReturn = True
        Me.txtPrintCost.BackColor = System.Drawing.Color.BurlyWood
        Me.txtPrintCost.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintCost.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintCost.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintCost.ForeColor = System.Drawing.Color.Navy
        Me.txtPrintCost.Location = New System.Drawing.Point(489, 94)
        Me.txtPrintCost.MaxLength = 0
        Me.txtPrintCost.Name = "txtPrintCost"
        Me.txtPrintCost.ReadOnly = True
        Me.txtPrintCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintCost.Size = New System.Drawing.Size(72, 22)
        Me.txtPrintCost.TabIndex = 6
        Me.txtPrintCost.Text = "NO"
        '
        'txtPrintPurRate
        '
        Me.txtPrintPurRate.AcceptsReturn = True
        Me.txtPrintPurRate.BackColor = System.Drawing.Color.BurlyWood
        Me.txtPrintPurRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintPurRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintPurRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintPurRate.ForeColor = System.Drawing.Color.Navy
        Me.txtPrintPurRate.Location = New System.Drawing.Point(294, 94)
        Me.txtPrintPurRate.MaxLength = 0
        Me.txtPrintPurRate.Name = "txtPrintPurRate"
        Me.txtPrintPurRate.ReadOnly = True
        Me.txtPrintPurRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintPurRate.Size = New System.Drawing.Size(80, 22)
        Me.txtPrintPurRate.TabIndex = 5
        Me.txtPrintPurRate.Text = "NO"
        '
        'txtPrintMrp
        '
        Me.txtPrintMrp.AcceptsReturn = True
        Me.txtPrintMrp.BackColor = System.Drawing.Color.BurlyWood
        Me.txtPrintMrp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintMrp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintMrp.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintMrp.ForeColor = System.Drawing.Color.Navy
        Me.txtPrintMrp.Location = New System.Drawing.Point(101, 94)
        Me.txtPrintMrp.MaxLength = 0
        Me.txtPrintMrp.Name = "txtPrintMrp"
        Me.txtPrintMrp.ReadOnly = True
        Me.txtPrintMrp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintMrp.Size = New System.Drawing.Size(80, 22)
        Me.txtPrintMrp.TabIndex = 4
        Me.txtPrintMrp.Text = "NO"
        '
        'txtPrintRateI
        '
        Me.txtPrintRateI.AcceptsReturn = True
        Me.txtPrintRateI.BackColor = System.Drawing.Color.BurlyWood
        Me.txtPrintRateI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintRateI.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintRateI.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintRateI.ForeColor = System.Drawing.Color.Navy
        Me.txtPrintRateI.Location = New System.Drawing.Point(489, 190)
        Me.txtPrintRateI.MaxLength = 0
        Me.txtPrintRateI.Name = "txtPrintRateI"
        Me.txtPrintRateI.ReadOnly = True
        Me.txtPrintRateI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintRateI.Size = New System.Drawing.Size(72, 22)
        Me.txtPrintRateI.TabIndex = 15
        Me.txtPrintRateI.Text = "NO"
        '
        'txtPrintRateH
        '
        Me.txtPrintRateH.AcceptsReturn = True
        Me.txtPrintRateH.BackColor = System.Drawing.Color.BurlyWood
        Me.txtPrintRateH.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintRateH.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintRateH.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintRateH.ForeColor = System.Drawing.Color.Navy
        Me.txtPrintRateH.Location = New System.Drawing.Point(294, 190)
        Me.txtPrintRateH.MaxLength = 0
        Me.txtPrintRateH.Name = "txtPrintRateH"
        Me.txtPrintRateH.ReadOnly = True
        Me.txtPrintRateH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintRateH.Size = New System.Drawing.Size(80, 22)
        Me.txtPrintRateH.TabIndex = 14
        Me.txtPrintRateH.Text = "NO"
        '
        'txtPrintRateG
        '
        Me.txtPrintRateG.AcceptsReturn = True
        Me.txtPrintRateG.BackColor = System.Drawing.Color.BurlyWood
        Me.txtPrintRateG.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintRateG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintRateG.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintRateG.ForeColor = System.Drawing.Color.Navy
        Me.txtPrintRateG.Location = New System.Drawing.Point(101, 190)
        Me.txtPrintRateG.MaxLength = 0
        Me.txtPrintRateG.Name = "txtPrintRateG"
        Me.txtPrintRateG.ReadOnly = True
        Me.txtPrintRateG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintRateG.Size = New System.Drawing.Size(80, 22)
        Me.txtPrintRateG.TabIndex = 13
        Me.txtPrintRateG.Text = "NO"
        '
        'txtPrintRateF
        '
        Me.txtPrintRateF.AcceptsReturn = True
        Me.txtPrintRateF.BackColor = System.Drawing.Color.BurlyWood
        Me.txtPrintRateF.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintRateF.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintRateF.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintRateF.ForeColor = System.Drawing.Color.Navy
        Me.txtPrintRateF.Location = New System.Drawing.Point(489, 158)
        Me.txtPrintRateF.MaxLength = 0
        Me.txtPrintRateF.Name = "txtPrintRateF"
        Me.txtPrintRateF.ReadOnly = True
        Me.txtPrintRateF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintRateF.Size = New System.Drawing.Size(72, 22)
        Me.txtPrintRateF.TabIndex = 12
        Me.txtPrintRateF.Text = "NO"
        '
        'txtPrintRateE
        '
        Me.txtPrintRateE.AcceptsReturn = True
        Me.txtPrintRateE.BackColor = System.Drawing.Color.BurlyWood
        Me.txtPrintRateE.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintRateE.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintRateE.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintRateE.ForeColor = System.Drawing.Color.Navy
        Me.txtPrintRateE.Location = New System.Drawing.Point(294, 158)
        Me.txtPrintRateE.MaxLength = 0
        Me.txtPrintRateE.Name = "txtPrintRateE"
        Me.txtPrintRateE.ReadOnly = True
        Me.txtPrintRateE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintRateE.Size = New System.Drawing.Size(80, 22)
        Me.txtPrintRateE.TabIndex = 11
        Me.txtPrintRateE.Text = "NO"
        '
        'txtPrintRateD
        '
        Me.txtPrintRateD.AcceptsReturn = True
        Me.txtPrintRateD.BackColor = System.Drawing.Color.BurlyWood
        Me.txtPrintRateD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintRateD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintRateD.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintRateD.ForeColor = System.Drawing.Color.Navy
        Me.txtPrintRateD.Location = New System.Drawing.Point(101, 158)
        Me.txtPrintRateD.MaxLength = 0
        Me.txtPrintRateD.Name = "txtPrintRateD"
        Me.txtPrintRateD.ReadOnly = True
        Me.txtPrintRateD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintRateD.Size = New System.Drawing.Size(80, 22)
        Me.txtPrintRateD.TabIndex = 10
        Me.txtPrintRateD.Text = "NO"
        '
        'txtPrintRateC
        '
        Me.txtPrintRateC.AcceptsReturn = True
        Me.txtPrintRateC.BackColor = System.Drawing.Color.BurlyWood
        Me.txtPrintRateC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintRateC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintRateC.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintRateC.ForeColor = System.Drawing.Color.Navy
        Me.txtPrintRateC.Location = New System.Drawing.Point(489, 126)
        Me.txtPrintRateC.MaxLength = 0
        Me.txtPrintRateC.Name = "txtPrintRateC"
        Me.txtPrintRateC.ReadOnly = True
        Me.txtPrintRateC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintRateC.Size = New System.Drawing.Size(72, 22)
        Me.txtPrintRateC.TabIndex = 9
        Me.txtPrintRateC.Text = "NO"
        '
        'txtPrintRateB
        '
        Me.txtPrintRateB.AcceptsReturn = True
        Me.txtPrintRateB.BackColor = System.Drawing.Color.BurlyWood
        Me.txtPrintRateB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintRateB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintRateB.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintRateB.ForeColor = System.Drawing.Color.Navy
        Me.txtPrintRateB.Location = New System.Drawing.Point(294, 126)
        Me.txtPrintRateB.MaxLength = 0
        Me.txtPrintRateB.Name = "txtPrintRateB"
        Me.txtPrintRateB.ReadOnly = True
        Me.txtPrintRateB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintRateB.Size = New System.Drawing.Size(80, 22)
        Me.txtPrintRateB.TabIndex = 8
        Me.txtPrintRateB.Text = "NO"
        '
        'txtPrintRateA
        '
        Me.txtPrintRateA.AcceptsReturn = True
        Me.txtPrintRateA.BackColor = System.Drawing.Color.BurlyWood
        Me.txtPrintRateA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintRateA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintRateA.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintRateA.ForeColor = System.Drawing.Color.Navy
        Me.txtPrintRateA.Location = New System.Drawing.Point(101, 126)
        Me.txtPrintRateA.MaxLength = 0
        Me.txtPrintRateA.Name = "txtPrintRateA"
        Me.txtPrintRateA.ReadOnly = True
        Me.txtPrintRateA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintRateA.Size = New System.Drawing.Size(80, 22)
        Me.txtPrintRateA.TabIndex = 7
        Me.txtPrintRateA.Text = "YES"
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(199, 94)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(98, 25)
        Me.Label30.TabIndex = 73
        Me.Label30.Text = "Pr.Rate:"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(5, 94)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(98, 25)
        Me.Label31.TabIndex = 72
        Me.Label31.Text = "M.R.P. :"
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(199, 190)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(98, 25)
        Me.Label32.TabIndex = 61
        Me.Label32.Text = "Rate H :"
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(5, 190)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(98, 25)
        Me.Label33.TabIndex = 60
        Me.Label33.Text = "Rate G :"
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(199, 158)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(98, 25)
        Me.Label34.TabIndex = 58
        Me.Label34.Text = "Rate E :"
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(5, 158)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(98, 25)
        Me.Label35.TabIndex = 57
        Me.Label35.Text = "Rate D :"
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(199, 126)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(98, 25)
        Me.Label36.TabIndex = 55
        Me.Label36.Text = "Rate B :"
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(5, 126)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(98, 25)
        Me.Label37.TabIndex = 54
        Me.Label37.Text = "Rate A :"
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.White
        Me.Label40.Location = New System.Drawing.Point(-1, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(726, 25)
        Me.Label40.TabIndex = 49
        Me.Label40.Text = "RATE LIST CONTROL"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Location = New System.Drawing.Point(394, 94)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label41.Size = New System.Drawing.Size(98, 25)
        Me.Label41.TabIndex = 74
        Me.Label41.Text = "Cost   :"
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.Location = New System.Drawing.Point(394, 190)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label42.Size = New System.Drawing.Size(98, 25)
        Me.Label42.TabIndex = 62
        Me.Label42.Text = "Rate I :"
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label43.Location = New System.Drawing.Point(394, 158)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label43.Size = New System.Drawing.Size(98, 25)
        Me.Label43.TabIndex = 59
        Me.Label43.Text = "Rate F :"
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Location = New System.Drawing.Point(394, 126)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label44.Size = New System.Drawing.Size(98, 25)
        Me.Label44.TabIndex = 56
        Me.Label44.Text = "Rate C :"
        '
        'panelChoice
        '
        Me.panelChoice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelChoice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelChoice.Controls.Add(Me.btnBatchDetail)
        Me.panelChoice.Controls.Add(Me.btnRegister)
        Me.panelChoice.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelChoice.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelChoice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelChoice.Location = New System.Drawing.Point(238, 254)
        Me.panelChoice.Name = "panelChoice"
        Me.panelChoice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelChoice.Size = New System.Drawing.Size(525, 64)
        Me.panelChoice.TabIndex = 77
        '
        'btnBatchDetail
        '
        Me.btnBatchDetail.BackColor = System.Drawing.Color.White
        Me.btnBatchDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBatchDetail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBatchDetail.ForeColor = System.Drawing.Color.Blue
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
        Me.btnRegister.ForeColor = System.Drawing.Color.Blue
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
        Me.panelSelectPeriod.BackColor = System.Drawing.Color.Beige
        Me.panelSelectPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSelectPeriod.Controls.Add(Me.txtDateToLedger)
        Me.panelSelectPeriod.Controls.Add(Me.txtDateFromLedger)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker2)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker1)
        Me.panelSelectPeriod.Controls.Add(Me.btnCancelLedger)
        Me.panelSelectPeriod.Controls.Add(Me.btnAccept)
        Me.panelSelectPeriod.Controls.Add(Me.lbldatefrom)
        Me.panelSelectPeriod.Controls.Add(Me.lblDateto)
        Me.panelSelectPeriod.Controls.Add(Me.lblSelectPeriodHead)
        Me.panelSelectPeriod.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSelectPeriod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSelectPeriod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSelectPeriod.Location = New System.Drawing.Point(264, 224)
        Me.panelSelectPeriod.Name = "panelSelectPeriod"
        Me.panelSelectPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSelectPeriod.Size = New System.Drawing.Size(472, 125)
        Me.panelSelectPeriod.TabIndex = 76
        '
        'txtDateToLedger
        '
        Me.txtDateToLedger.BackColor = System.Drawing.Color.Beige
        Me.txtDateToLedger.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateToLedger.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateToLedger.ForeColor = System.Drawing.Color.Blue
        Me.txtDateToLedger.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateToLedger.Location = New System.Drawing.Point(312, 46)
        Me.txtDateToLedger.Mask = "00-00-0000"
        Me.txtDateToLedger.Name = "txtDateToLedger"
        Me.txtDateToLedger.Size = New System.Drawing.Size(121, 22)
        Me.txtDateToLedger.TabIndex = 2
        '
        'txtDateFromLedger
        '
        Me.txtDateFromLedger.BackColor = System.Drawing.Color.Beige
        Me.txtDateFromLedger.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFromLedger.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFromLedger.ForeColor = System.Drawing.Color.Blue
        Me.txtDateFromLedger.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFromLedger.Location = New System.Drawing.Point(88, 46)
        Me.txtDateFromLedger.Mask = "00-00-0000"
        Me.txtDateFromLedger.Name = "txtDateFromLedger"
        Me.txtDateFromLedger.Size = New System.Drawing.Size(117, 22)
        Me.txtDateFromLedger.TabIndex = 1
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
        'btnCancelLedger
        '
        Me.btnCancelLedger.BackColor = System.Drawing.Color.White
        Me.btnCancelLedger.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelLedger.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelLedger.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelLedger.Location = New System.Drawing.Point(250, 84)
        Me.btnCancelLedger.Name = "btnCancelLedger"
        Me.btnCancelLedger.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancelLedger.Size = New System.Drawing.Size(113, 33)
        Me.btnCancelLedger.TabIndex = 4
        Me.btnCancelLedger.Text = "Cancel"
        Me.btnCancelLedger.UseVisualStyleBackColor = False
        '
        'btnAccept
        '
        Me.btnAccept.BackColor = System.Drawing.Color.White
        Me.btnAccept.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAccept.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAccept.ForeColor = System.Drawing.Color.Blue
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
        Me.lbldatefrom.ForeColor = System.Drawing.Color.Black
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
        Me.lblDateto.ForeColor = System.Drawing.Color.Black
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
        'panelGST
        '
        Me.panelGST.BackColor = System.Drawing.Color.BurlyWood
        Me.panelGST.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelGST.Controls.Add(Me.txtGstType)
        Me.panelGST.Controls.Add(Me.txtItemType)
        Me.panelGST.Controls.Add(Me.txtHSNSAC)
        Me.panelGST.Controls.Add(Me.txtIGSt)
        Me.panelGST.Controls.Add(Me.Label47)
        Me.panelGST.Controls.Add(Me.Label65)
        Me.panelGST.Controls.Add(Me.Label63)
        Me.panelGST.Controls.Add(Me.Label61)
        Me.panelGST.Controls.Add(Me.Label57)
        Me.panelGST.Location = New System.Drawing.Point(138, 184)
        Me.panelGST.Name = "panelGST"
        Me.panelGST.Size = New System.Drawing.Size(431, 222)
        Me.panelGST.TabIndex = 78
        '
        'txtGstType
        '
        Me.txtGstType.AcceptsReturn = True
        Me.txtGstType.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtGstType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGstType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGstType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGstType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtGstType.Location = New System.Drawing.Point(178, 46)
        Me.txtGstType.MaxLength = 0
        Me.txtGstType.Name = "txtGstType"
        Me.txtGstType.ReadOnly = True
        Me.txtGstType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGstType.Size = New System.Drawing.Size(114, 22)
        Me.txtGstType.TabIndex = 0
        Me.txtGstType.Text = "Taxable"
        '
        'txtItemType
        '
        Me.txtItemType.AcceptsReturn = True
        Me.txtItemType.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtItemType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtItemType.Location = New System.Drawing.Point(178, 120)
        Me.txtItemType.MaxLength = 0
        Me.txtItemType.Name = "txtItemType"
        Me.txtItemType.ReadOnly = True
        Me.txtItemType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemType.Size = New System.Drawing.Size(170, 22)
        Me.txtItemType.TabIndex = 2
        Me.txtItemType.Text = "Goods"
        '
        'txtHSNSAC
        '
        Me.txtHSNSAC.AcceptsReturn = True
        Me.txtHSNSAC.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtHSNSAC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHSNSAC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHSNSAC.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHSNSAC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtHSNSAC.Location = New System.Drawing.Point(178, 157)
        Me.txtHSNSAC.MaxLength = 0
        Me.txtHSNSAC.Name = "txtHSNSAC"
        Me.txtHSNSAC.ReadOnly = True
        Me.txtHSNSAC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHSNSAC.Size = New System.Drawing.Size(170, 22)
        Me.txtHSNSAC.TabIndex = 3
        '
        'txtIGSt
        '
        Me.txtIGSt.AcceptsReturn = True
        Me.txtIGSt.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtIGSt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIGSt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIGSt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIGSt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtIGSt.Location = New System.Drawing.Point(178, 83)
        Me.txtIGSt.MaxLength = 0
        Me.txtIGSt.Name = "txtIGSt"
        Me.txtIGSt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIGSt.Size = New System.Drawing.Size(74, 22)
        Me.txtIGSt.TabIndex = 1
        Me.txtIGSt.Text = "0.00"
        Me.txtIGSt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label47.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label47.Location = New System.Drawing.Point(41, 120)
        Me.Label47.Name = "Label47"
        Me.Label47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label47.Size = New System.Drawing.Size(142, 22)
        Me.Label47.TabIndex = 99
        Me.Label47.Text = "Item Type :"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label65
        '
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label65.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label65.Location = New System.Drawing.Point(41, 157)
        Me.Label65.Name = "Label65"
        Me.Label65.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label65.Size = New System.Drawing.Size(142, 22)
        Me.Label65.TabIndex = 95
        Me.Label65.Text = "HSN/SAC   :"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label63.Location = New System.Drawing.Point(41, 83)
        Me.Label63.Name = "Label63"
        Me.Label63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label63.Size = New System.Drawing.Size(142, 22)
        Me.Label63.TabIndex = 98
        Me.Label63.Text = "GST%      :"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label61.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label61.Location = New System.Drawing.Point(41, 46)
        Me.Label61.Name = "Label61"
        Me.Label61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label61.Size = New System.Drawing.Size(142, 22)
        Me.Label61.TabIndex = 94
        Me.Label61.Text = "GST Type  :"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label57.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label57.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.White
        Me.Label57.Location = New System.Drawing.Point(-1, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label57.Size = New System.Drawing.Size(726, 25)
        Me.Label57.TabIndex = 49
        Me.Label57.Text = "GST DETAILS"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblClose
        '
        Me.LblClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblClose.BackColor = System.Drawing.Color.Blue
        Me.LblClose.Font = New System.Drawing.Font("Arial", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.Yellow
        Me.LblClose.Location = New System.Drawing.Point(955, 0)
        Me.LblClose.Name = "LblClose"
        Me.LblClose.Size = New System.Drawing.Size(45, 31)
        Me.LblClose.TabIndex = 85
        Me.LblClose.Text = "X"
        Me.LblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RateListform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(1000, 572)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblClose)
        Me.Controls.Add(Me.panelRates)
        Me.Controls.Add(Me.panelGST)
        Me.Controls.Add(Me.panelChoice)
        Me.Controls.Add(Me.panelSelectPeriod)
        Me.Controls.Add(Me.panelCustomizeRate)
        Me.Controls.Add(Me.panelPrintButton)
        Me.Controls.Add(Me.panelSearch)
        Me.Controls.Add(Me.panelMenu)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelFooter)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(4, 30)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RateListform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        Me.panelFooter.ResumeLayout(False)
        Me.panelRates.ResumeLayout(False)
        Me.panelRates.PerformLayout()
        Me.panelMenu.ResumeLayout(False)
        CType(Me.DGV_Print, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSearch.ResumeLayout(False)
        Me.panelPrintButton.ResumeLayout(False)
        Me.panelCustomizeRate.ResumeLayout(False)
        Me.panelCustomizeRate.PerformLayout()
        Me.panelChoice.ResumeLayout(False)
        Me.panelSelectPeriod.ResumeLayout(False)
        Me.panelSelectPeriod.PerformLayout()
        Me.panelGST.ResumeLayout(False)
        Me.panelGST.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
