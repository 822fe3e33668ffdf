Partial Class PersonalDirectoryListForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.txtDescText = New System.Windows.Forms.TextBox
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.txtEntry = New System.Windows.Forms.TextBox
        Me.txtAnniv = New System.Windows.Forms.TextBox
        Me.txtBirthDay = New System.Windows.Forms.TextBox
        Me.txtMarried = New System.Windows.Forms.TextBox
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtState = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtAnnTo = New System.Windows.Forms.MaskedTextBox
        Me.txtBirthTo = New System.Windows.Forms.MaskedTextBox
        Me.txtEntryFrom = New System.Windows.Forms.MaskedTextBox
        Me.txtEntryTo = New System.Windows.Forms.MaskedTextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtAnnFrom = New System.Windows.Forms.MaskedTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.panelFilters = New System.Windows.Forms.Panel
        Me.txtBirthFrom = New System.Windows.Forms.MaskedTextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.btnFilterCancel = New System.Windows.Forms.Button
        Me.btnFilterOk = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.panelRptPrint = New System.Windows.Forms.Panel
        Me.btnRptCancel = New System.Windows.Forms.Button
        Me.btnRptView = New System.Windows.Forms.Button
        Me.btnRptEmail = New System.Windows.Forms.Button
        Me.btnRptExcel = New System.Windows.Forms.Button
        Me.btnRptPrint = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.panelMenu = New System.Windows.Forms.Panel
        Me.btnRptLabel = New System.Windows.Forms.Button
        Me.Label64 = New System.Windows.Forms.Label
        Me.btnRptBirthday = New System.Windows.Forms.Button
        Me.btnRptAnniversary = New System.Windows.Forms.Button
        Me.btnRptTelephoneBook = New System.Windows.Forms.Button
        Me.btnRptAddressBook = New System.Windows.Forms.Button
        Me.panelShadow = New System.Windows.Forms.Panel
        Me.lblCount = New System.Windows.Forms.Label
        Me.pbPrint = New System.Windows.Forms.PictureBox
        Me.pbExcel = New System.Windows.Forms.PictureBox
        Me.pbEmail = New System.Windows.Forms.PictureBox
        Me.pbSMS = New System.Windows.Forms.PictureBox
        Me.lblEmail = New System.Windows.Forms.Label
        Me.lblHedEmail = New System.Windows.Forms.Label
        Me.lblSearch = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.lblDOB = New System.Windows.Forms.Label
        Me.lblQuery3 = New System.Windows.Forms.Label
        Me.lblQuery2 = New System.Windows.Forms.Label
        Me.lblQuery1 = New System.Windows.Forms.Label
        Me.lblDateAdd = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblAnnDate = New System.Windows.Forms.Label
        Me.lblMarStat = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.tabDetail = New System.Windows.Forms.TabPage
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblHedDesc = New System.Windows.Forms.Label
        Me.lblHedPhone = New System.Windows.Forms.Label
        Me.lblHedAnnDate = New System.Windows.Forms.Label
        Me.lblHedMarStat = New System.Windows.Forms.Label
        Me.lblPhone = New System.Windows.Forms.Label
        Me.lblHedDOB = New System.Windows.Forms.Label
        Me.lblCountry = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.lblHedCountry = New System.Windows.Forms.Label
        Me.lblAdd2 = New System.Windows.Forms.Label
        Me.lblHedState = New System.Windows.Forms.Label
        Me.lblAdd1 = New System.Windows.Forms.Label
        Me.lblHedStatus = New System.Windows.Forms.Label
        Me.lblHedDateAdd = New System.Windows.Forms.Label
        Me.lblHedAdd2 = New System.Windows.Forms.Label
        Me.lblHedAdd1 = New System.Windows.Forms.Label
        Me.lblMobile = New System.Windows.Forms.Label
        Me.lblCity = New System.Windows.Forms.Label
        Me.lblCode = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabGroups = New System.Windows.Forms.TabPage
        Me.DGV_Power = New System.Windows.Forms.DataGridView
        Me.panelHeader = New System.Windows.Forms.Panel
        Me.lblFName = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.panelDGV = New System.Windows.Forms.Panel
        Me.DGV = New System.Windows.Forms.DataGridView
        Me.panelFooter = New System.Windows.Forms.Panel
        Me.btnDeleteNo = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnDeleteYes = New System.Windows.Forms.Button
        Me.panelDelete = New System.Windows.Forms.Panel
        Me.panelBarcodePrint = New System.Windows.Forms.Panel
        Me.txtDatePrint = New System.Windows.Forms.MaskedTextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.txtFormat = New System.Windows.Forms.TextBox
        Me.txtPrint = New System.Windows.Forms.TextBox
        Me.txtLabelRemark = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtLabelNo = New System.Windows.Forms.TextBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.btnQuit = New System.Windows.Forms.Button
        Me.btnPrintNo = New System.Windows.Forms.Button
        Me.btnView = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.panelFilters.SuspendLayout()
        Me.panelRptPrint.SuspendLayout()
        Me.panelMenu.SuspendLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSMS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDetail.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabGroups.SuspendLayout()
        CType(Me.DGV_Power, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        Me.panelDGV.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFooter.SuspendLayout()
        Me.panelDelete.SuspendLayout()
        Me.panelBarcodePrint.SuspendLayout()
        Me.SuspendLayout()
        'CheckBox1
        Me.CheckBox1.Location = New System.Drawing.Point(501, 328)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(81, 24)
        Me.CheckBox1.TabIndex = 30
        Me.CheckBox1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CheckBox1.UseVisualStyleBackColor = True
        'Label41
        Me.Label41.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(8, 40)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(153, 23)
        Me.Label41.TabIndex = 29
        Me.Label41.Text = "Status      :"
        'txtStatus
        Me.txtStatus.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.ForeColor = System.Drawing.Color.Blue
        Me.txtStatus.Location = New System.Drawing.Point(167, 40)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(113, 22)
        Me.txtStatus.TabIndex = 0
        Me.txtStatus.Text = "BOTH"
        'txtDescText
        Me.txtDescText.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtDescText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDescText.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescText.ForeColor = System.Drawing.Color.Blue
        Me.txtDescText.Location = New System.Drawing.Point(286, 329)
        Me.txtDescText.Name = "txtDescText"
        Me.txtDescText.Size = New System.Drawing.Size(209, 22)
        Me.txtDescText.TabIndex = 15
        'txtDesc
        Me.txtDesc.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtDesc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDesc.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesc.ForeColor = System.Drawing.Color.Blue
        Me.txtDesc.Location = New System.Drawing.Point(167, 329)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.ReadOnly = True
        Me.txtDesc.Size = New System.Drawing.Size(113, 22)
        Me.txtDesc.TabIndex = 14
        Me.txtDesc.Text = "NOT REQ."
        'txtEntry
        Me.txtEntry.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtEntry.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntry.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntry.ForeColor = System.Drawing.Color.Blue
        Me.txtEntry.Location = New System.Drawing.Point(167, 293)
        Me.txtEntry.Name = "txtEntry"
        Me.txtEntry.ReadOnly = True
        Me.txtEntry.Size = New System.Drawing.Size(114, 22)
        Me.txtEntry.TabIndex = 11
        Me.txtEntry.Text = "ALL"
        'txtAnniv
        Me.txtAnniv.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtAnniv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAnniv.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnniv.ForeColor = System.Drawing.Color.Blue
        Me.txtAnniv.Location = New System.Drawing.Point(167, 257)
        Me.txtAnniv.Name = "txtAnniv"
        Me.txtAnniv.ReadOnly = True
        Me.txtAnniv.Size = New System.Drawing.Size(50, 22)
        Me.txtAnniv.TabIndex = 8
        Me.txtAnniv.Text = "NO"
        'txtBirthDay
        Me.txtBirthDay.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtBirthDay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBirthDay.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthDay.ForeColor = System.Drawing.Color.Blue
        Me.txtBirthDay.Location = New System.Drawing.Point(167, 185)
        Me.txtBirthDay.Name = "txtBirthDay"
        Me.txtBirthDay.ReadOnly = True
        Me.txtBirthDay.Size = New System.Drawing.Size(50, 22)
        Me.txtBirthDay.TabIndex = 4
        Me.txtBirthDay.Text = "NO"
        'txtMarried
        Me.txtMarried.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtMarried.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMarried.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMarried.ForeColor = System.Drawing.Color.Blue
        Me.txtMarried.Location = New System.Drawing.Point(166, 221)
        Me.txtMarried.Name = "txtMarried"
        Me.txtMarried.ReadOnly = True
        Me.txtMarried.Size = New System.Drawing.Size(114, 22)
        Me.txtMarried.TabIndex = 7
        Me.txtMarried.Text = "BOTH"
        'txtCountry
        Me.txtCountry.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtCountry.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCountry.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountry.ForeColor = System.Drawing.Color.Blue
        Me.txtCountry.Location = New System.Drawing.Point(167, 148)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.ReadOnly = True
        Me.txtCountry.Size = New System.Drawing.Size(114, 22)
        Me.txtCountry.TabIndex = 3
        Me.txtCountry.Text = "ALL"
        'Label15
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 329)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(153, 23)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "Descprition :"
        'Label11
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 221)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(153, 23)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Marr.Status :"
        'Label14
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 293)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(153, 23)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "Entry Date  :"
        'Label13
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(8, 257)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(153, 23)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "Anniv. Date :"
        'Label9
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 185)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(153, 23)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Birth Day   :"
        'Label8
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 148)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(153, 23)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Country     :"
        'txtState
        Me.txtState.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtState.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtState.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtState.ForeColor = System.Drawing.Color.Blue
        Me.txtState.Location = New System.Drawing.Point(167, 112)
        Me.txtState.Name = "txtState"
        Me.txtState.ReadOnly = True
        Me.txtState.Size = New System.Drawing.Size(114, 22)
        Me.txtState.TabIndex = 2
        Me.txtState.Text = "ALL"
        'Label7
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(153, 23)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "State       :"
        'txtCity
        Me.txtCity.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtCity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCity.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.ForeColor = System.Drawing.Color.Blue
        Me.txtCity.Location = New System.Drawing.Point(167, 76)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.ReadOnly = True
        Me.txtCity.Size = New System.Drawing.Size(114, 22)
        Me.txtCity.TabIndex = 1
        Me.txtCity.Text = "ALL"
        'Label26
        Me.Label26.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(8, 76)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(153, 23)
        Me.Label26.TabIndex = 19
        Me.Label26.Text = "City        :"
        'txtAnnTo
        Me.txtAnnTo.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtAnnTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAnnTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnnTo.ForeColor = System.Drawing.Color.Blue
        Me.txtAnnTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtAnnTo.Location = New System.Drawing.Point(381, 257)
        Me.txtAnnTo.Mask = "00-00"
        Me.txtAnnTo.Name = "txtAnnTo"
        Me.txtAnnTo.Size = New System.Drawing.Size(80, 22)
        Me.txtAnnTo.TabIndex = 10
        'txtBirthTo
        Me.txtBirthTo.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtBirthTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBirthTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthTo.ForeColor = System.Drawing.Color.Blue
        Me.txtBirthTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtBirthTo.Location = New System.Drawing.Point(381, 185)
        Me.txtBirthTo.Mask = "00-00"
        Me.txtBirthTo.Name = "txtBirthTo"
        Me.txtBirthTo.Size = New System.Drawing.Size(80, 22)
        Me.txtBirthTo.TabIndex = 6
        'txtEntryFrom
        Me.txtEntryFrom.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtEntryFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtEntryFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtEntryFrom.Location = New System.Drawing.Point(287, 293)
        Me.txtEntryFrom.Mask = "00-00-0000"
        Me.txtEntryFrom.Name = "txtEntryFrom"
        Me.txtEntryFrom.Size = New System.Drawing.Size(114, 22)
        Me.txtEntryFrom.TabIndex = 12
        'txtEntryTo
        Me.txtEntryTo.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtEntryTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryTo.ForeColor = System.Drawing.Color.Blue
        Me.txtEntryTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtEntryTo.Location = New System.Drawing.Point(407, 293)
        Me.txtEntryTo.Mask = "00-00-0000"
        Me.txtEntryTo.Name = "txtEntryTo"
        Me.txtEntryTo.Size = New System.Drawing.Size(114, 22)
        Me.txtEntryTo.TabIndex = 13
        'lblTitle
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1357, 31)
        Me.lblTitle.TabIndex = 101
        Me.lblTitle.Text = "DIRECTORY"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label12
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(342, 257)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 23)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "To:"
        'Label10
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(342, 185)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 23)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "To:"
        'Label5
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(28, 147)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(198, 27)
        Me.Label5.TabIndex = 44
        Me.Label5.Text = "Are You Sure ?"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'txtAnnFrom
        Me.txtAnnFrom.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtAnnFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAnnFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnnFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtAnnFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtAnnFrom.Location = New System.Drawing.Point(256, 257)
        Me.txtAnnFrom.Mask = "00-00"
        Me.txtAnnFrom.Name = "txtAnnFrom"
        Me.txtAnnFrom.Size = New System.Drawing.Size(80, 22)
        Me.txtAnnFrom.TabIndex = 9
        'Label3
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(28, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(198, 27)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "Delete Customer"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'panelFilters
        Me.panelFilters.BackColor = System.Drawing.Color.BurlyWood
        Me.panelFilters.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFilters.Controls.Add(Me.CheckBox1)
        Me.panelFilters.Controls.Add(Me.Label41)
        Me.panelFilters.Controls.Add(Me.txtStatus)
        Me.panelFilters.Controls.Add(Me.txtDescText)
        Me.panelFilters.Controls.Add(Me.txtDesc)
        Me.panelFilters.Controls.Add(Me.txtEntry)
        Me.panelFilters.Controls.Add(Me.txtAnniv)
        Me.panelFilters.Controls.Add(Me.txtBirthDay)
        Me.panelFilters.Controls.Add(Me.txtMarried)
        Me.panelFilters.Controls.Add(Me.txtCountry)
        Me.panelFilters.Controls.Add(Me.Label15)
        Me.panelFilters.Controls.Add(Me.Label11)
        Me.panelFilters.Controls.Add(Me.Label14)
        Me.panelFilters.Controls.Add(Me.Label13)
        Me.panelFilters.Controls.Add(Me.Label9)
        Me.panelFilters.Controls.Add(Me.Label8)
        Me.panelFilters.Controls.Add(Me.txtState)
        Me.panelFilters.Controls.Add(Me.Label7)
        Me.panelFilters.Controls.Add(Me.txtCity)
        Me.panelFilters.Controls.Add(Me.Label26)
        Me.panelFilters.Controls.Add(Me.txtAnnTo)
        Me.panelFilters.Controls.Add(Me.txtBirthTo)
        Me.panelFilters.Controls.Add(Me.Label12)
        Me.panelFilters.Controls.Add(Me.Label10)
        Me.panelFilters.Controls.Add(Me.txtEntryFrom)
        Me.panelFilters.Controls.Add(Me.txtEntryTo)
        Me.panelFilters.Controls.Add(Me.txtAnnFrom)
        Me.panelFilters.Controls.Add(Me.txtBirthFrom)
        Me.panelFilters.Controls.Add(Me.Label39)
        Me.panelFilters.Controls.Add(Me.btnFilterCancel)
        Me.panelFilters.Controls.Add(Me.btnFilterOk)
        Me.panelFilters.Location = New System.Drawing.Point(412, 46)
        Me.panelFilters.Name = "panelFilters"
        Me.panelFilters.Size = New System.Drawing.Size(535, 431)
        Me.panelFilters.TabIndex = 107
        'txtBirthFrom
        Me.txtBirthFrom.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtBirthFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBirthFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtBirthFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtBirthFrom.Location = New System.Drawing.Point(256, 185)
        Me.txtBirthFrom.Mask = "00-00"
        Me.txtBirthFrom.Name = "txtBirthFrom"
        Me.txtBirthFrom.Size = New System.Drawing.Size(80, 22)
        Me.txtBirthFrom.TabIndex = 5
        'Label39
        Me.Label39.BackColor = System.Drawing.Color.Blue
        Me.Label39.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label39.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.White
        Me.Label39.Location = New System.Drawing.Point(0, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(533, 29)
        Me.Label39.TabIndex = 4
        Me.Label39.Text = "FILTERS"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'btnFilterCancel
        Me.btnFilterCancel.BackColor = System.Drawing.Color.White
        Me.btnFilterCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilterCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnFilterCancel.Location = New System.Drawing.Point(284, 376)
        Me.btnFilterCancel.Name = "btnFilterCancel"
        Me.btnFilterCancel.Size = New System.Drawing.Size(110, 33)
        Me.btnFilterCancel.TabIndex = 17
        Me.btnFilterCancel.Text = "&Cancel"
        Me.btnFilterCancel.UseVisualStyleBackColor = False
        'btnFilterOk
        Me.btnFilterOk.BackColor = System.Drawing.Color.White
        Me.btnFilterOk.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilterOk.ForeColor = System.Drawing.Color.Blue
        Me.btnFilterOk.Location = New System.Drawing.Point(124, 376)
        Me.btnFilterOk.Name = "btnFilterOk"
        Me.btnFilterOk.Size = New System.Drawing.Size(110, 33)
        Me.btnFilterOk.TabIndex = 16
        Me.btnFilterOk.Text = "&Filter"
        Me.btnFilterOk.UseVisualStyleBackColor = False
        'Label2
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(28, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(198, 27)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "You Are Going to"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'panelRptPrint
        Me.panelRptPrint.BackColor = System.Drawing.Color.LightCyan
        Me.panelRptPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRptPrint.Controls.Add(Me.btnRptCancel)
        Me.panelRptPrint.Controls.Add(Me.btnRptView)
        Me.panelRptPrint.Controls.Add(Me.btnRptEmail)
        Me.panelRptPrint.Controls.Add(Me.btnRptExcel)
        Me.panelRptPrint.Controls.Add(Me.btnRptPrint)
        Me.panelRptPrint.Controls.Add(Me.Label17)
        Me.panelRptPrint.Location = New System.Drawing.Point(283, 160)
        Me.panelRptPrint.Name = "panelRptPrint"
        Me.panelRptPrint.Size = New System.Drawing.Size(475, 117)
        Me.panelRptPrint.TabIndex = 110
        'btnRptCancel
        Me.btnRptCancel.BackColor = System.Drawing.Color.White
        Me.btnRptCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnRptCancel.Location = New System.Drawing.Point(370, 57)
        Me.btnRptCancel.Name = "btnRptCancel"
        Me.btnRptCancel.Size = New System.Drawing.Size(84, 33)
        Me.btnRptCancel.TabIndex = 4
        Me.btnRptCancel.Text = "&Cancel"
        Me.btnRptCancel.UseVisualStyleBackColor = False
        'btnRptView
        Me.btnRptView.BackColor = System.Drawing.Color.White
        Me.btnRptView.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptView.ForeColor = System.Drawing.Color.Blue
        Me.btnRptView.Location = New System.Drawing.Point(18, 57)
        Me.btnRptView.Name = "btnRptView"
        Me.btnRptView.Size = New System.Drawing.Size(84, 33)
        Me.btnRptView.TabIndex = 0
        Me.btnRptView.Text = "&View"
        Me.btnRptView.UseVisualStyleBackColor = False
        'btnRptEmail
        Me.btnRptEmail.BackColor = System.Drawing.Color.White
        Me.btnRptEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptEmail.ForeColor = System.Drawing.Color.Blue
        Me.btnRptEmail.Location = New System.Drawing.Point(282, 58)
        Me.btnRptEmail.Name = "btnRptEmail"
        Me.btnRptEmail.Size = New System.Drawing.Size(84, 33)
        Me.btnRptEmail.TabIndex = 3
        Me.btnRptEmail.Text = "e-&Mail"
        Me.btnRptEmail.UseVisualStyleBackColor = False
        'btnRptExcel
        Me.btnRptExcel.BackColor = System.Drawing.Color.White
        Me.btnRptExcel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptExcel.ForeColor = System.Drawing.Color.Blue
        Me.btnRptExcel.Location = New System.Drawing.Point(194, 57)
        Me.btnRptExcel.Name = "btnRptExcel"
        Me.btnRptExcel.Size = New System.Drawing.Size(84, 33)
        Me.btnRptExcel.TabIndex = 2
        Me.btnRptExcel.Text = "&Excel"
        Me.btnRptExcel.UseVisualStyleBackColor = False
        'btnRptPrint
        Me.btnRptPrint.BackColor = System.Drawing.Color.White
        Me.btnRptPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnRptPrint.Location = New System.Drawing.Point(106, 57)
        Me.btnRptPrint.Name = "btnRptPrint"
        Me.btnRptPrint.Size = New System.Drawing.Size(84, 33)
        Me.btnRptPrint.TabIndex = 1
        Me.btnRptPrint.Text = "&Print"
        Me.btnRptPrint.UseVisualStyleBackColor = False
        'Label17
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label17.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(0, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(473, 32)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "LABEL SETTING"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'panelMenu
        Me.panelMenu.BackColor = System.Drawing.Color.GhostWhite
        Me.panelMenu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMenu.Controls.Add(Me.btnRptLabel)
        Me.panelMenu.Controls.Add(Me.Label64)
        Me.panelMenu.Controls.Add(Me.btnRptBirthday)
        Me.panelMenu.Controls.Add(Me.btnRptAnniversary)
        Me.panelMenu.Controls.Add(Me.btnRptTelephoneBook)
        Me.panelMenu.Controls.Add(Me.btnRptAddressBook)
        Me.panelMenu.Location = New System.Drawing.Point(489, 40)
        Me.panelMenu.Name = "panelMenu"
        Me.panelMenu.Size = New System.Drawing.Size(305, 314)
        Me.panelMenu.TabIndex = 108
        'btnRptLabel
        Me.btnRptLabel.BackColor = System.Drawing.Color.White
        Me.btnRptLabel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptLabel.ForeColor = System.Drawing.Color.Blue
        Me.btnRptLabel.Location = New System.Drawing.Point(27, 243)
        Me.btnRptLabel.Name = "btnRptLabel"
        Me.btnRptLabel.Size = New System.Drawing.Size(249, 43)
        Me.btnRptLabel.TabIndex = 4
        Me.btnRptLabel.Text = "Label / Envelope"
        Me.btnRptLabel.UseVisualStyleBackColor = False
        'Label64
        Me.Label64.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label64.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label64.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.White
        Me.Label64.Location = New System.Drawing.Point(0, 0)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(303, 32)
        Me.Label64.TabIndex = 4
        Me.Label64.Text = "REPORT TYPE"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'btnRptBirthday
        Me.btnRptBirthday.BackColor = System.Drawing.Color.White
        Me.btnRptBirthday.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptBirthday.ForeColor = System.Drawing.Color.Blue
        Me.btnRptBirthday.Location = New System.Drawing.Point(27, 149)
        Me.btnRptBirthday.Name = "btnRptBirthday"
        Me.btnRptBirthday.Size = New System.Drawing.Size(249, 43)
        Me.btnRptBirthday.TabIndex = 2
        Me.btnRptBirthday.Text = "List with Birthday"
        Me.btnRptBirthday.UseVisualStyleBackColor = False
        'btnRptAnniversary
        Me.btnRptAnniversary.BackColor = System.Drawing.Color.White
        Me.btnRptAnniversary.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptAnniversary.ForeColor = System.Drawing.Color.Blue
        Me.btnRptAnniversary.Location = New System.Drawing.Point(27, 196)
        Me.btnRptAnniversary.Name = "btnRptAnniversary"
        Me.btnRptAnniversary.Size = New System.Drawing.Size(249, 43)
        Me.btnRptAnniversary.TabIndex = 3
        Me.btnRptAnniversary.Text = "List with Anniversary"
        Me.btnRptAnniversary.UseVisualStyleBackColor = False
        'btnRptTelephoneBook
        Me.btnRptTelephoneBook.BackColor = System.Drawing.Color.White
        Me.btnRptTelephoneBook.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptTelephoneBook.ForeColor = System.Drawing.Color.Blue
        Me.btnRptTelephoneBook.Location = New System.Drawing.Point(27, 55)
        Me.btnRptTelephoneBook.Name = "btnRptTelephoneBook"
        Me.btnRptTelephoneBook.Size = New System.Drawing.Size(249, 43)
        Me.btnRptTelephoneBook.TabIndex = 0
        Me.btnRptTelephoneBook.Text = "Telephone Book"
        Me.btnRptTelephoneBook.UseVisualStyleBackColor = False
        'btnRptAddressBook
        Me.btnRptAddressBook.BackColor = System.Drawing.Color.White
        Me.btnRptAddressBook.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptAddressBook.ForeColor = System.Drawing.Color.Blue
        Me.btnRptAddressBook.Location = New System.Drawing.Point(27, 102)
        Me.btnRptAddressBook.Name = "btnRptAddressBook"
        Me.btnRptAddressBook.Size = New System.Drawing.Size(249, 43)
        Me.btnRptAddressBook.TabIndex = 1
        Me.btnRptAddressBook.Text = "Address Book"
        Me.btnRptAddressBook.UseVisualStyleBackColor = False
        'panelShadow
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(970, 78)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(256, 119)
        Me.panelShadow.TabIndex = 105
        'lblCount
        Me.lblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.Red
        Me.lblCount.Location = New System.Drawing.Point(919, 162)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(72, 27)
        Me.lblCount.TabIndex = 56
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'pbPrint
        Me.pbPrint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPrint.Image = My.Resources.Resources.print_icon
        Me.pbPrint.Location = New System.Drawing.Point(983, 1)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(36, 24)
        Me.pbPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPrint.TabIndex = 56
        Me.pbPrint.TabStop = False
        'pbExcel
        Me.pbExcel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbExcel.Image = My.Resources.Resources.excel_icon
        Me.pbExcel.Location = New System.Drawing.Point(939, 1)
        Me.pbExcel.Name = "pbExcel"
        Me.pbExcel.Size = New System.Drawing.Size(35, 24)
        Me.pbExcel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbExcel.TabIndex = 55
        Me.pbExcel.TabStop = False
        'pbEmail
        Me.pbEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbEmail.Image = My.Resources.Resources.email4627
        Me.pbEmail.Location = New System.Drawing.Point(831, 1)
        Me.pbEmail.Name = "pbEmail"
        Me.pbEmail.Size = New System.Drawing.Size(52, 24)
        Me.pbEmail.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbEmail.TabIndex = 54
        Me.pbEmail.TabStop = False
        'pbSMS
        Me.pbSMS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbSMS.Image = My.Resources.Resources.SendSMS
        Me.pbSMS.Location = New System.Drawing.Point(892, 1)
        Me.pbSMS.Name = "pbSMS"
        Me.pbSMS.Size = New System.Drawing.Size(38, 24)
        Me.pbSMS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbSMS.TabIndex = 53
        Me.pbSMS.TabStop = False
        'lblEmail
        Me.lblEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.ForeColor = System.Drawing.Color.Blue
        Me.lblEmail.Location = New System.Drawing.Point(184, 138)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(296, 25)
        Me.lblEmail.TabIndex = 55
        Me.lblEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblHedEmail
        Me.lblHedEmail.Location = New System.Drawing.Point(6, 138)
        Me.lblHedEmail.Name = "lblHedEmail"
        Me.lblHedEmail.Size = New System.Drawing.Size(175, 25)
        Me.lblHedEmail.TabIndex = 54
        Me.lblHedEmail.Text = "E-Mail        :"
        Me.lblHedEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblSearch
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(407, 4)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(314, 19)
        Me.lblSearch.TabIndex = 31
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label57
        Me.Label57.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label57.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label57.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.White
        Me.Label57.Location = New System.Drawing.Point(0, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(254, 31)
        Me.Label57.TabIndex = 11
        Me.Label57.Text = "DELETE"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'lblDOB
        Me.lblDOB.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDOB.ForeColor = System.Drawing.Color.Blue
        Me.lblDOB.Location = New System.Drawing.Point(661, 3)
        Me.lblDOB.Name = "lblDOB"
        Me.lblDOB.Size = New System.Drawing.Size(296, 25)
        Me.lblDOB.TabIndex = 53
        Me.lblDOB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblQuery3
        Me.lblQuery3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuery3.ForeColor = System.Drawing.Color.Blue
        Me.lblQuery3.Location = New System.Drawing.Point(658, 165)
        Me.lblQuery3.Name = "lblQuery3"
        Me.lblQuery3.Size = New System.Drawing.Size(252, 25)
        Me.lblQuery3.TabIndex = 52
        Me.lblQuery3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblQuery2
        Me.lblQuery2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuery2.ForeColor = System.Drawing.Color.Blue
        Me.lblQuery2.Location = New System.Drawing.Point(658, 138)
        Me.lblQuery2.Name = "lblQuery2"
        Me.lblQuery2.Size = New System.Drawing.Size(252, 25)
        Me.lblQuery2.TabIndex = 52
        Me.lblQuery2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblQuery1
        Me.lblQuery1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuery1.ForeColor = System.Drawing.Color.Blue
        Me.lblQuery1.Location = New System.Drawing.Point(658, 111)
        Me.lblQuery1.Name = "lblQuery1"
        Me.lblQuery1.Size = New System.Drawing.Size(252, 25)
        Me.lblQuery1.TabIndex = 52
        Me.lblQuery1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblDateAdd
        Me.lblDateAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateAdd.ForeColor = System.Drawing.Color.Blue
        Me.lblDateAdd.Location = New System.Drawing.Point(658, 84)
        Me.lblDateAdd.Name = "lblDateAdd"
        Me.lblDateAdd.Size = New System.Drawing.Size(328, 25)
        Me.lblDateAdd.TabIndex = 51
        Me.lblDateAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblStatus
        Me.lblStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Blue
        Me.lblStatus.Location = New System.Drawing.Point(181, 165)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(296, 25)
        Me.lblStatus.TabIndex = 50
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblAnnDate
        Me.lblAnnDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnnDate.ForeColor = System.Drawing.Color.Blue
        Me.lblAnnDate.Location = New System.Drawing.Point(658, 57)
        Me.lblAnnDate.Name = "lblAnnDate"
        Me.lblAnnDate.Size = New System.Drawing.Size(328, 25)
        Me.lblAnnDate.TabIndex = 49
        Me.lblAnnDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblMarStat
        Me.lblMarStat.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarStat.ForeColor = System.Drawing.Color.Blue
        Me.lblMarStat.Location = New System.Drawing.Point(658, 30)
        Me.lblMarStat.Name = "lblMarStat"
        Me.lblMarStat.Size = New System.Drawing.Size(328, 25)
        Me.lblMarStat.TabIndex = 48
        Me.lblMarStat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label20
        Me.Label20.Location = New System.Drawing.Point(483, 165)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(175, 25)
        Me.Label20.TabIndex = 46
        Me.Label20.Text = "Query  3      :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'tabDetail
        Me.tabDetail.Controls.Add(Me.lblCount)
        Me.tabDetail.Controls.Add(Me.lblEmail)
        Me.tabDetail.Controls.Add(Me.lblHedEmail)
        Me.tabDetail.Controls.Add(Me.lblDOB)
        Me.tabDetail.Controls.Add(Me.lblQuery3)
        Me.tabDetail.Controls.Add(Me.lblQuery2)
        Me.tabDetail.Controls.Add(Me.lblQuery1)
        Me.tabDetail.Controls.Add(Me.lblDateAdd)
        Me.tabDetail.Controls.Add(Me.lblStatus)
        Me.tabDetail.Controls.Add(Me.lblAnnDate)
        Me.tabDetail.Controls.Add(Me.lblMarStat)
        Me.tabDetail.Controls.Add(Me.Label20)
        Me.tabDetail.Controls.Add(Me.Label18)
        Me.tabDetail.Controls.Add(Me.lblHedDesc)
        Me.tabDetail.Controls.Add(Me.lblHedPhone)
        Me.tabDetail.Controls.Add(Me.lblHedAnnDate)
        Me.tabDetail.Controls.Add(Me.lblHedMarStat)
        Me.tabDetail.Controls.Add(Me.lblPhone)
        Me.tabDetail.Controls.Add(Me.lblHedDOB)
        Me.tabDetail.Controls.Add(Me.lblCountry)
        Me.tabDetail.Controls.Add(Me.lblState)
        Me.tabDetail.Controls.Add(Me.lblHedCountry)
        Me.tabDetail.Controls.Add(Me.lblAdd2)
        Me.tabDetail.Controls.Add(Me.lblHedState)
        Me.tabDetail.Controls.Add(Me.lblAdd1)
        Me.tabDetail.Controls.Add(Me.lblHedStatus)
        Me.tabDetail.Controls.Add(Me.lblHedDateAdd)
        Me.tabDetail.Controls.Add(Me.lblHedAdd2)
        Me.tabDetail.Controls.Add(Me.lblHedAdd1)
        Me.tabDetail.Location = New System.Drawing.Point(4, 30)
        Me.tabDetail.Name = "tabDetail"
        Me.tabDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDetail.Size = New System.Drawing.Size(994, 192)
        Me.tabDetail.TabIndex = 0
        Me.tabDetail.Text = "DETAIL"
        Me.tabDetail.UseVisualStyleBackColor = True
        'Label18
        Me.Label18.Location = New System.Drawing.Point(483, 138)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(175, 25)
        Me.Label18.TabIndex = 46
        Me.Label18.Text = "Query  2      :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblHedDesc
        Me.lblHedDesc.Location = New System.Drawing.Point(483, 111)
        Me.lblHedDesc.Name = "lblHedDesc"
        Me.lblHedDesc.Size = New System.Drawing.Size(175, 25)
        Me.lblHedDesc.TabIndex = 46
        Me.lblHedDesc.Text = "Query  1      :"
        Me.lblHedDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblHedPhone
        Me.lblHedPhone.Location = New System.Drawing.Point(6, 111)
        Me.lblHedPhone.Name = "lblHedPhone"
        Me.lblHedPhone.Size = New System.Drawing.Size(175, 25)
        Me.lblHedPhone.TabIndex = 47
        Me.lblHedPhone.Text = "Phone         :"
        Me.lblHedPhone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblHedAnnDate
        Me.lblHedAnnDate.Location = New System.Drawing.Point(483, 57)
        Me.lblHedAnnDate.Name = "lblHedAnnDate"
        Me.lblHedAnnDate.Size = New System.Drawing.Size(175, 25)
        Me.lblHedAnnDate.TabIndex = 45
        Me.lblHedAnnDate.Text = "Ann.Date      : "
        Me.lblHedAnnDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblHedMarStat
        Me.lblHedMarStat.Location = New System.Drawing.Point(483, 30)
        Me.lblHedMarStat.Name = "lblHedMarStat"
        Me.lblHedMarStat.Size = New System.Drawing.Size(175, 25)
        Me.lblHedMarStat.TabIndex = 40
        Me.lblHedMarStat.Text = "Marital Status:"
        Me.lblHedMarStat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblPhone
        Me.lblPhone.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.ForeColor = System.Drawing.Color.Blue
        Me.lblPhone.Location = New System.Drawing.Point(181, 111)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(296, 25)
        Me.lblPhone.TabIndex = 4
        Me.lblPhone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblHedDOB
        Me.lblHedDOB.Location = New System.Drawing.Point(483, 3)
        Me.lblHedDOB.Name = "lblHedDOB"
        Me.lblHedDOB.Size = New System.Drawing.Size(175, 25)
        Me.lblHedDOB.TabIndex = 39
        Me.lblHedDOB.Text = "Date Of Birth :"
        Me.lblHedDOB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblCountry
        Me.lblCountry.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.ForeColor = System.Drawing.Color.Blue
        Me.lblCountry.Location = New System.Drawing.Point(181, 84)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(296, 25)
        Me.lblCountry.TabIndex = 3
        Me.lblCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblState
        Me.lblState.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.ForeColor = System.Drawing.Color.Blue
        Me.lblState.Location = New System.Drawing.Point(181, 57)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(296, 25)
        Me.lblState.TabIndex = 2
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblHedCountry
        Me.lblHedCountry.Location = New System.Drawing.Point(6, 84)
        Me.lblHedCountry.Name = "lblHedCountry"
        Me.lblHedCountry.Size = New System.Drawing.Size(175, 25)
        Me.lblHedCountry.TabIndex = 44
        Me.lblHedCountry.Text = "Country       :"
        Me.lblHedCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblAdd2
        Me.lblAdd2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd2.ForeColor = System.Drawing.Color.Blue
        Me.lblAdd2.Location = New System.Drawing.Point(181, 30)
        Me.lblAdd2.Name = "lblAdd2"
        Me.lblAdd2.Size = New System.Drawing.Size(296, 25)
        Me.lblAdd2.TabIndex = 1
        Me.lblAdd2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblHedState
        Me.lblHedState.Location = New System.Drawing.Point(6, 57)
        Me.lblHedState.Name = "lblHedState"
        Me.lblHedState.Size = New System.Drawing.Size(175, 25)
        Me.lblHedState.TabIndex = 43
        Me.lblHedState.Text = "State         :"
        Me.lblHedState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblAdd1
        Me.lblAdd1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd1.ForeColor = System.Drawing.Color.Blue
        Me.lblAdd1.Location = New System.Drawing.Point(181, 3)
        Me.lblAdd1.Name = "lblAdd1"
        Me.lblAdd1.Size = New System.Drawing.Size(296, 25)
        Me.lblAdd1.TabIndex = 0
        Me.lblAdd1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblHedStatus
        Me.lblHedStatus.Location = New System.Drawing.Point(6, 165)
        Me.lblHedStatus.Name = "lblHedStatus"
        Me.lblHedStatus.Size = New System.Drawing.Size(175, 25)
        Me.lblHedStatus.TabIndex = 42
        Me.lblHedStatus.Text = "Status        :"
        Me.lblHedStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblHedDateAdd
        Me.lblHedDateAdd.Location = New System.Drawing.Point(483, 84)
        Me.lblHedDateAdd.Name = "lblHedDateAdd"
        Me.lblHedDateAdd.Size = New System.Drawing.Size(175, 25)
        Me.lblHedDateAdd.TabIndex = 41
        Me.lblHedDateAdd.Text = "Date Add.     :"
        Me.lblHedDateAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblHedAdd2
        Me.lblHedAdd2.Location = New System.Drawing.Point(6, 30)
        Me.lblHedAdd2.Name = "lblHedAdd2"
        Me.lblHedAdd2.Size = New System.Drawing.Size(175, 25)
        Me.lblHedAdd2.TabIndex = 38
        Me.lblHedAdd2.Text = "              :"
        Me.lblHedAdd2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblHedAdd1
        Me.lblHedAdd1.Location = New System.Drawing.Point(6, 3)
        Me.lblHedAdd1.Name = "lblHedAdd1"
        Me.lblHedAdd1.Size = New System.Drawing.Size(175, 25)
        Me.lblHedAdd1.TabIndex = 37
        Me.lblHedAdd1.Text = "Address       :"
        Me.lblHedAdd1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblMobile
        Me.lblMobile.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMobile.Location = New System.Drawing.Point(804, 8)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.Size = New System.Drawing.Size(182, 27)
        Me.lblMobile.TabIndex = 5
        Me.lblMobile.Text = "MOBILE"
        Me.lblMobile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblCity
        Me.lblCity.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.Location = New System.Drawing.Point(638, 8)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(166, 27)
        Me.lblCity.TabIndex = 3
        Me.lblCity.Text = "CITY"
        Me.lblCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblCode
        Me.lblCode.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCode.Location = New System.Drawing.Point(11, 8)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(167, 27)
        Me.lblCode.TabIndex = 4
        Me.lblCode.Text = "CODE"
        Me.lblCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'TabControl1
        Me.TabControl1.Controls.Add(Me.tabDetail)
        Me.TabControl1.Controls.Add(Me.tabGroups)
        Me.TabControl1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(-3, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1002, 226)
        Me.TabControl1.TabIndex = 5
        'tabGroups
        Me.tabGroups.Controls.Add(Me.DGV_Power)
        Me.tabGroups.Location = New System.Drawing.Point(4, 30)
        Me.tabGroups.Name = "tabGroups"
        Me.tabGroups.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGroups.Size = New System.Drawing.Size(994, 192)
        Me.tabGroups.TabIndex = 1
        Me.tabGroups.Text = "GROUPS"
        Me.tabGroups.UseVisualStyleBackColor = True
        'DGV_Power
        Me.DGV_Power.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Power.Location = New System.Drawing.Point(1, 4)
        Me.DGV_Power.Name = "DGV_Power"
        Me.DGV_Power.Size = New System.Drawing.Size(913, 182)
        Me.DGV_Power.TabIndex = 1
        'panelHeader
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblMobile)
        Me.panelHeader.Controls.Add(Me.lblCode)
        Me.panelHeader.Controls.Add(Me.lblCity)
        Me.panelHeader.Controls.Add(Me.lblFName)
        Me.panelHeader.Controls.Add(Me.lblName)
        Me.panelHeader.Location = New System.Drawing.Point(6, 36)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1000, 44)
        Me.panelHeader.TabIndex = 102
        'lblFName
        Me.lblFName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFName.Location = New System.Drawing.Point(398, 8)
        Me.lblFName.Name = "lblFName"
        Me.lblFName.Size = New System.Drawing.Size(240, 27)
        Me.lblFName.TabIndex = 2
        Me.lblFName.Text = "FATHER NAME"
        Me.lblFName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblName
        Me.lblName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(178, 8)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(220, 27)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "NAME"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label6
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(726, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(25, 19)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = ">"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label4
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(163, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(241, 19)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "         Find Name :<"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'panelDGV
        Me.panelDGV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDGV.Controls.Add(Me.DGV)
        Me.panelDGV.Location = New System.Drawing.Point(6, 83)
        Me.panelDGV.Name = "panelDGV"
        Me.panelDGV.Size = New System.Drawing.Size(1000, 211)
        Me.panelDGV.TabIndex = 103
        'DGV
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(15, 16)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(240, 150)
        Me.DGV.TabIndex = 0
        'panelFooter
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.pbPrint)
        Me.panelFooter.Controls.Add(Me.pbExcel)
        Me.panelFooter.Controls.Add(Me.pbEmail)
        Me.panelFooter.Controls.Add(Me.pbSMS)
        Me.panelFooter.Controls.Add(Me.lblSearch)
        Me.panelFooter.Controls.Add(Me.Label6)
        Me.panelFooter.Controls.Add(Me.Label4)
        Me.panelFooter.Controls.Add(Me.TabControl1)
        Me.panelFooter.Location = New System.Drawing.Point(6, 322)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1023, 225)
        Me.panelFooter.TabIndex = 104
        'btnDeleteNo
        Me.btnDeleteNo.BackColor = System.Drawing.Color.White
        Me.btnDeleteNo.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteNo.ForeColor = System.Drawing.Color.Blue
        Me.btnDeleteNo.Location = New System.Drawing.Point(135, 191)
        Me.btnDeleteNo.Name = "btnDeleteNo"
        Me.btnDeleteNo.Size = New System.Drawing.Size(89, 38)
        Me.btnDeleteNo.TabIndex = 8
        Me.btnDeleteNo.Text = "No"
        Me.btnDeleteNo.UseVisualStyleBackColor = False
        'Label1
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(28, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(198, 27)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Be Carefull"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'btnDeleteYes
        Me.btnDeleteYes.BackColor = System.Drawing.Color.White
        Me.btnDeleteYes.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteYes.ForeColor = System.Drawing.Color.Blue
        Me.btnDeleteYes.Location = New System.Drawing.Point(30, 191)
        Me.btnDeleteYes.Name = "btnDeleteYes"
        Me.btnDeleteYes.Size = New System.Drawing.Size(89, 38)
        Me.btnDeleteYes.TabIndex = 7
        Me.btnDeleteYes.Text = "Yes"
        Me.btnDeleteYes.UseVisualStyleBackColor = False
        'panelDelete
        Me.panelDelete.BackColor = System.Drawing.Color.Red
        Me.panelDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDelete.Controls.Add(Me.Label5)
        Me.panelDelete.Controls.Add(Me.Label3)
        Me.panelDelete.Controls.Add(Me.Label2)
        Me.panelDelete.Controls.Add(Me.Label1)
        Me.panelDelete.Controls.Add(Me.Label57)
        Me.panelDelete.Controls.Add(Me.btnDeleteNo)
        Me.panelDelete.Controls.Add(Me.btnDeleteYes)
        Me.panelDelete.Location = New System.Drawing.Point(1039, 233)
        Me.panelDelete.Name = "panelDelete"
        Me.panelDelete.Size = New System.Drawing.Size(256, 267)
        Me.panelDelete.TabIndex = 106
        'panelBarcodePrint
        Me.panelBarcodePrint.BackColor = System.Drawing.Color.Linen
        Me.panelBarcodePrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBarcodePrint.Controls.Add(Me.txtDatePrint)
        Me.panelBarcodePrint.Controls.Add(Me.Label52)
        Me.panelBarcodePrint.Controls.Add(Me.txtFormat)
        Me.panelBarcodePrint.Controls.Add(Me.txtPrint)
        Me.panelBarcodePrint.Controls.Add(Me.txtLabelRemark)
        Me.panelBarcodePrint.Controls.Add(Me.Label16)
        Me.panelBarcodePrint.Controls.Add(Me.Label54)
        Me.panelBarcodePrint.Controls.Add(Me.Label19)
        Me.panelBarcodePrint.Controls.Add(Me.txtLabelNo)
        Me.panelBarcodePrint.Controls.Add(Me.Label60)
        Me.panelBarcodePrint.Controls.Add(Me.Label61)
        Me.panelBarcodePrint.Controls.Add(Me.btnQuit)
        Me.panelBarcodePrint.Controls.Add(Me.btnPrintNo)
        Me.panelBarcodePrint.Controls.Add(Me.btnView)
        Me.panelBarcodePrint.Controls.Add(Me.btnPrint)
        Me.panelBarcodePrint.Location = New System.Drawing.Point(393, 198)
        Me.panelBarcodePrint.Name = "panelBarcodePrint"
        Me.panelBarcodePrint.Size = New System.Drawing.Size(426, 245)
        Me.panelBarcodePrint.TabIndex = 111
        'txtDatePrint
        Me.txtDatePrint.BackColor = System.Drawing.Color.Linen
        Me.txtDatePrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDatePrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDatePrint.ForeColor = System.Drawing.Color.Blue
        Me.txtDatePrint.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDatePrint.Location = New System.Drawing.Point(165, 130)
        Me.txtDatePrint.Mask = "00-00-0000"
        Me.txtDatePrint.Name = "txtDatePrint"
        Me.txtDatePrint.Size = New System.Drawing.Size(134, 22)
        Me.txtDatePrint.TabIndex = 3
        'Label52
        Me.Label52.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(10, 40)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(153, 23)
        Me.Label52.TabIndex = 30
        Me.Label52.Text = "PRINT       :"
        'txtFormat
        Me.txtFormat.BackColor = System.Drawing.Color.Linen
        Me.txtFormat.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormat.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormat.ForeColor = System.Drawing.Color.Blue
        Me.txtFormat.Location = New System.Drawing.Point(166, 70)
        Me.txtFormat.Name = "txtFormat"
        Me.txtFormat.ReadOnly = True
        Me.txtFormat.Size = New System.Drawing.Size(113, 22)
        Me.txtFormat.TabIndex = 1
        Me.txtFormat.Text = "SELECTED"
        'txtPrint
        Me.txtPrint.BackColor = System.Drawing.Color.Linen
        Me.txtPrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrint.ForeColor = System.Drawing.Color.Blue
        Me.txtPrint.Location = New System.Drawing.Point(165, 40)
        Me.txtPrint.Name = "txtPrint"
        Me.txtPrint.ReadOnly = True
        Me.txtPrint.Size = New System.Drawing.Size(113, 22)
        Me.txtPrint.TabIndex = 0
        Me.txtPrint.Text = "SELECTED"
        'txtLabelRemark
        Me.txtLabelRemark.BackColor = System.Drawing.Color.Linen
        Me.txtLabelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelRemark.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelRemark.Location = New System.Drawing.Point(165, 160)
        Me.txtLabelRemark.Name = "txtLabelRemark"
        Me.txtLabelRemark.Size = New System.Drawing.Size(243, 22)
        Me.txtLabelRemark.TabIndex = 4
        'Label16
        Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(10, 130)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(153, 23)
        Me.Label16.TabIndex = 29
        Me.Label16.Text = "Print Date  :"
        'Label54
        Me.Label54.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(10, 160)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(153, 23)
        Me.Label54.TabIndex = 29
        Me.Label54.Text = "Remark      :"
        'Label19
        Me.Label19.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(10, 100)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(153, 23)
        Me.Label19.TabIndex = 28
        Me.Label19.Text = "Label No.   :"
        'txtLabelNo
        Me.txtLabelNo.BackColor = System.Drawing.Color.Linen
        Me.txtLabelNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelNo.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelNo.Location = New System.Drawing.Point(165, 100)
        Me.txtLabelNo.Name = "txtLabelNo"
        Me.txtLabelNo.Size = New System.Drawing.Size(113, 22)
        Me.txtLabelNo.TabIndex = 2
        Me.txtLabelNo.Text = "1"
        'Label60
        Me.Label60.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(10, 70)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(153, 23)
        Me.Label60.TabIndex = 27
        Me.Label60.Text = "Format Name :"
        'Label61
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
        'btnQuit
        Me.btnQuit.BackColor = System.Drawing.Color.White
        Me.btnQuit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnQuit.Location = New System.Drawing.Point(307, 202)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(83, 30)
        Me.btnQuit.TabIndex = 8
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = False
        'btnPrintNo
        Me.btnPrintNo.BackColor = System.Drawing.Color.White
        Me.btnPrintNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintNo.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintNo.Location = New System.Drawing.Point(216, 202)
        Me.btnPrintNo.Name = "btnPrintNo"
        Me.btnPrintNo.Size = New System.Drawing.Size(83, 30)
        Me.btnPrintNo.TabIndex = 7
        Me.btnPrintNo.Text = "&No"
        Me.btnPrintNo.UseVisualStyleBackColor = False
        'btnView
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Blue
        Me.btnView.Location = New System.Drawing.Point(125, 202)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(83, 30)
        Me.btnView.TabIndex = 6
        Me.btnView.Text = "&View"
        Me.btnView.UseVisualStyleBackColor = False
        'btnPrint
        Me.btnPrint.BackColor = System.Drawing.Color.White
        Me.btnPrint.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnPrint.Location = New System.Drawing.Point(34, 202)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(83, 30)
        Me.btnPrint.TabIndex = 5
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        'PersonalDirectoryListForm
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1357, 640)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelBarcodePrint)
        Me.Controls.Add(Me.panelMenu)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelFilters)
        Me.Controls.Add(Me.panelRptPrint)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelDGV)
        Me.Controls.Add(Me.panelDelete)
        Me.Controls.Add(Me.panelFooter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PersonalDirectoryListForm"
        Me.panelFilters.ResumeLayout(False)
        Me.panelFilters.PerformLayout()
        Me.panelRptPrint.ResumeLayout(False)
        Me.panelMenu.ResumeLayout(False)
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSMS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDetail.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabGroups.ResumeLayout(False)
        CType(Me.DGV_Power, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        Me.panelDGV.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFooter.ResumeLayout(False)
        Me.panelDelete.ResumeLayout(False)
        Me.panelBarcodePrint.ResumeLayout(False)
        Me.panelBarcodePrint.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
