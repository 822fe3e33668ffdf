Partial Class PersonalDirectoryCreateForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.panelGrid = New System.Windows.Forms.Panel()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.txtQuery1 = New System.Windows.Forms.TextBox()
        Me.txtDateAdd = New System.Windows.Forms.MaskedTextBox()
        Me.txtMarried = New System.Windows.Forms.TextBox()
        Me.txtHCountry = New System.Windows.Forms.TextBox()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.txtHState = New System.Windows.Forms.TextBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.txtHPost = New System.Windows.Forms.TextBox()
        Me.txtHCity = New System.Windows.Forms.TextBox()
        Me.txtPost = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtHAdd2 = New System.Windows.Forms.TextBox()
        Me.txtAdd2 = New System.Windows.Forms.TextBox()
        Me.txtHAdd1 = New System.Windows.Forms.TextBox()
        Me.txtAdd1 = New System.Windows.Forms.TextBox()
        Me.txtHFname = New System.Windows.Forms.TextBox()
        Me.txtHCname = New System.Windows.Forms.TextBox()
        Me.txtSO = New System.Windows.Forms.TextBox()
        Me.txtFname = New System.Windows.Forms.TextBox()
        Me.txtPreHFname = New System.Windows.Forms.TextBox()
        Me.txtPreHCname = New System.Windows.Forms.TextBox()
        Me.txtPreFname = New System.Windows.Forms.TextBox()
        Me.txtPreCname = New System.Windows.Forms.TextBox()
        Me.txtCname = New System.Windows.Forms.TextBox()
        Me.txtDOB = New System.Windows.Forms.MaskedTextBox()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.linkEmail = New System.Windows.Forms.LinkLabel()
        Me.linkSms = New System.Windows.Forms.LinkLabel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtAnnDate = New System.Windows.Forms.MaskedTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.panelMessage = New System.Windows.Forms.Panel()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.btnSaveYes = New System.Windows.Forms.Button()
        Me.panelPrint = New System.Windows.Forms.Panel()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.btnView = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnSaveNo = New System.Windows.Forms.Button()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtTehsil = New System.Windows.Forms.TextBox()
        Me.txtHTehsil = New System.Windows.Forms.TextBox()
        Me.panelMain.SuspendLayout()
        Me.panelGrid.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelMessage.SuspendLayout()
        Me.panelPrint.SuspendLayout()
        Me.panelSave.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.panelGrid)
        Me.panelMain.Controls.Add(Me.txtPhone)
        Me.panelMain.Controls.Add(Me.txtCode)
        Me.panelMain.Controls.Add(Me.txtEmail)
        Me.panelMain.Controls.Add(Me.txtMobile)
        Me.panelMain.Controls.Add(Me.txtQuery1)
        Me.panelMain.Controls.Add(Me.txtDateAdd)
        Me.panelMain.Controls.Add(Me.txtMarried)
        Me.panelMain.Controls.Add(Me.txtHCountry)
        Me.panelMain.Controls.Add(Me.txtCountry)
        Me.panelMain.Controls.Add(Me.txtHState)
        Me.panelMain.Controls.Add(Me.txtState)
        Me.panelMain.Controls.Add(Me.txtHTehsil)
        Me.panelMain.Controls.Add(Me.txtHPost)
        Me.panelMain.Controls.Add(Me.txtTehsil)
        Me.panelMain.Controls.Add(Me.txtHCity)
        Me.panelMain.Controls.Add(Me.txtPost)
        Me.panelMain.Controls.Add(Me.txtCity)
        Me.panelMain.Controls.Add(Me.txtHAdd2)
        Me.panelMain.Controls.Add(Me.txtAdd2)
        Me.panelMain.Controls.Add(Me.txtHAdd1)
        Me.panelMain.Controls.Add(Me.txtAdd1)
        Me.panelMain.Controls.Add(Me.txtHFname)
        Me.panelMain.Controls.Add(Me.txtHCname)
        Me.panelMain.Controls.Add(Me.txtSO)
        Me.panelMain.Controls.Add(Me.txtFname)
        Me.panelMain.Controls.Add(Me.txtPreHFname)
        Me.panelMain.Controls.Add(Me.txtPreHCname)
        Me.panelMain.Controls.Add(Me.txtPreFname)
        Me.panelMain.Controls.Add(Me.txtPreCname)
        Me.panelMain.Controls.Add(Me.txtCname)
        Me.panelMain.Controls.Add(Me.txtDOB)
        Me.panelMain.Controls.Add(Me.txtStatus)
        Me.panelMain.Controls.Add(Me.linkEmail)
        Me.panelMain.Controls.Add(Me.linkSms)
        Me.panelMain.Controls.Add(Me.Label19)
        Me.panelMain.Controls.Add(Me.Label2)
        Me.panelMain.Controls.Add(Me.Label18)
        Me.panelMain.Controls.Add(Me.Label17)
        Me.panelMain.Controls.Add(Me.txtAnnDate)
        Me.panelMain.Controls.Add(Me.Label16)
        Me.panelMain.Controls.Add(Me.Label15)
        Me.panelMain.Controls.Add(Me.Label14)
        Me.panelMain.Controls.Add(Me.Label13)
        Me.panelMain.Controls.Add(Me.Label12)
        Me.panelMain.Controls.Add(Me.Label11)
        Me.panelMain.Controls.Add(Me.Label10)
        Me.panelMain.Controls.Add(Me.Label7)
        Me.panelMain.Controls.Add(Me.Label9)
        Me.panelMain.Controls.Add(Me.Label8)
        Me.panelMain.Controls.Add(Me.Label1)
        Me.panelMain.Controls.Add(Me.Label6)
        Me.panelMain.Controls.Add(Me.Label5)
        Me.panelMain.Controls.Add(Me.Label4)
        Me.panelMain.Controls.Add(Me.Label3)
        Me.panelMain.Location = New System.Drawing.Point(2, 33)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(1000, 655)
        Me.panelMain.TabIndex = 0
        '
        'panelGrid
        '
        Me.panelGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.panelGrid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelGrid.Controls.Add(Me.DGV)
        Me.panelGrid.Location = New System.Drawing.Point(-1, 418)
        Me.panelGrid.Name = "panelGrid"
        Me.panelGrid.Size = New System.Drawing.Size(1000, 236)
        Me.panelGrid.TabIndex = 42
        '
        'DGV
        '
        Me.DGV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(5, 7)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(988, 221)
        Me.DGV.TabIndex = 0
        '
        'txtPhone
        '
        Me.txtPhone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhone.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPhone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPhone.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhone.ForeColor = System.Drawing.Color.Blue
        Me.txtPhone.Location = New System.Drawing.Point(548, 280)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(363, 22)
        Me.txtPhone.TabIndex = 26
        '
        'txtCode
        '
        Me.txtCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCode.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCode.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode.ForeColor = System.Drawing.Color.Blue
        Me.txtCode.Location = New System.Drawing.Point(548, 10)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(175, 22)
        Me.txtCode.TabIndex = 1
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.ForeColor = System.Drawing.Color.Blue
        Me.txtEmail.Location = New System.Drawing.Point(169, 307)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(742, 22)
        Me.txtEmail.TabIndex = 27
        '
        'txtMobile
        '
        Me.txtMobile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMobile.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobile.ForeColor = System.Drawing.Color.Blue
        Me.txtMobile.Location = New System.Drawing.Point(169, 280)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(264, 22)
        Me.txtMobile.TabIndex = 25
        '
        'txtQuery1
        '
        Me.txtQuery1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuery1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtQuery1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtQuery1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuery1.ForeColor = System.Drawing.Color.Blue
        Me.txtQuery1.Location = New System.Drawing.Point(169, 388)
        Me.txtQuery1.Name = "txtQuery1"
        Me.txtQuery1.Size = New System.Drawing.Size(816, 22)
        Me.txtQuery1.TabIndex = 32
        '
        'txtDateAdd
        '
        Me.txtDateAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDateAdd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDateAdd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateAdd.ForeColor = System.Drawing.Color.Blue
        Me.txtDateAdd.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateAdd.Location = New System.Drawing.Point(548, 334)
        Me.txtDateAdd.Mask = "00/00/0000"
        Me.txtDateAdd.Name = "txtDateAdd"
        Me.txtDateAdd.Size = New System.Drawing.Size(132, 22)
        Me.txtDateAdd.TabIndex = 29
        Me.txtDateAdd.ValidatingType = GetType(Date)
        '
        'txtMarried
        '
        Me.txtMarried.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMarried.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMarried.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMarried.ForeColor = System.Drawing.Color.Blue
        Me.txtMarried.Location = New System.Drawing.Point(169, 361)
        Me.txtMarried.Name = "txtMarried"
        Me.txtMarried.ReadOnly = True
        Me.txtMarried.Size = New System.Drawing.Size(175, 22)
        Me.txtMarried.TabIndex = 30
        Me.txtMarried.Text = "UN-MARRIED"
        '
        'txtHCountry
        '
        Me.txtHCountry.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHCountry.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtHCountry.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHCountry.Font = New System.Drawing.Font("Kruti Dev 010", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHCountry.ForeColor = System.Drawing.Color.Blue
        Me.txtHCountry.Location = New System.Drawing.Point(548, 253)
        Me.txtHCountry.Name = "txtHCountry"
        Me.txtHCountry.Size = New System.Drawing.Size(437, 23)
        Me.txtHCountry.TabIndex = 24
        '
        'txtCountry
        '
        Me.txtCountry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCountry.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCountry.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCountry.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountry.ForeColor = System.Drawing.Color.Blue
        Me.txtCountry.Location = New System.Drawing.Point(169, 253)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(365, 22)
        Me.txtCountry.TabIndex = 13
        '
        'txtHState
        '
        Me.txtHState.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHState.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtHState.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHState.Font = New System.Drawing.Font("Kruti Dev 010", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHState.ForeColor = System.Drawing.Color.Blue
        Me.txtHState.Location = New System.Drawing.Point(548, 226)
        Me.txtHState.Name = "txtHState"
        Me.txtHState.Size = New System.Drawing.Size(437, 23)
        Me.txtHState.TabIndex = 23
        '
        'txtState
        '
        Me.txtState.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtState.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtState.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtState.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtState.ForeColor = System.Drawing.Color.Blue
        Me.txtState.Location = New System.Drawing.Point(169, 226)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(365, 22)
        Me.txtState.TabIndex = 12
        '
        'txtHPost
        '
        Me.txtHPost.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHPost.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtHPost.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHPost.Font = New System.Drawing.Font("Kruti Dev 010", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHPost.ForeColor = System.Drawing.Color.Blue
        Me.txtHPost.Location = New System.Drawing.Point(548, 145)
        Me.txtHPost.Name = "txtHPost"
        Me.txtHPost.Size = New System.Drawing.Size(437, 23)
        Me.txtHPost.TabIndex = 20
        '
        'txtHCity
        '
        Me.txtHCity.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHCity.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtHCity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHCity.Font = New System.Drawing.Font("Kruti Dev 010", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHCity.ForeColor = System.Drawing.Color.Blue
        Me.txtHCity.Location = New System.Drawing.Point(548, 199)
        Me.txtHCity.Name = "txtHCity"
        Me.txtHCity.Size = New System.Drawing.Size(437, 23)
        Me.txtHCity.TabIndex = 22
        '
        'txtPost
        '
        Me.txtPost.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPost.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPost.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPost.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPost.ForeColor = System.Drawing.Color.Blue
        Me.txtPost.Location = New System.Drawing.Point(169, 145)
        Me.txtPost.Name = "txtPost"
        Me.txtPost.Size = New System.Drawing.Size(365, 22)
        Me.txtPost.TabIndex = 9
        '
        'txtCity
        '
        Me.txtCity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCity.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCity.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.ForeColor = System.Drawing.Color.Blue
        Me.txtCity.Location = New System.Drawing.Point(169, 199)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(365, 22)
        Me.txtCity.TabIndex = 11
        '
        'txtHAdd2
        '
        Me.txtHAdd2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHAdd2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtHAdd2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHAdd2.Font = New System.Drawing.Font("Kruti Dev 010", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHAdd2.ForeColor = System.Drawing.Color.Blue
        Me.txtHAdd2.Location = New System.Drawing.Point(548, 118)
        Me.txtHAdd2.Name = "txtHAdd2"
        Me.txtHAdd2.Size = New System.Drawing.Size(437, 23)
        Me.txtHAdd2.TabIndex = 19
        '
        'txtAdd2
        '
        Me.txtAdd2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAdd2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAdd2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAdd2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd2.ForeColor = System.Drawing.Color.Blue
        Me.txtAdd2.Location = New System.Drawing.Point(169, 118)
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(365, 22)
        Me.txtAdd2.TabIndex = 8
        '
        'txtHAdd1
        '
        Me.txtHAdd1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHAdd1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtHAdd1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHAdd1.Font = New System.Drawing.Font("Kruti Dev 010", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHAdd1.ForeColor = System.Drawing.Color.Blue
        Me.txtHAdd1.Location = New System.Drawing.Point(548, 91)
        Me.txtHAdd1.Name = "txtHAdd1"
        Me.txtHAdd1.Size = New System.Drawing.Size(437, 23)
        Me.txtHAdd1.TabIndex = 18
        '
        'txtAdd1
        '
        Me.txtAdd1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAdd1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAdd1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAdd1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd1.ForeColor = System.Drawing.Color.Blue
        Me.txtAdd1.Location = New System.Drawing.Point(169, 91)
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(365, 22)
        Me.txtAdd1.TabIndex = 7
        '
        'txtHFname
        '
        Me.txtHFname.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHFname.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtHFname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHFname.Font = New System.Drawing.Font("Kruti Dev 010", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHFname.ForeColor = System.Drawing.Color.Blue
        Me.txtHFname.Location = New System.Drawing.Point(634, 64)
        Me.txtHFname.Name = "txtHFname"
        Me.txtHFname.Size = New System.Drawing.Size(351, 23)
        Me.txtHFname.TabIndex = 17
        '
        'txtHCname
        '
        Me.txtHCname.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHCname.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtHCname.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtHCname.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtHCname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHCname.Font = New System.Drawing.Font("Kruti Dev 010", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHCname.ForeColor = System.Drawing.Color.Blue
        Me.txtHCname.Location = New System.Drawing.Point(634, 37)
        Me.txtHCname.Name = "txtHCname"
        Me.txtHCname.Size = New System.Drawing.Size(351, 23)
        Me.txtHCname.TabIndex = 15
        '
        'txtSO
        '
        Me.txtSO.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtSO.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSO.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSO.ForeColor = System.Drawing.Color.Black
        Me.txtSO.Location = New System.Drawing.Point(14, 66)
        Me.txtSO.Name = "txtSO"
        Me.txtSO.ReadOnly = True
        Me.txtSO.Size = New System.Drawing.Size(134, 19)
        Me.txtSO.TabIndex = 4
        Me.txtSO.Text = "S/O"
        '
        'txtFname
        '
        Me.txtFname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFname.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFname.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFname.ForeColor = System.Drawing.Color.Blue
        Me.txtFname.Location = New System.Drawing.Point(255, 64)
        Me.txtFname.Name = "txtFname"
        Me.txtFname.Size = New System.Drawing.Size(279, 22)
        Me.txtFname.TabIndex = 6
        '
        'txtPreHFname
        '
        Me.txtPreHFname.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPreHFname.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtPreHFname.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPreHFname.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPreHFname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPreHFname.Font = New System.Drawing.Font("Kruti Dev 010", 15.75!, System.Drawing.FontStyle.Bold)
        Me.txtPreHFname.ForeColor = System.Drawing.Color.Blue
        Me.txtPreHFname.Location = New System.Drawing.Point(548, 64)
        Me.txtPreHFname.Name = "txtPreHFname"
        Me.txtPreHFname.Size = New System.Drawing.Size(80, 23)
        Me.txtPreHFname.TabIndex = 16
        '
        'txtPreHCname
        '
        Me.txtPreHCname.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPreHCname.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtPreHCname.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPreHCname.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPreHCname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPreHCname.Font = New System.Drawing.Font("Kruti Dev 010", 15.75!, System.Drawing.FontStyle.Bold)
        Me.txtPreHCname.ForeColor = System.Drawing.Color.Blue
        Me.txtPreHCname.Location = New System.Drawing.Point(548, 37)
        Me.txtPreHCname.Name = "txtPreHCname"
        Me.txtPreHCname.Size = New System.Drawing.Size(80, 23)
        Me.txtPreHCname.TabIndex = 14
        '
        'txtPreFname
        '
        Me.txtPreFname.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtPreFname.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPreFname.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPreFname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPreFname.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPreFname.ForeColor = System.Drawing.Color.Blue
        Me.txtPreFname.Location = New System.Drawing.Point(169, 64)
        Me.txtPreFname.Name = "txtPreFname"
        Me.txtPreFname.Size = New System.Drawing.Size(80, 22)
        Me.txtPreFname.TabIndex = 5
        '
        'txtPreCname
        '
        Me.txtPreCname.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtPreCname.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPreCname.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPreCname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPreCname.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPreCname.ForeColor = System.Drawing.Color.Blue
        Me.txtPreCname.Location = New System.Drawing.Point(169, 37)
        Me.txtPreCname.Name = "txtPreCname"
        Me.txtPreCname.Size = New System.Drawing.Size(80, 22)
        Me.txtPreCname.TabIndex = 2
        '
        'txtCname
        '
        Me.txtCname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCname.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCname.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCname.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCname.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCname.ForeColor = System.Drawing.Color.Blue
        Me.txtCname.Location = New System.Drawing.Point(255, 37)
        Me.txtCname.Name = "txtCname"
        Me.txtCname.Size = New System.Drawing.Size(279, 22)
        Me.txtCname.TabIndex = 3
        '
        'txtDOB
        '
        Me.txtDOB.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDOB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDOB.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDOB.ForeColor = System.Drawing.Color.Blue
        Me.txtDOB.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDOB.Location = New System.Drawing.Point(169, 334)
        Me.txtDOB.Mask = "00/00/0000"
        Me.txtDOB.Name = "txtDOB"
        Me.txtDOB.Size = New System.Drawing.Size(132, 22)
        Me.txtDOB.TabIndex = 28
        Me.txtDOB.ValidatingType = GetType(Date)
        '
        'txtStatus
        '
        Me.txtStatus.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.ForeColor = System.Drawing.Color.Blue
        Me.txtStatus.Location = New System.Drawing.Point(169, 10)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(132, 22)
        Me.txtStatus.TabIndex = 0
        Me.txtStatus.Text = "ACTIVE"
        '
        'linkEmail
        '
        Me.linkEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linkEmail.AutoSize = True
        Me.linkEmail.Location = New System.Drawing.Point(919, 285)
        Me.linkEmail.Name = "linkEmail"
        Me.linkEmail.Size = New System.Drawing.Size(64, 13)
        Me.linkEmail.TabIndex = 41
        Me.linkEmail.TabStop = True
        Me.linkEmail.Text = "Send E-Mail"
        '
        'linkSms
        '
        Me.linkSms.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linkSms.AutoSize = True
        Me.linkSms.Location = New System.Drawing.Point(919, 258)
        Me.linkSms.Name = "linkSms"
        Me.linkSms.Size = New System.Drawing.Size(58, 13)
        Me.linkSms.TabIndex = 40
        Me.linkSms.TabStop = True
        Me.linkSms.Text = "Send SMS"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(11, 307)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(158, 22)
        Me.Label19.TabIndex = 38
        Me.Label19.Text = "E-Mail        :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(439, 280)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 22)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Phone    :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(11, 280)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(158, 22)
        Me.Label18.TabIndex = 33
        Me.Label18.Text = "Mobile        :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(11, 388)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(158, 22)
        Me.Label17.TabIndex = 32
        Me.Label17.Text = "Query 1       :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAnnDate
        '
        Me.txtAnnDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAnnDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAnnDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAnnDate.Enabled = False
        Me.txtAnnDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnnDate.ForeColor = System.Drawing.Color.Blue
        Me.txtAnnDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtAnnDate.Location = New System.Drawing.Point(548, 361)
        Me.txtAnnDate.Mask = "00/00/0000"
        Me.txtAnnDate.Name = "txtAnnDate"
        Me.txtAnnDate.Size = New System.Drawing.Size(132, 22)
        Me.txtAnnDate.TabIndex = 31
        Me.txtAnnDate.ValidatingType = GetType(Date)
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(439, 334)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(108, 22)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = "Date Add :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(439, 361)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(108, 22)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Ann.Date : "
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(152, 64)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(20, 22)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = ":"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(11, 253)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(158, 22)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Country       :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(11, 226)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(158, 22)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "State         :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(11, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(158, 22)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Status        :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(439, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(108, 22)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Code     :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(11, 361)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(158, 22)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Maritel Status:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(11, 334)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(158, 22)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Date Of Birth :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 145)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(158, 22)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Post          :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(11, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(158, 22)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Name          :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(11, 199)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(158, 22)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "District      :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 118)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(158, 22)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "              :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(158, 22)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Address       :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelMessage
        '
        Me.panelMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMessage.Controls.Add(Me.lblMsg)
        Me.panelMessage.Controls.Add(Me.Label56)
        Me.panelMessage.Location = New System.Drawing.Point(794, 274)
        Me.panelMessage.Name = "panelMessage"
        Me.panelMessage.Size = New System.Drawing.Size(256, 119)
        Me.panelMessage.TabIndex = 90
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Blue
        Me.lblMsg.Location = New System.Drawing.Point(0, 58)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(254, 31)
        Me.lblMsg.TabIndex = 12
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.Blue
        Me.Label56.Location = New System.Drawing.Point(1, 20)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(254, 31)
        Me.Label56.TabIndex = 11
        Me.Label56.Text = "Please Relax"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(809, 150)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(256, 119)
        Me.panelShadow.TabIndex = 88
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
        'panelPrint
        '
        Me.panelPrint.BackColor = System.Drawing.Color.Red
        Me.panelPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrint.Controls.Add(Me.Label57)
        Me.panelPrint.Controls.Add(Me.btnView)
        Me.panelPrint.Controls.Add(Me.btnPrint)
        Me.panelPrint.Location = New System.Drawing.Point(812, 397)
        Me.panelPrint.Name = "panelPrint"
        Me.panelPrint.Size = New System.Drawing.Size(270, 119)
        Me.panelPrint.TabIndex = 91
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label57.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label57.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.White
        Me.Label57.Location = New System.Drawing.Point(0, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(268, 31)
        Me.Label57.TabIndex = 11
        Me.Label57.Text = "PRINT"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Blue
        Me.btnView.Location = New System.Drawing.Point(145, 54)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(102, 38)
        Me.btnView.TabIndex = 8
        Me.btnView.Text = "View"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.White
        Me.btnPrint.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnPrint.Location = New System.Drawing.Point(21, 54)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(102, 38)
        Me.btnPrint.TabIndex = 7
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = False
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
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.Label58)
        Me.panelSave.Controls.Add(Me.btnSaveNo)
        Me.panelSave.Controls.Add(Me.btnSaveYes)
        Me.panelSave.Location = New System.Drawing.Point(794, 137)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.Size = New System.Drawing.Size(256, 119)
        Me.panelSave.TabIndex = 89
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1000, 30)
        Me.lblTitle.TabIndex = 87
        Me.lblTitle.Text = "CREATE"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(11, 172)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(158, 22)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Tehsil        :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTehsil
        '
        Me.txtTehsil.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTehsil.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtTehsil.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTehsil.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTehsil.ForeColor = System.Drawing.Color.Blue
        Me.txtTehsil.Location = New System.Drawing.Point(169, 172)
        Me.txtTehsil.Name = "txtTehsil"
        Me.txtTehsil.Size = New System.Drawing.Size(365, 22)
        Me.txtTehsil.TabIndex = 10
        '
        'txtHTehsil
        '
        Me.txtHTehsil.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHTehsil.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtHTehsil.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHTehsil.Font = New System.Drawing.Font("Kruti Dev 010", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHTehsil.ForeColor = System.Drawing.Color.Blue
        Me.txtHTehsil.Location = New System.Drawing.Point(548, 172)
        Me.txtHTehsil.Name = "txtHTehsil"
        Me.txtHTehsil.Size = New System.Drawing.Size(437, 23)
        Me.txtHTehsil.TabIndex = 21
        '
        'PersonalDirectoryCreateForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelMessage)
        Me.Controls.Add(Me.panelPrint)
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PersonalDirectoryCreateForm"
        Me.panelMain.ResumeLayout(False)
        Me.panelMain.PerformLayout()
        Me.panelGrid.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelMessage.ResumeLayout(False)
        Me.panelPrint.ResumeLayout(False)
        Me.panelSave.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
