Partial Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAcGroup = New System.Windows.Forms.Label()
        Me.lblArea = New System.Windows.Forms.Label()
        Me.lblTin = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblWhatsApp = New System.Windows.Forms.Label()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PanelFooter = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PbCallPhone = New System.Windows.Forms.PictureBox()
        Me.PbCallWhatsApp = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblBALANCE = New System.Windows.Forms.Label()
        Me.lblCREDIT = New System.Windows.Forms.Label()
        Me.lblDEBIT = New System.Windows.Forms.Label()
        Me.lblOPEING = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblTotalCredit = New System.Windows.Forms.Label()
        Me.lblTotalDebit = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelDebit = New System.Windows.Forms.Panel()
        Me.lblNameHed = New System.Windows.Forms.Label()
        Me.panelCredit = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.PbBankExcel = New System.Windows.Forms.PictureBox()
        Me.PbShare = New System.Windows.Forms.PictureBox()
        Me.pbWhatsApp = New System.Windows.Forms.PictureBox()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.pbReturn = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbExcel = New System.Windows.Forms.PictureBox()
        Me.pbSms = New System.Windows.Forms.PictureBox()
        Me.lblCreditHed = New System.Windows.Forms.Label()
        Me.lblDebitHed = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblCityHed = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.panelPrintControl = New System.Windows.Forms.Panel()
        Me.txtBalance = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLeftMrg = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPageSize = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtAddCont = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnCancelPrint = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.txtOpening = New System.Windows.Forms.TextBox()
        Me.txtTransaction = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.panelCode = New System.Windows.Forms.Panel()
        Me.panelFilter = New System.Windows.Forms.Panel()
        Me.TxtBalanceAmount = New System.Windows.Forms.TextBox()
        Me.TxtBalanceSign = New System.Windows.Forms.TextBox()
        Me.TxtCreditSign = New System.Windows.Forms.TextBox()
        Me.TxtDebitSign = New System.Windows.Forms.TextBox()
        Me.TxtDebitAmount = New System.Windows.Forms.TextBox()
        Me.TxtCreditAmount = New System.Windows.Forms.TextBox()
        Me.txtFiltOpe = New System.Windows.Forms.TextBox()
        Me.txtFiltOrder = New System.Windows.Forms.TextBox()
        Me.txtFiltOrderBy = New System.Windows.Forms.TextBox()
        Me.txtFiltBal = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.txtFiltTo = New System.Windows.Forms.MaskedTextBox()
        Me.txtFiltFrom = New System.Windows.Forms.MaskedTextBox()
        Me.btnFiltCancel = New System.Windows.Forms.Button()
        Me.btnFiltOk = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.panelMultiPrint = New System.Windows.Forms.Panel()
        Me.txtLeftMargin = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtMultiContinue = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtPVch = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.btnCancleMulti = New System.Windows.Forms.Button()
        Me.btnExcelMulti = New System.Windows.Forms.Button()
        Me.btnPrnt = New System.Windows.Forms.Button()
        Me.btnViw = New System.Windows.Forms.Button()
        Me.txtPage = New System.Windows.Forms.TextBox()
        Me.txtStyle = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.panelGst = New System.Windows.Forms.Panel()
        Me.txtGstinHead = New System.Windows.Forms.TextBox()
        Me.txtGstin = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LblPrintCmd = New System.Windows.Forms.Label()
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
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.LblCompName = New System.Windows.Forms.Label()
        Me.PanelFooter.SuspendLayout()
        CType(Me.PbCallPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbCallWhatsApp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSearch.SuspendLayout()
        CType(Me.PbBankExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbShare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbWhatsApp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbReturn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        Me.panelPrintControl.SuspendLayout()
        Me.panelFilter.SuspendLayout()
        Me.panelMultiPrint.SuspendLayout()
        Me.panelGst.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAcGroup
        '
        Me.lblAcGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAcGroup.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcGroup.ForeColor = System.Drawing.Color.Green
        Me.lblAcGroup.Location = New System.Drawing.Point(821, 92)
        Me.lblAcGroup.Name = "lblAcGroup"
        Me.lblAcGroup.Size = New System.Drawing.Size(199, 22)
        Me.lblAcGroup.TabIndex = 23
        Me.lblAcGroup.Text = "Label28"
        '
        'lblArea
        '
        Me.lblArea.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblArea.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArea.ForeColor = System.Drawing.Color.Green
        Me.lblArea.Location = New System.Drawing.Point(135, 90)
        Me.lblArea.Name = "lblArea"
        Me.lblArea.Size = New System.Drawing.Size(420, 22)
        Me.lblArea.TabIndex = 22
        Me.lblArea.Text = "Label27"
        '
        'lblTin
        '
        Me.lblTin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTin.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTin.ForeColor = System.Drawing.Color.Green
        Me.lblTin.Location = New System.Drawing.Point(135, 68)
        Me.lblTin.Name = "lblTin"
        Me.lblTin.Size = New System.Drawing.Size(420, 22)
        Me.lblTin.TabIndex = 21
        Me.lblTin.Text = "Label26"
        '
        'lblPhone
        '
        Me.lblPhone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPhone.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.ForeColor = System.Drawing.Color.Green
        Me.lblPhone.Location = New System.Drawing.Point(162, 46)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(391, 22)
        Me.lblPhone.TabIndex = 20
        Me.lblPhone.Text = "Label25"
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(675, 92)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(152, 22)
        Me.Label20.TabIndex = 17
        Me.Label20.Text = "A/c.Group:"
        '
        'lblWhatsApp
        '
        Me.lblWhatsApp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWhatsApp.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWhatsApp.ForeColor = System.Drawing.Color.Green
        Me.lblWhatsApp.Location = New System.Drawing.Point(162, 24)
        Me.lblWhatsApp.Name = "lblWhatsApp"
        Me.lblWhatsApp.Size = New System.Drawing.Size(391, 22)
        Me.lblWhatsApp.TabIndex = 19
        Me.lblWhatsApp.Text = "Label22"
        '
        'lblAddress
        '
        Me.lblAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAddress.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.ForeColor = System.Drawing.Color.Green
        Me.lblAddress.Location = New System.Drawing.Point(135, 2)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(420, 22)
        Me.lblAddress.TabIndex = 18
        Me.lblAddress.Text = "Label21"
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Green
        Me.Label21.Location = New System.Drawing.Point(974, 4)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(43, 22)
        Me.Label21.TabIndex = 72
        Me.Label21.Text = "Dr"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(675, 71)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(152, 25)
        Me.Label13.TabIndex = 71
        Me.Label13.Text = "Balance  :"
        '
        'PanelFooter
        '
        Me.PanelFooter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelFooter.Controls.Add(Me.lblAcGroup)
        Me.PanelFooter.Controls.Add(Me.Label20)
        Me.PanelFooter.Controls.Add(Me.Label13)
        Me.PanelFooter.Controls.Add(Me.Label12)
        Me.PanelFooter.Controls.Add(Me.Label11)
        Me.PanelFooter.Controls.Add(Me.Label4)
        Me.PanelFooter.Controls.Add(Me.PbCallPhone)
        Me.PanelFooter.Controls.Add(Me.PbCallWhatsApp)
        Me.PanelFooter.Controls.Add(Me.Label6)
        Me.PanelFooter.Controls.Add(Me.PictureBox1)
        Me.PanelFooter.Controls.Add(Me.Label22)
        Me.PanelFooter.Controls.Add(Me.lblArea)
        Me.PanelFooter.Controls.Add(Me.Label21)
        Me.PanelFooter.Controls.Add(Me.lblTin)
        Me.PanelFooter.Controls.Add(Me.lblBALANCE)
        Me.PanelFooter.Controls.Add(Me.lblPhone)
        Me.PanelFooter.Controls.Add(Me.lblCREDIT)
        Me.PanelFooter.Controls.Add(Me.lblWhatsApp)
        Me.PanelFooter.Controls.Add(Me.lblDEBIT)
        Me.PanelFooter.Controls.Add(Me.lblAddress)
        Me.PanelFooter.Controls.Add(Me.lblOPEING)
        Me.PanelFooter.Controls.Add(Me.Label19)
        Me.PanelFooter.Controls.Add(Me.Label17)
        Me.PanelFooter.Controls.Add(Me.Label16)
        Me.PanelFooter.Controls.Add(Me.Image1)
        Me.PanelFooter.Controls.Add(Me.Label15)
        Me.PanelFooter.Controls.Add(Me.Label14)
        Me.PanelFooter.Location = New System.Drawing.Point(0, 423)
        Me.PanelFooter.Name = "PanelFooter"
        Me.PanelFooter.Size = New System.Drawing.Size(1024, 114)
        Me.PanelFooter.TabIndex = 50
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(675, 27)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(152, 25)
        Me.Label12.TabIndex = 70
        Me.Label12.Text = "Debit    :"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(675, 49)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(152, 25)
        Me.Label11.TabIndex = 69
        Me.Label11.Text = "Credit   :"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(675, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(152, 25)
        Me.Label4.TabIndex = 68
        Me.Label4.Text = "Opening  :"
        '
        'PbCallPhone
        '
        Me.PbCallPhone.Cursor = System.Windows.Forms.Cursors.Default
        Me.PbCallPhone.Image = My.Resources.Resources._call
        Me.PbCallPhone.Location = New System.Drawing.Point(135, 47)
        Me.PbCallPhone.Name = "PbCallPhone"
        Me.PbCallPhone.Size = New System.Drawing.Size(21, 21)
        Me.PbCallPhone.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PbCallPhone.TabIndex = 101
        Me.PbCallPhone.TabStop = False
        '
        'PbCallWhatsApp
        '
        Me.PbCallWhatsApp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PbCallWhatsApp.Image = My.Resources.Resources._call
        Me.PbCallWhatsApp.Location = New System.Drawing.Point(135, 25)
        Me.PbCallWhatsApp.Name = "PbCallWhatsApp"
        Me.PbCallWhatsApp.Size = New System.Drawing.Size(21, 21)
        Me.PbCallWhatsApp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PbCallWhatsApp.TabIndex = 100
        Me.PbCallWhatsApp.TabStop = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(118, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 22)
        Me.Label6.TabIndex = 99
        Me.Label6.Text = ":"
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox1.Image = My.Resources.Resources.WhatsAppIcon
        Me.PictureBox1.Location = New System.Drawing.Point(13, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(23, 21)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 98
        Me.PictureBox1.TabStop = False
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Green
        Me.Label22.Location = New System.Drawing.Point(971, 70)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(43, 22)
        Me.Label22.TabIndex = 73
        Me.Label22.Text = "Dr"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBALANCE
        '
        Me.lblBALANCE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBALANCE.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBALANCE.ForeColor = System.Drawing.Color.Green
        Me.lblBALANCE.Location = New System.Drawing.Point(791, 70)
        Me.lblBALANCE.Name = "lblBALANCE"
        Me.lblBALANCE.Size = New System.Drawing.Size(182, 22)
        Me.lblBALANCE.TabIndex = 66
        Me.lblBALANCE.Text = "Label4"
        Me.lblBALANCE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCREDIT
        '
        Me.lblCREDIT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCREDIT.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCREDIT.ForeColor = System.Drawing.Color.Green
        Me.lblCREDIT.Location = New System.Drawing.Point(791, 48)
        Me.lblCREDIT.Name = "lblCREDIT"
        Me.lblCREDIT.Size = New System.Drawing.Size(182, 22)
        Me.lblCREDIT.TabIndex = 65
        Me.lblCREDIT.Text = "Label4"
        Me.lblCREDIT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDEBIT
        '
        Me.lblDEBIT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDEBIT.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDEBIT.ForeColor = System.Drawing.Color.Green
        Me.lblDEBIT.Location = New System.Drawing.Point(791, 26)
        Me.lblDEBIT.Name = "lblDEBIT"
        Me.lblDEBIT.Size = New System.Drawing.Size(182, 22)
        Me.lblDEBIT.TabIndex = 64
        Me.lblDEBIT.Text = "Label4"
        Me.lblDEBIT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOPEING
        '
        Me.lblOPEING.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOPEING.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOPEING.ForeColor = System.Drawing.Color.Green
        Me.lblOPEING.Location = New System.Drawing.Point(791, 4)
        Me.lblOPEING.Name = "lblOPEING"
        Me.lblOPEING.Size = New System.Drawing.Size(182, 22)
        Me.lblOPEING.TabIndex = 63
        Me.lblOPEING.Text = "Label4"
        Me.lblOPEING.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(7, 68)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(137, 22)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "GSTIN"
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
        'Image1
        '
        Me.Image1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Image1.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.Image1.Image = My.Resources.Resources.nophotoicon
        Me.Image1.Location = New System.Drawing.Point(581, 6)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(93, 99)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Image1.TabIndex = 67
        Me.Image1.TabStop = False
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(7, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(137, 22)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "   Number :"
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
        'lblTotalCredit
        '
        Me.lblTotalCredit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalCredit.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCredit.ForeColor = System.Drawing.Color.Green
        Me.lblTotalCredit.Location = New System.Drawing.Point(805, 2)
        Me.lblTotalCredit.Name = "lblTotalCredit"
        Me.lblTotalCredit.Size = New System.Drawing.Size(214, 22)
        Me.lblTotalCredit.TabIndex = 75
        Me.lblTotalCredit.Text = "Label4"
        Me.lblTotalCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalDebit
        '
        Me.lblTotalDebit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalDebit.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalDebit.ForeColor = System.Drawing.Color.Green
        Me.lblTotalDebit.Location = New System.Drawing.Point(591, 2)
        Me.lblTotalDebit.Name = "lblTotalDebit"
        Me.lblTotalDebit.Size = New System.Drawing.Size(214, 22)
        Me.lblTotalDebit.TabIndex = 74
        Me.lblTotalDebit.Text = "Label4"
        Me.lblTotalDebit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(109, 283)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(472, 125)
        Me.panelShadow.TabIndex = 64
        '
        'panelDebit
        '
        Me.panelDebit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelDebit.BackColor = System.Drawing.SystemColors.Window
        Me.panelDebit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDebit.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDebit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelDebit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelDebit.Location = New System.Drawing.Point(591, -2)
        Me.panelDebit.Name = "panelDebit"
        Me.panelDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDebit.Size = New System.Drawing.Size(1, 426)
        Me.panelDebit.TabIndex = 54
        Me.panelDebit.Text = "Frame5"
        '
        'lblNameHed
        '
        Me.lblNameHed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNameHed.BackColor = System.Drawing.Color.Transparent
        Me.lblNameHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNameHed.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameHed.ForeColor = System.Drawing.Color.Navy
        Me.lblNameHed.Location = New System.Drawing.Point(128, 4)
        Me.lblNameHed.Name = "lblNameHed"
        Me.lblNameHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNameHed.Size = New System.Drawing.Size(272, 26)
        Me.lblNameHed.TabIndex = 60
        Me.lblNameHed.Text = "Label1"
        Me.lblNameHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelCredit
        '
        Me.panelCredit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelCredit.BackColor = System.Drawing.SystemColors.Window
        Me.panelCredit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCredit.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCredit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelCredit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelCredit.Location = New System.Drawing.Point(805, -2)
        Me.panelCredit.Name = "panelCredit"
        Me.panelCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCredit.Size = New System.Drawing.Size(1, 426)
        Me.panelCredit.TabIndex = 55
        Me.panelCredit.Text = "Frame5"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(4, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(153, 25)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Search Name.["
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Location = New System.Drawing.Point(238, 1)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(25, 25)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "]"
        '
        'lblSearch
        '
        Me.lblSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSearch.Location = New System.Drawing.Point(155, 1)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(82, 25)
        Me.lblSearch.TabIndex = 11
        '
        'panelSearch
        '
        Me.panelSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.PbBankExcel)
        Me.panelSearch.Controls.Add(Me.PbShare)
        Me.panelSearch.Controls.Add(Me.lblTotalCredit)
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Controls.Add(Me.lblTotalDebit)
        Me.panelSearch.Controls.Add(Me.pbWhatsApp)
        Me.panelSearch.Controls.Add(Me.lblCount)
        Me.panelSearch.Controls.Add(Me.pbReturn)
        Me.panelSearch.Controls.Add(Me.pbPrint)
        Me.panelSearch.Controls.Add(Me.pbExcel)
        Me.panelSearch.Controls.Add(Me.pbSms)
        Me.panelSearch.Controls.Add(Me.Label3)
        Me.panelSearch.Controls.Add(Me.Label5)
        Me.panelSearch.Location = New System.Drawing.Point(1, 398)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(1023, 26)
        Me.panelSearch.TabIndex = 63
        '
        'PbBankExcel
        '
        Me.PbBankExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PbBankExcel.Image = My.Resources.Resources.bankexcel
        Me.PbBankExcel.Location = New System.Drawing.Point(301, 1)
        Me.PbBankExcel.Name = "PbBankExcel"
        Me.PbBankExcel.Size = New System.Drawing.Size(36, 23)
        Me.PbBankExcel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbBankExcel.TabIndex = 77
        Me.PbBankExcel.TabStop = False
        '
        'PbShare
        '
        Me.PbShare.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PbShare.Image = My.Resources.Resources.share_60px
        Me.PbShare.Location = New System.Drawing.Point(341, 1)
        Me.PbShare.Name = "PbShare"
        Me.PbShare.Size = New System.Drawing.Size(36, 23)
        Me.PbShare.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbShare.TabIndex = 76
        Me.PbShare.TabStop = False
        '
        'pbWhatsApp
        '
        Me.pbWhatsApp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbWhatsApp.Image = My.Resources.Resources.whatsapp_48px
        Me.pbWhatsApp.Location = New System.Drawing.Point(382, -5)
        Me.pbWhatsApp.Name = "pbWhatsApp"
        Me.pbWhatsApp.Size = New System.Drawing.Size(36, 34)
        Me.pbWhatsApp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbWhatsApp.TabIndex = 68
        Me.pbWhatsApp.TabStop = False
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.Red
        Me.lblCount.Location = New System.Drawing.Point(255, 2)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(71, 22)
        Me.lblCount.TabIndex = 67
        Me.lblCount.Text = "0"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbReturn
        '
        Me.pbReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbReturn.Image = My.Resources.Resources.home_48px
        Me.pbReturn.Location = New System.Drawing.Point(550, -5)
        Me.pbReturn.Name = "pbReturn"
        Me.pbReturn.Size = New System.Drawing.Size(36, 34)
        Me.pbReturn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbReturn.TabIndex = 56
        Me.pbReturn.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPrint.Image = My.Resources.Resources.print_48px
        Me.pbPrint.Location = New System.Drawing.Point(508, -5)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(36, 34)
        Me.pbPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbPrint.TabIndex = 55
        Me.pbPrint.TabStop = False
        '
        'pbExcel
        '
        Me.pbExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbExcel.Image = My.Resources.Resources.microsoft_excel_48px
        Me.pbExcel.Location = New System.Drawing.Point(466, -5)
        Me.pbExcel.Name = "pbExcel"
        Me.pbExcel.Size = New System.Drawing.Size(36, 34)
        Me.pbExcel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbExcel.TabIndex = 54
        Me.pbExcel.TabStop = False
        '
        'pbSms
        '
        Me.pbSms.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbSms.Image = My.Resources.Resources.messaging_48px
        Me.pbSms.Location = New System.Drawing.Point(424, -5)
        Me.pbSms.Name = "pbSms"
        Me.pbSms.Size = New System.Drawing.Size(36, 34)
        Me.pbSms.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbSms.TabIndex = 52
        Me.pbSms.TabStop = False
        '
        'lblCreditHed
        '
        Me.lblCreditHed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCreditHed.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreditHed.ForeColor = System.Drawing.Color.Navy
        Me.lblCreditHed.Location = New System.Drawing.Point(805, 3)
        Me.lblCreditHed.Name = "lblCreditHed"
        Me.lblCreditHed.Size = New System.Drawing.Size(214, 28)
        Me.lblCreditHed.TabIndex = 1
        Me.lblCreditHed.Text = "Label7"
        Me.lblCreditHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDebitHed
        '
        Me.lblDebitHed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDebitHed.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebitHed.ForeColor = System.Drawing.Color.Navy
        Me.lblDebitHed.Location = New System.Drawing.Point(591, 3)
        Me.lblDebitHed.Name = "lblDebitHed"
        Me.lblDebitHed.Size = New System.Drawing.Size(214, 28)
        Me.lblDebitHed.TabIndex = 0
        Me.lblDebitHed.Text = "Label6"
        Me.lblDebitHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DGV
        '
        Me.DGV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(0, 64)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(1024, 335)
        Me.DGV.TabIndex = 53
        '
        'panelHeader
        '
        Me.panelHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblCityHed)
        Me.panelHeader.Controls.Add(Me.lblCreditHed)
        Me.panelHeader.Controls.Add(Me.lblDebitHed)
        Me.panelHeader.Controls.Add(Me.lblCode)
        Me.panelHeader.Controls.Add(Me.lblNameHed)
        Me.panelHeader.Location = New System.Drawing.Point(0, 29)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1024, 36)
        Me.panelHeader.TabIndex = 62
        '
        'lblCityHed
        '
        Me.lblCityHed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCityHed.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCityHed.ForeColor = System.Drawing.Color.Navy
        Me.lblCityHed.Location = New System.Drawing.Point(402, 3)
        Me.lblCityHed.Name = "lblCityHed"
        Me.lblCityHed.Size = New System.Drawing.Size(189, 28)
        Me.lblCityHed.TabIndex = 2
        Me.lblCityHed.Text = "Label6"
        Me.lblCityHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCode
        '
        Me.lblCode.BackColor = System.Drawing.Color.Transparent
        Me.lblCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCode.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCode.ForeColor = System.Drawing.Color.Navy
        Me.lblCode.Location = New System.Drawing.Point(2, 4)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCode.Size = New System.Drawing.Size(126, 26)
        Me.lblCode.TabIndex = 60
        Me.lblCode.Text = "Label1"
        Me.lblCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelPrintControl
        '
        Me.panelPrintControl.BackColor = System.Drawing.Color.SandyBrown
        Me.panelPrintControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrintControl.Controls.Add(Me.txtBalance)
        Me.panelPrintControl.Controls.Add(Me.Label2)
        Me.panelPrintControl.Controls.Add(Me.txtLeftMrg)
        Me.panelPrintControl.Controls.Add(Me.Label7)
        Me.panelPrintControl.Controls.Add(Me.txtPageSize)
        Me.panelPrintControl.Controls.Add(Me.Label10)
        Me.panelPrintControl.Controls.Add(Me.txtAddCont)
        Me.panelPrintControl.Controls.Add(Me.Label8)
        Me.panelPrintControl.Controls.Add(Me.btnCancelPrint)
        Me.panelPrintControl.Controls.Add(Me.btnPrint)
        Me.panelPrintControl.Controls.Add(Me.btnView)
        Me.panelPrintControl.Controls.Add(Me.txtOpening)
        Me.panelPrintControl.Controls.Add(Me.txtTransaction)
        Me.panelPrintControl.Controls.Add(Me.Label31)
        Me.panelPrintControl.Controls.Add(Me.Label30)
        Me.panelPrintControl.Controls.Add(Me.Label29)
        Me.panelPrintControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrintControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrintControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelPrintControl.Location = New System.Drawing.Point(11, 196)
        Me.panelPrintControl.Name = "panelPrintControl"
        Me.panelPrintControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrintControl.Size = New System.Drawing.Size(439, 291)
        Me.panelPrintControl.TabIndex = 72
        '
        'txtBalance
        '
        Me.txtBalance.AcceptsReturn = True
        Me.txtBalance.BackColor = System.Drawing.Color.SandyBrown
        Me.txtBalance.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBalance.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBalance.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBalance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBalance.Location = New System.Drawing.Point(283, 188)
        Me.txtBalance.MaxLength = 0
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.ReadOnly = True
        Me.txtBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBalance.Size = New System.Drawing.Size(138, 27)
        Me.txtBalance.TabIndex = 6
        Me.txtBalance.Text = "All"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 188)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(277, 23)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "Show Account Balance   :"
        '
        'txtLeftMrg
        '
        Me.txtLeftMrg.AcceptsReturn = True
        Me.txtLeftMrg.BackColor = System.Drawing.Color.SandyBrown
        Me.txtLeftMrg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLeftMrg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeftMrg.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeftMrg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLeftMrg.Location = New System.Drawing.Point(283, 156)
        Me.txtLeftMrg.MaxLength = 0
        Me.txtLeftMrg.Name = "txtLeftMrg"
        Me.txtLeftMrg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeftMrg.Size = New System.Drawing.Size(138, 27)
        Me.txtLeftMrg.TabIndex = 4
        Me.txtLeftMrg.Text = "50"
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
        Me.Label7.Text = "Left Margin            :"
        '
        'txtPageSize
        '
        Me.txtPageSize.AcceptsReturn = True
        Me.txtPageSize.BackColor = System.Drawing.Color.SandyBrown
        Me.txtPageSize.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPageSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPageSize.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPageSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPageSize.Location = New System.Drawing.Point(283, 125)
        Me.txtPageSize.MaxLength = 0
        Me.txtPageSize.Name = "txtPageSize"
        Me.txtPageSize.ReadOnly = True
        Me.txtPageSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPageSize.Size = New System.Drawing.Size(138, 27)
        Me.txtPageSize.TabIndex = 3
        Me.txtPageSize.Text = "A4"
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
        Me.Label10.Text = "Page Size              :"
        '
        'txtAddCont
        '
        Me.txtAddCont.AcceptsReturn = True
        Me.txtAddCont.BackColor = System.Drawing.Color.SandyBrown
        Me.txtAddCont.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddCont.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddCont.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddCont.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAddCont.Location = New System.Drawing.Point(283, 94)
        Me.txtAddCont.MaxLength = 0
        Me.txtAddCont.Name = "txtAddCont"
        Me.txtAddCont.ReadOnly = True
        Me.txtAddCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddCont.Size = New System.Drawing.Size(138, 27)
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
        Me.btnCancelPrint.BackColor = System.Drawing.Color.White
        Me.btnCancelPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelPrint.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelPrint.Location = New System.Drawing.Point(297, 234)
        Me.btnCancelPrint.Name = "btnCancelPrint"
        Me.btnCancelPrint.Size = New System.Drawing.Size(105, 35)
        Me.btnCancelPrint.TabIndex = 10
        Me.btnCancelPrint.Text = "&Cancel"
        Me.btnCancelPrint.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.White
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrint.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnPrint.Location = New System.Drawing.Point(166, 234)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(105, 35)
        Me.btnPrint.TabIndex = 9
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnView.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Blue
        Me.btnView.Location = New System.Drawing.Point(35, 234)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(105, 35)
        Me.btnView.TabIndex = 8
        Me.btnView.Text = "&View"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'txtOpening
        '
        Me.txtOpening.AcceptsReturn = True
        Me.txtOpening.BackColor = System.Drawing.Color.SandyBrown
        Me.txtOpening.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOpening.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOpening.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpening.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOpening.Location = New System.Drawing.Point(283, 35)
        Me.txtOpening.MaxLength = 0
        Me.txtOpening.Name = "txtOpening"
        Me.txtOpening.ReadOnly = True
        Me.txtOpening.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOpening.Size = New System.Drawing.Size(138, 27)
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
        Me.txtTransaction.Location = New System.Drawing.Point(283, 64)
        Me.txtTransaction.MaxLength = 0
        Me.txtTransaction.Name = "txtTransaction"
        Me.txtTransaction.ReadOnly = True
        Me.txtTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTransaction.Size = New System.Drawing.Size(138, 27)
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
        'panelCode
        '
        Me.panelCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panelCode.BackColor = System.Drawing.SystemColors.Window
        Me.panelCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelCode.Location = New System.Drawing.Point(127, -2)
        Me.panelCode.Name = "panelCode"
        Me.panelCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCode.Size = New System.Drawing.Size(1, 401)
        Me.panelCode.TabIndex = 74
        Me.panelCode.Text = "Frame5"
        '
        'panelFilter
        '
        Me.panelFilter.BackColor = System.Drawing.Color.AntiqueWhite
        Me.panelFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFilter.Controls.Add(Me.TxtBalanceAmount)
        Me.panelFilter.Controls.Add(Me.TxtBalanceSign)
        Me.panelFilter.Controls.Add(Me.TxtCreditSign)
        Me.panelFilter.Controls.Add(Me.TxtDebitSign)
        Me.panelFilter.Controls.Add(Me.TxtDebitAmount)
        Me.panelFilter.Controls.Add(Me.TxtCreditAmount)
        Me.panelFilter.Controls.Add(Me.txtFiltOpe)
        Me.panelFilter.Controls.Add(Me.txtFiltOrder)
        Me.panelFilter.Controls.Add(Me.txtFiltOrderBy)
        Me.panelFilter.Controls.Add(Me.txtFiltBal)
        Me.panelFilter.Controls.Add(Me.Label28)
        Me.panelFilter.Controls.Add(Me.Label32)
        Me.panelFilter.Controls.Add(Me.DateTimePicker3)
        Me.panelFilter.Controls.Add(Me.DateTimePicker4)
        Me.panelFilter.Controls.Add(Me.txtFiltTo)
        Me.panelFilter.Controls.Add(Me.txtFiltFrom)
        Me.panelFilter.Controls.Add(Me.btnFiltCancel)
        Me.panelFilter.Controls.Add(Me.btnFiltOk)
        Me.panelFilter.Controls.Add(Me.Label9)
        Me.panelFilter.Controls.Add(Me.Label26)
        Me.panelFilter.Controls.Add(Me.Label27)
        Me.panelFilter.Controls.Add(Me.Label1)
        Me.panelFilter.Controls.Add(Me.Label18)
        Me.panelFilter.Controls.Add(Me.Label34)
        Me.panelFilter.Controls.Add(Me.Label36)
        Me.panelFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelFilter.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelFilter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelFilter.Location = New System.Drawing.Point(488, 46)
        Me.panelFilter.Name = "panelFilter"
        Me.panelFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFilter.Size = New System.Drawing.Size(472, 352)
        Me.panelFilter.TabIndex = 0
        '
        'TxtBalanceAmount
        '
        Me.TxtBalanceAmount.AcceptsReturn = True
        Me.TxtBalanceAmount.BackColor = System.Drawing.Color.OldLace
        Me.TxtBalanceAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtBalanceAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtBalanceAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBalanceAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtBalanceAmount.Location = New System.Drawing.Point(210, 262)
        Me.TxtBalanceAmount.MaxLength = 0
        Me.TxtBalanceAmount.Name = "TxtBalanceAmount"
        Me.TxtBalanceAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtBalanceAmount.Size = New System.Drawing.Size(150, 27)
        Me.TxtBalanceAmount.TabIndex = 12
        Me.TxtBalanceAmount.Text = "0.00"
        Me.TxtBalanceAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtBalanceSign
        '
        Me.TxtBalanceSign.AcceptsReturn = True
        Me.TxtBalanceSign.BackColor = System.Drawing.Color.OldLace
        Me.TxtBalanceSign.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtBalanceSign.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtBalanceSign.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBalanceSign.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtBalanceSign.Location = New System.Drawing.Point(128, 262)
        Me.TxtBalanceSign.MaxLength = 0
        Me.TxtBalanceSign.Name = "TxtBalanceSign"
        Me.TxtBalanceSign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtBalanceSign.Size = New System.Drawing.Size(46, 27)
        Me.TxtBalanceSign.TabIndex = 11
        Me.TxtBalanceSign.Text = ">="
        Me.TxtBalanceSign.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtCreditSign
        '
        Me.TxtCreditSign.AcceptsReturn = True
        Me.TxtCreditSign.BackColor = System.Drawing.Color.OldLace
        Me.TxtCreditSign.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtCreditSign.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtCreditSign.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCreditSign.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtCreditSign.Location = New System.Drawing.Point(128, 229)
        Me.TxtCreditSign.MaxLength = 0
        Me.TxtCreditSign.Name = "TxtCreditSign"
        Me.TxtCreditSign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtCreditSign.Size = New System.Drawing.Size(46, 27)
        Me.TxtCreditSign.TabIndex = 9
        Me.TxtCreditSign.Text = ">="
        Me.TxtCreditSign.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtDebitSign
        '
        Me.TxtDebitSign.AcceptsReturn = True
        Me.TxtDebitSign.BackColor = System.Drawing.Color.OldLace
        Me.TxtDebitSign.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtDebitSign.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtDebitSign.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDebitSign.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtDebitSign.Location = New System.Drawing.Point(128, 194)
        Me.TxtDebitSign.MaxLength = 0
        Me.TxtDebitSign.Name = "TxtDebitSign"
        Me.TxtDebitSign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtDebitSign.Size = New System.Drawing.Size(46, 27)
        Me.TxtDebitSign.TabIndex = 7
        Me.TxtDebitSign.Text = ">="
        Me.TxtDebitSign.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtDebitAmount
        '
        Me.TxtDebitAmount.AcceptsReturn = True
        Me.TxtDebitAmount.BackColor = System.Drawing.Color.OldLace
        Me.TxtDebitAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtDebitAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtDebitAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDebitAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtDebitAmount.Location = New System.Drawing.Point(210, 194)
        Me.TxtDebitAmount.MaxLength = 0
        Me.TxtDebitAmount.Name = "TxtDebitAmount"
        Me.TxtDebitAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtDebitAmount.Size = New System.Drawing.Size(150, 27)
        Me.TxtDebitAmount.TabIndex = 8
        Me.TxtDebitAmount.Text = "0.00"
        Me.TxtDebitAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtCreditAmount
        '
        Me.TxtCreditAmount.AcceptsReturn = True
        Me.TxtCreditAmount.BackColor = System.Drawing.Color.OldLace
        Me.TxtCreditAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtCreditAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtCreditAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCreditAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtCreditAmount.Location = New System.Drawing.Point(210, 228)
        Me.TxtCreditAmount.MaxLength = 0
        Me.TxtCreditAmount.Name = "TxtCreditAmount"
        Me.TxtCreditAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtCreditAmount.Size = New System.Drawing.Size(150, 27)
        Me.TxtCreditAmount.TabIndex = 10
        Me.TxtCreditAmount.Text = "0.00"
        Me.TxtCreditAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFiltOpe
        '
        Me.txtFiltOpe.AcceptsReturn = True
        Me.txtFiltOpe.BackColor = System.Drawing.Color.OldLace
        Me.txtFiltOpe.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltOpe.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltOpe.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltOpe.ForeColor = System.Drawing.Color.Blue
        Me.txtFiltOpe.Location = New System.Drawing.Point(210, 87)
        Me.txtFiltOpe.MaxLength = 0
        Me.txtFiltOpe.Name = "txtFiltOpe"
        Me.txtFiltOpe.ReadOnly = True
        Me.txtFiltOpe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltOpe.Size = New System.Drawing.Size(128, 27)
        Me.txtFiltOpe.TabIndex = 2
        Me.txtFiltOpe.Text = "YES"
        '
        'txtFiltOrder
        '
        Me.txtFiltOrder.AcceptsReturn = True
        Me.txtFiltOrder.BackColor = System.Drawing.Color.OldLace
        Me.txtFiltOrder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltOrder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltOrder.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltOrder.ForeColor = System.Drawing.Color.Blue
        Me.txtFiltOrder.Location = New System.Drawing.Point(344, 161)
        Me.txtFiltOrder.MaxLength = 0
        Me.txtFiltOrder.Name = "txtFiltOrder"
        Me.txtFiltOrder.ReadOnly = True
        Me.txtFiltOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltOrder.Size = New System.Drawing.Size(112, 27)
        Me.txtFiltOrder.TabIndex = 6
        Me.txtFiltOrder.Text = "ASCENDING"
        '
        'txtFiltOrderBy
        '
        Me.txtFiltOrderBy.AcceptsReturn = True
        Me.txtFiltOrderBy.BackColor = System.Drawing.Color.OldLace
        Me.txtFiltOrderBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltOrderBy.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltOrderBy.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltOrderBy.ForeColor = System.Drawing.Color.Blue
        Me.txtFiltOrderBy.Location = New System.Drawing.Point(210, 160)
        Me.txtFiltOrderBy.MaxLength = 0
        Me.txtFiltOrderBy.Name = "txtFiltOrderBy"
        Me.txtFiltOrderBy.ReadOnly = True
        Me.txtFiltOrderBy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltOrderBy.Size = New System.Drawing.Size(128, 27)
        Me.txtFiltOrderBy.TabIndex = 5
        Me.txtFiltOrderBy.Text = "NO"
        '
        'txtFiltBal
        '
        Me.txtFiltBal.AcceptsReturn = True
        Me.txtFiltBal.BackColor = System.Drawing.Color.OldLace
        Me.txtFiltBal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltBal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltBal.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltBal.ForeColor = System.Drawing.Color.Blue
        Me.txtFiltBal.Location = New System.Drawing.Point(210, 126)
        Me.txtFiltBal.MaxLength = 0
        Me.txtFiltBal.Name = "txtFiltBal"
        Me.txtFiltBal.ReadOnly = True
        Me.txtFiltBal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltBal.Size = New System.Drawing.Size(128, 27)
        Me.txtFiltBal.TabIndex = 3
        Me.txtFiltBal.Text = "NO"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(34, 87)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(187, 23)
        Me.Label28.TabIndex = 40
        Me.Label28.Text = "With Opening :"
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(34, 126)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(187, 23)
        Me.Label32.TabIndex = 39
        Me.Label32.Text = "Balance Only :"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker3.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker3.Location = New System.Drawing.Point(439, 49)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(17, 26)
        Me.DateTimePicker3.TabIndex = 36
        Me.DateTimePicker3.TabStop = False
        Me.DateTimePicker3.Visible = False
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker4.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker4.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker4.Location = New System.Drawing.Point(211, 49)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(17, 26)
        Me.DateTimePicker4.TabIndex = 35
        Me.DateTimePicker4.TabStop = False
        Me.DateTimePicker4.Visible = False
        '
        'txtFiltTo
        '
        Me.txtFiltTo.BackColor = System.Drawing.Color.OldLace
        Me.txtFiltTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltTo.ForeColor = System.Drawing.Color.Blue
        Me.txtFiltTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtFiltTo.Location = New System.Drawing.Point(312, 49)
        Me.txtFiltTo.Mask = "00-00-0000"
        Me.txtFiltTo.Name = "txtFiltTo"
        Me.txtFiltTo.Size = New System.Drawing.Size(121, 27)
        Me.txtFiltTo.TabIndex = 1
        '
        'txtFiltFrom
        '
        Me.txtFiltFrom.BackColor = System.Drawing.Color.OldLace
        Me.txtFiltFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtFiltFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtFiltFrom.Location = New System.Drawing.Point(88, 49)
        Me.txtFiltFrom.Mask = "00-00-0000"
        Me.txtFiltFrom.Name = "txtFiltFrom"
        Me.txtFiltFrom.Size = New System.Drawing.Size(117, 27)
        Me.txtFiltFrom.TabIndex = 0
        '
        'btnFiltCancel
        '
        Me.btnFiltCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFiltCancel.BackColor = System.Drawing.Color.White
        Me.btnFiltCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnFiltCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFiltCancel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFiltCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnFiltCancel.Location = New System.Drawing.Point(249, 299)
        Me.btnFiltCancel.Name = "btnFiltCancel"
        Me.btnFiltCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnFiltCancel.Size = New System.Drawing.Size(113, 33)
        Me.btnFiltCancel.TabIndex = 14
        Me.btnFiltCancel.Text = "&Cancel"
        Me.btnFiltCancel.UseVisualStyleBackColor = False
        '
        'btnFiltOk
        '
        Me.btnFiltOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFiltOk.BackColor = System.Drawing.Color.White
        Me.btnFiltOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnFiltOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFiltOk.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFiltOk.ForeColor = System.Drawing.Color.Blue
        Me.btnFiltOk.Location = New System.Drawing.Point(109, 299)
        Me.btnFiltOk.Name = "btnFiltOk"
        Me.btnFiltOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnFiltOk.Size = New System.Drawing.Size(105, 33)
        Me.btnFiltOk.TabIndex = 13
        Me.btnFiltOk.Text = "&Ok"
        Me.btnFiltOk.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(8, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(80, 25)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "From :"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(250, 48)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(56, 25)
        Me.Label26.TabIndex = 19
        Me.Label26.Text = "To :"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Blue
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Yellow
        Me.Label27.Location = New System.Drawing.Point(-2, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(473, 27)
        Me.Label27.TabIndex = 18
        Me.Label27.Text = "FILTER"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(34, 160)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(187, 23)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Order By     :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(34, 194)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(187, 23)
        Me.Label18.TabIndex = 53
        Me.Label18.Text = "Debit        :"
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(34, 262)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(187, 23)
        Me.Label34.TabIndex = 54
        Me.Label34.Text = "Balance      :"
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(34, 228)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(187, 23)
        Me.Label36.TabIndex = 53
        Me.Label36.Text = "Credit       :"
        '
        'panelMultiPrint
        '
        Me.panelMultiPrint.BackColor = System.Drawing.Color.LightCyan
        Me.panelMultiPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMultiPrint.Controls.Add(Me.txtLeftMargin)
        Me.panelMultiPrint.Controls.Add(Me.Label35)
        Me.panelMultiPrint.Controls.Add(Me.txtMultiContinue)
        Me.panelMultiPrint.Controls.Add(Me.Label33)
        Me.panelMultiPrint.Controls.Add(Me.txtPVch)
        Me.panelMultiPrint.Controls.Add(Me.Label39)
        Me.panelMultiPrint.Controls.Add(Me.btnCancleMulti)
        Me.panelMultiPrint.Controls.Add(Me.btnExcelMulti)
        Me.panelMultiPrint.Controls.Add(Me.btnPrnt)
        Me.panelMultiPrint.Controls.Add(Me.btnViw)
        Me.panelMultiPrint.Controls.Add(Me.txtPage)
        Me.panelMultiPrint.Controls.Add(Me.txtStyle)
        Me.panelMultiPrint.Controls.Add(Me.Label40)
        Me.panelMultiPrint.Controls.Add(Me.Label41)
        Me.panelMultiPrint.Controls.Add(Me.Label42)
        Me.panelMultiPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelMultiPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelMultiPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelMultiPrint.Location = New System.Drawing.Point(1108, 230)
        Me.panelMultiPrint.Name = "panelMultiPrint"
        Me.panelMultiPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelMultiPrint.Size = New System.Drawing.Size(439, 242)
        Me.panelMultiPrint.TabIndex = 75
        '
        'txtLeftMargin
        '
        Me.txtLeftMargin.AcceptsReturn = True
        Me.txtLeftMargin.BackColor = System.Drawing.Color.LightCyan
        Me.txtLeftMargin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLeftMargin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeftMargin.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeftMargin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLeftMargin.Location = New System.Drawing.Point(206, 160)
        Me.txtLeftMargin.MaxLength = 0
        Me.txtLeftMargin.Name = "txtLeftMargin"
        Me.txtLeftMargin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeftMargin.Size = New System.Drawing.Size(150, 27)
        Me.txtLeftMargin.TabIndex = 4
        Me.txtLeftMargin.Text = "50"
        Me.txtLeftMargin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(8, 160)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(197, 23)
        Me.Label35.TabIndex = 52
        Me.Label35.Text = "Left Margin     :"
        '
        'txtMultiContinue
        '
        Me.txtMultiContinue.AcceptsReturn = True
        Me.txtMultiContinue.BackColor = System.Drawing.Color.LightCyan
        Me.txtMultiContinue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMultiContinue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMultiContinue.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMultiContinue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMultiContinue.Location = New System.Drawing.Point(206, 127)
        Me.txtMultiContinue.MaxLength = 0
        Me.txtMultiContinue.Name = "txtMultiContinue"
        Me.txtMultiContinue.ReadOnly = True
        Me.txtMultiContinue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMultiContinue.Size = New System.Drawing.Size(203, 27)
        Me.txtMultiContinue.TabIndex = 3
        Me.txtMultiContinue.Text = "CONTINUE"
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(8, 127)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(197, 23)
        Me.Label33.TabIndex = 46
        Me.Label33.Text = "Print Ledgers   :"
        '
        'txtPVch
        '
        Me.txtPVch.AcceptsReturn = True
        Me.txtPVch.BackColor = System.Drawing.Color.LightCyan
        Me.txtPVch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPVch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPVch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPVch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPVch.Location = New System.Drawing.Point(206, 94)
        Me.txtPVch.MaxLength = 0
        Me.txtPVch.Name = "txtPVch"
        Me.txtPVch.ReadOnly = True
        Me.txtPVch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPVch.Size = New System.Drawing.Size(203, 27)
        Me.txtPVch.TabIndex = 2
        Me.txtPVch.Text = "No"
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(8, 94)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(197, 23)
        Me.Label39.TabIndex = 46
        Me.Label39.Text = "Voucher No.Print:"
        '
        'btnCancleMulti
        '
        Me.btnCancleMulti.BackColor = System.Drawing.Color.White
        Me.btnCancleMulti.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancleMulti.ForeColor = System.Drawing.Color.Blue
        Me.btnCancleMulti.Location = New System.Drawing.Point(327, 192)
        Me.btnCancleMulti.Name = "btnCancleMulti"
        Me.btnCancleMulti.Size = New System.Drawing.Size(89, 29)
        Me.btnCancleMulti.TabIndex = 8
        Me.btnCancleMulti.Text = "Cancel"
        Me.btnCancleMulti.UseVisualStyleBackColor = False
        '
        'btnExcelMulti
        '
        Me.btnExcelMulti.BackColor = System.Drawing.Color.White
        Me.btnExcelMulti.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcelMulti.ForeColor = System.Drawing.Color.Blue
        Me.btnExcelMulti.Location = New System.Drawing.Point(225, 192)
        Me.btnExcelMulti.Name = "btnExcelMulti"
        Me.btnExcelMulti.Size = New System.Drawing.Size(89, 29)
        Me.btnExcelMulti.TabIndex = 7
        Me.btnExcelMulti.Text = "&Excel"
        Me.btnExcelMulti.UseVisualStyleBackColor = False
        '
        'btnPrnt
        '
        Me.btnPrnt.BackColor = System.Drawing.Color.White
        Me.btnPrnt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrnt.ForeColor = System.Drawing.Color.Blue
        Me.btnPrnt.Location = New System.Drawing.Point(123, 192)
        Me.btnPrnt.Name = "btnPrnt"
        Me.btnPrnt.Size = New System.Drawing.Size(89, 29)
        Me.btnPrnt.TabIndex = 6
        Me.btnPrnt.Text = "&Print"
        Me.btnPrnt.UseVisualStyleBackColor = False
        '
        'btnViw
        '
        Me.btnViw.BackColor = System.Drawing.Color.White
        Me.btnViw.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViw.ForeColor = System.Drawing.Color.Blue
        Me.btnViw.Location = New System.Drawing.Point(21, 192)
        Me.btnViw.Name = "btnViw"
        Me.btnViw.Size = New System.Drawing.Size(89, 29)
        Me.btnViw.TabIndex = 5
        Me.btnViw.Text = "&View"
        Me.btnViw.UseVisualStyleBackColor = False
        '
        'txtPage
        '
        Me.txtPage.AcceptsReturn = True
        Me.txtPage.BackColor = System.Drawing.Color.LightCyan
        Me.txtPage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPage.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPage.Location = New System.Drawing.Point(206, 35)
        Me.txtPage.MaxLength = 0
        Me.txtPage.Name = "txtPage"
        Me.txtPage.ReadOnly = True
        Me.txtPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPage.Size = New System.Drawing.Size(203, 27)
        Me.txtPage.TabIndex = 0
        Me.txtPage.Text = "Full Page Ledger"
        '
        'txtStyle
        '
        Me.txtStyle.AcceptsReturn = True
        Me.txtStyle.BackColor = System.Drawing.Color.LightCyan
        Me.txtStyle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStyle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStyle.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtStyle.Location = New System.Drawing.Point(206, 64)
        Me.txtStyle.MaxLength = 0
        Me.txtStyle.Name = "txtStyle"
        Me.txtStyle.ReadOnly = True
        Me.txtStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStyle.Size = New System.Drawing.Size(203, 27)
        Me.txtStyle.TabIndex = 1
        Me.txtStyle.Text = "Only Narration"
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.White
        Me.Label40.Location = New System.Drawing.Point(-1, -1)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(439, 28)
        Me.Label40.TabIndex = 39
        Me.Label40.Text = "PRINT CONTROLS"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Location = New System.Drawing.Point(8, 35)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label41.Size = New System.Drawing.Size(197, 23)
        Me.Label41.TabIndex = 36
        Me.Label41.Text = "Page Print Type :"
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.Location = New System.Drawing.Point(8, 64)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label42.Size = New System.Drawing.Size(197, 23)
        Me.Label42.TabIndex = 35
        Me.Label42.Text = "Print Style     :"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelGst
        '
        Me.panelGst.BackColor = System.Drawing.Color.LightCyan
        Me.panelGst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelGst.Controls.Add(Me.txtGstinHead)
        Me.panelGst.Controls.Add(Me.txtGstin)
        Me.panelGst.Controls.Add(Me.Label44)
        Me.panelGst.Controls.Add(Me.Label45)
        Me.panelGst.Controls.Add(Me.Label46)
        Me.panelGst.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelGst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelGst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelGst.Location = New System.Drawing.Point(1120, 128)
        Me.panelGst.Name = "panelGst"
        Me.panelGst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelGst.Size = New System.Drawing.Size(439, 110)
        Me.panelGst.TabIndex = 76
        '
        'txtGstinHead
        '
        Me.txtGstinHead.AcceptsReturn = True
        Me.txtGstinHead.BackColor = System.Drawing.Color.Azure
        Me.txtGstinHead.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGstinHead.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGstinHead.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGstinHead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtGstinHead.Location = New System.Drawing.Point(126, 35)
        Me.txtGstinHead.MaxLength = 0
        Me.txtGstinHead.Name = "txtGstinHead"
        Me.txtGstinHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGstinHead.Size = New System.Drawing.Size(300, 27)
        Me.txtGstinHead.TabIndex = 0
        Me.txtGstinHead.Text = "GSTIN "
        '
        'txtGstin
        '
        Me.txtGstin.AcceptsReturn = True
        Me.txtGstin.BackColor = System.Drawing.Color.Azure
        Me.txtGstin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGstin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGstin.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGstin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtGstin.Location = New System.Drawing.Point(126, 64)
        Me.txtGstin.MaxLength = 0
        Me.txtGstin.Name = "txtGstin"
        Me.txtGstin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGstin.Size = New System.Drawing.Size(300, 27)
        Me.txtGstin.TabIndex = 1
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.White
        Me.Label44.Location = New System.Drawing.Point(-1, -1)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label44.Size = New System.Drawing.Size(439, 28)
        Me.Label44.TabIndex = 39
        Me.Label44.Text = "GSTIN :"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label45.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Location = New System.Drawing.Point(8, 35)
        Me.Label45.Name = "Label45"
        Me.Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label45.Size = New System.Drawing.Size(121, 23)
        Me.Label45.TabIndex = 36
        Me.Label45.Text = "GST HEAD :"
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label46.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label46.Location = New System.Drawing.Point(8, 64)
        Me.Label46.Name = "Label46"
        Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label46.Size = New System.Drawing.Size(121, 23)
        Me.Label46.TabIndex = 35
        Me.Label46.Text = "GSTIN    :"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.LblPrintCmd)
        Me.Panel1.Controls.Add(Me.LblOutstandingCmd)
        Me.Panel1.Controls.Add(Me.LblLedgerCmd)
        Me.Panel1.Controls.Add(Me.LblGroupCmd)
        Me.Panel1.Controls.Add(Me.LblHistoryCmd)
        Me.Panel1.Controls.Add(Me.LblFindCmd)
        Me.Panel1.Controls.Add(Me.LblBalOnlyCmd)
        Me.Panel1.Controls.Add(Me.LblCityCmd)
        Me.Panel1.Controls.Add(Me.LblShowAllCmd)
        Me.Panel1.Controls.Add(Me.LblRefreshCmd)
        Me.Panel1.Controls.Add(Me.LblModifyCmd)
        Me.Panel1.Controls.Add(Me.LblNewCmd)
        Me.Panel1.Location = New System.Drawing.Point(0, 536)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1024, 26)
        Me.Panel1.TabIndex = 77
        '
        'LblPrintCmd
        '
        Me.LblPrintCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblPrintCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblPrintCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPrintCmd.ForeColor = System.Drawing.Color.Black
        Me.LblPrintCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblPrintCmd.Location = New System.Drawing.Point(939, 0)
        Me.LblPrintCmd.Name = "LblPrintCmd"
        Me.LblPrintCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblPrintCmd.TabIndex = 44
        Me.LblPrintCmd.Text = "Print"
        Me.LblPrintCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblOutstandingCmd
        '
        Me.LblOutstandingCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblOutstandingCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblOutstandingCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblOutstandingCmd.ForeColor = System.Drawing.Color.Black
        Me.LblOutstandingCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblOutstandingCmd.Location = New System.Drawing.Point(324, 0)
        Me.LblOutstandingCmd.Name = "LblOutstandingCmd"
        Me.LblOutstandingCmd.Size = New System.Drawing.Size(128, 24)
        Me.LblOutstandingCmd.TabIndex = 37
        Me.LblOutstandingCmd.Text = "Outstanding"
        Me.LblOutstandingCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblLedgerCmd
        '
        Me.LblLedgerCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblLedgerCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblLedgerCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLedgerCmd.ForeColor = System.Drawing.Color.Black
        Me.LblLedgerCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblLedgerCmd.Location = New System.Drawing.Point(164, 0)
        Me.LblLedgerCmd.Name = "LblLedgerCmd"
        Me.LblLedgerCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblLedgerCmd.TabIndex = 35
        Me.LblLedgerCmd.Text = "Ledger"
        Me.LblLedgerCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblGroupCmd
        '
        Me.LblGroupCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblGroupCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblGroupCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblGroupCmd.ForeColor = System.Drawing.Color.Black
        Me.LblGroupCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblGroupCmd.Location = New System.Drawing.Point(859, 0)
        Me.LblGroupCmd.Name = "LblGroupCmd"
        Me.LblGroupCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblGroupCmd.TabIndex = 43
        Me.LblGroupCmd.Text = "Group"
        Me.LblGroupCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblHistoryCmd
        '
        Me.LblHistoryCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblHistoryCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblHistoryCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHistoryCmd.ForeColor = System.Drawing.Color.Black
        Me.LblHistoryCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblHistoryCmd.Location = New System.Drawing.Point(779, 0)
        Me.LblHistoryCmd.Name = "LblHistoryCmd"
        Me.LblHistoryCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblHistoryCmd.TabIndex = 42
        Me.LblHistoryCmd.Text = "History"
        Me.LblHistoryCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblFindCmd
        '
        Me.LblFindCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblFindCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblFindCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFindCmd.ForeColor = System.Drawing.Color.Black
        Me.LblFindCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblFindCmd.Location = New System.Drawing.Point(697, 0)
        Me.LblFindCmd.Name = "LblFindCmd"
        Me.LblFindCmd.Size = New System.Drawing.Size(82, 24)
        Me.LblFindCmd.TabIndex = 41
        Me.LblFindCmd.Text = "Find Method"
        Me.LblFindCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblBalOnlyCmd
        '
        Me.LblBalOnlyCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblBalOnlyCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblBalOnlyCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBalOnlyCmd.ForeColor = System.Drawing.Color.Black
        Me.LblBalOnlyCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblBalOnlyCmd.Location = New System.Drawing.Point(612, 0)
        Me.LblBalOnlyCmd.Name = "LblBalOnlyCmd"
        Me.LblBalOnlyCmd.Size = New System.Drawing.Size(85, 24)
        Me.LblBalOnlyCmd.TabIndex = 40
        Me.LblBalOnlyCmd.Text = "Bal.Only"
        Me.LblBalOnlyCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblCityCmd
        '
        Me.LblCityCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblCityCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblCityCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCityCmd.ForeColor = System.Drawing.Color.Black
        Me.LblCityCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblCityCmd.Location = New System.Drawing.Point(532, 0)
        Me.LblCityCmd.Name = "LblCityCmd"
        Me.LblCityCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblCityCmd.TabIndex = 39
        Me.LblCityCmd.Text = "City"
        Me.LblCityCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblShowAllCmd
        '
        Me.LblShowAllCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblShowAllCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblShowAllCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblShowAllCmd.ForeColor = System.Drawing.Color.Black
        Me.LblShowAllCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblShowAllCmd.Location = New System.Drawing.Point(452, 0)
        Me.LblShowAllCmd.Name = "LblShowAllCmd"
        Me.LblShowAllCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblShowAllCmd.TabIndex = 38
        Me.LblShowAllCmd.Text = "Area"
        Me.LblShowAllCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblRefreshCmd
        '
        Me.LblRefreshCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblRefreshCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblRefreshCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRefreshCmd.ForeColor = System.Drawing.Color.Black
        Me.LblRefreshCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblRefreshCmd.Location = New System.Drawing.Point(244, 0)
        Me.LblRefreshCmd.Name = "LblRefreshCmd"
        Me.LblRefreshCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblRefreshCmd.TabIndex = 36
        Me.LblRefreshCmd.Text = "Refresh"
        Me.LblRefreshCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblModifyCmd
        '
        Me.LblModifyCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblModifyCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblModifyCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblModifyCmd.ForeColor = System.Drawing.Color.Black
        Me.LblModifyCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblModifyCmd.Location = New System.Drawing.Point(84, 0)
        Me.LblModifyCmd.Name = "LblModifyCmd"
        Me.LblModifyCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblModifyCmd.TabIndex = 34
        Me.LblModifyCmd.Text = "Modify"
        Me.LblModifyCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblNewCmd
        '
        Me.LblNewCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblNewCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblNewCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNewCmd.ForeColor = System.Drawing.Color.Black
        Me.LblNewCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblNewCmd.Location = New System.Drawing.Point(4, 0)
        Me.LblNewCmd.Name = "LblNewCmd"
        Me.LblNewCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblNewCmd.TabIndex = 33
        Me.LblNewCmd.Text = "New"
        Me.LblNewCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblTitle
        '
        Me.LblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblTitle.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitle.ForeColor = System.Drawing.Color.White
        Me.LblTitle.Location = New System.Drawing.Point(0, 0)
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTitle.Size = New System.Drawing.Size(1024, 37)
        Me.LblTitle.TabIndex = 78
        Me.LblTitle.Text = "ALL LEDGERS"
        Me.LblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblCompName
        '
        Me.LblCompName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblCompName.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblCompName.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblCompName.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCompName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblCompName.Location = New System.Drawing.Point(488, 0)
        Me.LblCompName.Name = "LblCompName"
        Me.LblCompName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCompName.Size = New System.Drawing.Size(536, 37)
        Me.LblCompName.TabIndex = 79
        Me.LblCompName.Text = "ALL LEDGERS"
        Me.LblCompName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AllLedgerFormNew
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1024, 562)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblCompName)
        Me.Controls.Add(Me.LblTitle)
        Me.Controls.Add(Me.panelFilter)
        Me.Controls.Add(Me.panelCredit)
        Me.Controls.Add(Me.panelDebit)
        Me.Controls.Add(Me.panelPrintControl)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelSearch)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.panelMultiPrint)
        Me.Controls.Add(Me.panelGst)
        Me.Controls.Add(Me.panelCode)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.PanelFooter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "AllLedgerFormNew"
        Me.PanelFooter.ResumeLayout(False)
        Me.PanelFooter.PerformLayout()
        CType(Me.PbCallPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbCallWhatsApp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSearch.ResumeLayout(False)
        CType(Me.PbBankExcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbShare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbWhatsApp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbReturn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        Me.panelPrintControl.ResumeLayout(False)
        Me.panelPrintControl.PerformLayout()
        Me.panelFilter.ResumeLayout(False)
        Me.panelFilter.PerformLayout()
        Me.panelMultiPrint.ResumeLayout(False)
        Me.panelMultiPrint.PerformLayout()
        Me.panelGst.ResumeLayout(False)
        Me.panelGst.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
