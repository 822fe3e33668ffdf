Partial Class ledgerform
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ledgerform))
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelLedgerDetail = New System.Windows.Forms.Panel()
        Me.PbCallPhone = New System.Windows.Forms.PictureBox()
        Me.PbCallWhatsApp = New System.Windows.Forms.PictureBox()
        Me.lblGroupOfAccount = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.lblMr = New System.Windows.Forms.Label()
        Me.lblRout = New System.Windows.Forms.Label()
        Me.lblArea = New System.Windows.Forms.Label()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.lblCredit = New System.Windows.Forms.Label()
        Me.lblDebit = New System.Windows.Forms.Label()
        Me.lblOpening = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblGstin = New System.Windows.Forms.Label()
        Me.lblTin = New System.Windows.Forms.Label()
        Me.lblAcGroup = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblWhatsAppNo = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblState = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblHeaderCode = New System.Windows.Forms.Label()
        Me.lblHeaderBalance = New System.Windows.Forms.Label()
        Me.lblHeaderStation = New System.Windows.Forms.Label()
        Me.lblHeaderName = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.LblOutstandingCmd = New System.Windows.Forms.Label()
        Me.LblLedgerCmd = New System.Windows.Forms.Label()
        Me.LblGroupCmd = New System.Windows.Forms.Label()
        Me.LblHistoryCmd = New System.Windows.Forms.Label()
        Me.LblFindCmd = New System.Windows.Forms.Label()
        Me.LblBalOnlyCmd = New System.Windows.Forms.Label()
        Me.LblCityCmd = New System.Windows.Forms.Label()
        Me.LblShowAllCmd = New System.Windows.Forms.Label()
        Me.LblRefreshCmd = New System.Windows.Forms.Label()
        Me.LblModifyCmd = New System.Windows.Forms.Label()
        Me.LblNewCmd = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.PbFilter = New System.Windows.Forms.PictureBox()
        Me.LblClose = New System.Windows.Forms.Label()
        Me.panelLineCode = New System.Windows.Forms.Panel()
        Me.panelLineCity = New System.Windows.Forms.Panel()
        Me.panelLineBalance = New System.Windows.Forms.Panel()
        Me.panelWait = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.panelSelectPeriod = New System.Windows.Forms.Panel()
        Me.btnMonthly = New System.Windows.Forms.Button()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.MaskedTextBox2 = New System.Windows.Forms.MaskedTextBox()
        Me.MaskedTextBox1 = New System.Windows.Forms.MaskedTextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnLedger = New System.Windows.Forms.Button()
        Me.lblHedDateFrom = New System.Windows.Forms.Label()
        Me.lblHedDateTo = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelLedgerDetail.SuspendLayout()
        CType(Me.PbCallPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbCallWhatsApp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        Me.panelMain.SuspendLayout()
        CType(Me.PbFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelWait.SuspendLayout()
        Me.panelSelectPeriod.SuspendLayout()
        Me.SuspendLayout()
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(7, 65)
        Me.DGV.Name = "DGV"
        Me.DGV.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGV.Size = New System.Drawing.Size(934, 314)
        Me.DGV.TabIndex = 24
        '
        'panelLedgerDetail
        '
        Me.panelLedgerDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLedgerDetail.Controls.Add(Me.PbCallPhone)
        Me.panelLedgerDetail.Controls.Add(Me.PbCallWhatsApp)
        Me.panelLedgerDetail.Controls.Add(Me.lblGroupOfAccount)
        Me.panelLedgerDetail.Controls.Add(Me.PictureBox1)
        Me.panelLedgerDetail.Controls.Add(Me.lblSearch)
        Me.panelLedgerDetail.Controls.Add(Me.lblMr)
        Me.panelLedgerDetail.Controls.Add(Me.lblRout)
        Me.panelLedgerDetail.Controls.Add(Me.lblArea)
        Me.panelLedgerDetail.Controls.Add(Me.lblBalance)
        Me.panelLedgerDetail.Controls.Add(Me.lblCredit)
        Me.panelLedgerDetail.Controls.Add(Me.lblDebit)
        Me.panelLedgerDetail.Controls.Add(Me.lblOpening)
        Me.panelLedgerDetail.Controls.Add(Me.Label17)
        Me.panelLedgerDetail.Controls.Add(Me.lblName)
        Me.panelLedgerDetail.Controls.Add(Me.Label12)
        Me.panelLedgerDetail.Controls.Add(Me.Label21)
        Me.panelLedgerDetail.Controls.Add(Me.Label11)
        Me.panelLedgerDetail.Controls.Add(Me.Label10)
        Me.panelLedgerDetail.Controls.Add(Me.Label9)
        Me.panelLedgerDetail.Controls.Add(Me.Label8)
        Me.panelLedgerDetail.Controls.Add(Me.Label4)
        Me.panelLedgerDetail.Controls.Add(Me.Label6)
        Me.panelLedgerDetail.Controls.Add(Me.Label7)
        Me.panelLedgerDetail.Controls.Add(Me.lblGstin)
        Me.panelLedgerDetail.Controls.Add(Me.lblTin)
        Me.panelLedgerDetail.Controls.Add(Me.lblAcGroup)
        Me.panelLedgerDetail.Controls.Add(Me.Label16)
        Me.panelLedgerDetail.Controls.Add(Me.Label15)
        Me.panelLedgerDetail.Controls.Add(Me.Label14)
        Me.panelLedgerDetail.Controls.Add(Me.Label13)
        Me.panelLedgerDetail.Controls.Add(Me.lblAddress)
        Me.panelLedgerDetail.Controls.Add(Me.lblPhone)
        Me.panelLedgerDetail.Controls.Add(Me.lblWhatsAppNo)
        Me.panelLedgerDetail.Controls.Add(Me.Label3)
        Me.panelLedgerDetail.Controls.Add(Me.Label1)
        Me.panelLedgerDetail.Controls.Add(Me.Image1)
        Me.panelLedgerDetail.Controls.Add(Me.lblCount)
        Me.panelLedgerDetail.Controls.Add(Me.Label19)
        Me.panelLedgerDetail.Controls.Add(Me.lblState)
        Me.panelLedgerDetail.Location = New System.Drawing.Point(-1, 385)
        Me.panelLedgerDetail.Name = "panelLedgerDetail"
        Me.panelLedgerDetail.Size = New System.Drawing.Size(950, 189)
        Me.panelLedgerDetail.TabIndex = 25
        '
        'PbCallPhone
        '
        Me.PbCallPhone.Cursor = System.Windows.Forms.Cursors.Default
        Me.PbCallPhone.Image = My.Resources.Resources._call
        Me.PbCallPhone.Location = New System.Drawing.Point(66, 109)
        Me.PbCallPhone.Name = "PbCallPhone"
        Me.PbCallPhone.Size = New System.Drawing.Size(21, 21)
        Me.PbCallPhone.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PbCallPhone.TabIndex = 103
        Me.PbCallPhone.TabStop = False
        '
        'PbCallWhatsApp
        '
        Me.PbCallWhatsApp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PbCallWhatsApp.Image = My.Resources.Resources._call
        Me.PbCallWhatsApp.Location = New System.Drawing.Point(66, 88)
        Me.PbCallWhatsApp.Name = "PbCallWhatsApp"
        Me.PbCallWhatsApp.Size = New System.Drawing.Size(21, 21)
        Me.PbCallWhatsApp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PbCallWhatsApp.TabIndex = 102
        Me.PbCallWhatsApp.TabStop = False
        '
        'lblGroupOfAccount
        '
        Me.lblGroupOfAccount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGroupOfAccount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroupOfAccount.ForeColor = System.Drawing.Color.Blue
        Me.lblGroupOfAccount.Location = New System.Drawing.Point(488, 167)
        Me.lblGroupOfAccount.Name = "lblGroupOfAccount"
        Me.lblGroupOfAccount.Size = New System.Drawing.Size(457, 18)
        Me.lblGroupOfAccount.TabIndex = 1
        Me.lblGroupOfAccount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblGroupOfAccount.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox1.Image = My.Resources.Resources.WhatsAppIcon
        Me.PictureBox1.Location = New System.Drawing.Point(6, 89)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(23, 21)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 99
        Me.PictureBox1.TabStop = False
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(164, 2)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(237, 19)
        Me.lblSearch.TabIndex = 44
        '
        'lblMr
        '
        Me.lblMr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMr.BackColor = System.Drawing.Color.Transparent
        Me.lblMr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMr.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMr.Location = New System.Drawing.Point(779, 132)
        Me.lblMr.Name = "lblMr"
        Me.lblMr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMr.Size = New System.Drawing.Size(168, 17)
        Me.lblMr.TabIndex = 52
        Me.lblMr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRout
        '
        Me.lblRout.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRout.BackColor = System.Drawing.Color.Transparent
        Me.lblRout.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRout.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRout.Location = New System.Drawing.Point(779, 110)
        Me.lblRout.Name = "lblRout"
        Me.lblRout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRout.Size = New System.Drawing.Size(168, 17)
        Me.lblRout.TabIndex = 51
        Me.lblRout.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblArea
        '
        Me.lblArea.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblArea.BackColor = System.Drawing.Color.Transparent
        Me.lblArea.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblArea.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblArea.Location = New System.Drawing.Point(779, 88)
        Me.lblArea.Name = "lblArea"
        Me.lblArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblArea.Size = New System.Drawing.Size(168, 17)
        Me.lblArea.TabIndex = 50
        Me.lblArea.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBalance
        '
        Me.lblBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBalance.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBalance.Location = New System.Drawing.Point(779, 66)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBalance.Size = New System.Drawing.Size(168, 17)
        Me.lblBalance.TabIndex = 36
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCredit
        '
        Me.lblCredit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCredit.BackColor = System.Drawing.Color.Transparent
        Me.lblCredit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCredit.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCredit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCredit.Location = New System.Drawing.Point(779, 44)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCredit.Size = New System.Drawing.Size(168, 17)
        Me.lblCredit.TabIndex = 35
        Me.lblCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDebit
        '
        Me.lblDebit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDebit.BackColor = System.Drawing.Color.Transparent
        Me.lblDebit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDebit.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDebit.Location = New System.Drawing.Point(779, 22)
        Me.lblDebit.Name = "lblDebit"
        Me.lblDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDebit.Size = New System.Drawing.Size(168, 17)
        Me.lblDebit.TabIndex = 34
        Me.lblDebit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOpening
        '
        Me.lblOpening.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOpening.BackColor = System.Drawing.Color.Transparent
        Me.lblOpening.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOpening.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpening.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOpening.Location = New System.Drawing.Point(779, 0)
        Me.lblOpening.Name = "lblOpening"
        Me.lblOpening.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOpening.Size = New System.Drawing.Size(168, 17)
        Me.lblOpening.TabIndex = 33
        Me.lblOpening.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(3, 26)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(68, 17)
        Me.Label17.TabIndex = 59
        Me.Label17.Text = "Add. :"
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.Navy
        Me.lblName.Location = New System.Drawing.Point(75, 26)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(496, 17)
        Me.lblName.TabIndex = 58
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(3, 167)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(68, 18)
        Me.Label12.TabIndex = 57
        Me.Label12.Text = "Under:"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(3, 149)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(68, 17)
        Me.Label21.TabIndex = 56
        Me.Label21.Text = "     :"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(3, 132)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(68, 17)
        Me.Label11.TabIndex = 56
        Me.Label11.Text = "     :"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(3, 111)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(68, 17)
        Me.Label10.TabIndex = 55
        Me.Label10.Text = "Phone:"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(3, 90)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(68, 17)
        Me.Label9.TabIndex = 54
        Me.Label9.Text = "   No:"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(3, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(68, 17)
        Me.Label8.TabIndex = 53
        Me.Label8.Text = "     :"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(698, 132)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(91, 17)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "Sal.Man:"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(698, 110)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(91, 17)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "Rout   :"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(698, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(91, 17)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "Area   :"
        '
        'lblGstin
        '
        Me.lblGstin.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGstin.ForeColor = System.Drawing.Color.Navy
        Me.lblGstin.Location = New System.Drawing.Point(75, 149)
        Me.lblGstin.Name = "lblGstin"
        Me.lblGstin.Size = New System.Drawing.Size(496, 17)
        Me.lblGstin.TabIndex = 46
        '
        'lblTin
        '
        Me.lblTin.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTin.ForeColor = System.Drawing.Color.Navy
        Me.lblTin.Location = New System.Drawing.Point(75, 132)
        Me.lblTin.Name = "lblTin"
        Me.lblTin.Size = New System.Drawing.Size(496, 17)
        Me.lblTin.TabIndex = 46
        '
        'lblAcGroup
        '
        Me.lblAcGroup.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcGroup.ForeColor = System.Drawing.Color.Navy
        Me.lblAcGroup.Location = New System.Drawing.Point(75, 167)
        Me.lblAcGroup.Name = "lblAcGroup"
        Me.lblAcGroup.Size = New System.Drawing.Size(407, 18)
        Me.lblAcGroup.TabIndex = 45
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(698, 66)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(91, 17)
        Me.Label16.TabIndex = 40
        Me.Label16.Text = "Balance:"
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(698, 44)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(91, 17)
        Me.Label15.TabIndex = 39
        Me.Label15.Text = "Credit :"
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(698, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(91, 17)
        Me.Label14.TabIndex = 38
        Me.Label14.Text = "Debit  :"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(698, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(91, 17)
        Me.Label13.TabIndex = 37
        Me.Label13.Text = "Opening:"
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddress.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAddress.Location = New System.Drawing.Point(75, 47)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddress.Size = New System.Drawing.Size(496, 17)
        Me.lblAddress.TabIndex = 32
        '
        'lblPhone
        '
        Me.lblPhone.BackColor = System.Drawing.Color.Transparent
        Me.lblPhone.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhone.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPhone.Location = New System.Drawing.Point(96, 111)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhone.Size = New System.Drawing.Size(474, 17)
        Me.lblPhone.TabIndex = 31
        '
        'lblWhatsAppNo
        '
        Me.lblWhatsAppNo.BackColor = System.Drawing.Color.Transparent
        Me.lblWhatsAppNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWhatsAppNo.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWhatsAppNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWhatsAppNo.Location = New System.Drawing.Point(96, 90)
        Me.lblWhatsAppNo.Name = "lblWhatsAppNo"
        Me.lblWhatsAppNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWhatsAppNo.Size = New System.Drawing.Size(474, 17)
        Me.lblWhatsAppNo.TabIndex = 30
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(401, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(17, 19)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "]"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(11, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(153, 19)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Search Name.["
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.Image1.Location = New System.Drawing.Point(587, 5)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(102, 129)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Image1.TabIndex = 27
        Me.Image1.TabStop = False
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCount.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCount.Location = New System.Drawing.Point(422, 1)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCount.Size = New System.Drawing.Size(80, 23)
        Me.lblCount.TabIndex = 49
        Me.lblCount.Text = "526"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(3, 68)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(68, 17)
        Me.Label19.TabIndex = 54
        Me.Label19.Text = "State:"
        '
        'lblState
        '
        Me.lblState.BackColor = System.Drawing.Color.Transparent
        Me.lblState.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblState.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblState.Location = New System.Drawing.Point(75, 68)
        Me.lblState.Name = "lblState"
        Me.lblState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblState.Size = New System.Drawing.Size(496, 17)
        Me.lblState.TabIndex = 30
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblHeaderCode)
        Me.panelHeader.Controls.Add(Me.lblHeaderBalance)
        Me.panelHeader.Controls.Add(Me.lblHeaderStation)
        Me.panelHeader.Controls.Add(Me.lblHeaderName)
        Me.panelHeader.Location = New System.Drawing.Point(-1, 29)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(950, 31)
        Me.panelHeader.TabIndex = 26
        '
        'lblHeaderCode
        '
        Me.lblHeaderCode.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderCode.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderCode.Location = New System.Drawing.Point(7, 1)
        Me.lblHeaderCode.Name = "lblHeaderCode"
        Me.lblHeaderCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderCode.Size = New System.Drawing.Size(116, 25)
        Me.lblHeaderCode.TabIndex = 26
        Me.lblHeaderCode.Text = "CODE"
        Me.lblHeaderCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHeaderBalance
        '
        Me.lblHeaderBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeaderBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderBalance.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderBalance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderBalance.Location = New System.Drawing.Point(709, 1)
        Me.lblHeaderBalance.Name = "lblHeaderBalance"
        Me.lblHeaderBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderBalance.Size = New System.Drawing.Size(230, 25)
        Me.lblHeaderBalance.TabIndex = 25
        Me.lblHeaderBalance.Text = "BALANCE  "
        Me.lblHeaderBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHeaderStation
        '
        Me.lblHeaderStation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeaderStation.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderStation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderStation.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderStation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderStation.Location = New System.Drawing.Point(552, 1)
        Me.lblHeaderStation.Name = "lblHeaderStation"
        Me.lblHeaderStation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderStation.Size = New System.Drawing.Size(150, 25)
        Me.lblHeaderStation.TabIndex = 24
        Me.lblHeaderStation.Text = "CITY"
        Me.lblHeaderStation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHeaderName
        '
        Me.lblHeaderName.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderName.Location = New System.Drawing.Point(145, 1)
        Me.lblHeaderName.Name = "lblHeaderName"
        Me.lblHeaderName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderName.Size = New System.Drawing.Size(301, 25)
        Me.lblHeaderName.TabIndex = 23
        Me.lblHeaderName.Text = "NAME  "
        Me.lblHeaderName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.LblOutstandingCmd)
        Me.panelFooter.Controls.Add(Me.LblLedgerCmd)
        Me.panelFooter.Controls.Add(Me.LblGroupCmd)
        Me.panelFooter.Controls.Add(Me.LblHistoryCmd)
        Me.panelFooter.Controls.Add(Me.LblFindCmd)
        Me.panelFooter.Controls.Add(Me.LblBalOnlyCmd)
        Me.panelFooter.Controls.Add(Me.LblCityCmd)
        Me.panelFooter.Controls.Add(Me.LblShowAllCmd)
        Me.panelFooter.Controls.Add(Me.LblRefreshCmd)
        Me.panelFooter.Controls.Add(Me.LblModifyCmd)
        Me.panelFooter.Controls.Add(Me.LblNewCmd)
        Me.panelFooter.Location = New System.Drawing.Point(-1, 573)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(950, 26)
        Me.panelFooter.TabIndex = 27
        '
        'LblOutstandingCmd
        '
        Me.LblOutstandingCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblOutstandingCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblOutstandingCmd.ForeColor = System.Drawing.Color.Black
        Me.LblOutstandingCmd.Image = CType(resources.GetObject("LblOutstandingCmd.Image"), System.Drawing.Image)
        Me.LblOutstandingCmd.Location = New System.Drawing.Point(327, 0)
        Me.LblOutstandingCmd.Name = "LblOutstandingCmd"
        Me.LblOutstandingCmd.Size = New System.Drawing.Size(105, 24)
        Me.LblOutstandingCmd.TabIndex = 37
        Me.LblOutstandingCmd.Text = "Outstanding"
        Me.LblOutstandingCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblLedgerCmd
        '
        Me.LblLedgerCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblLedgerCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLedgerCmd.ForeColor = System.Drawing.Color.Black
        Me.LblLedgerCmd.Image = CType(resources.GetObject("LblLedgerCmd.Image"), System.Drawing.Image)
        Me.LblLedgerCmd.Location = New System.Drawing.Point(167, 0)
        Me.LblLedgerCmd.Name = "LblLedgerCmd"
        Me.LblLedgerCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblLedgerCmd.TabIndex = 35
        Me.LblLedgerCmd.Text = "Ledger"
        Me.LblLedgerCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblGroupCmd
        '
        Me.LblGroupCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblGroupCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblGroupCmd.ForeColor = System.Drawing.Color.Black
        Me.LblGroupCmd.Image = CType(resources.GetObject("LblGroupCmd.Image"), System.Drawing.Image)
        Me.LblGroupCmd.Location = New System.Drawing.Point(862, 0)
        Me.LblGroupCmd.Name = "LblGroupCmd"
        Me.LblGroupCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblGroupCmd.TabIndex = 43
        Me.LblGroupCmd.Text = "Group"
        Me.LblGroupCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblHistoryCmd
        '
        Me.LblHistoryCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblHistoryCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHistoryCmd.ForeColor = System.Drawing.Color.Black
        Me.LblHistoryCmd.Image = CType(resources.GetObject("LblHistoryCmd.Image"), System.Drawing.Image)
        Me.LblHistoryCmd.Location = New System.Drawing.Point(782, 1)
        Me.LblHistoryCmd.Name = "LblHistoryCmd"
        Me.LblHistoryCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblHistoryCmd.TabIndex = 42
        Me.LblHistoryCmd.Text = "History"
        Me.LblHistoryCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblFindCmd
        '
        Me.LblFindCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblFindCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFindCmd.ForeColor = System.Drawing.Color.Black
        Me.LblFindCmd.Image = CType(resources.GetObject("LblFindCmd.Image"), System.Drawing.Image)
        Me.LblFindCmd.Location = New System.Drawing.Point(677, 0)
        Me.LblFindCmd.Name = "LblFindCmd"
        Me.LblFindCmd.Size = New System.Drawing.Size(105, 24)
        Me.LblFindCmd.TabIndex = 41
        Me.LblFindCmd.Text = "Find Method"
        Me.LblFindCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblBalOnlyCmd
        '
        Me.LblBalOnlyCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblBalOnlyCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBalOnlyCmd.ForeColor = System.Drawing.Color.Black
        Me.LblBalOnlyCmd.Image = CType(resources.GetObject("LblBalOnlyCmd.Image"), System.Drawing.Image)
        Me.LblBalOnlyCmd.Location = New System.Drawing.Point(592, 1)
        Me.LblBalOnlyCmd.Name = "LblBalOnlyCmd"
        Me.LblBalOnlyCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblBalOnlyCmd.TabIndex = 40
        Me.LblBalOnlyCmd.Text = "Bal.Only"
        Me.LblBalOnlyCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblCityCmd
        '
        Me.LblCityCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblCityCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCityCmd.ForeColor = System.Drawing.Color.Black
        Me.LblCityCmd.Image = CType(resources.GetObject("LblCityCmd.Image"), System.Drawing.Image)
        Me.LblCityCmd.Location = New System.Drawing.Point(512, 0)
        Me.LblCityCmd.Name = "LblCityCmd"
        Me.LblCityCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblCityCmd.TabIndex = 39
        Me.LblCityCmd.Text = "City"
        Me.LblCityCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblShowAllCmd
        '
        Me.LblShowAllCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblShowAllCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblShowAllCmd.ForeColor = System.Drawing.Color.Black
        Me.LblShowAllCmd.Image = CType(resources.GetObject("LblShowAllCmd.Image"), System.Drawing.Image)
        Me.LblShowAllCmd.Location = New System.Drawing.Point(432, 1)
        Me.LblShowAllCmd.Name = "LblShowAllCmd"
        Me.LblShowAllCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblShowAllCmd.TabIndex = 38
        Me.LblShowAllCmd.Text = "Show All"
        Me.LblShowAllCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblRefreshCmd
        '
        Me.LblRefreshCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblRefreshCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRefreshCmd.ForeColor = System.Drawing.Color.Black
        Me.LblRefreshCmd.Image = CType(resources.GetObject("LblRefreshCmd.Image"), System.Drawing.Image)
        Me.LblRefreshCmd.Location = New System.Drawing.Point(247, 1)
        Me.LblRefreshCmd.Name = "LblRefreshCmd"
        Me.LblRefreshCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblRefreshCmd.TabIndex = 36
        Me.LblRefreshCmd.Text = "Refresh"
        Me.LblRefreshCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblModifyCmd
        '
        Me.LblModifyCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblModifyCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblModifyCmd.ForeColor = System.Drawing.Color.Black
        Me.LblModifyCmd.Image = CType(resources.GetObject("LblModifyCmd.Image"), System.Drawing.Image)
        Me.LblModifyCmd.Location = New System.Drawing.Point(87, 1)
        Me.LblModifyCmd.Name = "LblModifyCmd"
        Me.LblModifyCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblModifyCmd.TabIndex = 34
        Me.LblModifyCmd.Text = "Modify"
        Me.LblModifyCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblNewCmd
        '
        Me.LblNewCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblNewCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNewCmd.ForeColor = System.Drawing.Color.Black
        Me.LblNewCmd.Image = CType(resources.GetObject("LblNewCmd.Image"), System.Drawing.Image)
        Me.LblNewCmd.Location = New System.Drawing.Point(7, 0)
        Me.LblNewCmd.Name = "LblNewCmd"
        Me.LblNewCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblNewCmd.TabIndex = 33
        Me.LblNewCmd.Text = "New"
        Me.LblNewCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(948, 29)
        Me.lblTitle.TabIndex = 28
        Me.lblTitle.Text = "Label2"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.PbFilter)
        Me.panelMain.Controls.Add(Me.LblClose)
        Me.panelMain.Controls.Add(Me.panelLineCode)
        Me.panelMain.Controls.Add(Me.panelLineCity)
        Me.panelMain.Controls.Add(Me.panelLineBalance)
        Me.panelMain.Controls.Add(Me.panelWait)
        Me.panelMain.Controls.Add(Me.panelSelectPeriod)
        Me.panelMain.Controls.Add(Me.panelShadow)
        Me.panelMain.Controls.Add(Me.panelHeader)
        Me.panelMain.Controls.Add(Me.lblTitle)
        Me.panelMain.Controls.Add(Me.panelFooter)
        Me.panelMain.Controls.Add(Me.DGV)
        Me.panelMain.Controls.Add(Me.panelLedgerDetail)
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMain.Location = New System.Drawing.Point(0, 0)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(950, 600)
        Me.panelMain.TabIndex = 29
        '
        'PbFilter
        '
        Me.PbFilter.BackColor = System.Drawing.Color.Blue
        Me.PbFilter.BackgroundImage = My.Resources.Resources.blank_transparentnew
        Me.PbFilter.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.PbFilter.Image = My.Resources.Resources.Filter
        Me.PbFilter.Location = New System.Drawing.Point(868, -1)
        Me.PbFilter.Name = "PbFilter"
        Me.PbFilter.Size = New System.Drawing.Size(34, 32)
        Me.PbFilter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PbFilter.TabIndex = 86
        Me.PbFilter.TabStop = False
        Me.PbFilter.Visible = False
        '
        'LblClose
        '
        Me.LblClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblClose.BackColor = System.Drawing.Color.Blue
        Me.LblClose.Font = New System.Drawing.Font("Arial", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.Yellow
        Me.LblClose.Location = New System.Drawing.Point(905, 0)
        Me.LblClose.Name = "LblClose"
        Me.LblClose.Size = New System.Drawing.Size(45, 29)
        Me.LblClose.TabIndex = 85
        Me.LblClose.Text = "X"
        Me.LblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelLineCode
        '
        Me.panelLineCode.BackColor = System.Drawing.SystemColors.Window
        Me.panelLineCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelLineCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelLineCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelLineCode.Location = New System.Drawing.Point(96, 31)
        Me.panelLineCode.Name = "panelLineCode"
        Me.panelLineCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelLineCode.Size = New System.Drawing.Size(1, 355)
        Me.panelLineCode.TabIndex = 77
        Me.panelLineCode.Text = "Frame5"
        '
        'panelLineCity
        '
        Me.panelLineCity.BackColor = System.Drawing.SystemColors.Window
        Me.panelLineCity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineCity.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelLineCity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelLineCity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelLineCity.Location = New System.Drawing.Point(549, 29)
        Me.panelLineCity.Name = "panelLineCity"
        Me.panelLineCity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelLineCity.Size = New System.Drawing.Size(1, 355)
        Me.panelLineCity.TabIndex = 75
        Me.panelLineCity.Text = "Frame5"
        '
        'panelLineBalance
        '
        Me.panelLineBalance.BackColor = System.Drawing.SystemColors.Window
        Me.panelLineBalance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelLineBalance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelLineBalance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelLineBalance.Location = New System.Drawing.Point(742, 29)
        Me.panelLineBalance.Name = "panelLineBalance"
        Me.panelLineBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelLineBalance.Size = New System.Drawing.Size(1, 358)
        Me.panelLineBalance.TabIndex = 76
        Me.panelLineBalance.Text = "Frame5"
        '
        'panelWait
        '
        Me.panelWait.BackColor = System.Drawing.Color.Green
        Me.panelWait.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelWait.Controls.Add(Me.Label2)
        Me.panelWait.Controls.Add(Me.Label5)
        Me.panelWait.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelWait.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelWait.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelWait.Location = New System.Drawing.Point(624, 232)
        Me.panelWait.Name = "panelWait"
        Me.panelWait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelWait.Size = New System.Drawing.Size(198, 84)
        Me.panelWait.TabIndex = 67
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Lime
        Me.Label2.Location = New System.Drawing.Point(0, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(197, 27)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Loading Ledgers"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        'panelSelectPeriod
        '
        Me.panelSelectPeriod.BackColor = System.Drawing.Color.White
        Me.panelSelectPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSelectPeriod.Controls.Add(Me.btnMonthly)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker2)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker1)
        Me.panelSelectPeriod.Controls.Add(Me.MaskedTextBox2)
        Me.panelSelectPeriod.Controls.Add(Me.MaskedTextBox1)
        Me.panelSelectPeriod.Controls.Add(Me.btnCancel)
        Me.panelSelectPeriod.Controls.Add(Me.btnLedger)
        Me.panelSelectPeriod.Controls.Add(Me.lblHedDateFrom)
        Me.panelSelectPeriod.Controls.Add(Me.lblHedDateTo)
        Me.panelSelectPeriod.Controls.Add(Me.Label24)
        Me.panelSelectPeriod.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSelectPeriod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSelectPeriod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSelectPeriod.Location = New System.Drawing.Point(146, 158)
        Me.panelSelectPeriod.Name = "panelSelectPeriod"
        Me.panelSelectPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSelectPeriod.Size = New System.Drawing.Size(472, 134)
        Me.panelSelectPeriod.TabIndex = 65
        '
        'btnMonthly
        '
        Me.btnMonthly.BackColor = System.Drawing.Color.White
        Me.btnMonthly.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMonthly.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonthly.ForeColor = System.Drawing.Color.Blue
        Me.btnMonthly.Location = New System.Drawing.Point(179, 90)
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
        Me.DateTimePicker2.Location = New System.Drawing.Point(439, 49)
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
        Me.DateTimePicker1.Location = New System.Drawing.Point(211, 49)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(17, 22)
        Me.DateTimePicker1.TabIndex = 35
        Me.DateTimePicker1.TabStop = False
        '
        'MaskedTextBox2
        '
        Me.MaskedTextBox2.BackColor = System.Drawing.Color.White
        Me.MaskedTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MaskedTextBox2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBox2.ForeColor = System.Drawing.Color.Blue
        Me.MaskedTextBox2.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.MaskedTextBox2.Location = New System.Drawing.Point(312, 49)
        Me.MaskedTextBox2.Mask = "00-00-0000"
        Me.MaskedTextBox2.Name = "MaskedTextBox2"
        Me.MaskedTextBox2.Size = New System.Drawing.Size(121, 22)
        Me.MaskedTextBox2.TabIndex = 1
        '
        'MaskedTextBox1
        '
        Me.MaskedTextBox1.BackColor = System.Drawing.Color.White
        Me.MaskedTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MaskedTextBox1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBox1.ForeColor = System.Drawing.Color.Blue
        Me.MaskedTextBox1.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.MaskedTextBox1.Location = New System.Drawing.Point(88, 49)
        Me.MaskedTextBox1.Mask = "00-00-0000"
        Me.MaskedTextBox1.Name = "MaskedTextBox1"
        Me.MaskedTextBox1.Size = New System.Drawing.Size(117, 22)
        Me.MaskedTextBox1.TabIndex = 0
        Me.MaskedTextBox1.ValidatingType = GetType(Date)
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.White
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnCancel.Location = New System.Drawing.Point(303, 90)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(113, 33)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnLedger
        '
        Me.btnLedger.BackColor = System.Drawing.Color.White
        Me.btnLedger.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLedger.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLedger.ForeColor = System.Drawing.Color.Blue
        Me.btnLedger.Location = New System.Drawing.Point(55, 90)
        Me.btnLedger.Name = "btnLedger"
        Me.btnLedger.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLedger.Size = New System.Drawing.Size(105, 33)
        Me.btnLedger.TabIndex = 2
        Me.btnLedger.Text = "&Ledger"
        Me.btnLedger.UseVisualStyleBackColor = False
        '
        'lblHedDateFrom
        '
        Me.lblHedDateFrom.BackColor = System.Drawing.Color.Transparent
        Me.lblHedDateFrom.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedDateFrom.ForeColor = System.Drawing.Color.Black
        Me.lblHedDateFrom.Location = New System.Drawing.Point(8, 48)
        Me.lblHedDateFrom.Name = "lblHedDateFrom"
        Me.lblHedDateFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedDateFrom.Size = New System.Drawing.Size(80, 25)
        Me.lblHedDateFrom.TabIndex = 20
        Me.lblHedDateFrom.Text = "From :"
        '
        'lblHedDateTo
        '
        Me.lblHedDateTo.BackColor = System.Drawing.Color.Transparent
        Me.lblHedDateTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedDateTo.ForeColor = System.Drawing.Color.Black
        Me.lblHedDateTo.Location = New System.Drawing.Point(250, 48)
        Me.lblHedDateTo.Name = "lblHedDateTo"
        Me.lblHedDateTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedDateTo.Size = New System.Drawing.Size(56, 25)
        Me.lblHedDateTo.TabIndex = 19
        Me.lblHedDateTo.Text = "To :"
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
        Me.Label24.Size = New System.Drawing.Size(473, 29)
        Me.Label24.TabIndex = 18
        Me.Label24.Text = "SELECT PERIOD"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(160, 171)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(469, 132)
        Me.panelShadow.TabIndex = 66
        '
        'ledgerform
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(950, 600)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelMain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ledgerform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelLedgerDetail.ResumeLayout(False)
        CType(Me.PbCallPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbCallWhatsApp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        Me.panelFooter.ResumeLayout(False)
        Me.panelMain.ResumeLayout(False)
        CType(Me.PbFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelWait.ResumeLayout(False)
        Me.panelSelectPeriod.ResumeLayout(False)
        Me.panelSelectPeriod.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
