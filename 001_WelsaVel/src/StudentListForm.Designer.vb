Partial Class StudentListForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.txtEntry = New System.Windows.Forms.TextBox()
        Me.txtBirthDay = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtBirthTo = New System.Windows.Forms.MaskedTextBox()
        Me.txtEntryFrom = New System.Windows.Forms.MaskedTextBox()
        Me.txtEntryTo = New System.Windows.Forms.MaskedTextBox()
        Me.lblAdd1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.panelFilters = New System.Windows.Forms.Panel()
        Me.txtBirthFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.btnFilterCancel = New System.Windows.Forms.Button()
        Me.btnFilterOk = New System.Windows.Forms.Button()
        Me.panelDelete = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.btnDeleteNo = New System.Windows.Forms.Button()
        Me.btnDeleteYes = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.txtPrint = New System.Windows.Forms.TextBox()
        Me.panelRptPrint = New System.Windows.Forms.Panel()
        Me.btnRptCancel = New System.Windows.Forms.Button()
        Me.btnRptView = New System.Windows.Forms.Button()
        Me.btnRptEmail = New System.Windows.Forms.Button()
        Me.btnRptExcel = New System.Windows.Forms.Button()
        Me.btnRptPrint = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbLabelFormat = New System.Windows.Forms.ComboBox()
        Me.txtLabelRemark = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.panelMenu = New System.Windows.Forms.Panel()
        Me.btnRptLabel = New System.Windows.Forms.Button()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.btnRptBirthday = New System.Windows.Forms.Button()
        Me.btnRptTelephoneBook = New System.Windows.Forms.Button()
        Me.btnRptAddressBook = New System.Windows.Forms.Button()
        Me.btnLabelView = New System.Windows.Forms.Button()
        Me.btnLabelCancel = New System.Windows.Forms.Button()
        Me.panelLabel = New System.Windows.Forms.Panel()
        Me.btnLabelPrint = New System.Windows.Forms.Button()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtLabelNo = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbEmail = New System.Windows.Forms.PictureBox()
        Me.pbSMS = New System.Windows.Forms.PictureBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.lblHedEmail = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.lblDOB = New System.Windows.Forms.Label()
        Me.lblLast3 = New System.Windows.Forms.Label()
        Me.lblLast2 = New System.Windows.Forms.Label()
        Me.lblLast1 = New System.Windows.Forms.Label()
        Me.lblDateAdd = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblMMobile = New System.Windows.Forms.Label()
        Me.lblFMobile = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tabDetail = New System.Windows.Forms.TabPage()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.lblHedDesc = New System.Windows.Forms.Label()
        Me.lblHedPhone = New System.Windows.Forms.Label()
        Me.lblHedMarStat = New System.Windows.Forms.Label()
        Me.lblCateg = New System.Windows.Forms.Label()
        Me.lblHedDOB = New System.Windows.Forms.Label()
        Me.lblRelegion = New System.Windows.Forms.Label()
        Me.lblLocalAdd = New System.Windows.Forms.Label()
        Me.lblHedCountry = New System.Windows.Forms.Label()
        Me.lblAdd2 = New System.Windows.Forms.Label()
        Me.lblLocalAddress = New System.Windows.Forms.Label()
        Me.lblHedStatus = New System.Windows.Forms.Label()
        Me.lblHedDateAdd = New System.Windows.Forms.Label()
        Me.lblHedAdd2 = New System.Windows.Forms.Label()
        Me.lblHedAdd1 = New System.Windows.Forms.Label()
        Me.lblHedAnnDate = New System.Windows.Forms.Label()
        Me.lblMobile = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.lblFName = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelDGV = New System.Windows.Forms.Panel()
        Me.btnSubjectList = New System.Windows.Forms.Button()
        Me.panelFilters.SuspendLayout()
        Me.panelDelete.SuspendLayout()
        Me.panelRptPrint.SuspendLayout()
        Me.panelMenu.SuspendLayout()
        Me.panelLabel.SuspendLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSMS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDetail.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelDGV.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(8, 40)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(153, 23)
        Me.Label41.TabIndex = 29
        Me.Label41.Text = "Status      :"
        '
        'txtStatus
        '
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
        '
        'txtEntry
        '
        Me.txtEntry.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtEntry.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntry.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntry.ForeColor = System.Drawing.Color.Blue
        Me.txtEntry.Location = New System.Drawing.Point(167, 117)
        Me.txtEntry.Name = "txtEntry"
        Me.txtEntry.ReadOnly = True
        Me.txtEntry.Size = New System.Drawing.Size(114, 22)
        Me.txtEntry.TabIndex = 11
        Me.txtEntry.Text = "ALL"
        '
        'txtBirthDay
        '
        Me.txtBirthDay.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtBirthDay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBirthDay.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthDay.ForeColor = System.Drawing.Color.Blue
        Me.txtBirthDay.Location = New System.Drawing.Point(167, 78)
        Me.txtBirthDay.Name = "txtBirthDay"
        Me.txtBirthDay.ReadOnly = True
        Me.txtBirthDay.Size = New System.Drawing.Size(50, 22)
        Me.txtBirthDay.TabIndex = 4
        Me.txtBirthDay.Text = "NO"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 117)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(153, 23)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "Entry Date  :"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 78)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(153, 23)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Birth Day   :"
        '
        'txtBirthTo
        '
        Me.txtBirthTo.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtBirthTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBirthTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthTo.ForeColor = System.Drawing.Color.Blue
        Me.txtBirthTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtBirthTo.Location = New System.Drawing.Point(381, 78)
        Me.txtBirthTo.Mask = "00-00"
        Me.txtBirthTo.Name = "txtBirthTo"
        Me.txtBirthTo.Size = New System.Drawing.Size(80, 22)
        Me.txtBirthTo.TabIndex = 6
        '
        'txtEntryFrom
        '
        Me.txtEntryFrom.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtEntryFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtEntryFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtEntryFrom.Location = New System.Drawing.Point(287, 117)
        Me.txtEntryFrom.Mask = "00-00-0000"
        Me.txtEntryFrom.Name = "txtEntryFrom"
        Me.txtEntryFrom.Size = New System.Drawing.Size(114, 22)
        Me.txtEntryFrom.TabIndex = 12
        '
        'txtEntryTo
        '
        Me.txtEntryTo.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtEntryTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryTo.ForeColor = System.Drawing.Color.Blue
        Me.txtEntryTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtEntryTo.Location = New System.Drawing.Point(407, 117)
        Me.txtEntryTo.Mask = "00-00-0000"
        Me.txtEntryTo.Name = "txtEntryTo"
        Me.txtEntryTo.Size = New System.Drawing.Size(114, 22)
        Me.txtEntryTo.TabIndex = 13
        '
        'lblAdd1
        '
        Me.lblAdd1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd1.ForeColor = System.Drawing.Color.Blue
        Me.lblAdd1.Location = New System.Drawing.Point(181, 3)
        Me.lblAdd1.Name = "lblAdd1"
        Me.lblAdd1.Size = New System.Drawing.Size(296, 25)
        Me.lblAdd1.TabIndex = 0
        Me.lblAdd1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(342, 78)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 23)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "To:"
        '
        'panelFilters
        '
        Me.panelFilters.BackColor = System.Drawing.Color.BurlyWood
        Me.panelFilters.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFilters.Controls.Add(Me.Label41)
        Me.panelFilters.Controls.Add(Me.txtStatus)
        Me.panelFilters.Controls.Add(Me.txtEntry)
        Me.panelFilters.Controls.Add(Me.txtBirthDay)
        Me.panelFilters.Controls.Add(Me.Label14)
        Me.panelFilters.Controls.Add(Me.Label9)
        Me.panelFilters.Controls.Add(Me.txtBirthTo)
        Me.panelFilters.Controls.Add(Me.Label10)
        Me.panelFilters.Controls.Add(Me.txtEntryFrom)
        Me.panelFilters.Controls.Add(Me.txtEntryTo)
        Me.panelFilters.Controls.Add(Me.txtBirthFrom)
        Me.panelFilters.Controls.Add(Me.Label39)
        Me.panelFilters.Controls.Add(Me.btnFilterCancel)
        Me.panelFilters.Controls.Add(Me.btnFilterOk)
        Me.panelFilters.Location = New System.Drawing.Point(252, 40)
        Me.panelFilters.Name = "panelFilters"
        Me.panelFilters.Size = New System.Drawing.Size(535, 214)
        Me.panelFilters.TabIndex = 107
        '
        'txtBirthFrom
        '
        Me.txtBirthFrom.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtBirthFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBirthFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtBirthFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtBirthFrom.Location = New System.Drawing.Point(256, 78)
        Me.txtBirthFrom.Mask = "00-00"
        Me.txtBirthFrom.Name = "txtBirthFrom"
        Me.txtBirthFrom.Size = New System.Drawing.Size(80, 22)
        Me.txtBirthFrom.TabIndex = 5
        '
        'Label39
        '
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
        '
        'btnFilterCancel
        '
        Me.btnFilterCancel.BackColor = System.Drawing.Color.White
        Me.btnFilterCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilterCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnFilterCancel.Location = New System.Drawing.Point(290, 161)
        Me.btnFilterCancel.Name = "btnFilterCancel"
        Me.btnFilterCancel.Size = New System.Drawing.Size(110, 33)
        Me.btnFilterCancel.TabIndex = 17
        Me.btnFilterCancel.Text = "&Cancel"
        Me.btnFilterCancel.UseVisualStyleBackColor = False
        '
        'btnFilterOk
        '
        Me.btnFilterOk.BackColor = System.Drawing.Color.White
        Me.btnFilterOk.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilterOk.ForeColor = System.Drawing.Color.Blue
        Me.btnFilterOk.Location = New System.Drawing.Point(130, 161)
        Me.btnFilterOk.Name = "btnFilterOk"
        Me.btnFilterOk.Size = New System.Drawing.Size(110, 33)
        Me.btnFilterOk.TabIndex = 16
        Me.btnFilterOk.Text = "&Filter"
        Me.btnFilterOk.UseVisualStyleBackColor = False
        '
        'panelDelete
        '
        Me.panelDelete.BackColor = System.Drawing.Color.Red
        Me.panelDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDelete.Controls.Add(Me.Label5)
        Me.panelDelete.Controls.Add(Me.Label3)
        Me.panelDelete.Controls.Add(Me.Label2)
        Me.panelDelete.Controls.Add(Me.Label1)
        Me.panelDelete.Controls.Add(Me.Label57)
        Me.panelDelete.Controls.Add(Me.btnDeleteNo)
        Me.panelDelete.Controls.Add(Me.btnDeleteYes)
        Me.panelDelete.Location = New System.Drawing.Point(879, 131)
        Me.panelDelete.Name = "panelDelete"
        Me.panelDelete.Size = New System.Drawing.Size(256, 267)
        Me.panelDelete.TabIndex = 106
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(28, 147)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(198, 27)
        Me.Label5.TabIndex = 44
        Me.Label5.Text = "Are You Sure ?"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(28, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(198, 27)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "Delete Customer"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(28, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(198, 27)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "You Are Going to"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(28, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(198, 27)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Be Carefull"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label57
        '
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
        '
        'btnDeleteNo
        '
        Me.btnDeleteNo.BackColor = System.Drawing.Color.White
        Me.btnDeleteNo.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteNo.ForeColor = System.Drawing.Color.Blue
        Me.btnDeleteNo.Location = New System.Drawing.Point(135, 191)
        Me.btnDeleteNo.Name = "btnDeleteNo"
        Me.btnDeleteNo.Size = New System.Drawing.Size(89, 38)
        Me.btnDeleteNo.TabIndex = 8
        Me.btnDeleteNo.Text = "No"
        Me.btnDeleteNo.UseVisualStyleBackColor = False
        '
        'btnDeleteYes
        '
        Me.btnDeleteYes.BackColor = System.Drawing.Color.White
        Me.btnDeleteYes.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteYes.ForeColor = System.Drawing.Color.Blue
        Me.btnDeleteYes.Location = New System.Drawing.Point(30, 191)
        Me.btnDeleteYes.Name = "btnDeleteYes"
        Me.btnDeleteYes.Size = New System.Drawing.Size(89, 38)
        Me.btnDeleteYes.TabIndex = 7
        Me.btnDeleteYes.Text = "Yes"
        Me.btnDeleteYes.UseVisualStyleBackColor = False
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(810, 171)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(256, 119)
        Me.panelShadow.TabIndex = 105
        '
        'txtPrint
        '
        Me.txtPrint.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtPrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrint.ForeColor = System.Drawing.Color.Blue
        Me.txtPrint.Location = New System.Drawing.Point(163, 40)
        Me.txtPrint.Name = "txtPrint"
        Me.txtPrint.ReadOnly = True
        Me.txtPrint.Size = New System.Drawing.Size(113, 22)
        Me.txtPrint.TabIndex = 0
        Me.txtPrint.Text = "SELECTED"
        '
        'panelRptPrint
        '
        Me.panelRptPrint.BackColor = System.Drawing.Color.LightCyan
        Me.panelRptPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRptPrint.Controls.Add(Me.btnRptCancel)
        Me.panelRptPrint.Controls.Add(Me.btnRptView)
        Me.panelRptPrint.Controls.Add(Me.btnRptEmail)
        Me.panelRptPrint.Controls.Add(Me.btnRptExcel)
        Me.panelRptPrint.Controls.Add(Me.btnRptPrint)
        Me.panelRptPrint.Controls.Add(Me.Label17)
        Me.panelRptPrint.Location = New System.Drawing.Point(123, 253)
        Me.panelRptPrint.Name = "panelRptPrint"
        Me.panelRptPrint.Size = New System.Drawing.Size(475, 117)
        Me.panelRptPrint.TabIndex = 110
        '
        'btnRptCancel
        '
        Me.btnRptCancel.BackColor = System.Drawing.Color.White
        Me.btnRptCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnRptCancel.Location = New System.Drawing.Point(370, 57)
        Me.btnRptCancel.Name = "btnRptCancel"
        Me.btnRptCancel.Size = New System.Drawing.Size(84, 33)
        Me.btnRptCancel.TabIndex = 4
        Me.btnRptCancel.Text = "&Cancel"
        Me.btnRptCancel.UseVisualStyleBackColor = False
        '
        'btnRptView
        '
        Me.btnRptView.BackColor = System.Drawing.Color.White
        Me.btnRptView.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptView.ForeColor = System.Drawing.Color.Blue
        Me.btnRptView.Location = New System.Drawing.Point(18, 57)
        Me.btnRptView.Name = "btnRptView"
        Me.btnRptView.Size = New System.Drawing.Size(84, 33)
        Me.btnRptView.TabIndex = 0
        Me.btnRptView.Text = "&View"
        Me.btnRptView.UseVisualStyleBackColor = False
        '
        'btnRptEmail
        '
        Me.btnRptEmail.BackColor = System.Drawing.Color.White
        Me.btnRptEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptEmail.ForeColor = System.Drawing.Color.Blue
        Me.btnRptEmail.Location = New System.Drawing.Point(282, 58)
        Me.btnRptEmail.Name = "btnRptEmail"
        Me.btnRptEmail.Size = New System.Drawing.Size(84, 33)
        Me.btnRptEmail.TabIndex = 3
        Me.btnRptEmail.Text = "e-&Mail"
        Me.btnRptEmail.UseVisualStyleBackColor = False
        '
        'btnRptExcel
        '
        Me.btnRptExcel.BackColor = System.Drawing.Color.White
        Me.btnRptExcel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptExcel.ForeColor = System.Drawing.Color.Blue
        Me.btnRptExcel.Location = New System.Drawing.Point(194, 57)
        Me.btnRptExcel.Name = "btnRptExcel"
        Me.btnRptExcel.Size = New System.Drawing.Size(84, 33)
        Me.btnRptExcel.TabIndex = 2
        Me.btnRptExcel.Text = "&Excel"
        Me.btnRptExcel.UseVisualStyleBackColor = False
        '
        'btnRptPrint
        '
        Me.btnRptPrint.BackColor = System.Drawing.Color.White
        Me.btnRptPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnRptPrint.Location = New System.Drawing.Point(106, 57)
        Me.btnRptPrint.Name = "btnRptPrint"
        Me.btnRptPrint.Size = New System.Drawing.Size(84, 33)
        Me.btnRptPrint.TabIndex = 1
        Me.btnRptPrint.Text = "&Print"
        Me.btnRptPrint.UseVisualStyleBackColor = False
        '
        'Label17
        '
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
        '
        'cmbLabelFormat
        '
        Me.cmbLabelFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLabelFormat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbLabelFormat.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLabelFormat.FormattingEnabled = True
        Me.cmbLabelFormat.Location = New System.Drawing.Point(163, 67)
        Me.cmbLabelFormat.Name = "cmbLabelFormat"
        Me.cmbLabelFormat.Size = New System.Drawing.Size(242, 30)
        Me.cmbLabelFormat.TabIndex = 1
        '
        'txtLabelRemark
        '
        Me.txtLabelRemark.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtLabelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelRemark.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelRemark.Location = New System.Drawing.Point(163, 133)
        Me.txtLabelRemark.Name = "txtLabelRemark"
        Me.txtLabelRemark.Size = New System.Drawing.Size(295, 22)
        Me.txtLabelRemark.TabIndex = 3
        '
        'Label52
        '
        Me.Label52.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(8, 40)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(153, 23)
        Me.Label52.TabIndex = 21
        Me.Label52.Text = "PRINT       :"
        '
        'panelMenu
        '
        Me.panelMenu.BackColor = System.Drawing.Color.GhostWhite
        Me.panelMenu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMenu.Controls.Add(Me.btnRptLabel)
        Me.panelMenu.Controls.Add(Me.Label64)
        Me.panelMenu.Controls.Add(Me.btnSubjectList)
        Me.panelMenu.Controls.Add(Me.btnRptBirthday)
        Me.panelMenu.Controls.Add(Me.btnRptTelephoneBook)
        Me.panelMenu.Controls.Add(Me.btnRptAddressBook)
        Me.panelMenu.Location = New System.Drawing.Point(329, 133)
        Me.panelMenu.Name = "panelMenu"
        Me.panelMenu.Size = New System.Drawing.Size(305, 263)
        Me.panelMenu.TabIndex = 108
        '
        'btnRptLabel
        '
        Me.btnRptLabel.BackColor = System.Drawing.Color.White
        Me.btnRptLabel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptLabel.ForeColor = System.Drawing.Color.Blue
        Me.btnRptLabel.Location = New System.Drawing.Point(27, 248)
        Me.btnRptLabel.Name = "btnRptLabel"
        Me.btnRptLabel.Size = New System.Drawing.Size(249, 43)
        Me.btnRptLabel.TabIndex = 4
        Me.btnRptLabel.Text = "Label / Envelope"
        Me.btnRptLabel.UseVisualStyleBackColor = False
        Me.btnRptLabel.Visible = False
        '
        'Label64
        '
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
        '
        'btnRptBirthday
        '
        Me.btnRptBirthday.BackColor = System.Drawing.Color.White
        Me.btnRptBirthday.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptBirthday.ForeColor = System.Drawing.Color.Blue
        Me.btnRptBirthday.Location = New System.Drawing.Point(27, 149)
        Me.btnRptBirthday.Name = "btnRptBirthday"
        Me.btnRptBirthday.Size = New System.Drawing.Size(249, 43)
        Me.btnRptBirthday.TabIndex = 2
        Me.btnRptBirthday.Text = "List with Birthday"
        Me.btnRptBirthday.UseVisualStyleBackColor = False
        '
        'btnRptTelephoneBook
        '
        Me.btnRptTelephoneBook.BackColor = System.Drawing.Color.White
        Me.btnRptTelephoneBook.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptTelephoneBook.ForeColor = System.Drawing.Color.Blue
        Me.btnRptTelephoneBook.Location = New System.Drawing.Point(27, 55)
        Me.btnRptTelephoneBook.Name = "btnRptTelephoneBook"
        Me.btnRptTelephoneBook.Size = New System.Drawing.Size(249, 43)
        Me.btnRptTelephoneBook.TabIndex = 0
        Me.btnRptTelephoneBook.Text = "Telephone Book"
        Me.btnRptTelephoneBook.UseVisualStyleBackColor = False
        '
        'btnRptAddressBook
        '
        Me.btnRptAddressBook.BackColor = System.Drawing.Color.White
        Me.btnRptAddressBook.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRptAddressBook.ForeColor = System.Drawing.Color.Blue
        Me.btnRptAddressBook.Location = New System.Drawing.Point(27, 102)
        Me.btnRptAddressBook.Name = "btnRptAddressBook"
        Me.btnRptAddressBook.Size = New System.Drawing.Size(249, 43)
        Me.btnRptAddressBook.TabIndex = 1
        Me.btnRptAddressBook.Text = "Address Book"
        Me.btnRptAddressBook.UseVisualStyleBackColor = False
        '
        'btnLabelView
        '
        Me.btnLabelView.BackColor = System.Drawing.Color.White
        Me.btnLabelView.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLabelView.ForeColor = System.Drawing.Color.Blue
        Me.btnLabelView.Location = New System.Drawing.Point(54, 164)
        Me.btnLabelView.Name = "btnLabelView"
        Me.btnLabelView.Size = New System.Drawing.Size(110, 33)
        Me.btnLabelView.TabIndex = 4
        Me.btnLabelView.Text = "Pre&View"
        Me.btnLabelView.UseVisualStyleBackColor = False
        '
        'btnLabelCancel
        '
        Me.btnLabelCancel.BackColor = System.Drawing.Color.White
        Me.btnLabelCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLabelCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnLabelCancel.Location = New System.Drawing.Point(308, 164)
        Me.btnLabelCancel.Name = "btnLabelCancel"
        Me.btnLabelCancel.Size = New System.Drawing.Size(110, 33)
        Me.btnLabelCancel.TabIndex = 6
        Me.btnLabelCancel.Text = "&Cancel"
        Me.btnLabelCancel.UseVisualStyleBackColor = False
        '
        'panelLabel
        '
        Me.panelLabel.BackColor = System.Drawing.Color.LemonChiffon
        Me.panelLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLabel.Controls.Add(Me.Label52)
        Me.panelLabel.Controls.Add(Me.txtPrint)
        Me.panelLabel.Controls.Add(Me.cmbLabelFormat)
        Me.panelLabel.Controls.Add(Me.txtLabelRemark)
        Me.panelLabel.Controls.Add(Me.btnLabelCancel)
        Me.panelLabel.Controls.Add(Me.btnLabelView)
        Me.panelLabel.Controls.Add(Me.btnLabelPrint)
        Me.panelLabel.Controls.Add(Me.Label54)
        Me.panelLabel.Controls.Add(Me.Label16)
        Me.panelLabel.Controls.Add(Me.txtLabelNo)
        Me.panelLabel.Controls.Add(Me.Label60)
        Me.panelLabel.Controls.Add(Me.Label61)
        Me.panelLabel.Location = New System.Drawing.Point(87, 223)
        Me.panelLabel.Name = "panelLabel"
        Me.panelLabel.Size = New System.Drawing.Size(475, 213)
        Me.panelLabel.TabIndex = 109
        '
        'btnLabelPrint
        '
        Me.btnLabelPrint.BackColor = System.Drawing.Color.White
        Me.btnLabelPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLabelPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnLabelPrint.Location = New System.Drawing.Point(181, 164)
        Me.btnLabelPrint.Name = "btnLabelPrint"
        Me.btnLabelPrint.Size = New System.Drawing.Size(110, 33)
        Me.btnLabelPrint.TabIndex = 5
        Me.btnLabelPrint.Text = "&Print"
        Me.btnLabelPrint.UseVisualStyleBackColor = False
        '
        'Label54
        '
        Me.Label54.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(8, 133)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(153, 23)
        Me.Label54.TabIndex = 19
        Me.Label54.Text = "Remark      :"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(8, 102)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(153, 23)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "Label No.   :"
        '
        'txtLabelNo
        '
        Me.txtLabelNo.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtLabelNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelNo.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelNo.Location = New System.Drawing.Point(163, 102)
        Me.txtLabelNo.Name = "txtLabelNo"
        Me.txtLabelNo.Size = New System.Drawing.Size(113, 22)
        Me.txtLabelNo.TabIndex = 2
        Me.txtLabelNo.Text = "1"
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(8, 71)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(153, 23)
        Me.Label60.TabIndex = 5
        Me.Label60.Text = "Format Name :"
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label61.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.White
        Me.Label61.Location = New System.Drawing.Point(0, -1)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(474, 32)
        Me.Label61.TabIndex = 4
        Me.Label61.Text = "LABEL SETTING"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.Red
        Me.lblCount.Location = New System.Drawing.Point(919, 162)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(72, 27)
        Me.lblCount.TabIndex = 56
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbPrint
        '
        Me.pbPrint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPrint.Image = My.Resources.Resources.print_icon
        Me.pbPrint.Location = New System.Drawing.Point(983, 0)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(36, 23)
        Me.pbPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPrint.TabIndex = 56
        Me.pbPrint.TabStop = False
        '
        'pbEmail
        '
        Me.pbEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbEmail.Image = My.Resources.Resources.email4627
        Me.pbEmail.Location = New System.Drawing.Point(878, 0)
        Me.pbEmail.Name = "pbEmail"
        Me.pbEmail.Size = New System.Drawing.Size(52, 23)
        Me.pbEmail.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbEmail.TabIndex = 54
        Me.pbEmail.TabStop = False
        '
        'pbSMS
        '
        Me.pbSMS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbSMS.Image = My.Resources.Resources.SendSMS
        Me.pbSMS.Location = New System.Drawing.Point(939, 0)
        Me.pbSMS.Name = "pbSMS"
        Me.pbSMS.Size = New System.Drawing.Size(38, 23)
        Me.pbSMS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbSMS.TabIndex = 53
        Me.pbSMS.TabStop = False
        '
        'lblEmail
        '
        Me.lblEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.ForeColor = System.Drawing.Color.Blue
        Me.lblEmail.Location = New System.Drawing.Point(184, 138)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(296, 25)
        Me.lblEmail.TabIndex = 55
        Me.lblEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedEmail
        '
        Me.lblHedEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedEmail.Location = New System.Drawing.Point(6, 138)
        Me.lblHedEmail.Name = "lblHedEmail"
        Me.lblHedEmail.Size = New System.Drawing.Size(175, 25)
        Me.lblHedEmail.TabIndex = 54
        Me.lblHedEmail.Text = "E-Mail        :"
        Me.lblHedEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(324, 1)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(331, 19)
        Me.lblSearch.TabIndex = 31
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDOB
        '
        Me.lblDOB.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDOB.ForeColor = System.Drawing.Color.Blue
        Me.lblDOB.Location = New System.Drawing.Point(658, 3)
        Me.lblDOB.Name = "lblDOB"
        Me.lblDOB.Size = New System.Drawing.Size(225, 25)
        Me.lblDOB.TabIndex = 53
        Me.lblDOB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLast3
        '
        Me.lblLast3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLast3.ForeColor = System.Drawing.Color.Blue
        Me.lblLast3.Location = New System.Drawing.Point(658, 165)
        Me.lblLast3.Name = "lblLast3"
        Me.lblLast3.Size = New System.Drawing.Size(252, 25)
        Me.lblLast3.TabIndex = 52
        Me.lblLast3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLast2
        '
        Me.lblLast2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLast2.ForeColor = System.Drawing.Color.Blue
        Me.lblLast2.Location = New System.Drawing.Point(658, 138)
        Me.lblLast2.Name = "lblLast2"
        Me.lblLast2.Size = New System.Drawing.Size(252, 25)
        Me.lblLast2.TabIndex = 52
        Me.lblLast2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLast1
        '
        Me.lblLast1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLast1.ForeColor = System.Drawing.Color.Blue
        Me.lblLast1.Location = New System.Drawing.Point(658, 111)
        Me.lblLast1.Name = "lblLast1"
        Me.lblLast1.Size = New System.Drawing.Size(252, 25)
        Me.lblLast1.TabIndex = 52
        Me.lblLast1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDateAdd
        '
        Me.lblDateAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateAdd.ForeColor = System.Drawing.Color.Blue
        Me.lblDateAdd.Location = New System.Drawing.Point(658, 31)
        Me.lblDateAdd.Name = "lblDateAdd"
        Me.lblDateAdd.Size = New System.Drawing.Size(225, 25)
        Me.lblDateAdd.TabIndex = 51
        Me.lblDateAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Blue
        Me.lblStatus.Location = New System.Drawing.Point(181, 165)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(296, 25)
        Me.lblStatus.TabIndex = 50
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMMobile
        '
        Me.lblMMobile.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMMobile.ForeColor = System.Drawing.Color.Blue
        Me.lblMMobile.Location = New System.Drawing.Point(658, 84)
        Me.lblMMobile.Name = "lblMMobile"
        Me.lblMMobile.Size = New System.Drawing.Size(225, 25)
        Me.lblMMobile.TabIndex = 49
        Me.lblMMobile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFMobile
        '
        Me.lblFMobile.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFMobile.ForeColor = System.Drawing.Color.Blue
        Me.lblFMobile.Location = New System.Drawing.Point(658, 57)
        Me.lblFMobile.Name = "lblFMobile"
        Me.lblFMobile.Size = New System.Drawing.Size(225, 25)
        Me.lblFMobile.TabIndex = 48
        Me.lblFMobile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(483, 165)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(175, 25)
        Me.Label20.TabIndex = 46
        Me.Label20.Text = "3 Last Course :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(483, 138)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(175, 25)
        Me.Label18.TabIndex = 46
        Me.Label18.Text = "2 Last Course :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabDetail
        '
        Me.tabDetail.Controls.Add(Me.Image1)
        Me.tabDetail.Controls.Add(Me.lblCount)
        Me.tabDetail.Controls.Add(Me.lblEmail)
        Me.tabDetail.Controls.Add(Me.lblHedEmail)
        Me.tabDetail.Controls.Add(Me.lblDOB)
        Me.tabDetail.Controls.Add(Me.lblLast3)
        Me.tabDetail.Controls.Add(Me.lblLast2)
        Me.tabDetail.Controls.Add(Me.lblLast1)
        Me.tabDetail.Controls.Add(Me.lblStatus)
        Me.tabDetail.Controls.Add(Me.lblFMobile)
        Me.tabDetail.Controls.Add(Me.Label20)
        Me.tabDetail.Controls.Add(Me.Label18)
        Me.tabDetail.Controls.Add(Me.lblHedDesc)
        Me.tabDetail.Controls.Add(Me.lblHedPhone)
        Me.tabDetail.Controls.Add(Me.lblHedMarStat)
        Me.tabDetail.Controls.Add(Me.lblCateg)
        Me.tabDetail.Controls.Add(Me.lblHedDOB)
        Me.tabDetail.Controls.Add(Me.lblRelegion)
        Me.tabDetail.Controls.Add(Me.lblLocalAdd)
        Me.tabDetail.Controls.Add(Me.lblHedCountry)
        Me.tabDetail.Controls.Add(Me.lblAdd2)
        Me.tabDetail.Controls.Add(Me.lblLocalAddress)
        Me.tabDetail.Controls.Add(Me.lblAdd1)
        Me.tabDetail.Controls.Add(Me.lblHedStatus)
        Me.tabDetail.Controls.Add(Me.lblHedDateAdd)
        Me.tabDetail.Controls.Add(Me.lblHedAdd2)
        Me.tabDetail.Controls.Add(Me.lblHedAdd1)
        Me.tabDetail.Controls.Add(Me.lblDateAdd)
        Me.tabDetail.Controls.Add(Me.lblHedAnnDate)
        Me.tabDetail.Controls.Add(Me.lblMMobile)
        Me.tabDetail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabDetail.Location = New System.Drawing.Point(4, 27)
        Me.tabDetail.Name = "tabDetail"
        Me.tabDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDetail.Size = New System.Drawing.Size(994, 195)
        Me.tabDetail.TabIndex = 0
        Me.tabDetail.Text = "DETAIL"
        Me.tabDetail.UseVisualStyleBackColor = True
        '
        'Image1
        '
        Me.Image1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Image1.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.Image1.Location = New System.Drawing.Point(889, 3)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(102, 129)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Image1.TabIndex = 57
        Me.Image1.TabStop = False
        '
        'lblHedDesc
        '
        Me.lblHedDesc.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedDesc.Location = New System.Drawing.Point(483, 111)
        Me.lblHedDesc.Name = "lblHedDesc"
        Me.lblHedDesc.Size = New System.Drawing.Size(175, 25)
        Me.lblHedDesc.TabIndex = 46
        Me.lblHedDesc.Text = "Last Course   :"
        Me.lblHedDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedPhone
        '
        Me.lblHedPhone.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedPhone.Location = New System.Drawing.Point(6, 111)
        Me.lblHedPhone.Name = "lblHedPhone"
        Me.lblHedPhone.Size = New System.Drawing.Size(175, 25)
        Me.lblHedPhone.TabIndex = 47
        Me.lblHedPhone.Text = "Categary      :"
        Me.lblHedPhone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedMarStat
        '
        Me.lblHedMarStat.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedMarStat.Location = New System.Drawing.Point(483, 57)
        Me.lblHedMarStat.Name = "lblHedMarStat"
        Me.lblHedMarStat.Size = New System.Drawing.Size(175, 25)
        Me.lblHedMarStat.TabIndex = 40
        Me.lblHedMarStat.Text = "Father Mobile :"
        Me.lblHedMarStat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCateg
        '
        Me.lblCateg.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCateg.ForeColor = System.Drawing.Color.Blue
        Me.lblCateg.Location = New System.Drawing.Point(181, 111)
        Me.lblCateg.Name = "lblCateg"
        Me.lblCateg.Size = New System.Drawing.Size(296, 25)
        Me.lblCateg.TabIndex = 4
        Me.lblCateg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedDOB
        '
        Me.lblHedDOB.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedDOB.Location = New System.Drawing.Point(483, 3)
        Me.lblHedDOB.Name = "lblHedDOB"
        Me.lblHedDOB.Size = New System.Drawing.Size(175, 25)
        Me.lblHedDOB.TabIndex = 39
        Me.lblHedDOB.Text = "Date Of Birth :"
        Me.lblHedDOB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRelegion
        '
        Me.lblRelegion.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelegion.ForeColor = System.Drawing.Color.Blue
        Me.lblRelegion.Location = New System.Drawing.Point(181, 84)
        Me.lblRelegion.Name = "lblRelegion"
        Me.lblRelegion.Size = New System.Drawing.Size(296, 25)
        Me.lblRelegion.TabIndex = 3
        Me.lblRelegion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLocalAdd
        '
        Me.lblLocalAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocalAdd.ForeColor = System.Drawing.Color.Blue
        Me.lblLocalAdd.Location = New System.Drawing.Point(181, 57)
        Me.lblLocalAdd.Name = "lblLocalAdd"
        Me.lblLocalAdd.Size = New System.Drawing.Size(296, 25)
        Me.lblLocalAdd.TabIndex = 2
        Me.lblLocalAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedCountry
        '
        Me.lblHedCountry.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedCountry.Location = New System.Drawing.Point(6, 84)
        Me.lblHedCountry.Name = "lblHedCountry"
        Me.lblHedCountry.Size = New System.Drawing.Size(175, 25)
        Me.lblHedCountry.TabIndex = 44
        Me.lblHedCountry.Text = "Religion      :"
        Me.lblHedCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAdd2
        '
        Me.lblAdd2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd2.ForeColor = System.Drawing.Color.Blue
        Me.lblAdd2.Location = New System.Drawing.Point(181, 30)
        Me.lblAdd2.Name = "lblAdd2"
        Me.lblAdd2.Size = New System.Drawing.Size(296, 25)
        Me.lblAdd2.TabIndex = 1
        Me.lblAdd2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLocalAddress
        '
        Me.lblLocalAddress.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocalAddress.Location = New System.Drawing.Point(6, 57)
        Me.lblLocalAddress.Name = "lblLocalAddress"
        Me.lblLocalAddress.Size = New System.Drawing.Size(175, 25)
        Me.lblLocalAddress.TabIndex = 43
        Me.lblLocalAddress.Text = "Local Address :"
        Me.lblLocalAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedStatus
        '
        Me.lblHedStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedStatus.Location = New System.Drawing.Point(6, 165)
        Me.lblHedStatus.Name = "lblHedStatus"
        Me.lblHedStatus.Size = New System.Drawing.Size(175, 25)
        Me.lblHedStatus.TabIndex = 42
        Me.lblHedStatus.Text = "Status        :"
        Me.lblHedStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedDateAdd
        '
        Me.lblHedDateAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedDateAdd.Location = New System.Drawing.Point(483, 30)
        Me.lblHedDateAdd.Name = "lblHedDateAdd"
        Me.lblHedDateAdd.Size = New System.Drawing.Size(175, 25)
        Me.lblHedDateAdd.TabIndex = 41
        Me.lblHedDateAdd.Text = "Date Add.     :"
        Me.lblHedDateAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedAdd2
        '
        Me.lblHedAdd2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedAdd2.Location = New System.Drawing.Point(6, 30)
        Me.lblHedAdd2.Name = "lblHedAdd2"
        Me.lblHedAdd2.Size = New System.Drawing.Size(175, 25)
        Me.lblHedAdd2.TabIndex = 38
        Me.lblHedAdd2.Text = "              :"
        Me.lblHedAdd2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedAdd1
        '
        Me.lblHedAdd1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedAdd1.Location = New System.Drawing.Point(6, 3)
        Me.lblHedAdd1.Name = "lblHedAdd1"
        Me.lblHedAdd1.Size = New System.Drawing.Size(175, 25)
        Me.lblHedAdd1.TabIndex = 37
        Me.lblHedAdd1.Text = "Address       :"
        Me.lblHedAdd1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedAnnDate
        '
        Me.lblHedAnnDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedAnnDate.Location = New System.Drawing.Point(483, 84)
        Me.lblHedAnnDate.Name = "lblHedAnnDate"
        Me.lblHedAnnDate.Size = New System.Drawing.Size(175, 25)
        Me.lblHedAnnDate.TabIndex = 45
        Me.lblHedAnnDate.Text = "Mother Mobile :"
        Me.lblHedAnnDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMobile
        '
        Me.lblMobile.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMobile.Location = New System.Drawing.Point(804, 1)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.Size = New System.Drawing.Size(182, 22)
        Me.lblMobile.TabIndex = 5
        Me.lblMobile.Text = "MOBILE"
        Me.lblMobile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCity
        '
        Me.lblCity.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.Location = New System.Drawing.Point(638, 1)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(166, 22)
        Me.lblCity.TabIndex = 3
        Me.lblCity.Text = "CITY"
        Me.lblCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCode
        '
        Me.lblCode.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCode.Location = New System.Drawing.Point(11, 1)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(167, 22)
        Me.lblCode.TabIndex = 4
        Me.lblCode.Text = "ENROL NO."
        Me.lblCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabDetail)
        Me.TabControl1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(5, -1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1002, 226)
        Me.TabControl1.TabIndex = 5
        '
        'lblFName
        '
        Me.lblFName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFName.Location = New System.Drawing.Point(398, 1)
        Me.lblFName.Name = "lblFName"
        Me.lblFName.Size = New System.Drawing.Size(240, 22)
        Me.lblFName.TabIndex = 2
        Me.lblFName.Text = "FATHER NAME"
        Me.lblFName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblMobile)
        Me.panelHeader.Controls.Add(Me.lblCode)
        Me.panelHeader.Controls.Add(Me.lblCity)
        Me.panelHeader.Controls.Add(Me.lblFName)
        Me.panelHeader.Controls.Add(Me.lblName)
        Me.panelHeader.Location = New System.Drawing.Point(0, 30)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1000, 30)
        Me.panelHeader.TabIndex = 102
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(178, 1)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(220, 22)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "STUDENT NAME"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1028, 27)
        Me.lblTitle.TabIndex = 101
        Me.lblTitle.Text = "STUDENT LIST"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(656, 1)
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
        Me.Label4.Location = New System.Drawing.Point(87, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(241, 19)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "         Find Name :<"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.pbPrint)
        Me.panelFooter.Controls.Add(Me.pbEmail)
        Me.panelFooter.Controls.Add(Me.pbSMS)
        Me.panelFooter.Controls.Add(Me.lblSearch)
        Me.panelFooter.Controls.Add(Me.Label6)
        Me.panelFooter.Controls.Add(Me.Label4)
        Me.panelFooter.Controls.Add(Me.TabControl1)
        Me.panelFooter.Location = New System.Drawing.Point(1, 415)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1023, 225)
        Me.panelFooter.TabIndex = 104
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(15, 16)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(240, 150)
        Me.DGV.TabIndex = 0
        '
        'panelDGV
        '
        Me.panelDGV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDGV.Controls.Add(Me.DGV)
        Me.panelDGV.Location = New System.Drawing.Point(1, 83)
        Me.panelDGV.Name = "panelDGV"
        Me.panelDGV.Size = New System.Drawing.Size(1000, 211)
        Me.panelDGV.TabIndex = 103
        '
        'btnSubjectList
        '
        Me.btnSubjectList.BackColor = System.Drawing.Color.White
        Me.btnSubjectList.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSubjectList.ForeColor = System.Drawing.Color.Blue
        Me.btnSubjectList.Location = New System.Drawing.Point(27, 199)
        Me.btnSubjectList.Name = "btnSubjectList"
        Me.btnSubjectList.Size = New System.Drawing.Size(249, 43)
        Me.btnSubjectList.TabIndex = 3
        Me.btnSubjectList.Text = "List With Subject"
        Me.btnSubjectList.UseVisualStyleBackColor = False
        '
        'StudentListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1028, 651)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelMenu)
        Me.Controls.Add(Me.panelFilters)
        Me.Controls.Add(Me.panelDelete)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelRptPrint)
        Me.Controls.Add(Me.panelLabel)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelDGV)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelFooter)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StudentListForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.panelFilters.ResumeLayout(False)
        Me.panelFilters.PerformLayout()
        Me.panelDelete.ResumeLayout(False)
        Me.panelRptPrint.ResumeLayout(False)
        Me.panelMenu.ResumeLayout(False)
        Me.panelLabel.ResumeLayout(False)
        Me.panelLabel.PerformLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSMS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDetail.ResumeLayout(False)
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.panelHeader.ResumeLayout(False)
        Me.panelFooter.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelDGV.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
