Partial Class MultiLedgerPrintingForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Me.lblAcGroup = New System.Windows.Forms.Label()
        Me.lblCreditHed = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.pbSms = New System.Windows.Forms.PictureBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.lblDebitHed = New System.Windows.Forms.Label()
        Me.lblComp = New System.Windows.Forms.Label()
        Me.cmbGraphStyle = New System.Windows.Forms.ComboBox()
        Me.lblCityHed = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.btnMonthly = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.panelPrintShadow = New System.Windows.Forms.Panel()
        Me.pbReturn = New System.Windows.Forms.PictureBox()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.panelPrintControl = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmbLedger = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtBalance = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPEno = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPBno = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPSno = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtAddCont = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnCancelPrint = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.txtOpening = New System.Windows.Forms.TextBox()
        Me.txtTransaction = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.pbExcel = New System.Windows.Forms.PictureBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.btnLedger = New System.Windows.Forms.Button()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblFromTo = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblNameHed = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabParty = New System.Windows.Forms.TabPage()
        Me.panelLedgerDetail = New System.Windows.Forms.Panel()
        Me.lblArea = New System.Windows.Forms.Label()
        Me.lblTin = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.panelTranDetail = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.lblBALANCE = New System.Windows.Forms.Label()
        Me.lblCREDIT = New System.Windows.Forms.Label()
        Me.lblDEBIT = New System.Windows.Forms.Label()
        Me.lblOPEING = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.tabGraph = New System.Windows.Forms.TabPage()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.panelSelectPeriod = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelDebit = New System.Windows.Forms.Panel()
        Me.panelCode = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelCredit = New System.Windows.Forms.Panel()
        Me.panelFooter = New System.Windows.Forms.Panel()
        CType(Me.pbSms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbReturn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelPrintControl.SuspendLayout()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSearch.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabParty.SuspendLayout()
        Me.panelLedgerDetail.SuspendLayout()
        Me.panelTranDetail.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGraph.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSelectPeriod.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAcGroup
        '
        Me.lblAcGroup.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcGroup.ForeColor = System.Drawing.Color.Green
        Me.lblAcGroup.Location = New System.Drawing.Point(135, 112)
        Me.lblAcGroup.Name = "lblAcGroup"
        Me.lblAcGroup.Size = New System.Drawing.Size(356, 22)
        Me.lblAcGroup.TabIndex = 23
        Me.lblAcGroup.Text = "Label28"
        '
        'lblCreditHed
        '
        Me.lblCreditHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreditHed.ForeColor = System.Drawing.Color.Navy
        Me.lblCreditHed.Location = New System.Drawing.Point(765, 0)
        Me.lblCreditHed.Name = "lblCreditHed"
        Me.lblCreditHed.Size = New System.Drawing.Size(214, 22)
        Me.lblCreditHed.TabIndex = 1
        Me.lblCreditHed.Text = "Label7"
        Me.lblCreditHed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker2.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(439, 49)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(17, 22)
        Me.DateTimePicker2.TabIndex = 36
        Me.DateTimePicker2.TabStop = False
        '
        'pbSms
        '
        Me.pbSms.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbSms.Image = My.Resources.Resources.SendSMS
        Me.pbSms.Location = New System.Drawing.Point(606, 0)
        Me.pbSms.Name = "pbSms"
        Me.pbSms.Size = New System.Drawing.Size(41, 25)
        Me.pbSms.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbSms.TabIndex = 52
        Me.pbSms.TabStop = False
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker1.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(211, 49)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(17, 22)
        Me.DateTimePicker1.TabIndex = 35
        Me.DateTimePicker1.TabStop = False
        '
        'lblDebitHed
        '
        Me.lblDebitHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebitHed.ForeColor = System.Drawing.Color.Navy
        Me.lblDebitHed.Location = New System.Drawing.Point(541, 0)
        Me.lblDebitHed.Name = "lblDebitHed"
        Me.lblDebitHed.Size = New System.Drawing.Size(214, 22)
        Me.lblDebitHed.TabIndex = 0
        Me.lblDebitHed.Text = "Label6"
        Me.lblDebitHed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblComp
        '
        Me.lblComp.BackColor = System.Drawing.Color.Blue
        Me.lblComp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComp.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComp.ForeColor = System.Drawing.Color.Yellow
        Me.lblComp.Location = New System.Drawing.Point(487, 0)
        Me.lblComp.Name = "lblComp"
        Me.lblComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComp.Size = New System.Drawing.Size(499, 29)
        Me.lblComp.TabIndex = 80
        Me.lblComp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbGraphStyle
        '
        Me.cmbGraphStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGraphStyle.Font = New System.Drawing.Font("Arial Rounded MT Bold", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGraphStyle.FormattingEnabled = True
        Me.cmbGraphStyle.Items.AddRange(New Object() {"2D", "3D"})
        Me.cmbGraphStyle.Location = New System.Drawing.Point(7, 523)
        Me.cmbGraphStyle.Name = "cmbGraphStyle"
        Me.cmbGraphStyle.Size = New System.Drawing.Size(41, 20)
        Me.cmbGraphStyle.TabIndex = 86
        '
        'lblCityHed
        '
        Me.lblCityHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCityHed.ForeColor = System.Drawing.Color.Navy
        Me.lblCityHed.Location = New System.Drawing.Point(343, 0)
        Me.lblCityHed.Name = "lblCityHed"
        Me.lblCityHed.Size = New System.Drawing.Size(189, 22)
        Me.lblCityHed.TabIndex = 2
        Me.lblCityHed.Text = "Label6"
        Me.lblCityHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCode
        '
        Me.lblCode.BackColor = System.Drawing.Color.Transparent
        Me.lblCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCode.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCode.ForeColor = System.Drawing.Color.Navy
        Me.lblCode.Location = New System.Drawing.Point(42, 1)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCode.Size = New System.Drawing.Size(126, 20)
        Me.lblCode.TabIndex = 60
        Me.lblCode.Text = "Label1"
        Me.lblCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnMonthly
        '
        Me.btnMonthly.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnMonthly.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMonthly.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonthly.ForeColor = System.Drawing.Color.Navy
        Me.btnMonthly.Location = New System.Drawing.Point(179, 84)
        Me.btnMonthly.Name = "btnMonthly"
        Me.btnMonthly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnMonthly.Size = New System.Drawing.Size(105, 33)
        Me.btnMonthly.TabIndex = 3
        Me.btnMonthly.Text = "&Monthly"
        Me.btnMonthly.UseVisualStyleBackColor = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.Image = My.Resources.Resources.email4627
        Me.PictureBox3.Location = New System.Drawing.Point(546, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(52, 25)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 53
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.KEYBOARD
        Me.PictureBox1.Location = New System.Drawing.Point(484, -16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(52, 44)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 57
        Me.PictureBox1.TabStop = False
        '
        'panelPrintShadow
        '
        Me.panelPrintShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelPrintShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrintShadow.Location = New System.Drawing.Point(155, 113)
        Me.panelPrintShadow.Name = "panelPrintShadow"
        Me.panelPrintShadow.Size = New System.Drawing.Size(439, 348)
        Me.panelPrintShadow.TabIndex = 88
        '
        'pbReturn
        '
        Me.pbReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbReturn.Image = My.Resources.Resources.return_icon
        Me.pbReturn.Location = New System.Drawing.Point(743, 0)
        Me.pbReturn.Name = "pbReturn"
        Me.pbReturn.Size = New System.Drawing.Size(36, 24)
        Me.pbReturn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbReturn.TabIndex = 56
        Me.pbReturn.TabStop = False
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSearch.Location = New System.Drawing.Point(177, 1)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(292, 25)
        Me.lblSearch.TabIndex = 11
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(312, 49)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(121, 22)
        Me.txtDateTo.TabIndex = 1
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(88, 49)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(117, 22)
        Me.txtDateFrom.TabIndex = 0
        '
        'panelPrintControl
        '
        Me.panelPrintControl.BackColor = System.Drawing.Color.SandyBrown
        Me.panelPrintControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrintControl.Controls.Add(Me.Label25)
        Me.panelPrintControl.Controls.Add(Me.cmbLedger)
        Me.panelPrintControl.Controls.Add(Me.Label1)
        Me.panelPrintControl.Controls.Add(Me.txtBalance)
        Me.panelPrintControl.Controls.Add(Me.Label2)
        Me.panelPrintControl.Controls.Add(Me.txtPEno)
        Me.panelPrintControl.Controls.Add(Me.Label6)
        Me.panelPrintControl.Controls.Add(Me.txtPBno)
        Me.panelPrintControl.Controls.Add(Me.Label7)
        Me.panelPrintControl.Controls.Add(Me.txtPSno)
        Me.panelPrintControl.Controls.Add(Me.Label10)
        Me.panelPrintControl.Controls.Add(Me.txtAddCont)
        Me.panelPrintControl.Controls.Add(Me.Label8)
        Me.panelPrintControl.Controls.Add(Me.btnCancelPrint)
        Me.panelPrintControl.Controls.Add(Me.btnOk)
        Me.panelPrintControl.Controls.Add(Me.txtOpening)
        Me.panelPrintControl.Controls.Add(Me.txtTransaction)
        Me.panelPrintControl.Controls.Add(Me.Label31)
        Me.panelPrintControl.Controls.Add(Me.Label30)
        Me.panelPrintControl.Controls.Add(Me.Label29)
        Me.panelPrintControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrintControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrintControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelPrintControl.Location = New System.Drawing.Point(141, 102)
        Me.panelPrintControl.Name = "panelPrintControl"
        Me.panelPrintControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrintControl.Size = New System.Drawing.Size(439, 348)
        Me.panelPrintControl.TabIndex = 87
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(11, 210)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(425, 23)
        Me.Label25.TabIndex = 58
        Me.Label25.Text = "Leave 0 for Print All Pages"
        '
        'cmbLedger
        '
        Me.cmbLedger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLedger.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLedger.FormattingEnabled = True
        Me.cmbLedger.Items.AddRange(New Object() {"VIEW", "PRINT", "EXCEL", "WORD", "PDF", "JPEG", "HTML"})
        Me.cmbLedger.Location = New System.Drawing.Point(281, 269)
        Me.cmbLedger.Name = "cmbLedger"
        Me.cmbLedger.Size = New System.Drawing.Size(150, 26)
        Me.cmbLedger.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 270)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(277, 23)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Report Send To         :"
        '
        'txtBalance
        '
        Me.txtBalance.AcceptsReturn = True
        Me.txtBalance.BackColor = System.Drawing.Color.SandyBrown
        Me.txtBalance.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBalance.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBalance.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBalance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBalance.Location = New System.Drawing.Point(291, 241)
        Me.txtBalance.MaxLength = 0
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.ReadOnly = True
        Me.txtBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBalance.Size = New System.Drawing.Size(65, 22)
        Me.txtBalance.TabIndex = 6
        Me.txtBalance.Text = "All"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 241)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(277, 23)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "Show Account Balance   :"
        '
        'txtPEno
        '
        Me.txtPEno.AcceptsReturn = True
        Me.txtPEno.BackColor = System.Drawing.Color.SandyBrown
        Me.txtPEno.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPEno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPEno.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPEno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPEno.Location = New System.Drawing.Point(291, 187)
        Me.txtPEno.MaxLength = 0
        Me.txtPEno.Name = "txtPEno"
        Me.txtPEno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPEno.Size = New System.Drawing.Size(65, 22)
        Me.txtPEno.TabIndex = 5
        Me.txtPEno.Text = "0"
        Me.txtPEno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 187)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(277, 23)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "Print Ends On          :"
        '
        'txtPBno
        '
        Me.txtPBno.AcceptsReturn = True
        Me.txtPBno.BackColor = System.Drawing.Color.SandyBrown
        Me.txtPBno.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPBno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPBno.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPBno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPBno.Location = New System.Drawing.Point(291, 156)
        Me.txtPBno.MaxLength = 0
        Me.txtPBno.Name = "txtPBno"
        Me.txtPBno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPBno.Size = New System.Drawing.Size(65, 22)
        Me.txtPBno.TabIndex = 4
        Me.txtPBno.Text = "0"
        Me.txtPBno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 156)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(277, 23)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = "Print Begin From       :"
        '
        'txtPSno
        '
        Me.txtPSno.AcceptsReturn = True
        Me.txtPSno.BackColor = System.Drawing.Color.SandyBrown
        Me.txtPSno.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPSno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPSno.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPSno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPSno.Location = New System.Drawing.Point(291, 125)
        Me.txtPSno.MaxLength = 0
        Me.txtPSno.Name = "txtPSno"
        Me.txtPSno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPSno.Size = New System.Drawing.Size(65, 22)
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
        Me.Label10.Size = New System.Drawing.Size(277, 23)
        Me.Label10.TabIndex = 48
        Me.Label10.Text = "Starting Page No       :"
        '
        'txtAddCont
        '
        Me.txtAddCont.AcceptsReturn = True
        Me.txtAddCont.BackColor = System.Drawing.Color.SandyBrown
        Me.txtAddCont.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddCont.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddCont.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddCont.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAddCont.Location = New System.Drawing.Point(291, 94)
        Me.txtAddCont.MaxLength = 0
        Me.txtAddCont.Name = "txtAddCont"
        Me.txtAddCont.ReadOnly = True
        Me.txtAddCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddCont.Size = New System.Drawing.Size(133, 22)
        Me.txtAddCont.TabIndex = 2
        Me.txtAddCont.Text = "No"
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
        Me.Label8.Size = New System.Drawing.Size(277, 23)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "Address/Contact Detail :"
        '
        'btnCancelPrint
        '
        Me.btnCancelPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelPrint.Location = New System.Drawing.Point(231, 307)
        Me.btnCancelPrint.Name = "btnCancelPrint"
        Me.btnCancelPrint.Size = New System.Drawing.Size(105, 29)
        Me.btnCancelPrint.TabIndex = 9
        Me.btnCancelPrint.Text = "Cancel"
        Me.btnCancelPrint.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(100, 307)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(105, 29)
        Me.btnOk.TabIndex = 8
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'txtOpening
        '
        Me.txtOpening.AcceptsReturn = True
        Me.txtOpening.BackColor = System.Drawing.Color.SandyBrown
        Me.txtOpening.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOpening.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOpening.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpening.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOpening.Location = New System.Drawing.Point(291, 35)
        Me.txtOpening.MaxLength = 0
        Me.txtOpening.Name = "txtOpening"
        Me.txtOpening.ReadOnly = True
        Me.txtOpening.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOpening.Size = New System.Drawing.Size(65, 22)
        Me.txtOpening.TabIndex = 0
        Me.txtOpening.Text = "No"
        '
        'txtTransaction
        '
        Me.txtTransaction.AcceptsReturn = True
        Me.txtTransaction.BackColor = System.Drawing.Color.SandyBrown
        Me.txtTransaction.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTransaction.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTransaction.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTransaction.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTransaction.Location = New System.Drawing.Point(291, 64)
        Me.txtTransaction.MaxLength = 0
        Me.txtTransaction.Name = "txtTransaction"
        Me.txtTransaction.ReadOnly = True
        Me.txtTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTransaction.Size = New System.Drawing.Size(65, 22)
        Me.txtTransaction.TabIndex = 1
        Me.txtTransaction.Text = "No"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label31.Location = New System.Drawing.Point(-1, -1)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(439, 28)
        Me.Label31.TabIndex = 39
        Me.Label31.Text = "Select Detail of Ledger"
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
        Me.Label30.Size = New System.Drawing.Size(277, 23)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "Show Opening Balance   :"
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
        Me.Label29.Size = New System.Drawing.Size(277, 23)
        Me.Label29.TabIndex = 35
        Me.Label29.Text = "Show Transaction       :"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbExcel
        '
        Me.pbExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbExcel.Image = My.Resources.Resources.excel_icon
        Me.pbExcel.Location = New System.Drawing.Point(655, -1)
        Me.pbExcel.Name = "pbExcel"
        Me.pbExcel.Size = New System.Drawing.Size(35, 26)
        Me.pbExcel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbExcel.TabIndex = 54
        Me.pbExcel.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Navy
        Me.btnCancel.Location = New System.Drawing.Point(290, 84)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(113, 33)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'pbPrint
        '
        Me.pbPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPrint.Image = My.Resources.Resources.print_icon
        Me.pbPrint.Location = New System.Drawing.Point(699, 0)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(36, 24)
        Me.pbPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPrint.TabIndex = 55
        Me.pbPrint.TabStop = False
        '
        'btnLedger
        '
        Me.btnLedger.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnLedger.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLedger.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLedger.ForeColor = System.Drawing.Color.Navy
        Me.btnLedger.Location = New System.Drawing.Point(68, 84)
        Me.btnLedger.Name = "btnLedger"
        Me.btnLedger.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLedger.Size = New System.Drawing.Size(105, 33)
        Me.btnLedger.TabIndex = 2
        Me.btnLedger.Text = "&Ledger"
        Me.btnLedger.UseVisualStyleBackColor = False
        '
        'panelSearch
        '
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.PictureBox1)
        Me.panelSearch.Controls.Add(Me.pbReturn)
        Me.panelSearch.Controls.Add(Me.pbPrint)
        Me.panelSearch.Controls.Add(Me.pbExcel)
        Me.panelSearch.Controls.Add(Me.PictureBox3)
        Me.panelSearch.Controls.Add(Me.pbSms)
        Me.panelSearch.Controls.Add(Me.Label3)
        Me.panelSearch.Controls.Add(Me.Label5)
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Location = New System.Drawing.Point(198, 379)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(789, 26)
        Me.panelSearch.TabIndex = 83
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(14, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(161, 25)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Search Name.["
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Location = New System.Drawing.Point(469, 1)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(25, 25)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "]"
        '
        'lblFromTo
        '
        Me.lblFromTo.BackColor = System.Drawing.Color.Transparent
        Me.lblFromTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFromTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromTo.ForeColor = System.Drawing.Color.Blue
        Me.lblFromTo.Location = New System.Drawing.Point(156, 30)
        Me.lblFromTo.Name = "lblFromTo"
        Me.lblFromTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFromTo.Size = New System.Drawing.Size(810, 27)
        Me.lblFromTo.TabIndex = 79
        Me.lblFromTo.Text = "Label10"
        Me.lblFromTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DGV
        '
        Me.DGV.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(1, 128)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(987, 83)
        Me.DGV.TabIndex = 76
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblCityHed)
        Me.panelHeader.Controls.Add(Me.lblCreditHed)
        Me.panelHeader.Controls.Add(Me.lblDebitHed)
        Me.panelHeader.Controls.Add(Me.lblCode)
        Me.panelHeader.Controls.Add(Me.lblNameHed)
        Me.panelHeader.Location = New System.Drawing.Point(2, 62)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1035, 25)
        Me.panelHeader.TabIndex = 82
        '
        'lblNameHed
        '
        Me.lblNameHed.BackColor = System.Drawing.Color.Transparent
        Me.lblNameHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNameHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameHed.ForeColor = System.Drawing.Color.Navy
        Me.lblNameHed.Location = New System.Drawing.Point(6, 1)
        Me.lblNameHed.Name = "lblNameHed"
        Me.lblNameHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNameHed.Size = New System.Drawing.Size(329, 20)
        Me.lblNameHed.TabIndex = 60
        Me.lblNameHed.Text = "Label1"
        Me.lblNameHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(7, 68)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(137, 22)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Tin       :"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(7, 46)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(137, 22)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Phone     :"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(7, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(137, 22)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "City      :"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(7, 2)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(137, 22)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Address   :"
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Green
        Me.Label22.Location = New System.Drawing.Point(416, 69)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(43, 22)
        Me.Label22.TabIndex = 73
        Me.Label22.Text = "Dr"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabParty)
        Me.TabControl1.Controls.Add(Me.tabGraph)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1017, 170)
        Me.TabControl1.TabIndex = 0
        '
        'tabParty
        '
        Me.tabParty.Controls.Add(Me.panelLedgerDetail)
        Me.tabParty.Controls.Add(Me.panelTranDetail)
        Me.tabParty.Location = New System.Drawing.Point(4, 26)
        Me.tabParty.Name = "tabParty"
        Me.tabParty.Padding = New System.Windows.Forms.Padding(3)
        Me.tabParty.Size = New System.Drawing.Size(1009, 140)
        Me.tabParty.TabIndex = 0
        Me.tabParty.Text = "Party Details"
        Me.tabParty.UseVisualStyleBackColor = True
        '
        'panelLedgerDetail
        '
        Me.panelLedgerDetail.Controls.Add(Me.lblAcGroup)
        Me.panelLedgerDetail.Controls.Add(Me.lblArea)
        Me.panelLedgerDetail.Controls.Add(Me.lblTin)
        Me.panelLedgerDetail.Controls.Add(Me.lblPhone)
        Me.panelLedgerDetail.Controls.Add(Me.lblCity)
        Me.panelLedgerDetail.Controls.Add(Me.lblAddress)
        Me.panelLedgerDetail.Controls.Add(Me.Label20)
        Me.panelLedgerDetail.Controls.Add(Me.Label19)
        Me.panelLedgerDetail.Controls.Add(Me.Label17)
        Me.panelLedgerDetail.Controls.Add(Me.Label16)
        Me.panelLedgerDetail.Controls.Add(Me.Label15)
        Me.panelLedgerDetail.Controls.Add(Me.Label14)
        Me.panelLedgerDetail.Location = New System.Drawing.Point(1, 0)
        Me.panelLedgerDetail.Name = "panelLedgerDetail"
        Me.panelLedgerDetail.Size = New System.Drawing.Size(506, 137)
        Me.panelLedgerDetail.TabIndex = 50
        '
        'lblArea
        '
        Me.lblArea.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArea.ForeColor = System.Drawing.Color.Green
        Me.lblArea.Location = New System.Drawing.Point(135, 90)
        Me.lblArea.Name = "lblArea"
        Me.lblArea.Size = New System.Drawing.Size(356, 22)
        Me.lblArea.TabIndex = 22
        Me.lblArea.Text = "Label27"
        '
        'lblTin
        '
        Me.lblTin.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTin.ForeColor = System.Drawing.Color.Green
        Me.lblTin.Location = New System.Drawing.Point(135, 68)
        Me.lblTin.Name = "lblTin"
        Me.lblTin.Size = New System.Drawing.Size(356, 22)
        Me.lblTin.TabIndex = 21
        Me.lblTin.Text = "Label26"
        '
        'lblPhone
        '
        Me.lblPhone.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.ForeColor = System.Drawing.Color.Green
        Me.lblPhone.Location = New System.Drawing.Point(135, 46)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(356, 22)
        Me.lblPhone.TabIndex = 20
        Me.lblPhone.Text = "Label25"
        '
        'lblCity
        '
        Me.lblCity.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.ForeColor = System.Drawing.Color.Green
        Me.lblCity.Location = New System.Drawing.Point(135, 24)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(356, 22)
        Me.lblCity.TabIndex = 19
        Me.lblCity.Text = "Label22"
        '
        'lblAddress
        '
        Me.lblAddress.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.ForeColor = System.Drawing.Color.Green
        Me.lblAddress.Location = New System.Drawing.Point(135, 2)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(356, 22)
        Me.lblAddress.TabIndex = 18
        Me.lblAddress.Text = "Label21"
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(7, 112)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(137, 22)
        Me.Label20.TabIndex = 17
        Me.Label20.Text = "A/c. Group:"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(7, 90)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(137, 22)
        Me.Label19.TabIndex = 16
        Me.Label19.Text = "Area,Route:"
        '
        'panelTranDetail
        '
        Me.panelTranDetail.Controls.Add(Me.Label22)
        Me.panelTranDetail.Controls.Add(Me.Label21)
        Me.panelTranDetail.Controls.Add(Me.lblCount)
        Me.panelTranDetail.Controls.Add(Me.lblBALANCE)
        Me.panelTranDetail.Controls.Add(Me.lblCREDIT)
        Me.panelTranDetail.Controls.Add(Me.lblDEBIT)
        Me.panelTranDetail.Controls.Add(Me.lblOPEING)
        Me.panelTranDetail.Controls.Add(Me.Label13)
        Me.panelTranDetail.Controls.Add(Me.Label12)
        Me.panelTranDetail.Controls.Add(Me.Label11)
        Me.panelTranDetail.Controls.Add(Me.Label4)
        Me.panelTranDetail.Controls.Add(Me.Image1)
        Me.panelTranDetail.Location = New System.Drawing.Point(510, 2)
        Me.panelTranDetail.Name = "panelTranDetail"
        Me.panelTranDetail.Size = New System.Drawing.Size(465, 135)
        Me.panelTranDetail.TabIndex = 49
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Green
        Me.Label21.Location = New System.Drawing.Point(419, 3)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(43, 22)
        Me.Label21.TabIndex = 72
        Me.Label21.Text = "Dr"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.Red
        Me.lblCount.Location = New System.Drawing.Point(275, 108)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(182, 22)
        Me.lblCount.TabIndex = 66
        Me.lblCount.Text = "0"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBALANCE
        '
        Me.lblBALANCE.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBALANCE.ForeColor = System.Drawing.Color.Green
        Me.lblBALANCE.Location = New System.Drawing.Point(236, 69)
        Me.lblBALANCE.Name = "lblBALANCE"
        Me.lblBALANCE.Size = New System.Drawing.Size(182, 22)
        Me.lblBALANCE.TabIndex = 66
        Me.lblBALANCE.Text = "Label4"
        Me.lblBALANCE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCREDIT
        '
        Me.lblCREDIT.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCREDIT.ForeColor = System.Drawing.Color.Green
        Me.lblCREDIT.Location = New System.Drawing.Point(236, 47)
        Me.lblCREDIT.Name = "lblCREDIT"
        Me.lblCREDIT.Size = New System.Drawing.Size(182, 22)
        Me.lblCREDIT.TabIndex = 65
        Me.lblCREDIT.Text = "Label4"
        Me.lblCREDIT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDEBIT
        '
        Me.lblDEBIT.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDEBIT.ForeColor = System.Drawing.Color.Green
        Me.lblDEBIT.Location = New System.Drawing.Point(236, 25)
        Me.lblDEBIT.Name = "lblDEBIT"
        Me.lblDEBIT.Size = New System.Drawing.Size(182, 22)
        Me.lblDEBIT.TabIndex = 64
        Me.lblDEBIT.Text = "Label4"
        Me.lblDEBIT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOPEING
        '
        Me.lblOPEING.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOPEING.ForeColor = System.Drawing.Color.Green
        Me.lblOPEING.Location = New System.Drawing.Point(236, 3)
        Me.lblOPEING.Name = "lblOPEING"
        Me.lblOPEING.Size = New System.Drawing.Size(182, 22)
        Me.lblOPEING.TabIndex = 63
        Me.lblOPEING.Text = "Label4"
        Me.lblOPEING.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(120, 70)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(120, 21)
        Me.Label13.TabIndex = 71
        Me.Label13.Text = "Balance  :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(120, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 21)
        Me.Label12.TabIndex = 70
        Me.Label12.Text = "Debit    :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(120, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(120, 21)
        Me.Label11.TabIndex = 69
        Me.Label11.Text = "Credit   :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(120, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 21)
        Me.Label4.TabIndex = 68
        Me.Label4.Text = "Opening  :"
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Location = New System.Drawing.Point(8, 6)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(105, 124)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Image1.TabIndex = 67
        Me.Image1.TabStop = False
        '
        'tabGraph
        '
        Me.tabGraph.Controls.Add(Me.Chart1)
        Me.tabGraph.Location = New System.Drawing.Point(4, 26)
        Me.tabGraph.Name = "tabGraph"
        Me.tabGraph.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGraph.Size = New System.Drawing.Size(1009, 140)
        Me.tabGraph.TabIndex = 1
        Me.tabGraph.Text = "Graph"
        Me.tabGraph.UseVisualStyleBackColor = True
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
        Me.Chart1.Location = New System.Drawing.Point(3, 3)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Me.Chart1.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.Red}
        Me.Chart1.Size = New System.Drawing.Size(1003, 134)
        Me.Chart1.TabIndex = 2
        Me.Chart1.Text = "Chart1"
        '
        'panelSelectPeriod
        '
        Me.panelSelectPeriod.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelSelectPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSelectPeriod.Controls.Add(Me.btnMonthly)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker2)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker1)
        Me.panelSelectPeriod.Controls.Add(Me.txtDateTo)
        Me.panelSelectPeriod.Controls.Add(Me.txtDateFrom)
        Me.panelSelectPeriod.Controls.Add(Me.btnCancel)
        Me.panelSelectPeriod.Controls.Add(Me.btnLedger)
        Me.panelSelectPeriod.Controls.Add(Me.Label18)
        Me.panelSelectPeriod.Controls.Add(Me.Label23)
        Me.panelSelectPeriod.Controls.Add(Me.Label24)
        Me.panelSelectPeriod.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSelectPeriod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSelectPeriod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSelectPeriod.Location = New System.Drawing.Point(525, 242)
        Me.panelSelectPeriod.Name = "panelSelectPeriod"
        Me.panelSelectPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSelectPeriod.Size = New System.Drawing.Size(472, 125)
        Me.panelSelectPeriod.TabIndex = 75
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
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(539, 255)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(472, 125)
        Me.panelShadow.TabIndex = 84
        '
        'panelDebit
        '
        Me.panelDebit.BackColor = System.Drawing.SystemColors.Window
        Me.panelDebit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDebit.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDebit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelDebit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelDebit.Location = New System.Drawing.Point(539, 62)
        Me.panelDebit.Name = "panelDebit"
        Me.panelDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDebit.Size = New System.Drawing.Size(1, 374)
        Me.panelDebit.TabIndex = 77
        Me.panelDebit.Text = "Frame5"
        '
        'panelCode
        '
        Me.panelCode.BackColor = System.Drawing.SystemColors.Window
        Me.panelCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelCode.Location = New System.Drawing.Point(107, 64)
        Me.panelCode.Name = "panelCode"
        Me.panelCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCode.Size = New System.Drawing.Size(1, 374)
        Me.panelCode.TabIndex = 89
        Me.panelCode.Text = "Frame5"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(1036, 29)
        Me.lblTitle.TabIndex = 81
        Me.lblTitle.Text = "Label2"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelCredit
        '
        Me.panelCredit.BackColor = System.Drawing.SystemColors.Window
        Me.panelCredit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCredit.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCredit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelCredit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelCredit.Location = New System.Drawing.Point(762, 62)
        Me.panelCredit.Name = "panelCredit"
        Me.panelCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCredit.Size = New System.Drawing.Size(1, 373)
        Me.panelCredit.TabIndex = 78
        Me.panelCredit.Text = "Frame5"
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.TabControl1)
        Me.panelFooter.Location = New System.Drawing.Point(2, 379)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1019, 172)
        Me.panelFooter.TabIndex = 85
        '
        'MultiLedgerPrintingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1036, 608)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelPrintControl)
        Me.Controls.Add(Me.lblComp)
        Me.Controls.Add(Me.cmbGraphStyle)
        Me.Controls.Add(Me.panelPrintShadow)
        Me.Controls.Add(Me.panelSearch)
        Me.Controls.Add(Me.lblFromTo)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelSelectPeriod)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelDebit)
        Me.Controls.Add(Me.panelCode)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelCredit)
        Me.Controls.Add(Me.panelFooter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "MultiLedgerPrintingForm"
        CType(Me.pbSms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbReturn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelPrintControl.ResumeLayout(False)
        Me.panelPrintControl.PerformLayout()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSearch.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabParty.ResumeLayout(False)
        Me.panelLedgerDetail.ResumeLayout(False)
        Me.panelTranDetail.ResumeLayout(False)
        Me.panelTranDetail.PerformLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGraph.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSelectPeriod.ResumeLayout(False)
        Me.panelSelectPeriod.PerformLayout()
        Me.panelFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
