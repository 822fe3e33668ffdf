Partial Class GPreportForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Me.txtDateToLed = New System.Windows.Forms.MaskedTextBox()
        Me.btnLedger = New System.Windows.Forms.Button()
        Me.panelPercent = New System.Windows.Forms.Panel()
        Me.txtDateFromLed = New System.Windows.Forms.MaskedTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabReg = New System.Windows.Forms.TabPage()
        Me.panelNumber = New System.Windows.Forms.Panel()
        Me.panelName = New System.Windows.Forms.Panel()
        Me.panelTotal = New System.Windows.Forms.Panel()
        Me.lblTotGP = New System.Windows.Forms.Label()
        Me.lblTotCOST = New System.Windows.Forms.Label()
        Me.lblTotAmount = New System.Windows.Forms.Label()
        Me.panelGP = New System.Windows.Forms.Panel()
        Me.panelCost = New System.Windows.Forms.Panel()
        Me.panelAmount = New System.Windows.Forms.Panel()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.lblPercent = New System.Windows.Forms.Label()
        Me.lblGP = New System.Windows.Forms.Label()
        Me.lblCost = New System.Windows.Forms.Label()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.tabGraph = New System.Windows.Forms.TabPage()
        Me.cmbGraphStyle = New System.Windows.Forms.ComboBox()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.btnMonthly = New System.Windows.Forms.Button()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.btnView = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.panelWait = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.panelPrint = New System.Windows.Forms.Panel()
        Me.cmbMonthTo = New System.Windows.Forms.ComboBox()
        Me.cmbMonthFrom = New System.Windows.Forms.ComboBox()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnCan = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelSelectPeriod = New System.Windows.Forms.Panel()
        Me.lblLedger = New System.Windows.Forms.Label()
        Me.panelTop = New System.Windows.Forms.Panel()
        Me.lblComp = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.btnPaper = New System.Windows.Forms.Button()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.tabReg.SuspendLayout()
        Me.panelTotal.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGraph.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelWait.SuspendLayout()
        Me.panelPrint.SuspendLayout()
        Me.panelSelectPeriod.SuspendLayout()
        Me.panelTop.SuspendLayout()
        Me.panelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDateToLed
        '
        Me.txtDateToLed.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDateToLed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDateToLed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateToLed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDateToLed.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateToLed.Location = New System.Drawing.Point(312, 46)
        Me.txtDateToLed.Mask = "00/00/0000"
        Me.txtDateToLed.Name = "txtDateToLed"
        Me.txtDateToLed.Size = New System.Drawing.Size(121, 29)
        Me.txtDateToLed.TabIndex = 1
        Me.txtDateToLed.ValidatingType = GetType(Date)
        '
        'btnLedger
        '
        Me.btnLedger.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnLedger.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLedger.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLedger.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLedger.Location = New System.Drawing.Point(68, 84)
        Me.btnLedger.Name = "btnLedger"
        Me.btnLedger.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLedger.Size = New System.Drawing.Size(105, 33)
        Me.btnLedger.TabIndex = 2
        Me.btnLedger.Text = "&Ledger"
        Me.btnLedger.UseVisualStyleBackColor = False
        '
        'panelPercent
        '
        Me.panelPercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPercent.Location = New System.Drawing.Point(909, -2)
        Me.panelPercent.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.panelPercent.Name = "panelPercent"
        Me.panelPercent.Size = New System.Drawing.Size(1, 289)
        Me.panelPercent.TabIndex = 8
        '
        'txtDateFromLed
        '
        Me.txtDateFromLed.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDateFromLed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDateFromLed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFromLed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDateFromLed.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFromLed.Location = New System.Drawing.Point(88, 46)
        Me.txtDateFromLed.Mask = "00/00/0000"
        Me.txtDateFromLed.Name = "txtDateFromLed"
        Me.txtDateFromLed.Size = New System.Drawing.Size(117, 29)
        Me.txtDateFromLed.TabIndex = 0
        Me.txtDateFromLed.ValidatingType = GetType(Date)
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(8, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(80, 25)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "From :"
        '
        'TabControl1
        '
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabReg)
        Me.TabControl1.Controls.Add(Me.tabGraph)
        Me.TabControl1.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(-5, -6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1027, 346)
        Me.TabControl1.TabIndex = 5
        '
        'tabReg
        '
        Me.tabReg.BackColor = System.Drawing.Color.Transparent
        Me.tabReg.Controls.Add(Me.panelNumber)
        Me.tabReg.Controls.Add(Me.panelName)
        Me.tabReg.Controls.Add(Me.panelPercent)
        Me.tabReg.Controls.Add(Me.panelTotal)
        Me.tabReg.Controls.Add(Me.panelGP)
        Me.tabReg.Controls.Add(Me.panelCost)
        Me.tabReg.Controls.Add(Me.panelAmount)
        Me.tabReg.Controls.Add(Me.panelHeader)
        Me.tabReg.Controls.Add(Me.DGV)
        Me.tabReg.Location = New System.Drawing.Point(4, 4)
        Me.tabReg.Name = "tabReg"
        Me.tabReg.Size = New System.Drawing.Size(1019, 316)
        Me.tabReg.TabIndex = 0
        Me.tabReg.Text = "REGISTER"
        '
        'panelNumber
        '
        Me.panelNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelNumber.Location = New System.Drawing.Point(139, 0)
        Me.panelNumber.Name = "panelNumber"
        Me.panelNumber.Size = New System.Drawing.Size(1, 288)
        Me.panelNumber.TabIndex = 10
        '
        'panelName
        '
        Me.panelName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelName.Location = New System.Drawing.Point(259, -1)
        Me.panelName.Name = "panelName"
        Me.panelName.Size = New System.Drawing.Size(1, 288)
        Me.panelName.TabIndex = 9
        '
        'panelTotal
        '
        Me.panelTotal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTotal.Controls.Add(Me.lblTotGP)
        Me.panelTotal.Controls.Add(Me.lblTotCOST)
        Me.panelTotal.Controls.Add(Me.lblTotAmount)
        Me.panelTotal.Location = New System.Drawing.Point(-5, 287)
        Me.panelTotal.Name = "panelTotal"
        Me.panelTotal.Size = New System.Drawing.Size(1028, 29)
        Me.panelTotal.TabIndex = 4
        '
        'lblTotGP
        '
        Me.lblTotGP.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotGP.ForeColor = System.Drawing.Color.Blue
        Me.lblTotGP.Location = New System.Drawing.Point(597, 0)
        Me.lblTotGP.Name = "lblTotGP"
        Me.lblTotGP.Size = New System.Drawing.Size(198, 26)
        Me.lblTotGP.TabIndex = 6
        Me.lblTotGP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotCOST
        '
        Me.lblTotCOST.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotCOST.ForeColor = System.Drawing.Color.Blue
        Me.lblTotCOST.Location = New System.Drawing.Point(399, 0)
        Me.lblTotCOST.Name = "lblTotCOST"
        Me.lblTotCOST.Size = New System.Drawing.Size(198, 26)
        Me.lblTotCOST.TabIndex = 5
        Me.lblTotCOST.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotAmount
        '
        Me.lblTotAmount.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotAmount.ForeColor = System.Drawing.Color.Blue
        Me.lblTotAmount.Location = New System.Drawing.Point(201, 0)
        Me.lblTotAmount.Name = "lblTotAmount"
        Me.lblTotAmount.Size = New System.Drawing.Size(198, 26)
        Me.lblTotAmount.TabIndex = 4
        Me.lblTotAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelGP
        '
        Me.panelGP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelGP.Location = New System.Drawing.Point(764, -2)
        Me.panelGP.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.panelGP.Name = "panelGP"
        Me.panelGP.Size = New System.Drawing.Size(1, 289)
        Me.panelGP.TabIndex = 7
        '
        'panelCost
        '
        Me.panelCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCost.Location = New System.Drawing.Point(604, -2)
        Me.panelCost.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.panelCost.Name = "panelCost"
        Me.panelCost.Size = New System.Drawing.Size(1, 289)
        Me.panelCost.TabIndex = 6
        '
        'panelAmount
        '
        Me.panelAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAmount.Location = New System.Drawing.Point(444, -1)
        Me.panelAmount.Name = "panelAmount"
        Me.panelAmount.Size = New System.Drawing.Size(1, 288)
        Me.panelAmount.TabIndex = 1
        '
        'panelHeader
        '
        Me.panelHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblName)
        Me.panelHeader.Controls.Add(Me.lblNumber)
        Me.panelHeader.Controls.Add(Me.lblPercent)
        Me.panelHeader.Controls.Add(Me.lblGP)
        Me.panelHeader.Controls.Add(Me.lblCost)
        Me.panelHeader.Controls.Add(Me.lblAmount)
        Me.panelHeader.Controls.Add(Me.lblDate)
        Me.panelHeader.Location = New System.Drawing.Point(-4, -3)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1023, 33)
        Me.panelHeader.TabIndex = 2
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(259, 2)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(179, 26)
        Me.lblName.TabIndex = 6
        Me.lblName.Text = "NAME"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNumber
        '
        Me.lblNumber.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumber.Location = New System.Drawing.Point(143, 2)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(116, 26)
        Me.lblNumber.TabIndex = 5
        Me.lblNumber.Text = "NUMBER"
        Me.lblNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPercent
        '
        Me.lblPercent.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPercent.Location = New System.Drawing.Point(909, 2)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(110, 26)
        Me.lblPercent.TabIndex = 4
        Me.lblPercent.Text = "PERCENT"
        Me.lblPercent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGP
        '
        Me.lblGP.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGP.Location = New System.Drawing.Point(764, 2)
        Me.lblGP.Name = "lblGP"
        Me.lblGP.Size = New System.Drawing.Size(145, 26)
        Me.lblGP.TabIndex = 3
        Me.lblGP.Text = "GROSS PROFIT"
        Me.lblGP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCost
        '
        Me.lblCost.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCost.Location = New System.Drawing.Point(604, 2)
        Me.lblCost.Name = "lblCost"
        Me.lblCost.Size = New System.Drawing.Size(160, 26)
        Me.lblCost.TabIndex = 2
        Me.lblCost.Text = "COST"
        Me.lblCost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmount
        '
        Me.lblAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(444, 2)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(160, 26)
        Me.lblAmount.TabIndex = 1
        Me.lblAmount.Text = "SALES AMOUNT"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDate
        '
        Me.lblDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(7, 2)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(136, 26)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "MONTH"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DGV
        '
        Me.DGV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(7, 34)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(1006, 249)
        Me.DGV.TabIndex = 0
        '
        'tabGraph
        '
        Me.tabGraph.Controls.Add(Me.cmbGraphStyle)
        Me.tabGraph.Controls.Add(Me.Chart1)
        Me.tabGraph.Location = New System.Drawing.Point(4, 4)
        Me.tabGraph.Name = "tabGraph"
        Me.tabGraph.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGraph.Size = New System.Drawing.Size(1019, 316)
        Me.tabGraph.TabIndex = 1
        Me.tabGraph.Text = "GRAPH"
        Me.tabGraph.UseVisualStyleBackColor = True
        '
        'cmbGraphStyle
        '
        Me.cmbGraphStyle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbGraphStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGraphStyle.Font = New System.Drawing.Font("Arial Rounded MT Bold", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGraphStyle.FormattingEnabled = True
        Me.cmbGraphStyle.Items.AddRange(New Object() {"2D", "3D"})
        Me.cmbGraphStyle.Location = New System.Drawing.Point(7, 295)
        Me.cmbGraphStyle.Name = "cmbGraphStyle"
        Me.cmbGraphStyle.Size = New System.Drawing.Size(41, 20)
        Me.cmbGraphStyle.TabIndex = 2
        '
        'Chart1
        '
        Me.Chart1.BackColor = System.Drawing.Color.Transparent
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart1.Location = New System.Drawing.Point(3, 3)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(1013, 310)
        Me.Chart1.TabIndex = 0
        Me.Chart1.Text = "Chart1"
        '
        'btnMonthly
        '
        Me.btnMonthly.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnMonthly.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMonthly.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonthly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMonthly.Location = New System.Drawing.Point(179, 84)
        Me.btnMonthly.Name = "btnMonthly"
        Me.btnMonthly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnMonthly.Size = New System.Drawing.Size(105, 33)
        Me.btnMonthly.TabIndex = 3
        Me.btnMonthly.Text = "&Monthly"
        Me.btnMonthly.UseVisualStyleBackColor = False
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
        Me.btnCancel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(290, 84)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(113, 33)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(250, 48)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(56, 25)
        Me.Label23.TabIndex = 19
        Me.Label23.Text = "To :"
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnView.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnView.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnView.Location = New System.Drawing.Point(68, 84)
        Me.btnView.Name = "btnView"
        Me.btnView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnView.Size = New System.Drawing.Size(105, 33)
        Me.btnView.TabIndex = 2
        Me.btnView.Text = "&View"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(8, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(80, 25)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "From :"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(250, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(56, 25)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "To :"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Blue
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Yellow
        Me.Label24.Location = New System.Drawing.Point(-2, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(473, 27)
        Me.Label24.TabIndex = 18
        Me.Label24.Text = "SELECT PERIOD"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Blue
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Yellow
        Me.Label3.Location = New System.Drawing.Point(-2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(473, 27)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "SELECT PERIOD"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panelWait
        '
        Me.panelWait.BackColor = System.Drawing.Color.Green
        Me.panelWait.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelWait.Controls.Add(Me.Label4)
        Me.panelWait.Controls.Add(Me.Label5)
        Me.panelWait.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelWait.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelWait.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelWait.Location = New System.Drawing.Point(674, 498)
        Me.panelWait.Name = "panelWait"
        Me.panelWait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelWait.Size = New System.Drawing.Size(198, 84)
        Me.panelWait.TabIndex = 76
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Lime
        Me.Label4.Location = New System.Drawing.Point(0, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(197, 27)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Loading"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Lime
        Me.Label5.Location = New System.Drawing.Point(0, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(197, 27)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Please Relax"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panelPrint
        '
        Me.panelPrint.BackColor = System.Drawing.Color.Honeydew
        Me.panelPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrint.Controls.Add(Me.cmbMonthTo)
        Me.panelPrint.Controls.Add(Me.cmbMonthFrom)
        Me.panelPrint.Controls.Add(Me.btnPrint)
        Me.panelPrint.Controls.Add(Me.btnCan)
        Me.panelPrint.Controls.Add(Me.btnView)
        Me.panelPrint.Controls.Add(Me.Label1)
        Me.panelPrint.Controls.Add(Me.Label2)
        Me.panelPrint.Controls.Add(Me.Label3)
        Me.panelPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelPrint.Location = New System.Drawing.Point(83, 449)
        Me.panelPrint.Name = "panelPrint"
        Me.panelPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrint.Size = New System.Drawing.Size(472, 125)
        Me.panelPrint.TabIndex = 75
        '
        'cmbMonthTo
        '
        Me.cmbMonthTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonthTo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbMonthTo.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMonthTo.ForeColor = System.Drawing.Color.Blue
        Me.cmbMonthTo.FormattingEnabled = True
        Me.cmbMonthTo.Location = New System.Drawing.Point(302, 47)
        Me.cmbMonthTo.Name = "cmbMonthTo"
        Me.cmbMonthTo.Size = New System.Drawing.Size(157, 26)
        Me.cmbMonthTo.TabIndex = 22
        '
        'cmbMonthFrom
        '
        Me.cmbMonthFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonthFrom.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbMonthFrom.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMonthFrom.ForeColor = System.Drawing.Color.Blue
        Me.cmbMonthFrom.FormattingEnabled = True
        Me.cmbMonthFrom.Location = New System.Drawing.Point(82, 47)
        Me.cmbMonthFrom.Name = "cmbMonthFrom"
        Me.cmbMonthFrom.Size = New System.Drawing.Size(157, 26)
        Me.cmbMonthFrom.TabIndex = 21
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrint.Location = New System.Drawing.Point(179, 84)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrint.Size = New System.Drawing.Size(105, 33)
        Me.btnPrint.TabIndex = 3
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'btnCan
        '
        Me.btnCan.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCan.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCan.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCan.Location = New System.Drawing.Point(290, 84)
        Me.btnCan.Name = "btnCan"
        Me.btnCan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCan.Size = New System.Drawing.Size(113, 33)
        Me.btnCan.TabIndex = 4
        Me.btnCan.Text = "&Cancel"
        Me.btnCan.UseVisualStyleBackColor = False
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(104, 424)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(472, 125)
        Me.panelShadow.TabIndex = 74
        '
        'panelSelectPeriod
        '
        Me.panelSelectPeriod.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelSelectPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSelectPeriod.Controls.Add(Me.btnMonthly)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker2)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker1)
        Me.panelSelectPeriod.Controls.Add(Me.txtDateToLed)
        Me.panelSelectPeriod.Controls.Add(Me.txtDateFromLed)
        Me.panelSelectPeriod.Controls.Add(Me.btnCancel)
        Me.panelSelectPeriod.Controls.Add(Me.btnLedger)
        Me.panelSelectPeriod.Controls.Add(Me.Label18)
        Me.panelSelectPeriod.Controls.Add(Me.Label23)
        Me.panelSelectPeriod.Controls.Add(Me.Label24)
        Me.panelSelectPeriod.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSelectPeriod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSelectPeriod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSelectPeriod.Location = New System.Drawing.Point(15, 423)
        Me.panelSelectPeriod.Name = "panelSelectPeriod"
        Me.panelSelectPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSelectPeriod.Size = New System.Drawing.Size(472, 125)
        Me.panelSelectPeriod.TabIndex = 73
        '
        'lblLedger
        '
        Me.lblLedger.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLedger.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLedger.Location = New System.Drawing.Point(0, 0)
        Me.lblLedger.Name = "lblLedger"
        Me.lblLedger.Size = New System.Drawing.Size(1047, 27)
        Me.lblLedger.TabIndex = 3
        Me.lblLedger.Text = "Month"
        Me.lblLedger.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelTop
        '
        Me.panelTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTop.Controls.Add(Me.lblLedger)
        Me.panelTop.Location = New System.Drawing.Point(1, 33)
        Me.panelTop.Name = "panelTop"
        Me.panelTop.Size = New System.Drawing.Size(1049, 38)
        Me.panelTop.TabIndex = 71
        '
        'lblComp
        '
        Me.lblComp.BackColor = System.Drawing.Color.Blue
        Me.lblComp.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblComp.Location = New System.Drawing.Point(570, 0)
        Me.lblComp.Name = "lblComp"
        Me.lblComp.Size = New System.Drawing.Size(527, 32)
        Me.lblComp.TabIndex = 1
        Me.lblComp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1020, 32)
        Me.lblTitle.TabIndex = 70
        Me.lblTitle.Text = "GROS PROFIT ANALYSIS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.btnPaper)
        Me.panelMain.Controls.Add(Me.btnExcel)
        Me.panelMain.Controls.Add(Me.TabControl1)
        Me.panelMain.Location = New System.Drawing.Point(1, 74)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(1019, 343)
        Me.panelMain.TabIndex = 72
        '
        'btnPaper
        '
        Me.btnPaper.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPaper.BackColor = System.Drawing.Color.BurlyWood
        Me.btnPaper.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaper.Image = Global.WelsaVel.My.Resources.Resources.print_icon
        Me.btnPaper.Location = New System.Drawing.Point(885, 316)
        Me.btnPaper.Name = "btnPaper"
        Me.btnPaper.Size = New System.Drawing.Size(129, 26)
        Me.btnPaper.TabIndex = 62
        Me.btnPaper.Text = "&P: Print"
        Me.btnPaper.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPaper.UseVisualStyleBackColor = False
        '
        'btnExcel
        '
        Me.btnExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExcel.BackColor = System.Drawing.Color.BurlyWood
        Me.btnExcel.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcel.Image = Global.WelsaVel.My.Resources.Resources.excel_icon
        Me.btnExcel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnExcel.Location = New System.Drawing.Point(756, 316)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(129, 26)
        Me.btnExcel.TabIndex = 61
        Me.btnExcel.Text = "&E: Excel"
        Me.btnExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExcel.UseVisualStyleBackColor = False
        '
        'GPreportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1020, 576)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelSelectPeriod)
        Me.Controls.Add(Me.panelWait)
        Me.Controls.Add(Me.panelPrint)
        Me.Controls.Add(Me.lblComp)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelTop)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "GPreportForm"
        Me.TabControl1.ResumeLayout(False)
        Me.tabReg.ResumeLayout(False)
        Me.panelTotal.ResumeLayout(False)
        Me.panelHeader.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGraph.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelWait.ResumeLayout(False)
        Me.panelPrint.ResumeLayout(False)
        Me.panelSelectPeriod.ResumeLayout(False)
        Me.panelSelectPeriod.PerformLayout()
        Me.panelTop.ResumeLayout(False)
        Me.panelMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
