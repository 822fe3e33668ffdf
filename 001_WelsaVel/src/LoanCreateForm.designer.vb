Partial Class LoanCreateForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtEMIperYear = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtYear = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtExtraPayment = New System.Windows.Forms.TextBox()
        Me.txtFromDate = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtIntRate = New System.Windows.Forms.TextBox()
        Me.txtLoanAmount = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCalculate = New System.Windows.Forms.Button()
        Me.txtKeyNo = New System.Windows.Forms.TextBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtEmiAmount = New System.Windows.Forms.TextBox()
        Me.txtEMInumber = New System.Windows.Forms.TextBox()
        Me.txtTotalInt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtActEmiNumner = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtIntType = New System.Windows.Forms.TextBox()
        Me.txtPeriodType = New System.Windows.Forms.TextBox()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.btnSaveNo = New System.Windows.Forms.Button()
        Me.btnSaveYes = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtEntryDate = New System.Windows.Forms.MaskedTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtLoanNumber = New System.Windows.Forms.TextBox()
        Me.txtFileCharges = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.listG2 = New System.Windows.Forms.CheckedListBox()
        Me.listG1 = New System.Windows.Forms.CheckedListBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtG2occup = New System.Windows.Forms.TextBox()
        Me.txtG1occup = New System.Windows.Forms.TextBox()
        Me.txtG2name = New System.Windows.Forms.TextBox()
        Me.txtG1name = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtG2address = New System.Windows.Forms.TextBox()
        Me.txtG1address = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtG2city = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtG1city = New System.Windows.Forms.TextBox()
        Me.txtG2phone = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtG2mobile = New System.Windows.Forms.TextBox()
        Me.txtG1phone = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtG1mobile = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtInsAmount = New System.Windows.Forms.TextBox()
        Me.txtDealerName = New System.Windows.Forms.TextBox()
        Me.txtInsBy = New System.Windows.Forms.TextBox()
        Me.txtChasisNo = New System.Windows.Forms.TextBox()
        Me.txtMake = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtModel = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtEngineNo = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtInsPremium = New System.Windows.Forms.TextBox()
        Me.txtDealerAddress = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtInsAgent = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtPolicyDate = New System.Windows.Forms.TextBox()
        Me.txtPolicyNo = New System.Windows.Forms.TextBox()
        Me.txtBillDate = New System.Windows.Forms.TextBox()
        Me.txtBillNo = New System.Windows.Forms.TextBox()
        Me.txtCoverNote = New System.Windows.Forms.TextBox()
        Me.txtVehicleNo = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btnImageAddNew = New System.Windows.Forms.Button()
        Me.btnDocumentAddUpdate = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtDocumentName = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.DGV_Doc = New System.Windows.Forms.DataGridView()
        Me.colImage = New System.Windows.Forms.DataGridViewImageColumn()
        Me.imgName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.docName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.voucher = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSave.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Doc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtEMIperYear
        '
        Me.txtEMIperYear.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtEMIperYear.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEMIperYear.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEMIperYear.ForeColor = System.Drawing.Color.Blue
        Me.txtEMIperYear.Location = New System.Drawing.Point(189, 99)
        Me.txtEMIperYear.Name = "txtEMIperYear"
        Me.txtEMIperYear.Size = New System.Drawing.Size(175, 22)
        Me.txtEMIperYear.TabIndex = 5
        Me.txtEMIperYear.Text = "0"
        Me.txtEMIperYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 99)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(175, 22)
        Me.Label19.TabIndex = 63
        Me.Label19.Text = "EMI Per Year  :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(175, 22)
        Me.Label6.TabIndex = 47
        Me.Label6.Text = "Interest Rate%:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 159)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(175, 22)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Extra Payment :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtYear
        '
        Me.txtYear.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtYear.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtYear.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYear.ForeColor = System.Drawing.Color.Blue
        Me.txtYear.Location = New System.Drawing.Point(297, 69)
        Me.txtYear.Name = "txtYear"
        Me.txtYear.Size = New System.Drawing.Size(67, 22)
        Me.txtYear.TabIndex = 4
        Me.txtYear.Text = "0"
        Me.txtYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(8, 69)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(175, 22)
        Me.Label18.TabIndex = 61
        Me.Label18.Text = "Loan Period   :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtExtraPayment
        '
        Me.txtExtraPayment.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtExtraPayment.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExtraPayment.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExtraPayment.ForeColor = System.Drawing.Color.Blue
        Me.txtExtraPayment.Location = New System.Drawing.Point(189, 159)
        Me.txtExtraPayment.Name = "txtExtraPayment"
        Me.txtExtraPayment.Size = New System.Drawing.Size(175, 22)
        Me.txtExtraPayment.TabIndex = 7
        Me.txtExtraPayment.Text = "0.00"
        Me.txtExtraPayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFromDate
        '
        Me.txtFromDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFromDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFromDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFromDate.ForeColor = System.Drawing.Color.Blue
        Me.txtFromDate.Location = New System.Drawing.Point(189, 129)
        Me.txtFromDate.Name = "txtFromDate"
        Me.txtFromDate.Size = New System.Drawing.Size(175, 22)
        Me.txtFromDate.TabIndex = 6
        Me.txtFromDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFromDate, "Date Format " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dd-MM-yyyy")
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1117, 30)
        Me.lblTitle.TabIndex = 46
        Me.lblTitle.Text = "LOAN DETAILS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIntRate
        '
        Me.txtIntRate.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtIntRate.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtIntRate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtIntRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIntRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIntRate.ForeColor = System.Drawing.Color.Blue
        Me.txtIntRate.Location = New System.Drawing.Point(189, 39)
        Me.txtIntRate.Name = "txtIntRate"
        Me.txtIntRate.Size = New System.Drawing.Size(79, 22)
        Me.txtIntRate.TabIndex = 1
        Me.txtIntRate.Text = "0.00"
        Me.txtIntRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLoanAmount
        '
        Me.txtLoanAmount.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtLoanAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLoanAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoanAmount.ForeColor = System.Drawing.Color.Blue
        Me.txtLoanAmount.Location = New System.Drawing.Point(189, 9)
        Me.txtLoanAmount.Name = "txtLoanAmount"
        Me.txtLoanAmount.Size = New System.Drawing.Size(175, 22)
        Me.txtLoanAmount.TabIndex = 0
        Me.txtLoanAmount.Text = "0.00"
        Me.txtLoanAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 129)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(175, 22)
        Me.Label14.TabIndex = 60
        Me.Label14.Text = "EMI From Date :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(175, 22)
        Me.Label11.TabIndex = 55
        Me.Label11.Text = "Loan Amount   :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Waves Help"
        '
        'btnCalculate
        '
        Me.btnCalculate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnCalculate.Font = New System.Drawing.Font("Arial Rounded MT Bold", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalculate.Location = New System.Drawing.Point(475, 9)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Size = New System.Drawing.Size(137, 172)
        Me.btnCalculate.TabIndex = 15
        Me.btnCalculate.Text = "Calculate" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "EMI's"
        Me.ToolTip1.SetToolTip(Me.btnCalculate, "Click Here and Calculate EMI")
        Me.btnCalculate.UseVisualStyleBackColor = True
        '
        'txtKeyNo
        '
        Me.txtKeyNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtKeyNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtKeyNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKeyNo.ForeColor = System.Drawing.Color.Blue
        Me.txtKeyNo.Location = New System.Drawing.Point(186, 132)
        Me.txtKeyNo.Name = "txtKeyNo"
        Me.txtKeyNo.Size = New System.Drawing.Size(321, 22)
        Me.txtKeyNo.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtKeyNo, "Date Format " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dd-MM-yyyy")
        '
        'DGV
        '
        Me.DGV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(10, 228)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(1076, 293)
        Me.DGV.TabIndex = 64
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(676, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(222, 22)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "EMI Amount        :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmiAmount
        '
        Me.txtEmiAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmiAmount.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtEmiAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEmiAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmiAmount.ForeColor = System.Drawing.Color.Blue
        Me.txtEmiAmount.Location = New System.Drawing.Point(904, 9)
        Me.txtEmiAmount.Name = "txtEmiAmount"
        Me.txtEmiAmount.ReadOnly = True
        Me.txtEmiAmount.Size = New System.Drawing.Size(175, 22)
        Me.txtEmiAmount.TabIndex = 8
        Me.txtEmiAmount.Text = "0.00"
        Me.txtEmiAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEMInumber
        '
        Me.txtEMInumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEMInumber.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtEMInumber.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtEMInumber.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtEMInumber.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEMInumber.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEMInumber.ForeColor = System.Drawing.Color.Blue
        Me.txtEMInumber.Location = New System.Drawing.Point(904, 39)
        Me.txtEMInumber.Name = "txtEMInumber"
        Me.txtEMInumber.ReadOnly = True
        Me.txtEMInumber.Size = New System.Drawing.Size(175, 22)
        Me.txtEMInumber.TabIndex = 9
        Me.txtEMInumber.Text = "0.00"
        Me.txtEMInumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalInt
        '
        Me.txtTotalInt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalInt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtTotalInt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalInt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalInt.ForeColor = System.Drawing.Color.Blue
        Me.txtTotalInt.Location = New System.Drawing.Point(904, 100)
        Me.txtTotalInt.Name = "txtTotalInt"
        Me.txtTotalInt.ReadOnly = True
        Me.txtTotalInt.Size = New System.Drawing.Size(175, 22)
        Me.txtTotalInt.TabIndex = 11
        Me.txtTotalInt.Text = "0.00"
        Me.txtTotalInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(676, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(222, 22)
        Me.Label4.TabIndex = 61
        Me.Label4.Text = "Actule EMI Number :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtActEmiNumner
        '
        Me.txtActEmiNumner.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtActEmiNumner.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtActEmiNumner.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtActEmiNumner.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActEmiNumner.ForeColor = System.Drawing.Color.Blue
        Me.txtActEmiNumner.Location = New System.Drawing.Point(904, 69)
        Me.txtActEmiNumner.Name = "txtActEmiNumner"
        Me.txtActEmiNumner.ReadOnly = True
        Me.txtActEmiNumner.Size = New System.Drawing.Size(175, 22)
        Me.txtActEmiNumner.TabIndex = 10
        Me.txtActEmiNumner.Text = "0"
        Me.txtActEmiNumner.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(676, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(222, 22)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "Total Interest    :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(676, 39)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(222, 22)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "Schd. EMI Number  :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIntType
        '
        Me.txtIntType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtIntType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtIntType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtIntType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIntType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIntType.ForeColor = System.Drawing.Color.Blue
        Me.txtIntType.Location = New System.Drawing.Point(273, 39)
        Me.txtIntType.Name = "txtIntType"
        Me.txtIntType.ReadOnly = True
        Me.txtIntType.Size = New System.Drawing.Size(90, 22)
        Me.txtIntType.TabIndex = 2
        Me.txtIntType.Text = "Flat"
        Me.txtIntType.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPeriodType
        '
        Me.txtPeriodType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtPeriodType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPeriodType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPeriodType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPeriodType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPeriodType.ForeColor = System.Drawing.Color.Blue
        Me.txtPeriodType.Location = New System.Drawing.Point(189, 70)
        Me.txtPeriodType.Name = "txtPeriodType"
        Me.txtPeriodType.ReadOnly = True
        Me.txtPeriodType.Size = New System.Drawing.Size(102, 22)
        Me.txtPeriodType.TabIndex = 3
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.Label58)
        Me.panelSave.Controls.Add(Me.btnSaveNo)
        Me.panelSave.Controls.Add(Me.btnSaveYes)
        Me.panelSave.Location = New System.Drawing.Point(281, 195)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.Size = New System.Drawing.Size(256, 119)
        Me.panelSave.TabIndex = 83
        '
        'Label58
        '
        Me.Label58.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label58.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label58.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.White
        Me.Label58.Location = New System.Drawing.Point(0, 0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(254, 31)
        Me.Label58.TabIndex = 11
        Me.Label58.Text = "SAVE"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSaveNo
        '
        Me.btnSaveNo.BackColor = System.Drawing.Color.White
        Me.btnSaveNo.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveNo.ForeColor = System.Drawing.Color.Blue
        Me.btnSaveNo.Location = New System.Drawing.Point(135, 54)
        Me.btnSaveNo.Name = "btnSaveNo"
        Me.btnSaveNo.Size = New System.Drawing.Size(89, 38)
        Me.btnSaveNo.TabIndex = 8
        Me.btnSaveNo.Text = "No"
        Me.btnSaveNo.UseVisualStyleBackColor = False
        '
        'btnSaveYes
        '
        Me.btnSaveYes.BackColor = System.Drawing.Color.White
        Me.btnSaveYes.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveYes.ForeColor = System.Drawing.Color.Blue
        Me.btnSaveYes.Location = New System.Drawing.Point(30, 54)
        Me.btnSaveYes.Name = "btnSaveYes"
        Me.btnSaveYes.Size = New System.Drawing.Size(89, 38)
        Me.btnSaveYes.TabIndex = 7
        Me.btnSaveYes.Text = "Yes"
        Me.btnSaveYes.UseVisualStyleBackColor = False
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(296, 204)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(256, 119)
        Me.panelShadow.TabIndex = 82
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(5, 33)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1100, 555)
        Me.TabControl1.TabIndex = 84
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtEntryDate)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.DGV)
        Me.TabPage1.Controls.Add(Me.btnCalculate)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.txtEMIperYear)
        Me.TabPage1.Controls.Add(Me.txtLoanAmount)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.txtEmiAmount)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtIntRate)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtIntType)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtPeriodType)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtEMInumber)
        Me.TabPage1.Controls.Add(Me.txtActEmiNumner)
        Me.TabPage1.Controls.Add(Me.txtFromDate)
        Me.TabPage1.Controls.Add(Me.txtYear)
        Me.TabPage1.Controls.Add(Me.txtExtraPayment)
        Me.TabPage1.Controls.Add(Me.txtLoanNumber)
        Me.TabPage1.Controls.Add(Me.txtFileCharges)
        Me.TabPage1.Controls.Add(Me.txtTotalInt)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1092, 529)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Loan Details"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtEntryDate
        '
        Me.txtEntryDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEntryDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtEntryDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryDate.ForeColor = System.Drawing.Color.Blue
        Me.txtEntryDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtEntryDate.Location = New System.Drawing.Point(904, 160)
        Me.txtEntryDate.Mask = "00-00-0000"
        Me.txtEntryDate.Name = "txtEntryDate"
        Me.txtEntryDate.Size = New System.Drawing.Size(175, 22)
        Me.txtEntryDate.TabIndex = 13
        Me.txtEntryDate.Text = "01032018"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(676, 159)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(222, 22)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "Loan Date         :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(676, 129)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(222, 22)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Loan Number       :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(676, 191)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(222, 22)
        Me.Label9.TabIndex = 41
        Me.Label9.Text = "File Charges      :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLoanNumber
        '
        Me.txtLoanNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLoanNumber.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtLoanNumber.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLoanNumber.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoanNumber.ForeColor = System.Drawing.Color.Blue
        Me.txtLoanNumber.Location = New System.Drawing.Point(904, 129)
        Me.txtLoanNumber.Name = "txtLoanNumber"
        Me.txtLoanNumber.Size = New System.Drawing.Size(175, 22)
        Me.txtLoanNumber.TabIndex = 12
        Me.txtLoanNumber.Text = "000001"
        '
        'txtFileCharges
        '
        Me.txtFileCharges.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileCharges.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFileCharges.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFileCharges.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileCharges.ForeColor = System.Drawing.Color.Blue
        Me.txtFileCharges.Location = New System.Drawing.Point(904, 191)
        Me.txtFileCharges.Name = "txtFileCharges"
        Me.txtFileCharges.Size = New System.Drawing.Size(175, 22)
        Me.txtFileCharges.TabIndex = 14
        Me.txtFileCharges.Text = "0.00"
        Me.txtFileCharges.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1092, 529)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Article & Gauranter Details"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.listG2)
        Me.GroupBox2.Controls.Add(Me.listG1)
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.Label37)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.txtG2occup)
        Me.GroupBox2.Controls.Add(Me.txtG1occup)
        Me.GroupBox2.Controls.Add(Me.txtG2name)
        Me.GroupBox2.Controls.Add(Me.txtG1name)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.txtG2address)
        Me.GroupBox2.Controls.Add(Me.txtG1address)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.Label40)
        Me.GroupBox2.Controls.Add(Me.txtG2city)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.txtG1city)
        Me.GroupBox2.Controls.Add(Me.txtG2phone)
        Me.GroupBox2.Controls.Add(Me.Label46)
        Me.GroupBox2.Controls.Add(Me.txtG2mobile)
        Me.GroupBox2.Controls.Add(Me.txtG1phone)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.txtG1mobile)
        Me.GroupBox2.Controls.Add(Me.Label47)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(536, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(523, 517)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Gauranter Details"
        '
        'listG2
        '
        Me.listG2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.listG2.CheckOnClick = True
        Me.listG2.ColumnWidth = 160
        Me.listG2.FormattingEnabled = True
        Me.listG2.Items.AddRange(New Object() {"Aadhar Card", "Voter Id Card", "Ration Card", "Driving Licence", "Electricity Bill", "Telephone Bill", "Post Dated Cheque", "PAN Card"})
        Me.listG2.Location = New System.Drawing.Point(10, 442)
        Me.listG2.MultiColumn = True
        Me.listG2.Name = "listG2"
        Me.listG2.Size = New System.Drawing.Size(497, 65)
        Me.listG2.TabIndex = 13
        '
        'listG1
        '
        Me.listG1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.listG1.CheckOnClick = True
        Me.listG1.ColumnWidth = 160
        Me.listG1.FormattingEnabled = True
        Me.listG1.Items.AddRange(New Object() {"Aadhar Card", "Voter Id Card", "Ration Card", "Driving Licence", "Electricity Bill", "Telephone Bill", "Post Dated Cheque", "PAN Card"})
        Me.listG1.Location = New System.Drawing.Point(10, 190)
        Me.listG1.MultiColumn = True
        Me.listG1.Name = "listG1"
        Me.listG1.Size = New System.Drawing.Size(497, 65)
        Me.listG1.TabIndex = 6
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(6, 268)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(175, 22)
        Me.Label38.TabIndex = 74
        Me.Label38.Text = "Name        2 :"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(6, 16)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(175, 22)
        Me.Label31.TabIndex = 74
        Me.Label31.Text = "Name        1 :"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(6, 384)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(175, 22)
        Me.Label37.TabIndex = 75
        Me.Label37.Text = "Phone       2 :"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(6, 132)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(175, 22)
        Me.Label35.TabIndex = 75
        Me.Label35.Text = "Phone       1 :"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtG2occup
        '
        Me.txtG2occup.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtG2occup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtG2occup.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtG2occup.ForeColor = System.Drawing.Color.Blue
        Me.txtG2occup.Location = New System.Drawing.Point(186, 355)
        Me.txtG2occup.Name = "txtG2occup"
        Me.txtG2occup.Size = New System.Drawing.Size(321, 22)
        Me.txtG2occup.TabIndex = 10
        '
        'txtG1occup
        '
        Me.txtG1occup.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtG1occup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtG1occup.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtG1occup.ForeColor = System.Drawing.Color.Blue
        Me.txtG1occup.Location = New System.Drawing.Point(186, 103)
        Me.txtG1occup.Name = "txtG1occup"
        Me.txtG1occup.Size = New System.Drawing.Size(321, 22)
        Me.txtG1occup.TabIndex = 3
        '
        'txtG2name
        '
        Me.txtG2name.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtG2name.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtG2name.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtG2name.ForeColor = System.Drawing.Color.Blue
        Me.txtG2name.Location = New System.Drawing.Point(186, 268)
        Me.txtG2name.Name = "txtG2name"
        Me.txtG2name.Size = New System.Drawing.Size(321, 22)
        Me.txtG2name.TabIndex = 7
        '
        'txtG1name
        '
        Me.txtG1name.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtG1name.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtG1name.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtG1name.ForeColor = System.Drawing.Color.Blue
        Me.txtG1name.Location = New System.Drawing.Point(186, 16)
        Me.txtG1name.Name = "txtG1name"
        Me.txtG1name.Size = New System.Drawing.Size(321, 22)
        Me.txtG1name.TabIndex = 0
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(6, 355)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(175, 22)
        Me.Label36.TabIndex = 77
        Me.Label36.Text = "Occupation  2 :"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(6, 103)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(175, 22)
        Me.Label39.TabIndex = 77
        Me.Label39.Text = "Occupation  1 :"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtG2address
        '
        Me.txtG2address.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtG2address.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtG2address.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtG2address.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtG2address.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtG2address.ForeColor = System.Drawing.Color.Blue
        Me.txtG2address.Location = New System.Drawing.Point(186, 297)
        Me.txtG2address.Name = "txtG2address"
        Me.txtG2address.Size = New System.Drawing.Size(321, 22)
        Me.txtG2address.TabIndex = 8
        '
        'txtG1address
        '
        Me.txtG1address.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtG1address.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtG1address.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtG1address.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtG1address.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtG1address.ForeColor = System.Drawing.Color.Blue
        Me.txtG1address.Location = New System.Drawing.Point(186, 45)
        Me.txtG1address.Name = "txtG1address"
        Me.txtG1address.Size = New System.Drawing.Size(321, 22)
        Me.txtG1address.TabIndex = 1
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(6, 297)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(175, 22)
        Me.Label34.TabIndex = 73
        Me.Label34.Text = "Address     2 :"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(6, 45)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(175, 22)
        Me.Label40.TabIndex = 73
        Me.Label40.Text = "Address     1 :"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtG2city
        '
        Me.txtG2city.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtG2city.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtG2city.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtG2city.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtG2city.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtG2city.ForeColor = System.Drawing.Color.Blue
        Me.txtG2city.Location = New System.Drawing.Point(186, 326)
        Me.txtG2city.Name = "txtG2city"
        Me.txtG2city.Size = New System.Drawing.Size(321, 22)
        Me.txtG2city.TabIndex = 9
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(6, 413)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(175, 22)
        Me.Label33.TabIndex = 72
        Me.Label33.Text = "Mobile      2 :"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtG1city
        '
        Me.txtG1city.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtG1city.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtG1city.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtG1city.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtG1city.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtG1city.ForeColor = System.Drawing.Color.Blue
        Me.txtG1city.Location = New System.Drawing.Point(186, 74)
        Me.txtG1city.Name = "txtG1city"
        Me.txtG1city.Size = New System.Drawing.Size(321, 22)
        Me.txtG1city.TabIndex = 2
        '
        'txtG2phone
        '
        Me.txtG2phone.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtG2phone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtG2phone.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtG2phone.ForeColor = System.Drawing.Color.Blue
        Me.txtG2phone.Location = New System.Drawing.Point(186, 384)
        Me.txtG2phone.Name = "txtG2phone"
        Me.txtG2phone.Size = New System.Drawing.Size(321, 22)
        Me.txtG2phone.TabIndex = 11
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(6, 161)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(175, 22)
        Me.Label46.TabIndex = 72
        Me.Label46.Text = "Mobile      1 :"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtG2mobile
        '
        Me.txtG2mobile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtG2mobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtG2mobile.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtG2mobile.ForeColor = System.Drawing.Color.Blue
        Me.txtG2mobile.Location = New System.Drawing.Point(186, 413)
        Me.txtG2mobile.Name = "txtG2mobile"
        Me.txtG2mobile.Size = New System.Drawing.Size(321, 22)
        Me.txtG2mobile.TabIndex = 12
        '
        'txtG1phone
        '
        Me.txtG1phone.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtG1phone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtG1phone.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtG1phone.ForeColor = System.Drawing.Color.Blue
        Me.txtG1phone.Location = New System.Drawing.Point(186, 132)
        Me.txtG1phone.Name = "txtG1phone"
        Me.txtG1phone.Size = New System.Drawing.Size(321, 22)
        Me.txtG1phone.TabIndex = 4
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(6, 326)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(175, 22)
        Me.Label32.TabIndex = 76
        Me.Label32.Text = "City        2 :"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtG1mobile
        '
        Me.txtG1mobile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtG1mobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtG1mobile.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtG1mobile.ForeColor = System.Drawing.Color.Blue
        Me.txtG1mobile.Location = New System.Drawing.Point(186, 161)
        Me.txtG1mobile.Name = "txtG1mobile"
        Me.txtG1mobile.Size = New System.Drawing.Size(321, 22)
        Me.txtG1mobile.TabIndex = 5
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(6, 74)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(175, 22)
        Me.Label47.TabIndex = 76
        Me.Label47.Text = "City        1 :"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtInsAmount)
        Me.GroupBox1.Controls.Add(Me.txtDealerName)
        Me.GroupBox1.Controls.Add(Me.txtInsBy)
        Me.GroupBox1.Controls.Add(Me.txtChasisNo)
        Me.GroupBox1.Controls.Add(Me.txtMake)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtModel)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtEngineNo)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.txtInsPremium)
        Me.GroupBox1.Controls.Add(Me.txtDealerAddress)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.txtInsAgent)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtPolicyDate)
        Me.GroupBox1.Controls.Add(Me.txtKeyNo)
        Me.GroupBox1.Controls.Add(Me.txtPolicyNo)
        Me.GroupBox1.Controls.Add(Me.txtBillDate)
        Me.GroupBox1.Controls.Add(Me.txtBillNo)
        Me.GroupBox1.Controls.Add(Me.txtCoverNote)
        Me.GroupBox1.Controls.Add(Me.txtVehicleNo)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(523, 517)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Article Details"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(175, 22)
        Me.Label10.TabIndex = 74
        Me.Label10.Text = "Make          :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(6, 422)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(175, 22)
        Me.Label30.TabIndex = 75
        Me.Label30.Text = "Premium       :"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(6, 219)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(175, 22)
        Me.Label22.TabIndex = 75
        Me.Label22.Text = "Dealer Address:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(6, 335)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(175, 22)
        Me.Label29.TabIndex = 75
        Me.Label29.Text = "Agent Name    :"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 132)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(175, 22)
        Me.Label12.TabIndex = 75
        Me.Label12.Text = "Key No.       :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtInsAmount
        '
        Me.txtInsAmount.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtInsAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInsAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInsAmount.ForeColor = System.Drawing.Color.Blue
        Me.txtInsAmount.Location = New System.Drawing.Point(186, 393)
        Me.txtInsAmount.Name = "txtInsAmount"
        Me.txtInsAmount.Size = New System.Drawing.Size(321, 22)
        Me.txtInsAmount.TabIndex = 13
        '
        'txtDealerName
        '
        Me.txtDealerName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDealerName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDealerName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDealerName.ForeColor = System.Drawing.Color.Blue
        Me.txtDealerName.Location = New System.Drawing.Point(186, 190)
        Me.txtDealerName.Name = "txtDealerName"
        Me.txtDealerName.Size = New System.Drawing.Size(321, 22)
        Me.txtDealerName.TabIndex = 6
        '
        'txtInsBy
        '
        Me.txtInsBy.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtInsBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInsBy.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInsBy.ForeColor = System.Drawing.Color.Blue
        Me.txtInsBy.Location = New System.Drawing.Point(186, 306)
        Me.txtInsBy.Name = "txtInsBy"
        Me.txtInsBy.Size = New System.Drawing.Size(321, 22)
        Me.txtInsBy.TabIndex = 10
        '
        'txtChasisNo
        '
        Me.txtChasisNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtChasisNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtChasisNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChasisNo.ForeColor = System.Drawing.Color.Blue
        Me.txtChasisNo.Location = New System.Drawing.Point(186, 103)
        Me.txtChasisNo.Name = "txtChasisNo"
        Me.txtChasisNo.Size = New System.Drawing.Size(321, 22)
        Me.txtChasisNo.TabIndex = 3
        '
        'txtMake
        '
        Me.txtMake.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMake.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMake.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMake.ForeColor = System.Drawing.Color.Blue
        Me.txtMake.Location = New System.Drawing.Point(186, 16)
        Me.txtMake.Name = "txtMake"
        Me.txtMake.Size = New System.Drawing.Size(321, 22)
        Me.txtMake.TabIndex = 0
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(6, 393)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(175, 22)
        Me.Label28.TabIndex = 77
        Me.Label28.Text = "Ins. Amount   :"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(6, 190)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(175, 22)
        Me.Label21.TabIndex = 77
        Me.Label21.Text = "Dealer Name   :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(6, 306)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(175, 22)
        Me.Label27.TabIndex = 77
        Me.Label27.Text = "Insurance By  :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(6, 103)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(175, 22)
        Me.Label13.TabIndex = 77
        Me.Label13.Text = "Chasis No.    :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtModel
        '
        Me.txtModel.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtModel.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtModel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtModel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtModel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtModel.ForeColor = System.Drawing.Color.Blue
        Me.txtModel.Location = New System.Drawing.Point(186, 45)
        Me.txtModel.Name = "txtModel"
        Me.txtModel.Size = New System.Drawing.Size(321, 22)
        Me.txtModel.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, 45)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(175, 22)
        Me.Label15.TabIndex = 73
        Me.Label15.Text = "Model         :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEngineNo
        '
        Me.txtEngineNo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtEngineNo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtEngineNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtEngineNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEngineNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEngineNo.ForeColor = System.Drawing.Color.Blue
        Me.txtEngineNo.Location = New System.Drawing.Point(186, 74)
        Me.txtEngineNo.Name = "txtEngineNo"
        Me.txtEngineNo.Size = New System.Drawing.Size(321, 22)
        Me.txtEngineNo.TabIndex = 2
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(6, 480)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(175, 22)
        Me.Label26.TabIndex = 72
        Me.Label26.Text = "Policy Date   :"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(6, 277)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(175, 22)
        Me.Label23.TabIndex = 72
        Me.Label23.Text = "Bill Date     :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(6, 451)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(175, 22)
        Me.Label25.TabIndex = 72
        Me.Label25.Text = "Policy No.    :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(6, 248)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(175, 22)
        Me.Label20.TabIndex = 72
        Me.Label20.Text = "Bill No.      :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtInsPremium
        '
        Me.txtInsPremium.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtInsPremium.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInsPremium.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInsPremium.ForeColor = System.Drawing.Color.Blue
        Me.txtInsPremium.Location = New System.Drawing.Point(186, 422)
        Me.txtInsPremium.Name = "txtInsPremium"
        Me.txtInsPremium.Size = New System.Drawing.Size(321, 22)
        Me.txtInsPremium.TabIndex = 14
        '
        'txtDealerAddress
        '
        Me.txtDealerAddress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDealerAddress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDealerAddress.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDealerAddress.ForeColor = System.Drawing.Color.Blue
        Me.txtDealerAddress.Location = New System.Drawing.Point(186, 219)
        Me.txtDealerAddress.Name = "txtDealerAddress"
        Me.txtDealerAddress.Size = New System.Drawing.Size(321, 22)
        Me.txtDealerAddress.TabIndex = 7
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(6, 364)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(175, 22)
        Me.Label24.TabIndex = 72
        Me.Label24.Text = "Cover Note    :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtInsAgent
        '
        Me.txtInsAgent.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtInsAgent.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInsAgent.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInsAgent.ForeColor = System.Drawing.Color.Blue
        Me.txtInsAgent.Location = New System.Drawing.Point(186, 335)
        Me.txtInsAgent.Name = "txtInsAgent"
        Me.txtInsAgent.Size = New System.Drawing.Size(321, 22)
        Me.txtInsAgent.TabIndex = 11
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(6, 161)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(175, 22)
        Me.Label16.TabIndex = 72
        Me.Label16.Text = "Vehicle No.   :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPolicyDate
        '
        Me.txtPolicyDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPolicyDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPolicyDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPolicyDate.ForeColor = System.Drawing.Color.Blue
        Me.txtPolicyDate.Location = New System.Drawing.Point(186, 480)
        Me.txtPolicyDate.Name = "txtPolicyDate"
        Me.txtPolicyDate.Size = New System.Drawing.Size(321, 22)
        Me.txtPolicyDate.TabIndex = 16
        '
        'txtPolicyNo
        '
        Me.txtPolicyNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPolicyNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPolicyNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPolicyNo.ForeColor = System.Drawing.Color.Blue
        Me.txtPolicyNo.Location = New System.Drawing.Point(186, 451)
        Me.txtPolicyNo.Name = "txtPolicyNo"
        Me.txtPolicyNo.Size = New System.Drawing.Size(321, 22)
        Me.txtPolicyNo.TabIndex = 15
        '
        'txtBillDate
        '
        Me.txtBillDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBillDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBillDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillDate.ForeColor = System.Drawing.Color.Blue
        Me.txtBillDate.Location = New System.Drawing.Point(186, 277)
        Me.txtBillDate.Name = "txtBillDate"
        Me.txtBillDate.Size = New System.Drawing.Size(321, 22)
        Me.txtBillDate.TabIndex = 9
        '
        'txtBillNo
        '
        Me.txtBillNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBillNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBillNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillNo.ForeColor = System.Drawing.Color.Blue
        Me.txtBillNo.Location = New System.Drawing.Point(186, 248)
        Me.txtBillNo.Name = "txtBillNo"
        Me.txtBillNo.Size = New System.Drawing.Size(321, 22)
        Me.txtBillNo.TabIndex = 8
        '
        'txtCoverNote
        '
        Me.txtCoverNote.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCoverNote.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCoverNote.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCoverNote.ForeColor = System.Drawing.Color.Blue
        Me.txtCoverNote.Location = New System.Drawing.Point(186, 364)
        Me.txtCoverNote.Name = "txtCoverNote"
        Me.txtCoverNote.Size = New System.Drawing.Size(321, 22)
        Me.txtCoverNote.TabIndex = 12
        '
        'txtVehicleNo
        '
        Me.txtVehicleNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtVehicleNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVehicleNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVehicleNo.ForeColor = System.Drawing.Color.Blue
        Me.txtVehicleNo.Location = New System.Drawing.Point(186, 161)
        Me.txtVehicleNo.Name = "txtVehicleNo"
        Me.txtVehicleNo.Size = New System.Drawing.Size(321, 22)
        Me.txtVehicleNo.TabIndex = 5
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(6, 74)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(175, 22)
        Me.Label17.TabIndex = 76
        Me.Label17.Text = "Engine No.    :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.btnImageAddNew)
        Me.TabPage3.Controls.Add(Me.btnDocumentAddUpdate)
        Me.TabPage3.Controls.Add(Me.PictureBox1)
        Me.TabPage3.Controls.Add(Me.Label42)
        Me.TabPage3.Controls.Add(Me.Label41)
        Me.TabPage3.Controls.Add(Me.txtDocumentName)
        Me.TabPage3.Controls.Add(Me.btnBrowse)
        Me.TabPage3.Controls.Add(Me.DGV_Doc)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1092, 529)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Attachements"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnImageAddNew
        '
        Me.btnImageAddNew.BackColor = System.Drawing.Color.White
        Me.btnImageAddNew.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImageAddNew.ForeColor = System.Drawing.Color.Blue
        Me.btnImageAddNew.Location = New System.Drawing.Point(15, 60)
        Me.btnImageAddNew.Name = "btnImageAddNew"
        Me.btnImageAddNew.Size = New System.Drawing.Size(119, 29)
        Me.btnImageAddNew.TabIndex = 60
        Me.btnImageAddNew.Text = "Add New"
        Me.btnImageAddNew.UseVisualStyleBackColor = False
        Me.btnImageAddNew.Visible = False
        '
        'btnDocumentAddUpdate
        '
        Me.btnDocumentAddUpdate.BackColor = System.Drawing.Color.White
        Me.btnDocumentAddUpdate.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDocumentAddUpdate.ForeColor = System.Drawing.Color.Blue
        Me.btnDocumentAddUpdate.Location = New System.Drawing.Point(845, 49)
        Me.btnDocumentAddUpdate.Name = "btnDocumentAddUpdate"
        Me.btnDocumentAddUpdate.Size = New System.Drawing.Size(89, 29)
        Me.btnDocumentAddUpdate.TabIndex = 59
        Me.btnDocumentAddUpdate.Text = "Add"
        Me.btnDocumentAddUpdate.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.nophotoicon
        Me.PictureBox1.Location = New System.Drawing.Point(567, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(138, 118)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 58
        Me.PictureBox1.TabStop = False
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(464, 6)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(89, 22)
        Me.Label42.TabIndex = 57
        Me.Label42.Text = "Image"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(11, 7)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(175, 22)
        Me.Label41.TabIndex = 56
        Me.Label41.Text = "Document Name"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDocumentName
        '
        Me.txtDocumentName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDocumentName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDocumentName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDocumentName.ForeColor = System.Drawing.Color.Blue
        Me.txtDocumentName.Location = New System.Drawing.Point(15, 32)
        Me.txtDocumentName.Name = "txtDocumentName"
        Me.txtDocumentName.Size = New System.Drawing.Size(447, 22)
        Me.txtDocumentName.TabIndex = 13
        '
        'btnBrowse
        '
        Me.btnBrowse.BackColor = System.Drawing.Color.White
        Me.btnBrowse.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.ForeColor = System.Drawing.Color.Blue
        Me.btnBrowse.Location = New System.Drawing.Point(464, 31)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(89, 29)
        Me.btnBrowse.TabIndex = 1
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.UseVisualStyleBackColor = False
        '
        'DGV_Doc
        '
        Me.DGV_Doc.BackgroundColor = System.Drawing.Color.White
        Me.DGV_Doc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_Doc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Doc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImage, Me.imgName, Me.docName, Me.sno, Me.voucher})
        Me.DGV_Doc.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DGV_Doc.Location = New System.Drawing.Point(3, 127)
        Me.DGV_Doc.Name = "DGV_Doc"
        Me.DGV_Doc.Size = New System.Drawing.Size(1086, 399)
        Me.DGV_Doc.TabIndex = 0
        '
        'colImage
        '
        Me.colImage.HeaderText = "a"
        Me.colImage.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.colImage.Name = "colImage"
        '
        'imgName
        '
        Me.imgName.HeaderText = "Column1"
        Me.imgName.Name = "imgName"
        Me.imgName.Visible = False
        '
        'docName
        '
        Me.docName.HeaderText = "Column1"
        Me.docName.Name = "docName"
        '
        'sno
        '
        Me.sno.HeaderText = "Column1"
        Me.sno.Name = "sno"
        Me.sno.Visible = False
        '
        'voucher
        '
        Me.voucher.HeaderText = "Column1"
        Me.voucher.Name = "voucher"
        Me.voucher.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.ZoomImageToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(143, 70)
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'ZoomImageToolStripMenuItem
        '
        Me.ZoomImageToolStripMenuItem.Name = "ZoomImageToolStripMenuItem"
        Me.ZoomImageToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ZoomImageToolStripMenuItem.Text = "Zoom Image"
        '
        'LoanCreateForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1117, 600)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "LoanCreateForm"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSave.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Doc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
