Partial Class newadmissionform
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Label12 = New System.Windows.Forms.Label()
        Label17 = New System.Windows.Forms.Label()
        panelMain = New System.Windows.Forms.Panel()
        DGV_SUBJECT = New System.Windows.Forms.DataGridView()
        panelFees = New System.Windows.Forms.Panel()
        panelFeesDGV = New System.Windows.Forms.Panel()
        txtNetFees = New System.Windows.Forms.TextBox()
        txtDisA = New System.Windows.Forms.TextBox()
        txtFees = New System.Windows.Forms.TextBox()
        txtSection = New System.Windows.Forms.TextBox()
        txtCourseName = New System.Windows.Forms.TextBox()
        DGV_Course = New System.Windows.Forms.DataGridView()
        lblNetAmount = New System.Windows.Forms.Label()
        lblDAmo = New System.Windows.Forms.Label()
        lblFees = New System.Windows.Forms.Label()
        lblSection = New System.Windows.Forms.Label()
        lblCourseName = New System.Windows.Forms.Label()
        lblSno = New System.Windows.Forms.Label()
        DGV = New System.Windows.Forms.DataGridView()
        sn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Degree = New System.Windows.Forms.DataGridViewTextBoxColumn()
        University = New System.Windows.Forms.DataGridViewTextBoxColumn()
        PYear = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Subjects = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Result = New System.Windows.Forms.DataGridViewTextBoxColumn()
        txtDOB = New System.Windows.Forms.MaskedTextBox()
        txtAdmitDate = New System.Windows.Forms.MaskedTextBox()
        txtScholar = New System.Windows.Forms.TextBox()
        txtState = New System.Windows.Forms.TextBox()
        txtMobile = New System.Windows.Forms.TextBox()
        txtCountry = New System.Windows.Forms.TextBox()
        txtCity = New System.Windows.Forms.TextBox()
        txtCategary = New System.Windows.Forms.TextBox()
        txtReligion = New System.Windows.Forms.TextBox()
        txtYear = New System.Windows.Forms.TextBox()
        txtClassName = New System.Windows.Forms.TextBox()
        txtAcGroup = New System.Windows.Forms.TextBox()
        txtRemark = New System.Windows.Forms.TextBox()
        txtEmail = New System.Windows.Forms.TextBox()
        txtLadd = New System.Windows.Forms.TextBox()
        txtPadd2 = New System.Windows.Forms.TextBox()
        txtPadd1 = New System.Windows.Forms.TextBox()
        txtMname = New System.Windows.Forms.TextBox()
        txtFname = New System.Windows.Forms.TextBox()
        txtSName = New System.Windows.Forms.TextBox()
        txtMF = New System.Windows.Forms.TextBox()
        btnSImage = New System.Windows.Forms.Button()
        Label30 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label31 = New System.Windows.Forms.Label()
        Label21 = New System.Windows.Forms.Label()
        Label19 = New System.Windows.Forms.Label()
        pbSImage = New System.Windows.Forms.PictureBox()
        Label11 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label35 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label33 = New System.Windows.Forms.Label()
        Label34 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label25 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        lblTotalAmount = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        lblTitle = New System.Windows.Forms.Label()
        tabControl = New System.Windows.Forms.TabControl()
        tabGeneral = New System.Windows.Forms.TabPage()
        tabParents = New System.Windows.Forms.TabPage()
        Panel1 = New System.Windows.Forms.Panel()
        txtMPhone = New System.Windows.Forms.TextBox()
        txtFPhone = New System.Windows.Forms.TextBox()
        Label29 = New System.Windows.Forms.Label()
        Label20 = New System.Windows.Forms.Label()
        txtMMobile = New System.Windows.Forms.TextBox()
        txtFmobile = New System.Windows.Forms.TextBox()
        Label28 = New System.Windows.Forms.Label()
        Label18 = New System.Windows.Forms.Label()
        txtMIncome = New System.Windows.Forms.TextBox()
        txtFIncome = New System.Windows.Forms.TextBox()
        Label27 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        txtMoccu = New System.Windows.Forms.TextBox()
        txtFOccu = New System.Windows.Forms.TextBox()
        Label26 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        txtFatherAnnDATE = New System.Windows.Forms.MaskedTextBox()
        txtMDOB = New System.Windows.Forms.MaskedTextBox()
        Label13 = New System.Windows.Forms.Label()
        Label24 = New System.Windows.Forms.Label()
        txtFDOB = New System.Windows.Forms.MaskedTextBox()
        Label9 = New System.Windows.Forms.Label()
        txtMName1 = New System.Windows.Forms.TextBox()
        txtFname1 = New System.Windows.Forms.TextBox()
        btnMImage = New System.Windows.Forms.Button()
        btnFImage = New System.Windows.Forms.Button()
        pbMImage = New System.Windows.Forms.PictureBox()
        pbFimage = New System.Windows.Forms.PictureBox()
        Label22 = New System.Windows.Forms.Label()
        Label23 = New System.Windows.Forms.Label()
        tabAdmiDetail = New System.Windows.Forms.TabPage()
        panelSave = New System.Windows.Forms.Panel()
        Label15 = New System.Windows.Forms.Label()
        btnSaveQuit = New System.Windows.Forms.Button()
        btnSaveNo = New System.Windows.Forms.Button()
        btnSaveYes = New System.Windows.Forms.Button()
        Timer1 = New System.Windows.Forms.Timer(components)
        panelShadow = New System.Windows.Forms.Panel()
        DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        panelPrint = New System.Windows.Forms.Panel()
        txtFormatName = New System.Windows.Forms.TextBox()
        btnExport = New System.Windows.Forms.Button()
        Label32 = New System.Windows.Forms.Label()
        btnPrintQuit = New System.Windows.Forms.Button()
        btnView = New System.Windows.Forms.Button()
        btnPrint = New System.Windows.Forms.Button()
        colSno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colSubject = New System.Windows.Forms.DataGridViewTextBoxColumn()
        subid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        panelMain.SuspendLayout()
        CType(DGV_SUBJECT, System.ComponentModel.ISupportInitialize).BeginInit()
        panelFees.SuspendLayout()
        panelFeesDGV.SuspendLayout()
        CType(DGV_Course, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(pbSImage, System.ComponentModel.ISupportInitialize).BeginInit()
        tabControl.SuspendLayout()
        tabGeneral.SuspendLayout()
        tabParents.SuspendLayout()
        Panel1.SuspendLayout()
        CType(pbMImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(pbFimage, System.ComponentModel.ISupportInitialize).BeginInit()
        panelSave.SuspendLayout()
        panelPrint.SuspendLayout()
        SuspendLayout()
        ' 
        ' Label12
        ' 
        Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label12.BackColor = System.Drawing.Color.Transparent
        Label12.Cursor = System.Windows.Forms.Cursors.Default
        Label12.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label12.ForeColor = System.Drawing.Color.Black
        Label12.Location = New System.Drawing.Point(756, 246)
        Label12.Name = "Label12"
        Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label12.Size = New System.Drawing.Size(158, 22)
        Label12.TabIndex = 33
        Label12.Text = "Date of Birth :"
        ' 
        ' Label17
        ' 
        Label17.BackColor = System.Drawing.Color.Transparent
        Label17.Cursor = System.Windows.Forms.Cursors.Default
        Label17.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label17.ForeColor = System.Drawing.Color.Black
        Label17.Location = New System.Drawing.Point(7, 246)
        Label17.Name = "Label17"
        Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label17.Size = New System.Drawing.Size(158, 22)
        Label17.TabIndex = 29
        Label17.Text = "Admission Date:"
        ' 
        ' panelMain
        ' 
        panelMain.Controls.Add(DGV_SUBJECT)
        panelMain.Controls.Add(panelFees)
        panelMain.Controls.Add(DGV)
        panelMain.Controls.Add(txtDOB)
        panelMain.Controls.Add(txtAdmitDate)
        panelMain.Controls.Add(txtScholar)
        panelMain.Controls.Add(txtState)
        panelMain.Controls.Add(txtMobile)
        panelMain.Controls.Add(txtCountry)
        panelMain.Controls.Add(txtCity)
        panelMain.Controls.Add(txtCategary)
        panelMain.Controls.Add(txtReligion)
        panelMain.Controls.Add(txtYear)
        panelMain.Controls.Add(txtClassName)
        panelMain.Controls.Add(txtAcGroup)
        panelMain.Controls.Add(txtRemark)
        panelMain.Controls.Add(txtEmail)
        panelMain.Controls.Add(txtLadd)
        panelMain.Controls.Add(txtPadd2)
        panelMain.Controls.Add(txtPadd1)
        panelMain.Controls.Add(Label12)
        panelMain.Controls.Add(txtMname)
        panelMain.Controls.Add(txtFname)
        panelMain.Controls.Add(txtSName)
        panelMain.Controls.Add(txtMF)
        panelMain.Controls.Add(btnSImage)
        panelMain.Controls.Add(Label30)
        panelMain.Controls.Add(Label3)
        panelMain.Controls.Add(Label31)
        panelMain.Controls.Add(Label21)
        panelMain.Controls.Add(Label19)
        panelMain.Controls.Add(pbSImage)
        panelMain.Controls.Add(Label11)
        panelMain.Controls.Add(Label17)
        panelMain.Controls.Add(Label1)
        panelMain.Controls.Add(Label2)
        panelMain.Controls.Add(Label35)
        panelMain.Controls.Add(Label4)
        panelMain.Controls.Add(Label33)
        panelMain.Controls.Add(Label34)
        panelMain.Controls.Add(Label6)
        panelMain.Controls.Add(Label25)
        panelMain.Controls.Add(Label7)
        panelMain.Controls.Add(Label8)
        panelMain.Controls.Add(Label10)
        panelMain.Controls.Add(lblTotalAmount)
        panelMain.Controls.Add(Label5)
        panelMain.Location = New System.Drawing.Point(3, 6)
        panelMain.Name = "panelMain"
        panelMain.Size = New System.Drawing.Size(1237, 566)
        panelMain.TabIndex = 0
        ' 
        ' DGV_SUBJECT
        ' 
        DGV_SUBJECT.AllowUserToAddRows = False
        DGV_SUBJECT.AllowUserToDeleteRows = False
        DGV_SUBJECT.AllowUserToResizeColumns = False
        DGV_SUBJECT.AllowUserToResizeRows = False
        DGV_SUBJECT.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        DGV_SUBJECT.BackgroundColor = System.Drawing.Color.White
        DGV_SUBJECT.BorderStyle = System.Windows.Forms.BorderStyle.None
        DGV_SUBJECT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DGV_SUBJECT.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {colSno, colSubject, subid})
        DGV_SUBJECT.Location = New System.Drawing.Point(944, 326)
        DGV_SUBJECT.Name = "DGV_SUBJECT"
        DGV_SUBJECT.RowHeadersVisible = False
        DGV_SUBJECT.RowHeadersWidth = 25
        DGV_SUBJECT.ScrollBars = System.Windows.Forms.ScrollBars.None
        DGV_SUBJECT.Size = New System.Drawing.Size(288, 231)
        DGV_SUBJECT.TabIndex = 94
        ' 
        ' panelFees
        ' 
        panelFees.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        panelFees.Controls.Add(panelFeesDGV)
        panelFees.Controls.Add(lblNetAmount)
        panelFees.Controls.Add(lblDAmo)
        panelFees.Controls.Add(lblFees)
        panelFees.Controls.Add(lblSection)
        panelFees.Controls.Add(lblCourseName)
        panelFees.Controls.Add(lblSno)
        panelFees.Location = New System.Drawing.Point(10, 400)
        panelFees.Name = "panelFees"
        panelFees.Size = New System.Drawing.Size(784, 171)
        panelFees.TabIndex = 91
        ' 
        ' panelFeesDGV
        ' 
        panelFeesDGV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        panelFeesDGV.Controls.Add(txtNetFees)
        panelFeesDGV.Controls.Add(txtDisA)
        panelFeesDGV.Controls.Add(txtFees)
        panelFeesDGV.Controls.Add(txtSection)
        panelFeesDGV.Controls.Add(txtCourseName)
        panelFeesDGV.Controls.Add(DGV_Course)
        panelFeesDGV.Location = New System.Drawing.Point(-1, 26)
        panelFeesDGV.Name = "panelFeesDGV"
        panelFeesDGV.Size = New System.Drawing.Size(784, 150)
        panelFeesDGV.TabIndex = 78
        ' 
        ' txtNetFees
        ' 
        txtNetFees.AcceptsReturn = True
        txtNetFees.BackColor = System.Drawing.Color.WhiteSmoke
        txtNetFees.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtNetFees.Cursor = System.Windows.Forms.Cursors.IBeam
        txtNetFees.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtNetFees.ForeColor = System.Drawing.Color.Blue
        txtNetFees.Location = New System.Drawing.Point(660, 2)
        txtNetFees.MaxLength = 0
        txtNetFees.Name = "txtNetFees"
        txtNetFees.ReadOnly = True
        txtNetFees.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtNetFees.Size = New System.Drawing.Size(122, 22)
        txtNetFees.TabIndex = 5
        txtNetFees.Text = "0.00"
        txtNetFees.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        ' txtDisA
        ' 
        txtDisA.AcceptsReturn = True
        txtDisA.BackColor = System.Drawing.Color.WhiteSmoke
        txtDisA.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtDisA.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDisA.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtDisA.ForeColor = System.Drawing.Color.Blue
        txtDisA.Location = New System.Drawing.Point(562, 3)
        txtDisA.MaxLength = 0
        txtDisA.Name = "txtDisA"
        txtDisA.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDisA.Size = New System.Drawing.Size(98, 22)
        txtDisA.TabIndex = 4
        txtDisA.Text = "0.00"
        txtDisA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        ' txtFees
        ' 
        txtFees.AcceptsReturn = True
        txtFees.BackColor = System.Drawing.Color.WhiteSmoke
        txtFees.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtFees.Cursor = System.Windows.Forms.Cursors.IBeam
        txtFees.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtFees.ForeColor = System.Drawing.Color.Blue
        txtFees.Location = New System.Drawing.Point(461, 2)
        txtFees.MaxLength = 0
        txtFees.Name = "txtFees"
        txtFees.ReadOnly = True
        txtFees.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtFees.Size = New System.Drawing.Size(101, 22)
        txtFees.TabIndex = 2
        txtFees.Text = "0.00"
        txtFees.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        ' txtSection
        ' 
        txtSection.AcceptsReturn = True
        txtSection.BackColor = System.Drawing.Color.WhiteSmoke
        txtSection.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtSection.Cursor = System.Windows.Forms.Cursors.IBeam
        txtSection.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtSection.ForeColor = System.Drawing.Color.Blue
        txtSection.Location = New System.Drawing.Point(360, 3)
        txtSection.MaxLength = 0
        txtSection.Name = "txtSection"
        txtSection.ReadOnly = True
        txtSection.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtSection.Size = New System.Drawing.Size(101, 22)
        txtSection.TabIndex = 1
        txtSection.Text = "A"
        ' 
        ' txtCourseName
        ' 
        txtCourseName.AcceptsReturn = True
        txtCourseName.BackColor = System.Drawing.Color.WhiteSmoke
        txtCourseName.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtCourseName.Cursor = System.Windows.Forms.Cursors.IBeam
        txtCourseName.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtCourseName.ForeColor = System.Drawing.Color.Blue
        txtCourseName.Location = New System.Drawing.Point(27, 2)
        txtCourseName.MaxLength = 0
        txtCourseName.Name = "txtCourseName"
        txtCourseName.ReadOnly = True
        txtCourseName.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtCourseName.Size = New System.Drawing.Size(323, 22)
        txtCourseName.TabIndex = 0
        ' 
        ' DGV_Course
        ' 
        DGV_Course.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DGV_Course.Location = New System.Drawing.Point(3, 10)
        DGV_Course.Name = "DGV_Course"
        DGV_Course.Size = New System.Drawing.Size(45, 12)
        DGV_Course.TabIndex = 10
        ' 
        ' lblNetAmount
        ' 
        lblNetAmount.BackColor = System.Drawing.Color.Transparent
        lblNetAmount.Cursor = System.Windows.Forms.Cursors.Default
        lblNetAmount.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lblNetAmount.ForeColor = System.Drawing.Color.Black
        lblNetAmount.Location = New System.Drawing.Point(660, 1)
        lblNetAmount.Name = "lblNetAmount"
        lblNetAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblNetAmount.Size = New System.Drawing.Size(122, 20)
        lblNetAmount.TabIndex = 77
        lblNetAmount.Text = "Net Fees"
        lblNetAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' lblDAmo
        ' 
        lblDAmo.BackColor = System.Drawing.Color.Transparent
        lblDAmo.Cursor = System.Windows.Forms.Cursors.Default
        lblDAmo.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lblDAmo.ForeColor = System.Drawing.Color.Black
        lblDAmo.Location = New System.Drawing.Point(562, 1)
        lblDAmo.Name = "lblDAmo"
        lblDAmo.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblDAmo.Size = New System.Drawing.Size(98, 20)
        lblDAmo.TabIndex = 77
        lblDAmo.Text = "D.Amt"
        lblDAmo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' lblFees
        ' 
        lblFees.BackColor = System.Drawing.Color.Transparent
        lblFees.Cursor = System.Windows.Forms.Cursors.Default
        lblFees.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lblFees.ForeColor = System.Drawing.Color.Black
        lblFees.Location = New System.Drawing.Point(461, 1)
        lblFees.Name = "lblFees"
        lblFees.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblFees.Size = New System.Drawing.Size(101, 20)
        lblFees.TabIndex = 77
        lblFees.Text = "Fees"
        lblFees.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' lblSection
        ' 
        lblSection.BackColor = System.Drawing.Color.Transparent
        lblSection.Cursor = System.Windows.Forms.Cursors.Default
        lblSection.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lblSection.ForeColor = System.Drawing.Color.Black
        lblSection.Location = New System.Drawing.Point(360, 1)
        lblSection.Name = "lblSection"
        lblSection.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblSection.Size = New System.Drawing.Size(101, 20)
        lblSection.TabIndex = 77
        lblSection.Text = "Section"
        lblSection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' lblCourseName
        ' 
        lblCourseName.BackColor = System.Drawing.Color.Transparent
        lblCourseName.Cursor = System.Windows.Forms.Cursors.Default
        lblCourseName.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lblCourseName.ForeColor = System.Drawing.Color.Black
        lblCourseName.Location = New System.Drawing.Point(37, 1)
        lblCourseName.Name = "lblCourseName"
        lblCourseName.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblCourseName.Size = New System.Drawing.Size(323, 20)
        lblCourseName.TabIndex = 77
        lblCourseName.Text = "Course Name"
        lblCourseName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' lblSno
        ' 
        lblSno.BackColor = System.Drawing.Color.Transparent
        lblSno.Cursor = System.Windows.Forms.Cursors.Default
        lblSno.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lblSno.ForeColor = System.Drawing.Color.Black
        lblSno.Location = New System.Drawing.Point(0, 1)
        lblSno.Name = "lblSno"
        lblSno.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblSno.Size = New System.Drawing.Size(28, 20)
        lblSno.TabIndex = 77
        lblSno.Text = "SN"
        lblSno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' DGV
        ' 
        DGV.AllowUserToResizeColumns = False
        DGV.AllowUserToResizeRows = False
        DGV.BackgroundColor = System.Drawing.Color.White
        DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {sn, Degree, University, PYear, Subjects, Result})
        DGV.Location = New System.Drawing.Point(10, 327)
        DGV.Name = "DGV"
        DGV.RowHeadersVisible = False
        DGV.RowHeadersWidth = 25
        DGV.ScrollBars = System.Windows.Forms.ScrollBars.None
        DGV.Size = New System.Drawing.Size(906, 71)
        DGV.TabIndex = 20
        ' 
        ' sn
        ' 
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        sn.DefaultCellStyle = DataGridViewCellStyle1
        sn.Frozen = True
        sn.HeaderText = "Sn."
        sn.Name = "sn"
        sn.ReadOnly = True
        sn.Width = 25
        ' 
        ' Degree
        ' 
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Degree.DefaultCellStyle = DataGridViewCellStyle2
        Degree.Frozen = True
        Degree.HeaderText = "Degree"
        Degree.Name = "Degree"
        Degree.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Degree.Width = 250
        ' 
        ' University
        ' 
        University.HeaderText = "Univercity / Institution"
        University.Name = "University"
        University.Width = 300
        ' 
        ' PYear
        ' 
        DataGridViewCellStyle3.Format = "N0"
        DataGridViewCellStyle3.NullValue = Nothing
        PYear.DefaultCellStyle = DataGridViewCellStyle3
        PYear.HeaderText = "Year"
        PYear.Name = "PYear"
        PYear.Width = 80
        ' 
        ' Subjects
        ' 
        Subjects.HeaderText = "Subjects"
        Subjects.Name = "Subjects"
        Subjects.Width = 150
        ' 
        ' Result
        ' 
        Result.HeaderText = "Result"
        Result.Name = "Result"
        ' 
        ' txtDOB
        ' 
        txtDOB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtDOB.BackColor = System.Drawing.Color.WhiteSmoke
        txtDOB.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtDOB.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtDOB.ForeColor = System.Drawing.Color.Blue
        txtDOB.Location = New System.Drawing.Point(916, 246)
        txtDOB.Mask = "00/00/0000"
        txtDOB.Name = "txtDOB"
        txtDOB.Size = New System.Drawing.Size(132, 22)
        txtDOB.TabIndex = 14
        txtDOB.ValidatingType = GetType(Date)
        ' 
        ' txtAdmitDate
        ' 
        txtAdmitDate.BackColor = System.Drawing.Color.WhiteSmoke
        txtAdmitDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtAdmitDate.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtAdmitDate.ForeColor = System.Drawing.Color.Blue
        txtAdmitDate.Location = New System.Drawing.Point(167, 246)
        txtAdmitDate.Mask = "00/00/0000"
        txtAdmitDate.Name = "txtAdmitDate"
        txtAdmitDate.Size = New System.Drawing.Size(132, 22)
        txtAdmitDate.TabIndex = 13
        txtAdmitDate.ValidatingType = GetType(Date)
        ' 
        ' txtScholar
        ' 
        txtScholar.AcceptsReturn = True
        txtScholar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtScholar.BackColor = System.Drawing.SystemColors.Window
        txtScholar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtScholar.Cursor = System.Windows.Forms.Cursors.IBeam
        txtScholar.Font = New System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtScholar.ForeColor = System.Drawing.SystemColors.WindowText
        txtScholar.Location = New System.Drawing.Point(971, 4)
        txtScholar.MaxLength = 0
        txtScholar.Name = "txtScholar"
        txtScholar.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtScholar.Size = New System.Drawing.Size(115, 20)
        txtScholar.TabIndex = 57
        txtScholar.Text = "Text20"
        txtScholar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ' 
        ' txtState
        ' 
        txtState.AcceptsReturn = True
        txtState.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtState.BackColor = System.Drawing.Color.WhiteSmoke
        txtState.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtState.Cursor = System.Windows.Forms.Cursors.IBeam
        txtState.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtState.ForeColor = System.Drawing.Color.Blue
        txtState.Location = New System.Drawing.Point(916, 138)
        txtState.MaxLength = 0
        txtState.Name = "txtState"
        txtState.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtState.Size = New System.Drawing.Size(170, 22)
        txtState.TabIndex = 7
        ' 
        ' txtMobile
        ' 
        txtMobile.AcceptsReturn = True
        txtMobile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtMobile.BackColor = System.Drawing.Color.WhiteSmoke
        txtMobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtMobile.Cursor = System.Windows.Forms.Cursors.IBeam
        txtMobile.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtMobile.ForeColor = System.Drawing.Color.Blue
        txtMobile.Location = New System.Drawing.Point(916, 165)
        txtMobile.MaxLength = 0
        txtMobile.Name = "txtMobile"
        txtMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtMobile.Size = New System.Drawing.Size(170, 22)
        txtMobile.TabIndex = 9
        ' 
        ' txtCountry
        ' 
        txtCountry.AcceptsReturn = True
        txtCountry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtCountry.BackColor = System.Drawing.Color.WhiteSmoke
        txtCountry.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtCountry.Cursor = System.Windows.Forms.Cursors.IBeam
        txtCountry.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtCountry.ForeColor = System.Drawing.Color.Blue
        txtCountry.Location = New System.Drawing.Point(167, 165)
        txtCountry.MaxLength = 0
        txtCountry.Name = "txtCountry"
        txtCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtCountry.Size = New System.Drawing.Size(577, 22)
        txtCountry.TabIndex = 8
        ' 
        ' txtCity
        ' 
        txtCity.AcceptsReturn = True
        txtCity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtCity.BackColor = System.Drawing.Color.WhiteSmoke
        txtCity.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtCity.Cursor = System.Windows.Forms.Cursors.IBeam
        txtCity.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtCity.ForeColor = System.Drawing.Color.Blue
        txtCity.Location = New System.Drawing.Point(167, 138)
        txtCity.MaxLength = 0
        txtCity.Name = "txtCity"
        txtCity.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtCity.Size = New System.Drawing.Size(577, 22)
        txtCity.TabIndex = 6
        ' 
        ' txtCategary
        ' 
        txtCategary.AcceptsReturn = True
        txtCategary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtCategary.BackColor = System.Drawing.Color.WhiteSmoke
        txtCategary.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtCategary.Cursor = System.Windows.Forms.Cursors.IBeam
        txtCategary.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtCategary.ForeColor = System.Drawing.Color.Blue
        txtCategary.Location = New System.Drawing.Point(916, 219)
        txtCategary.MaxLength = 0
        txtCategary.Name = "txtCategary"
        txtCategary.ReadOnly = True
        txtCategary.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtCategary.Size = New System.Drawing.Size(304, 22)
        txtCategary.TabIndex = 12
        ' 
        ' txtReligion
        ' 
        txtReligion.AcceptsReturn = True
        txtReligion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtReligion.BackColor = System.Drawing.Color.WhiteSmoke
        txtReligion.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtReligion.Cursor = System.Windows.Forms.Cursors.IBeam
        txtReligion.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtReligion.ForeColor = System.Drawing.Color.Blue
        txtReligion.Location = New System.Drawing.Point(167, 219)
        txtReligion.MaxLength = 0
        txtReligion.Name = "txtReligion"
        txtReligion.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtReligion.Size = New System.Drawing.Size(577, 22)
        txtReligion.TabIndex = 11
        ' 
        ' txtYear
        ' 
        txtYear.AcceptsReturn = True
        txtYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtYear.BackColor = System.Drawing.Color.WhiteSmoke
        txtYear.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtYear.Cursor = System.Windows.Forms.Cursors.IBeam
        txtYear.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtYear.ForeColor = System.Drawing.Color.Blue
        txtYear.Location = New System.Drawing.Point(1144, 301)
        txtYear.MaxLength = 0
        txtYear.Name = "txtYear"
        txtYear.ReadOnly = True
        txtYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtYear.Size = New System.Drawing.Size(76, 22)
        txtYear.TabIndex = 19
        txtYear.Text = "1"
        ' 
        ' txtClassName
        ' 
        txtClassName.AcceptsReturn = True
        txtClassName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtClassName.BackColor = System.Drawing.Color.WhiteSmoke
        txtClassName.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtClassName.Cursor = System.Windows.Forms.Cursors.IBeam
        txtClassName.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtClassName.ForeColor = System.Drawing.Color.Blue
        txtClassName.Location = New System.Drawing.Point(916, 301)
        txtClassName.MaxLength = 0
        txtClassName.Name = "txtClassName"
        txtClassName.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtClassName.Size = New System.Drawing.Size(222, 22)
        txtClassName.TabIndex = 18
        ' 
        ' txtAcGroup
        ' 
        txtAcGroup.AcceptsReturn = True
        txtAcGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtAcGroup.BackColor = System.Drawing.Color.WhiteSmoke
        txtAcGroup.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtAcGroup.Cursor = System.Windows.Forms.Cursors.IBeam
        txtAcGroup.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtAcGroup.ForeColor = System.Drawing.Color.Blue
        txtAcGroup.Location = New System.Drawing.Point(167, 301)
        txtAcGroup.MaxLength = 0
        txtAcGroup.Name = "txtAcGroup"
        txtAcGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtAcGroup.Size = New System.Drawing.Size(577, 22)
        txtAcGroup.TabIndex = 17
        ' 
        ' txtRemark
        ' 
        txtRemark.AcceptsReturn = True
        txtRemark.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtRemark.BackColor = System.Drawing.Color.WhiteSmoke
        txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtRemark.Cursor = System.Windows.Forms.Cursors.IBeam
        txtRemark.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtRemark.ForeColor = System.Drawing.Color.Blue
        txtRemark.Location = New System.Drawing.Point(916, 273)
        txtRemark.MaxLength = 0
        txtRemark.Name = "txtRemark"
        txtRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtRemark.Size = New System.Drawing.Size(304, 22)
        txtRemark.TabIndex = 16
        ' 
        ' txtEmail
        ' 
        txtEmail.AcceptsReturn = True
        txtEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtEmail.BackColor = System.Drawing.Color.WhiteSmoke
        txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtEmail.Cursor = System.Windows.Forms.Cursors.IBeam
        txtEmail.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtEmail.ForeColor = System.Drawing.Color.Blue
        txtEmail.Location = New System.Drawing.Point(167, 273)
        txtEmail.MaxLength = 0
        txtEmail.Name = "txtEmail"
        txtEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtEmail.Size = New System.Drawing.Size(577, 22)
        txtEmail.TabIndex = 15
        ' 
        ' txtLadd
        ' 
        txtLadd.AcceptsReturn = True
        txtLadd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtLadd.BackColor = System.Drawing.Color.WhiteSmoke
        txtLadd.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtLadd.Cursor = System.Windows.Forms.Cursors.IBeam
        txtLadd.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtLadd.ForeColor = System.Drawing.Color.Blue
        txtLadd.Location = New System.Drawing.Point(167, 192)
        txtLadd.MaxLength = 0
        txtLadd.Name = "txtLadd"
        txtLadd.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtLadd.Size = New System.Drawing.Size(1000, 22)
        txtLadd.TabIndex = 10
        ' 
        ' txtPadd2
        ' 
        txtPadd2.AcceptsReturn = True
        txtPadd2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtPadd2.BackColor = System.Drawing.Color.WhiteSmoke
        txtPadd2.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtPadd2.Cursor = System.Windows.Forms.Cursors.IBeam
        txtPadd2.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtPadd2.ForeColor = System.Drawing.Color.Blue
        txtPadd2.Location = New System.Drawing.Point(167, 111)
        txtPadd2.MaxLength = 0
        txtPadd2.Name = "txtPadd2"
        txtPadd2.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtPadd2.Size = New System.Drawing.Size(919, 22)
        txtPadd2.TabIndex = 5
        ' 
        ' txtPadd1
        ' 
        txtPadd1.AcceptsReturn = True
        txtPadd1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtPadd1.BackColor = System.Drawing.Color.WhiteSmoke
        txtPadd1.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtPadd1.Cursor = System.Windows.Forms.Cursors.IBeam
        txtPadd1.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtPadd1.ForeColor = System.Drawing.Color.Blue
        txtPadd1.Location = New System.Drawing.Point(167, 84)
        txtPadd1.MaxLength = 0
        txtPadd1.Name = "txtPadd1"
        txtPadd1.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtPadd1.Size = New System.Drawing.Size(919, 22)
        txtPadd1.TabIndex = 4
        ' 
        ' txtMname
        ' 
        txtMname.AcceptsReturn = True
        txtMname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtMname.BackColor = System.Drawing.Color.WhiteSmoke
        txtMname.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtMname.Cursor = System.Windows.Forms.Cursors.IBeam
        txtMname.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtMname.ForeColor = System.Drawing.Color.Blue
        txtMname.Location = New System.Drawing.Point(167, 57)
        txtMname.MaxLength = 0
        txtMname.Name = "txtMname"
        txtMname.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtMname.Size = New System.Drawing.Size(919, 22)
        txtMname.TabIndex = 3
        ' 
        ' txtFname
        ' 
        txtFname.AcceptsReturn = True
        txtFname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtFname.BackColor = System.Drawing.Color.WhiteSmoke
        txtFname.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtFname.Cursor = System.Windows.Forms.Cursors.IBeam
        txtFname.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtFname.ForeColor = System.Drawing.Color.Blue
        txtFname.Location = New System.Drawing.Point(167, 30)
        txtFname.MaxLength = 0
        txtFname.Name = "txtFname"
        txtFname.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtFname.Size = New System.Drawing.Size(919, 22)
        txtFname.TabIndex = 2
        ' 
        ' txtSName
        ' 
        txtSName.AcceptsReturn = True
        txtSName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtSName.BackColor = System.Drawing.Color.WhiteSmoke
        txtSName.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtSName.Cursor = System.Windows.Forms.Cursors.IBeam
        txtSName.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtSName.ForeColor = System.Drawing.Color.Blue
        txtSName.Location = New System.Drawing.Point(167, 3)
        txtSName.MaxLength = 0
        txtSName.Name = "txtSName"
        txtSName.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtSName.Size = New System.Drawing.Size(593, 22)
        txtSName.TabIndex = 0
        ' 
        ' txtMF
        ' 
        txtMF.AcceptsReturn = True
        txtMF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtMF.BackColor = System.Drawing.Color.WhiteSmoke
        txtMF.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtMF.Cursor = System.Windows.Forms.Cursors.IBeam
        txtMF.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtMF.ForeColor = System.Drawing.Color.Blue
        txtMF.Location = New System.Drawing.Point(766, 3)
        txtMF.MaxLength = 4
        txtMF.Name = "txtMF"
        txtMF.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtMF.Size = New System.Drawing.Size(65, 22)
        txtMF.TabIndex = 1
        ' 
        ' btnSImage
        ' 
        btnSImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        btnSImage.BackColor = System.Drawing.SystemColors.Control
        btnSImage.Cursor = System.Windows.Forms.Cursors.Default
        btnSImage.Font = New System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        btnSImage.ForeColor = System.Drawing.SystemColors.ControlText
        btnSImage.Location = New System.Drawing.Point(1101, 169)
        btnSImage.Name = "btnSImage"
        btnSImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnSImage.Size = New System.Drawing.Size(119, 22)
        btnSImage.TabIndex = 74
        btnSImage.Text = "Browse......"
        btnSImage.UseVisualStyleBackColor = False
        ' 
        ' Label30
        ' 
        Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label30.BackColor = System.Drawing.Color.Transparent
        Label30.Cursor = System.Windows.Forms.Cursors.Default
        Label30.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label30.ForeColor = System.Drawing.Color.Black
        Label30.Location = New System.Drawing.Point(756, 138)
        Label30.Name = "Label30"
        Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label30.Size = New System.Drawing.Size(158, 22)
        Label30.TabIndex = 85
        Label30.Text = "State         :"
        ' 
        ' Label3
        ' 
        Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label3.BackColor = System.Drawing.Color.Transparent
        Label3.Cursor = System.Windows.Forms.Cursors.Default
        Label3.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label3.ForeColor = System.Drawing.Color.Black
        Label3.Location = New System.Drawing.Point(756, 165)
        Label3.Name = "Label3"
        Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label3.Size = New System.Drawing.Size(158, 22)
        Label3.TabIndex = 85
        Label3.Text = "Mobile        :"
        ' 
        ' Label31
        ' 
        Label31.BackColor = System.Drawing.Color.Transparent
        Label31.Cursor = System.Windows.Forms.Cursors.Default
        Label31.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label31.ForeColor = System.Drawing.Color.Black
        Label31.Location = New System.Drawing.Point(7, 165)
        Label31.Name = "Label31"
        Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label31.Size = New System.Drawing.Size(158, 22)
        Label31.TabIndex = 85
        Label31.Text = "Country       :"
        ' 
        ' Label21
        ' 
        Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label21.BackColor = System.Drawing.Color.Transparent
        Label21.Cursor = System.Windows.Forms.Cursors.Default
        Label21.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label21.ForeColor = System.Drawing.Color.FromArgb(CByte(0), CByte(0), CByte(192))
        Label21.Location = New System.Drawing.Point(843, 3)
        Label21.Name = "Label21"
        Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label21.Size = New System.Drawing.Size(128, 22)
        Label21.TabIndex = 87
        Label21.Text = "Scholar No.:"
        ' 
        ' Label19
        ' 
        Label19.BackColor = System.Drawing.Color.Transparent
        Label19.Cursor = System.Windows.Forms.Cursors.Default
        Label19.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label19.ForeColor = System.Drawing.Color.Black
        Label19.Location = New System.Drawing.Point(7, 138)
        Label19.Name = "Label19"
        Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label19.Size = New System.Drawing.Size(158, 22)
        Label19.TabIndex = 85
        Label19.Text = "City          :"
        ' 
        ' pbSImage
        ' 
        pbSImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        pbSImage.Cursor = System.Windows.Forms.Cursors.Default
        pbSImage.Image = My.Resources.Resources.nophotoicon
        pbSImage.Location = New System.Drawing.Point(1101, 3)
        pbSImage.Name = "pbSImage"
        pbSImage.Size = New System.Drawing.Size(119, 160)
        pbSImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        pbSImage.TabIndex = 90
        pbSImage.TabStop = False
        ' 
        ' Label11
        ' 
        Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label11.BackColor = System.Drawing.Color.Transparent
        Label11.Cursor = System.Windows.Forms.Cursors.Default
        Label11.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label11.ForeColor = System.Drawing.Color.Black
        Label11.Location = New System.Drawing.Point(756, 219)
        Label11.Name = "Label11"
        Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label11.Size = New System.Drawing.Size(158, 22)
        Label11.TabIndex = 73
        Label11.Text = "Categary      :"
        ' 
        ' Label1
        ' 
        Label1.BackColor = System.Drawing.Color.Transparent
        Label1.Cursor = System.Windows.Forms.Cursors.Default
        Label1.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label1.ForeColor = System.Drawing.Color.Black
        Label1.Location = New System.Drawing.Point(7, 3)
        Label1.Name = "Label1"
        Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label1.Size = New System.Drawing.Size(158, 22)
        Label1.TabIndex = 84
        Label1.Text = "Student Name  :"
        ' 
        ' Label2
        ' 
        Label2.BackColor = System.Drawing.Color.Transparent
        Label2.Cursor = System.Windows.Forms.Cursors.Default
        Label2.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label2.ForeColor = System.Drawing.Color.Black
        Label2.Location = New System.Drawing.Point(7, 30)
        Label2.Name = "Label2"
        Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label2.Size = New System.Drawing.Size(158, 22)
        Label2.TabIndex = 83
        Label2.Text = "Father's Name :"
        ' 
        ' Label35
        ' 
        Label35.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label35.BackColor = System.Drawing.Color.Transparent
        Label35.Cursor = System.Windows.Forms.Cursors.Default
        Label35.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label35.ForeColor = System.Drawing.Color.Black
        Label35.Location = New System.Drawing.Point(756, 301)
        Label35.Name = "Label35"
        Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label35.Size = New System.Drawing.Size(158, 22)
        Label35.TabIndex = 77
        Label35.Text = "Class Name    :"
        ' 
        ' Label4
        ' 
        Label4.BackColor = System.Drawing.Color.Transparent
        Label4.Cursor = System.Windows.Forms.Cursors.Default
        Label4.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label4.ForeColor = System.Drawing.Color.Black
        Label4.Location = New System.Drawing.Point(7, 57)
        Label4.Name = "Label4"
        Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label4.Size = New System.Drawing.Size(158, 22)
        Label4.TabIndex = 81
        Label4.Text = "Mother's Name :"
        ' 
        ' Label33
        ' 
        Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label33.BackColor = System.Drawing.Color.Transparent
        Label33.Cursor = System.Windows.Forms.Cursors.Default
        Label33.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label33.ForeColor = System.Drawing.Color.Black
        Label33.Location = New System.Drawing.Point(756, 273)
        Label33.Name = "Label33"
        Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label33.Size = New System.Drawing.Size(158, 22)
        Label33.TabIndex = 77
        Label33.Text = "Remark        :"
        ' 
        ' Label34
        ' 
        Label34.BackColor = System.Drawing.Color.Transparent
        Label34.Cursor = System.Windows.Forms.Cursors.Default
        Label34.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label34.ForeColor = System.Drawing.Color.Black
        Label34.Location = New System.Drawing.Point(7, 301)
        Label34.Name = "Label34"
        Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label34.Size = New System.Drawing.Size(158, 22)
        Label34.TabIndex = 77
        Label34.Text = "A/c Group     :"
        ' 
        ' Label6
        ' 
        Label6.BackColor = System.Drawing.Color.Transparent
        Label6.Cursor = System.Windows.Forms.Cursors.Default
        Label6.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label6.ForeColor = System.Drawing.Color.Black
        Label6.Location = New System.Drawing.Point(7, 84)
        Label6.Name = "Label6"
        Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label6.Size = New System.Drawing.Size(158, 22)
        Label6.TabIndex = 79
        Label6.Text = "Permanent Add.:"
        ' 
        ' Label25
        ' 
        Label25.BackColor = System.Drawing.Color.Transparent
        Label25.Cursor = System.Windows.Forms.Cursors.Default
        Label25.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label25.ForeColor = System.Drawing.Color.Black
        Label25.Location = New System.Drawing.Point(7, 273)
        Label25.Name = "Label25"
        Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label25.Size = New System.Drawing.Size(158, 22)
        Label25.TabIndex = 77
        Label25.Text = "E-Mail        :"
        ' 
        ' Label7
        ' 
        Label7.BackColor = System.Drawing.Color.Transparent
        Label7.Cursor = System.Windows.Forms.Cursors.Default
        Label7.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label7.ForeColor = System.Drawing.Color.Black
        Label7.Location = New System.Drawing.Point(7, 111)
        Label7.Name = "Label7"
        Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label7.Size = New System.Drawing.Size(158, 22)
        Label7.TabIndex = 78
        Label7.Text = "              :"
        ' 
        ' Label8
        ' 
        Label8.BackColor = System.Drawing.Color.Transparent
        Label8.Cursor = System.Windows.Forms.Cursors.Default
        Label8.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label8.ForeColor = System.Drawing.Color.Black
        Label8.Location = New System.Drawing.Point(7, 192)
        Label8.Name = "Label8"
        Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label8.Size = New System.Drawing.Size(158, 22)
        Label8.TabIndex = 77
        Label8.Text = "Local Address :"
        ' 
        ' Label10
        ' 
        Label10.BackColor = System.Drawing.Color.Transparent
        Label10.Cursor = System.Windows.Forms.Cursors.Default
        Label10.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label10.ForeColor = System.Drawing.Color.Black
        Label10.Location = New System.Drawing.Point(7, 219)
        Label10.Name = "Label10"
        Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label10.Size = New System.Drawing.Size(158, 22)
        Label10.TabIndex = 75
        Label10.Text = "Religion      :"
        ' 
        ' lblTotalAmount
        ' 
        lblTotalAmount.BackColor = System.Drawing.Color.Transparent
        lblTotalAmount.Cursor = System.Windows.Forms.Cursors.Default
        lblTotalAmount.Font = New System.Drawing.Font("Courier New", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        lblTotalAmount.ForeColor = System.Drawing.Color.Blue
        lblTotalAmount.Location = New System.Drawing.Point(796, 476)
        lblTotalAmount.Name = "lblTotalAmount"
        lblTotalAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblTotalAmount.Size = New System.Drawing.Size(137, 22)
        lblTotalAmount.TabIndex = 93
        lblTotalAmount.Text = "0.00"
        lblTotalAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' Label5
        ' 
        Label5.BackColor = System.Drawing.Color.Transparent
        Label5.Cursor = System.Windows.Forms.Cursors.Default
        Label5.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label5.ForeColor = System.Drawing.Color.Black
        Label5.Location = New System.Drawing.Point(793, 443)
        Label5.Name = "Label5"
        Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label5.Size = New System.Drawing.Size(148, 22)
        Label5.TabIndex = 92
        Label5.Text = "Total Amount"
        Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' lblTitle
        ' 
        lblTitle.BackColor = System.Drawing.Color.Blue
        lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        lblTitle.Font = New System.Drawing.Font("Courier New", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        lblTitle.ForeColor = System.Drawing.Color.White
        lblTitle.Location = New System.Drawing.Point(0, 0)
        lblTitle.Name = "lblTitle"
        lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblTitle.Size = New System.Drawing.Size(1270, 28)
        lblTitle.TabIndex = 84
        lblTitle.Text = "NEW ADDMISSION"
        lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' tabControl
        ' 
        tabControl.Controls.Add(tabGeneral)
        tabControl.Controls.Add(tabParents)
        tabControl.Controls.Add(tabAdmiDetail)
        tabControl.Location = New System.Drawing.Point(4, 31)
        tabControl.Name = "tabControl"
        tabControl.SelectedIndex = 0
        tabControl.Size = New System.Drawing.Size(1254, 605)
        tabControl.TabIndex = 0
        ' 
        ' tabGeneral
        ' 
        tabGeneral.Controls.Add(panelMain)
        tabGeneral.Location = New System.Drawing.Point(4, 23)
        tabGeneral.Name = "tabGeneral"
        tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        tabGeneral.Size = New System.Drawing.Size(1246, 578)
        tabGeneral.TabIndex = 0
        tabGeneral.Text = "Student Detail"
        tabGeneral.UseVisualStyleBackColor = True
        ' 
        ' tabParents
        ' 
        tabParents.Controls.Add(Panel1)
        tabParents.Location = New System.Drawing.Point(4, 23)
        tabParents.Name = "tabParents"
        tabParents.Padding = New System.Windows.Forms.Padding(3)
        tabParents.Size = New System.Drawing.Size(1246, 578)
        tabParents.TabIndex = 1
        tabParents.Text = "Parents Detail"
        tabParents.UseVisualStyleBackColor = True
        ' 
        ' Panel1
        ' 
        Panel1.Controls.Add(txtMPhone)
        Panel1.Controls.Add(txtFPhone)
        Panel1.Controls.Add(Label29)
        Panel1.Controls.Add(Label20)
        Panel1.Controls.Add(txtMMobile)
        Panel1.Controls.Add(txtFmobile)
        Panel1.Controls.Add(Label28)
        Panel1.Controls.Add(Label18)
        Panel1.Controls.Add(txtMIncome)
        Panel1.Controls.Add(txtFIncome)
        Panel1.Controls.Add(Label27)
        Panel1.Controls.Add(Label16)
        Panel1.Controls.Add(txtMoccu)
        Panel1.Controls.Add(txtFOccu)
        Panel1.Controls.Add(Label26)
        Panel1.Controls.Add(Label14)
        Panel1.Controls.Add(txtFatherAnnDATE)
        Panel1.Controls.Add(txtMDOB)
        Panel1.Controls.Add(Label13)
        Panel1.Controls.Add(Label24)
        Panel1.Controls.Add(txtFDOB)
        Panel1.Controls.Add(Label9)
        Panel1.Controls.Add(txtMName1)
        Panel1.Controls.Add(txtFname1)
        Panel1.Controls.Add(btnMImage)
        Panel1.Controls.Add(btnFImage)
        Panel1.Controls.Add(pbMImage)
        Panel1.Controls.Add(pbFimage)
        Panel1.Controls.Add(Label22)
        Panel1.Controls.Add(Label23)
        Panel1.Location = New System.Drawing.Point(2, 6)
        Panel1.Name = "Panel1"
        Panel1.Size = New System.Drawing.Size(982, 491)
        Panel1.TabIndex = 1
        ' 
        ' txtMPhone
        ' 
        txtMPhone.AcceptsReturn = True
        txtMPhone.BackColor = System.Drawing.Color.WhiteSmoke
        txtMPhone.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtMPhone.Cursor = System.Windows.Forms.Cursors.IBeam
        txtMPhone.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtMPhone.ForeColor = System.Drawing.Color.Blue
        txtMPhone.Location = New System.Drawing.Point(170, 440)
        txtMPhone.MaxLength = 0
        txtMPhone.Name = "txtMPhone"
        txtMPhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtMPhone.Size = New System.Drawing.Size(249, 22)
        txtMPhone.TabIndex = 12
        ' 
        ' txtFPhone
        ' 
        txtFPhone.AcceptsReturn = True
        txtFPhone.BackColor = System.Drawing.Color.WhiteSmoke
        txtFPhone.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtFPhone.Cursor = System.Windows.Forms.Cursors.IBeam
        txtFPhone.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtFPhone.ForeColor = System.Drawing.Color.Blue
        txtFPhone.Location = New System.Drawing.Point(167, 218)
        txtFPhone.MaxLength = 0
        txtFPhone.Name = "txtFPhone"
        txtFPhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtFPhone.Size = New System.Drawing.Size(249, 22)
        txtFPhone.TabIndex = 6
        ' 
        ' Label29
        ' 
        Label29.BackColor = System.Drawing.Color.Transparent
        Label29.Cursor = System.Windows.Forms.Cursors.Default
        Label29.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label29.ForeColor = System.Drawing.Color.Black
        Label29.Location = New System.Drawing.Point(7, 440)
        Label29.Name = "Label29"
        Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label29.Size = New System.Drawing.Size(169, 22)
        Label29.TabIndex = 92
        Label29.Text = "Phone         :"
        ' 
        ' Label20
        ' 
        Label20.BackColor = System.Drawing.Color.Transparent
        Label20.Cursor = System.Windows.Forms.Cursors.Default
        Label20.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label20.ForeColor = System.Drawing.Color.Black
        Label20.Location = New System.Drawing.Point(4, 218)
        Label20.Name = "Label20"
        Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label20.Size = New System.Drawing.Size(169, 22)
        Label20.TabIndex = 92
        Label20.Text = "Phone         :"
        ' 
        ' txtMMobile
        ' 
        txtMMobile.AcceptsReturn = True
        txtMMobile.BackColor = System.Drawing.Color.WhiteSmoke
        txtMMobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtMMobile.Cursor = System.Windows.Forms.Cursors.IBeam
        txtMMobile.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtMMobile.ForeColor = System.Drawing.Color.Blue
        txtMMobile.Location = New System.Drawing.Point(170, 406)
        txtMMobile.MaxLength = 0
        txtMMobile.Name = "txtMMobile"
        txtMMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtMMobile.Size = New System.Drawing.Size(249, 22)
        txtMMobile.TabIndex = 11
        ' 
        ' txtFmobile
        ' 
        txtFmobile.AcceptsReturn = True
        txtFmobile.BackColor = System.Drawing.Color.WhiteSmoke
        txtFmobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtFmobile.Cursor = System.Windows.Forms.Cursors.IBeam
        txtFmobile.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtFmobile.ForeColor = System.Drawing.Color.Blue
        txtFmobile.Location = New System.Drawing.Point(167, 184)
        txtFmobile.MaxLength = 0
        txtFmobile.Name = "txtFmobile"
        txtFmobile.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtFmobile.Size = New System.Drawing.Size(249, 22)
        txtFmobile.TabIndex = 5
        ' 
        ' Label28
        ' 
        Label28.BackColor = System.Drawing.Color.Transparent
        Label28.Cursor = System.Windows.Forms.Cursors.Default
        Label28.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label28.ForeColor = System.Drawing.Color.Black
        Label28.Location = New System.Drawing.Point(7, 406)
        Label28.Name = "Label28"
        Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label28.Size = New System.Drawing.Size(169, 22)
        Label28.TabIndex = 92
        Label28.Text = "Mobile        :"
        ' 
        ' Label18
        ' 
        Label18.BackColor = System.Drawing.Color.Transparent
        Label18.Cursor = System.Windows.Forms.Cursors.Default
        Label18.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label18.ForeColor = System.Drawing.Color.Black
        Label18.Location = New System.Drawing.Point(4, 184)
        Label18.Name = "Label18"
        Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label18.Size = New System.Drawing.Size(169, 22)
        Label18.TabIndex = 92
        Label18.Text = "Mobile        :"
        ' 
        ' txtMIncome
        ' 
        txtMIncome.AcceptsReturn = True
        txtMIncome.BackColor = System.Drawing.Color.WhiteSmoke
        txtMIncome.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtMIncome.Cursor = System.Windows.Forms.Cursors.IBeam
        txtMIncome.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtMIncome.ForeColor = System.Drawing.Color.Blue
        txtMIncome.Location = New System.Drawing.Point(170, 372)
        txtMIncome.MaxLength = 0
        txtMIncome.Name = "txtMIncome"
        txtMIncome.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtMIncome.Size = New System.Drawing.Size(249, 22)
        txtMIncome.TabIndex = 10
        ' 
        ' txtFIncome
        ' 
        txtFIncome.AcceptsReturn = True
        txtFIncome.BackColor = System.Drawing.Color.WhiteSmoke
        txtFIncome.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtFIncome.Cursor = System.Windows.Forms.Cursors.IBeam
        txtFIncome.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtFIncome.ForeColor = System.Drawing.Color.Blue
        txtFIncome.Location = New System.Drawing.Point(167, 150)
        txtFIncome.MaxLength = 0
        txtFIncome.Name = "txtFIncome"
        txtFIncome.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtFIncome.Size = New System.Drawing.Size(135, 22)
        txtFIncome.TabIndex = 4
        txtFIncome.Text = "0.00"
        txtFIncome.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        ' Label27
        ' 
        Label27.BackColor = System.Drawing.Color.Transparent
        Label27.Cursor = System.Windows.Forms.Cursors.Default
        Label27.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label27.ForeColor = System.Drawing.Color.Black
        Label27.Location = New System.Drawing.Point(7, 372)
        Label27.Name = "Label27"
        Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label27.Size = New System.Drawing.Size(169, 22)
        Label27.TabIndex = 92
        Label27.Text = "Annual Income :"
        ' 
        ' Label16
        ' 
        Label16.BackColor = System.Drawing.Color.Transparent
        Label16.Cursor = System.Windows.Forms.Cursors.Default
        Label16.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label16.ForeColor = System.Drawing.Color.Black
        Label16.Location = New System.Drawing.Point(4, 150)
        Label16.Name = "Label16"
        Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label16.Size = New System.Drawing.Size(169, 22)
        Label16.TabIndex = 92
        Label16.Text = "Annual Income :"
        ' 
        ' txtMoccu
        ' 
        txtMoccu.AcceptsReturn = True
        txtMoccu.BackColor = System.Drawing.Color.WhiteSmoke
        txtMoccu.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtMoccu.Cursor = System.Windows.Forms.Cursors.IBeam
        txtMoccu.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtMoccu.ForeColor = System.Drawing.Color.Blue
        txtMoccu.Location = New System.Drawing.Point(170, 338)
        txtMoccu.MaxLength = 0
        txtMoccu.Name = "txtMoccu"
        txtMoccu.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtMoccu.Size = New System.Drawing.Size(249, 22)
        txtMoccu.TabIndex = 9
        ' 
        ' txtFOccu
        ' 
        txtFOccu.AcceptsReturn = True
        txtFOccu.BackColor = System.Drawing.Color.WhiteSmoke
        txtFOccu.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtFOccu.Cursor = System.Windows.Forms.Cursors.IBeam
        txtFOccu.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtFOccu.ForeColor = System.Drawing.Color.Blue
        txtFOccu.Location = New System.Drawing.Point(167, 116)
        txtFOccu.MaxLength = 0
        txtFOccu.Name = "txtFOccu"
        txtFOccu.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtFOccu.Size = New System.Drawing.Size(249, 22)
        txtFOccu.TabIndex = 3
        ' 
        ' Label26
        ' 
        Label26.BackColor = System.Drawing.Color.Transparent
        Label26.Cursor = System.Windows.Forms.Cursors.Default
        Label26.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label26.ForeColor = System.Drawing.Color.Black
        Label26.Location = New System.Drawing.Point(7, 338)
        Label26.Name = "Label26"
        Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label26.Size = New System.Drawing.Size(169, 22)
        Label26.TabIndex = 92
        Label26.Text = "Occupation    :"
        ' 
        ' Label14
        ' 
        Label14.BackColor = System.Drawing.Color.Transparent
        Label14.Cursor = System.Windows.Forms.Cursors.Default
        Label14.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label14.ForeColor = System.Drawing.Color.Black
        Label14.Location = New System.Drawing.Point(4, 116)
        Label14.Name = "Label14"
        Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label14.Size = New System.Drawing.Size(169, 22)
        Label14.TabIndex = 92
        Label14.Text = "Occupation    :"
        ' 
        ' txtFatherAnnDATE
        ' 
        txtFatherAnnDATE.BackColor = System.Drawing.Color.WhiteSmoke
        txtFatherAnnDATE.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtFatherAnnDATE.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtFatherAnnDATE.ForeColor = System.Drawing.Color.Blue
        txtFatherAnnDATE.Location = New System.Drawing.Point(167, 82)
        txtFatherAnnDATE.Mask = "00/00/0000"
        txtFatherAnnDATE.Name = "txtFatherAnnDATE"
        txtFatherAnnDATE.Size = New System.Drawing.Size(132, 22)
        txtFatherAnnDATE.TabIndex = 2
        txtFatherAnnDATE.ValidatingType = GetType(DateTime)
        ' 
        ' txtMDOB
        ' 
        txtMDOB.BackColor = System.Drawing.Color.WhiteSmoke
        txtMDOB.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtMDOB.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtMDOB.ForeColor = System.Drawing.Color.Blue
        txtMDOB.Location = New System.Drawing.Point(170, 304)
        txtMDOB.Mask = "00/00/0000"
        txtMDOB.Name = "txtMDOB"
        txtMDOB.Size = New System.Drawing.Size(132, 22)
        txtMDOB.TabIndex = 8
        txtMDOB.ValidatingType = GetType(DateTime)
        ' 
        ' Label13
        ' 
        Label13.BackColor = System.Drawing.Color.Transparent
        Label13.Cursor = System.Windows.Forms.Cursors.Default
        Label13.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label13.ForeColor = System.Drawing.Color.Black
        Label13.Location = New System.Drawing.Point(4, 82)
        Label13.Name = "Label13"
        Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label13.Size = New System.Drawing.Size(169, 22)
        Label13.TabIndex = 33
        Label13.Text = "Anniv. Date   :"
        ' 
        ' Label24
        ' 
        Label24.BackColor = System.Drawing.Color.Transparent
        Label24.Cursor = System.Windows.Forms.Cursors.Default
        Label24.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label24.ForeColor = System.Drawing.Color.Black
        Label24.Location = New System.Drawing.Point(7, 304)
        Label24.Name = "Label24"
        Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label24.Size = New System.Drawing.Size(169, 22)
        Label24.TabIndex = 33
        Label24.Text = "Date of Birth :"
        ' 
        ' txtFDOB
        ' 
        txtFDOB.BackColor = System.Drawing.Color.WhiteSmoke
        txtFDOB.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtFDOB.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtFDOB.ForeColor = System.Drawing.Color.Blue
        txtFDOB.Location = New System.Drawing.Point(167, 48)
        txtFDOB.Mask = "00/00/0000"
        txtFDOB.Name = "txtFDOB"
        txtFDOB.Size = New System.Drawing.Size(132, 22)
        txtFDOB.TabIndex = 1
        txtFDOB.ValidatingType = GetType(DateTime)
        ' 
        ' Label9
        ' 
        Label9.BackColor = System.Drawing.Color.Transparent
        Label9.Cursor = System.Windows.Forms.Cursors.Default
        Label9.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label9.ForeColor = System.Drawing.Color.Black
        Label9.Location = New System.Drawing.Point(4, 48)
        Label9.Name = "Label9"
        Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label9.Size = New System.Drawing.Size(169, 22)
        Label9.TabIndex = 33
        Label9.Text = "Date of Birth :"
        ' 
        ' txtMName1
        ' 
        txtMName1.AcceptsReturn = True
        txtMName1.BackColor = System.Drawing.Color.WhiteSmoke
        txtMName1.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtMName1.Cursor = System.Windows.Forms.Cursors.IBeam
        txtMName1.Enabled = False
        txtMName1.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtMName1.ForeColor = System.Drawing.Color.Blue
        txtMName1.Location = New System.Drawing.Point(167, 271)
        txtMName1.MaxLength = 0
        txtMName1.Name = "txtMName1"
        txtMName1.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtMName1.Size = New System.Drawing.Size(611, 22)
        txtMName1.TabIndex = 7
        ' 
        ' txtFname1
        ' 
        txtFname1.AcceptsReturn = True
        txtFname1.BackColor = System.Drawing.Color.WhiteSmoke
        txtFname1.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtFname1.Cursor = System.Windows.Forms.Cursors.IBeam
        txtFname1.Enabled = False
        txtFname1.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtFname1.ForeColor = System.Drawing.Color.Blue
        txtFname1.Location = New System.Drawing.Point(167, 14)
        txtFname1.MaxLength = 0
        txtFname1.Name = "txtFname1"
        txtFname1.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtFname1.Size = New System.Drawing.Size(611, 22)
        txtFname1.TabIndex = 0
        ' 
        ' btnMImage
        ' 
        btnMImage.BackColor = System.Drawing.SystemColors.Control
        btnMImage.Cursor = System.Windows.Forms.Cursors.Default
        btnMImage.Font = New System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        btnMImage.ForeColor = System.Drawing.SystemColors.ControlText
        btnMImage.Location = New System.Drawing.Point(793, 436)
        btnMImage.Name = "btnMImage"
        btnMImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnMImage.Size = New System.Drawing.Size(119, 22)
        btnMImage.TabIndex = 74
        btnMImage.Text = "Browse......"
        btnMImage.UseVisualStyleBackColor = False
        ' 
        ' btnFImage
        ' 
        btnFImage.BackColor = System.Drawing.SystemColors.Control
        btnFImage.Cursor = System.Windows.Forms.Cursors.Default
        btnFImage.Font = New System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        btnFImage.ForeColor = System.Drawing.SystemColors.ControlText
        btnFImage.Location = New System.Drawing.Point(793, 178)
        btnFImage.Name = "btnFImage"
        btnFImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnFImage.Size = New System.Drawing.Size(119, 22)
        btnFImage.TabIndex = 74
        btnFImage.Text = "Browse......"
        btnFImage.UseVisualStyleBackColor = False
        ' 
        ' pbMImage
        ' 
        pbMImage.Cursor = System.Windows.Forms.Cursors.Default
        pbMImage.Image = My.Resources.Resources.nophotoicon
        pbMImage.Location = New System.Drawing.Point(793, 271)
        pbMImage.Name = "pbMImage"
        pbMImage.Size = New System.Drawing.Size(119, 160)
        pbMImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        pbMImage.TabIndex = 90
        pbMImage.TabStop = False
        ' 
        ' pbFimage
        ' 
        pbFimage.Cursor = System.Windows.Forms.Cursors.Default
        pbFimage.Image = My.Resources.Resources.nophotoicon
        pbFimage.Location = New System.Drawing.Point(793, 12)
        pbFimage.Name = "pbFimage"
        pbFimage.Size = New System.Drawing.Size(119, 160)
        pbFimage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        pbFimage.TabIndex = 90
        pbFimage.TabStop = False
        ' 
        ' Label22
        ' 
        Label22.BackColor = System.Drawing.Color.Transparent
        Label22.Cursor = System.Windows.Forms.Cursors.Default
        Label22.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label22.ForeColor = System.Drawing.Color.Black
        Label22.Location = New System.Drawing.Point(4, 14)
        Label22.Name = "Label22"
        Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label22.Size = New System.Drawing.Size(169, 22)
        Label22.TabIndex = 83
        Label22.Text = "Father's Name :"
        ' 
        ' Label23
        ' 
        Label23.BackColor = System.Drawing.Color.Transparent
        Label23.Cursor = System.Windows.Forms.Cursors.Default
        Label23.Font = New System.Drawing.Font("Courier New", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label23.ForeColor = System.Drawing.Color.Black
        Label23.Location = New System.Drawing.Point(7, 271)
        Label23.Name = "Label23"
        Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label23.Size = New System.Drawing.Size(169, 22)
        Label23.TabIndex = 81
        Label23.Text = "Mother's Name :"
        ' 
        ' tabAdmiDetail
        ' 
        tabAdmiDetail.Location = New System.Drawing.Point(4, 23)
        tabAdmiDetail.Name = "tabAdmiDetail"
        tabAdmiDetail.Padding = New System.Windows.Forms.Padding(3)
        tabAdmiDetail.Size = New System.Drawing.Size(1246, 578)
        tabAdmiDetail.TabIndex = 2
        tabAdmiDetail.Text = "Addmission Detail"
        tabAdmiDetail.UseVisualStyleBackColor = True
        ' 
        ' panelSave
        ' 
        panelSave.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(192), CByte(0))
        panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        panelSave.Controls.Add(Label15)
        panelSave.Controls.Add(btnSaveQuit)
        panelSave.Controls.Add(btnSaveNo)
        panelSave.Controls.Add(btnSaveYes)
        panelSave.Cursor = System.Windows.Forms.Cursors.Default
        panelSave.Font = New System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        panelSave.ForeColor = System.Drawing.SystemColors.WindowText
        panelSave.Location = New System.Drawing.Point(310, 379)
        panelSave.Name = "panelSave"
        panelSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        panelSave.Size = New System.Drawing.Size(260, 103)
        panelSave.TabIndex = 1
        ' 
        ' Label15
        ' 
        Label15.BackColor = System.Drawing.Color.Black
        Label15.Cursor = System.Windows.Forms.Cursors.Default
        Label15.Dock = System.Windows.Forms.DockStyle.Top
        Label15.Font = New System.Drawing.Font("Courier New", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label15.ForeColor = System.Drawing.Color.White
        Label15.Location = New System.Drawing.Point(0, 0)
        Label15.Name = "Label15"
        Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label15.Size = New System.Drawing.Size(258, 29)
        Label15.TabIndex = 7
        Label15.Text = "SAVE"
        Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' btnSaveQuit
        ' 
        btnSaveQuit.BackColor = System.Drawing.SystemColors.Control
        btnSaveQuit.Cursor = System.Windows.Forms.Cursors.Default
        btnSaveQuit.Font = New System.Drawing.Font("Courier New", 18F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btnSaveQuit.ForeColor = System.Drawing.Color.Navy
        btnSaveQuit.Location = New System.Drawing.Point(172, 48)
        btnSaveQuit.Name = "btnSaveQuit"
        btnSaveQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnSaveQuit.Size = New System.Drawing.Size(76, 33)
        btnSaveQuit.TabIndex = 2
        btnSaveQuit.Text = "&Quit"
        btnSaveQuit.UseVisualStyleBackColor = False
        ' 
        ' btnSaveNo
        ' 
        btnSaveNo.BackColor = System.Drawing.SystemColors.Control
        btnSaveNo.Cursor = System.Windows.Forms.Cursors.Default
        btnSaveNo.Font = New System.Drawing.Font("Courier New", 18F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btnSaveNo.ForeColor = System.Drawing.Color.Navy
        btnSaveNo.Location = New System.Drawing.Point(91, 48)
        btnSaveNo.Name = "btnSaveNo"
        btnSaveNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnSaveNo.Size = New System.Drawing.Size(76, 33)
        btnSaveNo.TabIndex = 1
        btnSaveNo.Text = "&No"
        btnSaveNo.UseVisualStyleBackColor = False
        ' 
        ' btnSaveYes
        ' 
        btnSaveYes.BackColor = System.Drawing.SystemColors.Control
        btnSaveYes.Cursor = System.Windows.Forms.Cursors.Default
        btnSaveYes.Font = New System.Drawing.Font("Courier New", 18F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btnSaveYes.ForeColor = System.Drawing.Color.Navy
        btnSaveYes.Location = New System.Drawing.Point(10, 48)
        btnSaveYes.Name = "btnSaveYes"
        btnSaveYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnSaveYes.Size = New System.Drawing.Size(76, 33)
        btnSaveYes.TabIndex = 0
        btnSaveYes.Text = "&Yes"
        btnSaveYes.UseVisualStyleBackColor = False
        ' 
        ' Timer1
        ' 
        Timer1.Enabled = True
        ' 
        ' panelShadow
        ' 
        panelShadow.BackColor = System.Drawing.Color.FromArgb(CByte(64), CByte(64), CByte(64))
        panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        panelShadow.Font = New System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        panelShadow.ForeColor = System.Drawing.Color.FromArgb(CByte(128), CByte(128), CByte(128))
        panelShadow.Location = New System.Drawing.Point(318, 390)
        panelShadow.Name = "panelShadow"
        panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        panelShadow.Size = New System.Drawing.Size(263, 102)
        panelShadow.TabIndex = 85
        ' 
        ' DataGridViewTextBoxColumn1
        ' 
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle4
        DataGridViewTextBoxColumn1.Frozen = True
        DataGridViewTextBoxColumn1.HeaderText = "Sn."
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Width = 25
        ' 
        ' DataGridViewTextBoxColumn2
        ' 
        DataGridViewTextBoxColumn2.Frozen = True
        DataGridViewTextBoxColumn2.HeaderText = "Course Name"
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        DataGridViewTextBoxColumn2.Width = 500
        ' 
        ' DataGridViewTextBoxColumn3
        ' 
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = "0.00"
        DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle5
        DataGridViewTextBoxColumn3.Frozen = True
        DataGridViewTextBoxColumn3.HeaderText = "Fees Amount"
        DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn3.Width = 200
        ' 
        ' DataGridViewTextBoxColumn4
        ' 
        DataGridViewTextBoxColumn4.Frozen = True
        DataGridViewTextBoxColumn4.HeaderText = "cid"
        DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        DataGridViewTextBoxColumn4.Visible = False
        ' 
        ' DataGridViewTextBoxColumn5
        ' 
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle6
        DataGridViewTextBoxColumn5.Frozen = True
        DataGridViewTextBoxColumn5.HeaderText = "Sn."
        DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        DataGridViewTextBoxColumn5.ReadOnly = True
        DataGridViewTextBoxColumn5.Width = 25
        ' 
        ' DataGridViewTextBoxColumn6
        ' 
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle7
        DataGridViewTextBoxColumn6.Frozen = True
        DataGridViewTextBoxColumn6.HeaderText = "Degree"
        DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        DataGridViewTextBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn6.Width = 250
        ' 
        ' DataGridViewTextBoxColumn7
        ' 
        DataGridViewTextBoxColumn7.HeaderText = "Univercity / Institution"
        DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        DataGridViewTextBoxColumn7.Width = 300
        ' 
        ' DataGridViewTextBoxColumn8
        ' 
        DataGridViewCellStyle8.Format = "N0"
        DataGridViewCellStyle8.NullValue = Nothing
        DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle8
        DataGridViewTextBoxColumn8.HeaderText = "Year"
        DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        DataGridViewTextBoxColumn8.Width = 80
        ' 
        ' DataGridViewTextBoxColumn9
        ' 
        DataGridViewTextBoxColumn9.HeaderText = "Subjects"
        DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        DataGridViewTextBoxColumn9.Width = 150
        ' 
        ' DataGridViewTextBoxColumn10
        ' 
        DataGridViewTextBoxColumn10.HeaderText = "Result"
        DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        ' 
        ' panelPrint
        ' 
        panelPrint.BackColor = System.Drawing.Color.Gold
        panelPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        panelPrint.Controls.Add(txtFormatName)
        panelPrint.Controls.Add(btnExport)
        panelPrint.Controls.Add(Label32)
        panelPrint.Controls.Add(btnPrintQuit)
        panelPrint.Controls.Add(btnView)
        panelPrint.Controls.Add(btnPrint)
        panelPrint.Cursor = System.Windows.Forms.Cursors.Default
        panelPrint.Font = New System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        panelPrint.ForeColor = System.Drawing.SystemColors.WindowText
        panelPrint.Location = New System.Drawing.Point(332, 269)
        panelPrint.Name = "panelPrint"
        panelPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        panelPrint.Size = New System.Drawing.Size(320, 111)
        panelPrint.TabIndex = 86
        ' 
        ' txtFormatName
        ' 
        txtFormatName.AcceptsReturn = True
        txtFormatName.BackColor = System.Drawing.Color.WhiteSmoke
        txtFormatName.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtFormatName.Cursor = System.Windows.Forms.Cursors.IBeam
        txtFormatName.Font = New System.Drawing.Font("Courier New", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtFormatName.ForeColor = System.Drawing.Color.Blue
        txtFormatName.Location = New System.Drawing.Point(23, 29)
        txtFormatName.MaxLength = 0
        txtFormatName.Name = "txtFormatName"
        txtFormatName.ReadOnly = True
        txtFormatName.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtFormatName.Size = New System.Drawing.Size(272, 22)
        txtFormatName.TabIndex = 32
        ' 
        ' btnExport
        ' 
        btnExport.BackColor = System.Drawing.SystemColors.Control
        btnExport.Cursor = System.Windows.Forms.Cursors.Default
        btnExport.Font = New System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btnExport.ForeColor = System.Drawing.Color.Blue
        btnExport.Location = New System.Drawing.Point(159, 58)
        btnExport.Name = "btnExport"
        btnExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnExport.Size = New System.Drawing.Size(68, 33)
        btnExport.TabIndex = 2
        btnExport.Text = "&Export"
        btnExport.UseVisualStyleBackColor = False
        ' 
        ' Label32
        ' 
        Label32.BackColor = System.Drawing.Color.Transparent
        Label32.Cursor = System.Windows.Forms.Cursors.Default
        Label32.Dock = System.Windows.Forms.DockStyle.Top
        Label32.Font = New System.Drawing.Font("Courier New", 18F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label32.ForeColor = System.Drawing.Color.Blue
        Label32.Location = New System.Drawing.Point(0, 0)
        Label32.Name = "Label32"
        Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label32.Size = New System.Drawing.Size(318, 26)
        Label32.TabIndex = 31
        Label32.Text = "PRINT"
        Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' btnPrintQuit
        ' 
        btnPrintQuit.BackColor = System.Drawing.SystemColors.Control
        btnPrintQuit.Cursor = System.Windows.Forms.Cursors.Default
        btnPrintQuit.Font = New System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btnPrintQuit.ForeColor = System.Drawing.Color.Blue
        btnPrintQuit.Location = New System.Drawing.Point(227, 58)
        btnPrintQuit.Name = "btnPrintQuit"
        btnPrintQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnPrintQuit.Size = New System.Drawing.Size(68, 33)
        btnPrintQuit.TabIndex = 3
        btnPrintQuit.Text = "&Quit"
        btnPrintQuit.UseVisualStyleBackColor = False
        ' 
        ' btnView
        ' 
        btnView.BackColor = System.Drawing.SystemColors.Control
        btnView.Cursor = System.Windows.Forms.Cursors.Default
        btnView.Font = New System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btnView.ForeColor = System.Drawing.Color.Blue
        btnView.Location = New System.Drawing.Point(91, 58)
        btnView.Name = "btnView"
        btnView.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnView.Size = New System.Drawing.Size(68, 33)
        btnView.TabIndex = 1
        btnView.Text = "&View"
        btnView.UseVisualStyleBackColor = False
        ' 
        ' btnPrint
        ' 
        btnPrint.BackColor = System.Drawing.SystemColors.Control
        btnPrint.Cursor = System.Windows.Forms.Cursors.Default
        btnPrint.Font = New System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btnPrint.ForeColor = System.Drawing.Color.Blue
        btnPrint.Location = New System.Drawing.Point(23, 58)
        btnPrint.Name = "btnPrint"
        btnPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnPrint.Size = New System.Drawing.Size(68, 33)
        btnPrint.TabIndex = 0
        btnPrint.Text = "&Print"
        btnPrint.UseVisualStyleBackColor = False
        ' 
        ' colSno
        ' 
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        colSno.DefaultCellStyle = DataGridViewCellStyle9
        colSno.Frozen = True
        colSno.HeaderText = "Sn."
        colSno.Name = "colSno"
        colSno.ReadOnly = True
        colSno.Width = 25
        ' 
        ' colSubject
        ' 
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        colSubject.DefaultCellStyle = DataGridViewCellStyle10
        colSubject.Frozen = True
        colSubject.HeaderText = "Subject"
        colSubject.Name = "colSubject"
        colSubject.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        colSubject.Width = 250
        ' 
        ' subid
        ' 
        subid.HeaderText = "subid"
        subid.Name = "subid"
        subid.Visible = False
        ' 
        ' newadmissionform
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(6F, 14F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        BackColor = System.Drawing.SystemColors.Control
        ClientSize = New System.Drawing.Size(1270, 648)
        ControlBox = False
        Controls.Add(panelSave)
        Controls.Add(panelShadow)
        Controls.Add(lblTitle)
        Controls.Add(tabControl)
        Controls.Add(panelPrint)
        Cursor = System.Windows.Forms.Cursors.Default
        Font = New System.Drawing.Font("Arial", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Location = New System.Drawing.Point(4, 30)
        Name = "newadmissionform"
        RightToLeft = System.Windows.Forms.RightToLeft.No
        StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Text = "New Admission "
        panelMain.ResumeLayout(False)
        panelMain.PerformLayout()
        CType(DGV_SUBJECT, System.ComponentModel.ISupportInitialize).EndInit()
        panelFees.ResumeLayout(False)
        panelFeesDGV.ResumeLayout(False)
        panelFeesDGV.PerformLayout()
        CType(DGV_Course, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(pbSImage, System.ComponentModel.ISupportInitialize).EndInit()
        tabControl.ResumeLayout(False)
        tabGeneral.ResumeLayout(False)
        tabParents.ResumeLayout(False)
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        CType(pbMImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(pbFimage, System.ComponentModel.ISupportInitialize).EndInit()
        panelSave.ResumeLayout(False)
        panelPrint.ResumeLayout(False)
        panelPrint.PerformLayout()
        ResumeLayout(False)
    End Sub

End Class
