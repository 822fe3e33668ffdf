Partial Class ledgeropeningbalanceform
    Inherits System.Windows.Forms.Form

    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents panelHeder As System.Windows.Forms.Panel
    Public WithEvents lblCreditHed As System.Windows.Forms.Label
    Public WithEvents lblDebitHed As System.Windows.Forms.Label
    Public WithEvents lblCityHed As System.Windows.Forms.Label
    Friend WithEvents panelSearch As System.Windows.Forms.Panel
    Public WithEvents panelCity As System.Windows.Forms.Panel
    Friend WithEvents panelDetail As System.Windows.Forms.Panel
    Public WithEvents lblCreditTotal As System.Windows.Forms.Label
    Public WithEvents lblDebitTotal As System.Windows.Forms.Label
    Public WithEvents lblDiffrence As System.Windows.Forms.Label
    Friend WithEvents panelPartyDetail As System.Windows.Forms.Panel
    Public WithEvents lblAdd1 As System.Windows.Forms.Label
    Friend WithEvents pbPdf As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents pbExcel As System.Windows.Forms.PictureBox
    Public WithEvents lblPhone As System.Windows.Forms.Label
    Public WithEvents lblContact As System.Windows.Forms.Label
    Public WithEvents lblAdd2 As System.Windows.Forms.Label
    Public WithEvents lblGroup As System.Windows.Forms.Label
    Public WithEvents panelPrint As System.Windows.Forms.Panel
    Public WithEvents txtGroupWise As System.Windows.Forms.TextBox
    Public WithEvents lblHedPrint As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Public WithEvents txtBalOnly As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTop As System.Windows.Forms.Label
    Friend WithEvents lblBott As System.Windows.Forms.Label
    Friend WithEvents panelOutStanding As System.Windows.Forms.Panel
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents panelOutHeader As System.Windows.Forms.Panel
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Friend WithEvents lblBalance As System.Windows.Forms.Label
    Friend WithEvents lblDueDate As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceAmount As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceDate As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceNo As System.Windows.Forms.Label
    Public WithEvents panelDays As System.Windows.Forms.Panel
    Public WithEvents panelInvAmt As System.Windows.Forms.Panel
    Public WithEvents panelDate As System.Windows.Forms.Panel
    Public WithEvents panelBalance As System.Windows.Forms.Panel
    Friend WithEvents panelDGV As System.Windows.Forms.Panel
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents txtInvType As System.Windows.Forms.TextBox
    Friend WithEvents txtDays As System.Windows.Forms.TextBox
    Friend WithEvents txtDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtInvAMt As System.Windows.Forms.TextBox
    Friend WithEvents txtInvNo As System.Windows.Forms.TextBox
    Friend WithEvents ODGV As System.Windows.Forms.DataGridView
    Public WithEvents panelRemark As System.Windows.Forms.Panel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.panelSelectPeriod = New System.Windows.Forms.Panel()
        Me.btnMonthly = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnLedger = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.PanelInterest = New System.Windows.Forms.Panel()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelHeder = New System.Windows.Forms.Panel()
        Me.lblCreditHed = New System.Windows.Forms.Label()
        Me.lblDebitHed = New System.Windows.Forms.Label()
        Me.lblCityHed = New System.Windows.Forms.Label()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.panelCity = New System.Windows.Forms.Panel()
        Me.panelDetail = New System.Windows.Forms.Panel()
        Me.lblCreditTotal = New System.Windows.Forms.Label()
        Me.lblDebitTotal = New System.Windows.Forms.Label()
        Me.lblDiffrence = New System.Windows.Forms.Label()
        Me.panelPartyDetail = New System.Windows.Forms.Panel()
        Me.lblAdd1 = New System.Windows.Forms.Label()
        Me.pbPdf = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbExcel = New System.Windows.Forms.PictureBox()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblContact = New System.Windows.Forms.Label()
        Me.lblAdd2 = New System.Windows.Forms.Label()
        Me.lblGroup = New System.Windows.Forms.Label()
        Me.panelPrint = New System.Windows.Forms.Panel()
        Me.txtGroupWise = New System.Windows.Forms.TextBox()
        Me.lblHedPrint = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.txtBalOnly = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTop = New System.Windows.Forms.Label()
        Me.lblBott = New System.Windows.Forms.Label()
        Me.panelOutStanding = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panelOutHeader = New System.Windows.Forms.Panel()
        Me.lblRemark = New System.Windows.Forms.Label()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.lblDueDate = New System.Windows.Forms.Label()
        Me.lblInvoiceAmount = New System.Windows.Forms.Label()
        Me.lblInvoiceDate = New System.Windows.Forms.Label()
        Me.lblInvoiceNo = New System.Windows.Forms.Label()
        Me.panelDays = New System.Windows.Forms.Panel()
        Me.panelInvAmt = New System.Windows.Forms.Panel()
        Me.panelDate = New System.Windows.Forms.Panel()
        Me.panelBalance = New System.Windows.Forms.Panel()
        Me.panelDGV = New System.Windows.Forms.Panel()
        Me.txtRemark = New System.Windows.Forms.TextBox()
        Me.txtInvType = New System.Windows.Forms.TextBox()
        Me.txtDays = New System.Windows.Forms.TextBox()
        Me.txtDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtInvAMt = New System.Windows.Forms.TextBox()
        Me.txtInvNo = New System.Windows.Forms.TextBox()
        Me.ODGV = New System.Windows.Forms.DataGridView()
        Me.panelRemark = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtOpType = New System.Windows.Forms.TextBox()
        Me.txtOpening = New System.Windows.Forms.TextBox()
        Me.lblOpeningHed = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.panelOpening = New System.Windows.Forms.Panel()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelDebit = New System.Windows.Forms.Panel()
        Me.panelCredit = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblNameHed = New System.Windows.Forms.Label()
        Me.btnOQuit = New System.Windows.Forms.Button()
        Me.btnOclear = New System.Windows.Forms.Button()
        Me.btnOmodify = New System.Windows.Forms.Button()
        Me.btnOSave = New System.Windows.Forms.Button()
        Me.txtBalType = New System.Windows.Forms.TextBox()
        Me.txtBalance = New System.Windows.Forms.TextBox()
        Me.lblPending = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.LblInterest = New System.Windows.Forms.Label()
        Me.TxtInterest = New System.Windows.Forms.TextBox()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPdf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ODGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSelectPeriod.SuspendLayout()
        Me.PanelInterest.SuspendLayout()
        Me.panelHeder.SuspendLayout()
        Me.panelSearch.SuspendLayout()
        Me.panelCity.SuspendLayout()
        Me.panelDetail.SuspendLayout()
        Me.panelPartyDetail.SuspendLayout()
        Me.panelPrint.SuspendLayout()
        Me.panelOutStanding.SuspendLayout()
        Me.panelOutHeader.SuspendLayout()
        Me.panelDays.SuspendLayout()
        Me.panelInvAmt.SuspendLayout()
        Me.panelDate.SuspendLayout()
        Me.panelBalance.SuspendLayout()
        Me.panelDGV.SuspendLayout()
        Me.panelRemark.SuspendLayout()
        Me.panelOpening.SuspendLayout()
        Me.panelShadow.SuspendLayout()
        Me.panelDebit.SuspendLayout()
        Me.panelCredit.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(110, 20)
        Me.lblTitle.Text = "Ledger Opening Balance"
        '
        'lblNameHed
        '
        Me.lblNameHed.Location = New System.Drawing.Point(126, 8)
        Me.lblNameHed.Name = "lblNameHed"
        Me.lblNameHed.Size = New System.Drawing.Size(110, 20)
        Me.lblNameHed.Text = "Ledger Name"
        '
        'panelCity
        '
        Me.panelCity.Location = New System.Drawing.Point(244, 8)
        Me.panelCity.Name = "panelCity"
        Me.panelCity.Size = New System.Drawing.Size(2, 22)
        '
        'lblCityHed
        '
        Me.lblCityHed.Location = New System.Drawing.Point(254, 8)
        Me.lblCityHed.Name = "lblCityHed"
        Me.lblCityHed.Size = New System.Drawing.Size(110, 20)
        Me.lblCityHed.Text = "City"
        '
        'panelDebit
        '
        Me.panelDebit.Location = New System.Drawing.Point(372, 8)
        Me.panelDebit.Name = "panelDebit"
        Me.panelDebit.Size = New System.Drawing.Size(2, 22)
        '
        'lblDebitHed
        '
        Me.lblDebitHed.Location = New System.Drawing.Point(382, 8)
        Me.lblDebitHed.Name = "lblDebitHed"
        Me.lblDebitHed.Size = New System.Drawing.Size(110, 20)
        Me.lblDebitHed.Text = "Debit"
        '
        'panelCredit
        '
        Me.panelCredit.Location = New System.Drawing.Point(500, 8)
        Me.panelCredit.Name = "panelCredit"
        Me.panelCredit.Size = New System.Drawing.Size(2, 22)
        '
        'lblCreditHed
        '
        Me.lblCreditHed.Location = New System.Drawing.Point(510, 8)
        Me.lblCreditHed.Name = "lblCreditHed"
        Me.lblCreditHed.Size = New System.Drawing.Size(110, 20)
        Me.lblCreditHed.Text = "Credit"
        '
        'lblOpeningHed
        '
        Me.lblOpeningHed.Location = New System.Drawing.Point(628, 8)
        Me.lblOpeningHed.Name = "lblOpeningHed"
        Me.lblOpeningHed.Size = New System.Drawing.Size(110, 20)
        Me.lblOpeningHed.Text = "Opening"
        '
        'lblGroup
        '
        Me.lblGroup.Location = New System.Drawing.Point(8, 8)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(110, 20)
        Me.lblGroup.Text = "lblGroup"
        '
        'lblAdd1
        '
        Me.lblAdd1.Location = New System.Drawing.Point(126, 8)
        Me.lblAdd1.Name = "lblAdd1"
        Me.lblAdd1.Size = New System.Drawing.Size(110, 20)
        Me.lblAdd1.Text = "lblAdd1"
        '
        'lblAdd2
        '
        Me.lblAdd2.Location = New System.Drawing.Point(244, 8)
        Me.lblAdd2.Name = "lblAdd2"
        Me.lblAdd2.Size = New System.Drawing.Size(110, 20)
        Me.lblAdd2.Text = "lblAdd2"
        '
        'lblPhone
        '
        Me.lblPhone.Location = New System.Drawing.Point(362, 8)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(110, 20)
        Me.lblPhone.Text = "lblPhone"
        '
        'lblContact
        '
        Me.lblContact.Location = New System.Drawing.Point(480, 8)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(110, 20)
        Me.lblContact.Text = "lblContact"
        '
        'lblPending
        '
        Me.lblPending.Location = New System.Drawing.Point(598, 8)
        Me.lblPending.Name = "lblPending"
        Me.lblPending.Size = New System.Drawing.Size(110, 20)
        Me.lblPending.Text = ""
        '
        'pbPdf
        '
        Me.pbPdf.Location = New System.Drawing.Point(716, 8)
        Me.pbPdf.Name = "pbPdf"
        Me.pbPdf.Size = New System.Drawing.Size(28, 28)
        Me.pbPdf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPdf.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Location = New System.Drawing.Point(752, 8)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(28, 28)
        Me.pbPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPrint.TabStop = False
        '
        'pbExcel
        '
        Me.pbExcel.Location = New System.Drawing.Point(788, 8)
        Me.pbExcel.Name = "pbExcel"
        Me.pbExcel.Size = New System.Drawing.Size(28, 28)
        Me.pbExcel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbExcel.TabStop = False
        '
        'lblDiffrence
        '
        Me.lblDiffrence.Location = New System.Drawing.Point(8, 8)
        Me.lblDiffrence.Name = "lblDiffrence"
        Me.lblDiffrence.Size = New System.Drawing.Size(110, 20)
        Me.lblDiffrence.Text = "lblDiffrence"
        '
        'lblDebitTotal
        '
        Me.lblDebitTotal.Location = New System.Drawing.Point(126, 8)
        Me.lblDebitTotal.Name = "lblDebitTotal"
        Me.lblDebitTotal.Size = New System.Drawing.Size(110, 20)
        Me.lblDebitTotal.Text = "lblDebitTotal"
        '
        'lblCreditTotal
        '
        Me.lblCreditTotal.Location = New System.Drawing.Point(244, 8)
        Me.lblCreditTotal.Name = "lblCreditTotal"
        Me.lblCreditTotal.Size = New System.Drawing.Size(110, 20)
        Me.lblCreditTotal.Text = "lblCreditTotal"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 20)
        Me.Label3.Text = "Label3"
        '
        'lblSearch
        '
        Me.lblSearch.Location = New System.Drawing.Point(126, 8)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(110, 20)
        Me.lblSearch.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(244, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 20)
        Me.Label5.Text = "Label5"
        '
        'DGV
        '
        Me.DGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(600, 300)
        Me.DGV.TabIndex = 0
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.BackgroundColor = System.Drawing.Color.White
        Me.DGV.ColumnHeadersVisible = False
        Me.DGV.RowHeadersVisible = False
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'panelSelectPeriod
        '
        Me.panelSelectPeriod.Location = New System.Drawing.Point(8, 8)
        Me.panelSelectPeriod.Name = "panelSelectPeriod"
        Me.panelSelectPeriod.Size = New System.Drawing.Size(420, 120)
        Me.panelSelectPeriod.Visible = False
        Me.panelSelectPeriod.Controls.Add(Me.btnCancel)
        Me.panelSelectPeriod.Controls.Add(Me.btnLedger)
        Me.panelSelectPeriod.Controls.Add(Me.btnMonthly)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker2)
        Me.panelSelectPeriod.Controls.Add(Me.txtDateTo)
        Me.panelSelectPeriod.Controls.Add(Me.Label24)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker1)
        Me.panelSelectPeriod.Controls.Add(Me.txtDateFrom)
        Me.panelSelectPeriod.Controls.Add(Me.Label23)
        Me.panelSelectPeriod.Controls.Add(Me.Label18)
        '
        'panelHeder
        '
        Me.panelHeder.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelHeder.Name = "panelHeder"
        Me.panelHeder.Size = New System.Drawing.Size(300, 60)
        Me.panelHeder.Controls.Add(Me.lblOpeningHed)
        Me.panelHeder.Controls.Add(Me.lblCreditHed)
        Me.panelHeder.Controls.Add(Me.panelCredit)
        Me.panelHeder.Controls.Add(Me.lblDebitHed)
        Me.panelHeder.Controls.Add(Me.panelDebit)
        Me.panelHeder.Controls.Add(Me.lblCityHed)
        Me.panelHeder.Controls.Add(Me.panelCity)
        Me.panelHeder.Controls.Add(Me.lblNameHed)
        Me.panelHeder.Controls.Add(Me.lblTitle)
        '
        'panelSearch
        '
        Me.panelSearch.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(300, 26)
        Me.panelSearch.Controls.Add(Me.Label5)
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Controls.Add(Me.Label3)
        '
        'panelDetail
        '
        Me.panelDetail.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelDetail.Name = "panelDetail"
        Me.panelDetail.Size = New System.Drawing.Size(300, 30)
        Me.panelDetail.Controls.Add(Me.lblCreditTotal)
        Me.panelDetail.Controls.Add(Me.lblDebitTotal)
        Me.panelDetail.Controls.Add(Me.lblDiffrence)
        '
        'panelPartyDetail
        '
        Me.panelPartyDetail.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelPartyDetail.Name = "panelPartyDetail"
        Me.panelPartyDetail.Size = New System.Drawing.Size(300, 56)
        Me.panelPartyDetail.Controls.Add(Me.pbExcel)
        Me.panelPartyDetail.Controls.Add(Me.pbPrint)
        Me.panelPartyDetail.Controls.Add(Me.pbPdf)
        Me.panelPartyDetail.Controls.Add(Me.lblPending)
        Me.panelPartyDetail.Controls.Add(Me.lblContact)
        Me.panelPartyDetail.Controls.Add(Me.lblPhone)
        Me.panelPartyDetail.Controls.Add(Me.lblAdd2)
        Me.panelPartyDetail.Controls.Add(Me.lblAdd1)
        Me.panelPartyDetail.Controls.Add(Me.lblGroup)
        '
        'panelPrint
        '
        Me.panelPrint.Location = New System.Drawing.Point(436, 8)
        Me.panelPrint.Name = "panelPrint"
        Me.panelPrint.Size = New System.Drawing.Size(420, 140)
        Me.panelPrint.Visible = False
        Me.panelPrint.Controls.Add(Me.btnQuit)
        Me.panelPrint.Controls.Add(Me.btnPrint)
        Me.panelPrint.Controls.Add(Me.btnView)
        Me.panelPrint.Controls.Add(Me.lblBott)
        Me.panelPrint.Controls.Add(Me.lblTop)
        Me.panelPrint.Controls.Add(Me.txtBalOnly)
        Me.panelPrint.Controls.Add(Me.Label4)
        Me.panelPrint.Controls.Add(Me.txtGroupWise)
        Me.panelPrint.Controls.Add(Me.Label2)
        Me.panelPrint.Controls.Add(Me.lblHedPrint)
        '
        'panelOutStanding
        '
        Me.panelOutStanding.Location = New System.Drawing.Point(8, 376)
        Me.panelOutStanding.Name = "panelOutStanding"
        Me.panelOutStanding.Size = New System.Drawing.Size(840, 360)
        Me.panelOutStanding.Visible = False
        Me.panelOutStanding.Controls.Add(Me.lblPending)
        Me.panelOutStanding.Controls.Add(Me.Label1)
        Me.panelOutStanding.Controls.Add(Me.panelDGV)
        Me.panelOutStanding.Controls.Add(Me.panelOutHeader)
        '
        'panelOpening
        '
        Me.panelOpening.Location = New System.Drawing.Point(8, 524)
        Me.panelOpening.Name = "panelOpening"
        Me.panelOpening.Size = New System.Drawing.Size(460, 140)
        Me.panelOpening.Visible = False
        Me.panelOpening.Controls.Add(Me.btnOQuit)
        Me.panelOpening.Controls.Add(Me.btnOclear)
        Me.panelOpening.Controls.Add(Me.btnOmodify)
        Me.panelOpening.Controls.Add(Me.btnOSave)
        Me.panelOpening.Controls.Add(Me.Label9)
        Me.panelOpening.Controls.Add(Me.Label8)
        Me.panelOpening.Controls.Add(Me.txtOpType)
        Me.panelOpening.Controls.Add(Me.txtOpening)
        Me.panelOpening.Controls.Add(Me.Label7)
        '
        'panelShadow
        '
        Me.panelShadow.Location = New System.Drawing.Point(476, 524)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(300, 120)
        Me.panelShadow.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 20)
        Me.Label7.Text = "Opening"
        '
        'txtOpening
        '
        Me.txtOpening.Location = New System.Drawing.Point(126, 8)
        Me.txtOpening.Name = "txtOpening"
        Me.txtOpening.Size = New System.Drawing.Size(110, 22)
        Me.txtOpening.TabIndex = 1
        '
        'txtOpType
        '
        Me.txtOpType.Location = New System.Drawing.Point(244, 8)
        Me.txtOpType.Name = "txtOpType"
        Me.txtOpType.Size = New System.Drawing.Size(110, 22)
        Me.txtOpType.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(362, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(110, 20)
        Me.Label8.Text = "Balance"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(480, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(110, 20)
        Me.Label9.Text = "Date"
        '
        'btnOSave
        '
        Me.btnOSave.Location = New System.Drawing.Point(598, 8)
        Me.btnOSave.Name = "btnOSave"
        Me.btnOSave.Size = New System.Drawing.Size(80, 26)
        Me.btnOSave.TabIndex = 3
        Me.btnOSave.Text = "Save"
        Me.btnOSave.UseVisualStyleBackColor = True
        '
        'btnOmodify
        '
        Me.btnOmodify.Location = New System.Drawing.Point(686, 8)
        Me.btnOmodify.Name = "btnOmodify"
        Me.btnOmodify.Size = New System.Drawing.Size(80, 26)
        Me.btnOmodify.TabIndex = 4
        Me.btnOmodify.Text = "Modify"
        Me.btnOmodify.UseVisualStyleBackColor = True
        '
        'btnOclear
        '
        Me.btnOclear.Location = New System.Drawing.Point(774, 8)
        Me.btnOclear.Name = "btnOclear"
        Me.btnOclear.Size = New System.Drawing.Size(80, 26)
        Me.btnOclear.TabIndex = 5
        Me.btnOclear.Text = "Clear"
        Me.btnOclear.UseVisualStyleBackColor = True
        '
        'btnOQuit
        '
        Me.btnOQuit.Location = New System.Drawing.Point(8, 42)
        Me.btnOQuit.Name = "btnOQuit"
        Me.btnOQuit.Size = New System.Drawing.Size(80, 26)
        Me.btnOQuit.TabIndex = 6
        Me.btnOQuit.Text = "Quit"
        Me.btnOQuit.UseVisualStyleBackColor = True
        '
        'lblHedPrint
        '
        Me.lblHedPrint.Location = New System.Drawing.Point(8, 8)
        Me.lblHedPrint.Name = "lblHedPrint"
        Me.lblHedPrint.Size = New System.Drawing.Size(110, 20)
        Me.lblHedPrint.Text = "lblHedPrint"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(126, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.Text = "Label2"
        '
        'txtGroupWise
        '
        Me.txtGroupWise.Location = New System.Drawing.Point(244, 8)
        Me.txtGroupWise.Name = "txtGroupWise"
        Me.txtGroupWise.Size = New System.Drawing.Size(110, 22)
        Me.txtGroupWise.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(362, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 20)
        Me.Label4.Text = "Label4"
        '
        'txtBalOnly
        '
        Me.txtBalOnly.Location = New System.Drawing.Point(480, 8)
        Me.txtBalOnly.Name = "txtBalOnly"
        Me.txtBalOnly.Size = New System.Drawing.Size(110, 22)
        Me.txtBalOnly.TabIndex = 8
        '
        'lblTop
        '
        Me.lblTop.Location = New System.Drawing.Point(598, 8)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.Size = New System.Drawing.Size(110, 20)
        Me.lblTop.Text = "lblTop"
        '
        'lblBott
        '
        Me.lblBott.Location = New System.Drawing.Point(716, 8)
        Me.lblBott.Name = "lblBott"
        Me.lblBott.Size = New System.Drawing.Size(110, 20)
        Me.lblBott.Text = "lblBott"
        '
        'btnView
        '
        Me.btnView.Location = New System.Drawing.Point(8, 42)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(80, 26)
        Me.btnView.TabIndex = 9
        Me.btnView.Text = "View"
        Me.btnView.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(96, 42)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 26)
        Me.btnPrint.TabIndex = 10
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(184, 42)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(80, 26)
        Me.btnQuit.TabIndex = 11
        Me.btnQuit.Text = "Quit"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(110, 20)
        Me.Label18.Text = "Label18"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(126, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(110, 20)
        Me.Label23.Text = "Label23"
        '
        'txtDateFrom
        '
        Me.txtDateFrom.Location = New System.Drawing.Point(244, 8)
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(90, 22)
        Me.txtDateFrom.TabIndex = 12
        Me.txtDateFrom.Mask = "00/00/0000"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(342, 8)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(18, 22)
        Me.DateTimePicker1.TabIndex = 13
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(368, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(110, 20)
        Me.Label24.Text = "Label24"
        '
        'txtDateTo
        '
        Me.txtDateTo.Location = New System.Drawing.Point(486, 8)
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(90, 22)
        Me.txtDateTo.TabIndex = 14
        Me.txtDateTo.Mask = "00/00/0000"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(584, 8)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(18, 22)
        Me.DateTimePicker2.TabIndex = 15
        '
        'btnMonthly
        '
        Me.btnMonthly.Location = New System.Drawing.Point(610, 8)
        Me.btnMonthly.Name = "btnMonthly"
        Me.btnMonthly.Size = New System.Drawing.Size(80, 26)
        Me.btnMonthly.TabIndex = 16
        Me.btnMonthly.Text = "Monthly"
        Me.btnMonthly.UseVisualStyleBackColor = True
        '
        'btnLedger
        '
        Me.btnLedger.Location = New System.Drawing.Point(698, 8)
        Me.btnLedger.Name = "btnLedger"
        Me.btnLedger.Size = New System.Drawing.Size(80, 26)
        Me.btnLedger.TabIndex = 17
        Me.btnLedger.Text = "Ledger"
        Me.btnLedger.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(786, 8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.Text = "Outstanding"
        '
        'lblPending
        '
        Me.lblPending.Location = New System.Drawing.Point(126, 8)
        Me.lblPending.Name = "lblPending"
        Me.lblPending.Size = New System.Drawing.Size(110, 20)
        Me.lblPending.Text = ""
        '
        'panelOutHeader
        '
        Me.panelOutHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelOutHeader.Name = "panelOutHeader"
        Me.panelOutHeader.Size = New System.Drawing.Size(300, 90)
        Me.panelOutHeader.Controls.Add(Me.txtRemark)
        Me.panelOutHeader.Controls.Add(Me.txtBalType)
        Me.panelOutHeader.Controls.Add(Me.txtBalance)
        Me.panelOutHeader.Controls.Add(Me.txtDays)
        Me.panelOutHeader.Controls.Add(Me.TxtInterest)
        Me.panelOutHeader.Controls.Add(Me.txtInvType)
        Me.panelOutHeader.Controls.Add(Me.txtInvAMt)
        Me.panelOutHeader.Controls.Add(Me.txtDate)
        Me.panelOutHeader.Controls.Add(Me.txtInvNo)
        Me.panelOutHeader.Controls.Add(Me.lblRemark)
        Me.panelOutHeader.Controls.Add(Me.panelRemark)
        Me.panelOutHeader.Controls.Add(Me.lblBalance)
        Me.panelOutHeader.Controls.Add(Me.panelBalance)
        Me.panelOutHeader.Controls.Add(Me.lblDueDate)
        Me.panelOutHeader.Controls.Add(Me.panelDays)
        Me.panelOutHeader.Controls.Add(Me.LblInterest)
        Me.panelOutHeader.Controls.Add(Me.PanelInterest)
        Me.panelOutHeader.Controls.Add(Me.lblInvoiceAmount)
        Me.panelOutHeader.Controls.Add(Me.panelInvAmt)
        Me.panelOutHeader.Controls.Add(Me.lblInvoiceDate)
        Me.panelOutHeader.Controls.Add(Me.panelDate)
        Me.panelOutHeader.Controls.Add(Me.lblInvoiceNo)
        '
        'panelDGV
        '
        Me.panelDGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelDGV.Name = "panelDGV"
        Me.panelDGV.Size = New System.Drawing.Size(300, 120)
        Me.panelDGV.Controls.Add(Me.ODGV)
        '
        'lblInvoiceNo
        '
        Me.lblInvoiceNo.Location = New System.Drawing.Point(8, 8)
        Me.lblInvoiceNo.Name = "lblInvoiceNo"
        Me.lblInvoiceNo.Size = New System.Drawing.Size(100, 20)
        Me.lblInvoiceNo.Text = "Invoice No"
        '
        'panelDate
        '
        Me.panelDate.Location = New System.Drawing.Point(116, 8)
        Me.panelDate.Name = "panelDate"
        Me.panelDate.Size = New System.Drawing.Size(2, 22)
        '
        'lblInvoiceDate
        '
        Me.lblInvoiceDate.Location = New System.Drawing.Point(126, 8)
        Me.lblInvoiceDate.Name = "lblInvoiceDate"
        Me.lblInvoiceDate.Size = New System.Drawing.Size(80, 20)
        Me.lblInvoiceDate.Text = "Date"
        '
        'panelInvAmt
        '
        Me.panelInvAmt.Location = New System.Drawing.Point(214, 8)
        Me.panelInvAmt.Name = "panelInvAmt"
        Me.panelInvAmt.Size = New System.Drawing.Size(2, 22)
        '
        'lblInvoiceAmount
        '
        Me.lblInvoiceAmount.Location = New System.Drawing.Point(224, 8)
        Me.lblInvoiceAmount.Name = "lblInvoiceAmount"
        Me.lblInvoiceAmount.Size = New System.Drawing.Size(120, 20)
        Me.lblInvoiceAmount.Text = "Amount"
        '
        'PanelInterest
        '
        Me.PanelInterest.Location = New System.Drawing.Point(352, 8)
        Me.PanelInterest.Name = "PanelInterest"
        Me.PanelInterest.Size = New System.Drawing.Size(2, 22)
        '
        'LblInterest
        '
        Me.LblInterest.Location = New System.Drawing.Point(362, 8)
        Me.LblInterest.Name = "LblInterest"
        Me.LblInterest.Size = New System.Drawing.Size(60, 20)
        Me.LblInterest.Text = "Interest %"
        '
        'panelDays
        '
        Me.panelDays.Location = New System.Drawing.Point(430, 8)
        Me.panelDays.Name = "panelDays"
        Me.panelDays.Size = New System.Drawing.Size(2, 22)
        '
        'lblDueDate
        '
        Me.lblDueDate.Location = New System.Drawing.Point(440, 8)
        Me.lblDueDate.Name = "lblDueDate"
        Me.lblDueDate.Size = New System.Drawing.Size(80, 20)
        Me.lblDueDate.Text = "Due Date"
        '
        'panelBalance
        '
        Me.panelBalance.Location = New System.Drawing.Point(528, 8)
        Me.panelBalance.Name = "panelBalance"
        Me.panelBalance.Size = New System.Drawing.Size(2, 22)
        '
        'lblBalance
        '
        Me.lblBalance.Location = New System.Drawing.Point(538, 8)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(120, 20)
        Me.lblBalance.Text = "Balance"
        '
        'panelRemark
        '
        Me.panelRemark.Location = New System.Drawing.Point(666, 8)
        Me.panelRemark.Name = "panelRemark"
        Me.panelRemark.Size = New System.Drawing.Size(2, 22)
        '
        'lblRemark
        '
        Me.lblRemark.Location = New System.Drawing.Point(676, 8)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(150, 20)
        Me.lblRemark.Text = "Remark"
        '
        'txtInvNo
        '
        Me.txtInvNo.Location = New System.Drawing.Point(8, 38)
        Me.txtInvNo.Name = "txtInvNo"
        Me.txtInvNo.Size = New System.Drawing.Size(100, 22)
        Me.txtInvNo.TabIndex = 19
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(116, 38)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(80, 22)
        Me.txtDate.TabIndex = 20
        Me.txtDate.Mask = "00/00/0000"
        '
        'txtInvAMt
        '
        Me.txtInvAMt.Location = New System.Drawing.Point(204, 38)
        Me.txtInvAMt.Name = "txtInvAMt"
        Me.txtInvAMt.Size = New System.Drawing.Size(90, 22)
        Me.txtInvAMt.TabIndex = 21
        '
        'txtInvType
        '
        Me.txtInvType.Location = New System.Drawing.Point(302, 38)
        Me.txtInvType.Name = "txtInvType"
        Me.txtInvType.Size = New System.Drawing.Size(30, 22)
        Me.txtInvType.TabIndex = 22
        '
        'TxtInterest
        '
        Me.TxtInterest.Location = New System.Drawing.Point(340, 38)
        Me.TxtInterest.Name = "TxtInterest"
        Me.TxtInterest.Size = New System.Drawing.Size(60, 22)
        Me.TxtInterest.TabIndex = 23
        '
        'txtDays
        '
        Me.txtDays.Location = New System.Drawing.Point(408, 38)
        Me.txtDays.Name = "txtDays"
        Me.txtDays.Size = New System.Drawing.Size(50, 22)
        Me.txtDays.TabIndex = 24
        '
        'txtBalance
        '
        Me.txtBalance.Location = New System.Drawing.Point(466, 38)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.Size = New System.Drawing.Size(90, 22)
        Me.txtBalance.TabIndex = 25
        '
        'txtBalType
        '
        Me.txtBalType.Location = New System.Drawing.Point(564, 38)
        Me.txtBalType.Name = "txtBalType"
        Me.txtBalType.Size = New System.Drawing.Size(30, 22)
        Me.txtBalType.TabIndex = 26
        '
        'txtRemark
        '
        Me.txtRemark.Location = New System.Drawing.Point(602, 38)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(150, 22)
        Me.txtRemark.TabIndex = 27
        '
        'ODGV
        '
        Me.ODGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ODGV.Name = "ODGV"
        Me.ODGV.Size = New System.Drawing.Size(600, 300)
        Me.ODGV.TabIndex = 28
        Me.ODGV.AllowUserToAddRows = False
        Me.ODGV.AllowUserToDeleteRows = False
        Me.ODGV.BackgroundColor = System.Drawing.Color.White
        Me.ODGV.ColumnHeadersVisible = False
        Me.ODGV.RowHeadersVisible = False
        Me.ODGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ledgeropeningbalanceform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelOpening)
        Me.Controls.Add(Me.panelOutStanding)
        Me.Controls.Add(Me.panelPrint)
        Me.Controls.Add(Me.panelSelectPeriod)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.panelHeder)
        Me.Controls.Add(Me.panelSearch)
        Me.Controls.Add(Me.panelDetail)
        Me.Controls.Add(Me.panelPartyDetail)
        Me.KeyPreview = True
        Me.Name = "ledgeropeningbalanceform"
        Me.Text = "Ledger Opening Balance"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPdf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ODGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelCredit.ResumeLayout(False)
        Me.panelDebit.ResumeLayout(False)
        Me.panelShadow.ResumeLayout(False)
        Me.panelOpening.ResumeLayout(False)
        Me.panelOpening.PerformLayout()
        Me.panelRemark.ResumeLayout(False)
        Me.panelDGV.ResumeLayout(False)
        Me.panelDGV.PerformLayout()
        Me.panelBalance.ResumeLayout(False)
        Me.panelDate.ResumeLayout(False)
        Me.panelInvAmt.ResumeLayout(False)
        Me.panelDays.ResumeLayout(False)
        Me.panelOutHeader.ResumeLayout(False)
        Me.panelOutHeader.PerformLayout()
        Me.panelOutStanding.ResumeLayout(False)
        Me.panelOutStanding.PerformLayout()
        Me.panelPrint.ResumeLayout(False)
        Me.panelPrint.PerformLayout()
        Me.panelPartyDetail.ResumeLayout(False)
        Me.panelPartyDetail.PerformLayout()
        Me.panelDetail.ResumeLayout(False)
        Me.panelDetail.PerformLayout()
        Me.panelCity.ResumeLayout(False)
        Me.panelSearch.ResumeLayout(False)
        Me.panelSearch.PerformLayout()
        Me.panelHeder.ResumeLayout(False)
        Me.panelHeder.PerformLayout()
        Me.PanelInterest.ResumeLayout(False)
        Me.panelSelectPeriod.ResumeLayout(False)
        Me.panelSelectPeriod.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
