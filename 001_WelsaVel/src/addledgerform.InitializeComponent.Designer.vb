Partial Class addledgerform
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabContol1 = New System.Windows.Forms.TabControl()
        Me.tabLedDetail = New System.Windows.Forms.TabPage()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me.txtRout = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtPinCode = New System.Windows.Forms.TextBox()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtPhOff2 = New System.Windows.Forms.TextBox()
        Me.TxtPhWhatsApp = New System.Windows.Forms.TextBox()
        Me.txtMethod = New System.Windows.Forms.TextBox()
        Me.txtGroup = New System.Windows.Forms.TextBox()
        Me.txtRegNo = New System.Windows.Forms.TextBox()
        Me.txtLstNo = New System.Windows.Forms.TextBox()
        Me.txtGstType = New System.Windows.Forms.TextBox()
        Me.txtGstin = New System.Windows.Forms.TextBox()
        Me.txtVatNo = New System.Windows.Forms.TextBox()
        Me.txtAdd1 = New System.Windows.Forms.TextBox()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.txtAdd2 = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtPhOff1 = New System.Windows.Forms.TextBox()
        Me.txtPhMo = New System.Windows.Forms.TextBox()
        Me.txtOpening = New System.Windows.Forms.TextBox()
        Me.txtAcGroup = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtConName = New System.Windows.Forms.TextBox()
        Me.txtGSTHead = New System.Windows.Forms.TextBox()
        Me.txtVatHead = New System.Windows.Forms.TextBox()
        Me.txtLstHed = New System.Windows.Forms.TextBox()
        Me.txtRegHed = New System.Windows.Forms.TextBox()
        Me.txtWeb = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLcode = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtOpType = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.imgLedger = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDesig = New System.Windows.Forms.TextBox()
        Me.tabControlS = New System.Windows.Forms.TabPage()
        Me.TxtOtherTcsPer = New System.Windows.Forms.TextBox()
        Me.TxtOtherLedgerName = New System.Windows.Forms.TextBox()
        Me.TxtOthersTCS = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.txtHikeRate = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.txtHideLedger = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtGroupOfAccount = New System.Windows.Forms.TextBox()
        Me.lblGroupOfAccount = New System.Windows.Forms.Label()
        Me.txtGodwon = New System.Windows.Forms.TextBox()
        Me.lblGodwon = New System.Windows.Forms.Label()
        Me.txtSalMan = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtIdis2 = New System.Windows.Forms.TextBox()
        Me.txtIdis1 = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtBdis2 = New System.Windows.Forms.TextBox()
        Me.txtBdis1 = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.cmbFormat = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtFormat = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtSatDay = New System.Windows.Forms.TextBox()
        Me.txtFriDay = New System.Windows.Forms.TextBox()
        Me.txtThuDay = New System.Windows.Forms.TextBox()
        Me.txtWedDay = New System.Windows.Forms.TextBox()
        Me.txtSunDay = New System.Windows.Forms.TextBox()
        Me.txtTueDay = New System.Windows.Forms.TextBox()
        Me.txtMonDay = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtLimitDays = New System.Windows.Forms.TextBox()
        Me.txtLimitBills = New System.Windows.Forms.TextBox()
        Me.txtLimitAmt = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtIntrest = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtCreditDays = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtTransport = New System.Windows.Forms.TextBox()
        Me.txtLedgerType = New System.Windows.Forms.TextBox()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.tabSmsEmail = New System.Windows.Forms.TabPage()
        Me.txtMob4 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtMob3 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtExRem9 = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.txtExRem8 = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtExRem7 = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.txtExRem6 = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtExRem5 = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.txtExRem4 = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.txtExRem3 = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtExRem2 = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.txtExRem1 = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtEmail4 = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtEmail3 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtSendSMS = New System.Windows.Forms.TextBox()
        Me.txtMob2 = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.txtEmail2 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TabBank = New System.Windows.Forms.TabPage()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.TxtBankChequeSer = New System.Windows.Forms.TextBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.TxtBankUPI = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txtBankB = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.TxtBankIFSC = New System.Windows.Forms.TextBox()
        Me.TxtBankAccountNo = New System.Windows.Forms.TextBox()
        Me.txtBankN = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelMessage = New System.Windows.Forms.Panel()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.panelDelete = New System.Windows.Forms.Panel()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.btnDeleteNo = New System.Windows.Forms.Button()
        Me.btnDeleteYes = New System.Windows.Forms.Button()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.btnSaveNo = New System.Windows.Forms.Button()
        Me.btnSaveYes = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.LblClose = New System.Windows.Forms.Label()
        Me.TabContol1.SuspendLayout()
        Me.tabLedDetail.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLedger, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControlS.SuspendLayout()
        Me.tabSmsEmail.SuspendLayout()
        Me.TabBank.SuspendLayout()
        Me.panelMessage.SuspendLayout()
        Me.panelDelete.SuspendLayout()
        Me.panelSave.SuspendLayout()
        Me.panelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabContol1
        '
        Me.TabContol1.Controls.Add(Me.tabLedDetail)
        Me.TabContol1.Controls.Add(Me.tabControlS)
        Me.TabContol1.Controls.Add(Me.tabSmsEmail)
        Me.TabContol1.Controls.Add(Me.TabBank)
        Me.TabContol1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabContol1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabContol1.ItemSize = New System.Drawing.Size(42, 18)
        Me.TabContol1.Location = New System.Drawing.Point(4, 34)
        Me.TabContol1.Name = "TabContol1"
        Me.TabContol1.SelectedIndex = 0
        Me.TabContol1.Size = New System.Drawing.Size(737, 524)
        Me.TabContol1.TabIndex = 0
        '
        'tabLedDetail
        '
        Me.tabLedDetail.BackColor = System.Drawing.Color.Transparent
        Me.tabLedDetail.Controls.Add(Me.PictureBox1)
        Me.tabLedDetail.Controls.Add(Me.txtArea)
        Me.tabLedDetail.Controls.Add(Me.txtRout)
        Me.tabLedDetail.Controls.Add(Me.Label55)
        Me.tabLedDetail.Controls.Add(Me.Label54)
        Me.tabLedDetail.Controls.Add(Me.txtPinCode)
        Me.tabLedDetail.Controls.Add(Me.txtCountry)
        Me.tabLedDetail.Controls.Add(Me.txtState)
        Me.tabLedDetail.Controls.Add(Me.Label60)
        Me.tabLedDetail.Controls.Add(Me.Label52)
        Me.tabLedDetail.Controls.Add(Me.Label53)
        Me.tabLedDetail.Controls.Add(Me.txtPhOff2)
        Me.tabLedDetail.Controls.Add(Me.TxtPhWhatsApp)
        Me.tabLedDetail.Controls.Add(Me.txtMethod)
        Me.tabLedDetail.Controls.Add(Me.txtGroup)
        Me.tabLedDetail.Controls.Add(Me.txtRegNo)
        Me.tabLedDetail.Controls.Add(Me.txtLstNo)
        Me.tabLedDetail.Controls.Add(Me.txtGstType)
        Me.tabLedDetail.Controls.Add(Me.txtGstin)
        Me.tabLedDetail.Controls.Add(Me.txtVatNo)
        Me.tabLedDetail.Controls.Add(Me.txtAdd1)
        Me.tabLedDetail.Controls.Add(Me.txtLName)
        Me.tabLedDetail.Controls.Add(Me.txtAdd2)
        Me.tabLedDetail.Controls.Add(Me.txtCity)
        Me.tabLedDetail.Controls.Add(Me.txtPhOff1)
        Me.tabLedDetail.Controls.Add(Me.txtPhMo)
        Me.tabLedDetail.Controls.Add(Me.txtOpening)
        Me.tabLedDetail.Controls.Add(Me.txtAcGroup)
        Me.tabLedDetail.Controls.Add(Me.txtEmail)
        Me.tabLedDetail.Controls.Add(Me.txtConName)
        Me.tabLedDetail.Controls.Add(Me.txtGSTHead)
        Me.tabLedDetail.Controls.Add(Me.txtVatHead)
        Me.tabLedDetail.Controls.Add(Me.txtLstHed)
        Me.tabLedDetail.Controls.Add(Me.txtRegHed)
        Me.tabLedDetail.Controls.Add(Me.txtWeb)
        Me.tabLedDetail.Controls.Add(Me.Label8)
        Me.tabLedDetail.Controls.Add(Me.Label6)
        Me.tabLedDetail.Controls.Add(Me.txtLcode)
        Me.tabLedDetail.Controls.Add(Me.Label5)
        Me.tabLedDetail.Controls.Add(Me.Label4)
        Me.tabLedDetail.Controls.Add(Me.Label3)
        Me.tabLedDetail.Controls.Add(Me.Label2)
        Me.tabLedDetail.Controls.Add(Me.Label1)
        Me.tabLedDetail.Controls.Add(Me.Label11)
        Me.tabLedDetail.Controls.Add(Me.Label12)
        Me.tabLedDetail.Controls.Add(Me.Label21)
        Me.tabLedDetail.Controls.Add(Me.Label13)
        Me.tabLedDetail.Controls.Add(Me.Label14)
        Me.tabLedDetail.Controls.Add(Me.Label20)
        Me.tabLedDetail.Controls.Add(Me.Label75)
        Me.tabLedDetail.Controls.Add(Me.Label16)
        Me.tabLedDetail.Controls.Add(Me.Label17)
        Me.tabLedDetail.Controls.Add(Me.Label74)
        Me.tabLedDetail.Controls.Add(Me.Label19)
        Me.tabLedDetail.Controls.Add(Me.Label18)
        Me.tabLedDetail.Controls.Add(Me.txtOpType)
        Me.tabLedDetail.Controls.Add(Me.Label15)
        Me.tabLedDetail.Controls.Add(Me.Label7)
        Me.tabLedDetail.Controls.Add(Me.Label9)
        Me.tabLedDetail.Controls.Add(Me.imgLedger)
        Me.tabLedDetail.Controls.Add(Me.Label10)
        Me.tabLedDetail.Controls.Add(Me.txtDesig)
        Me.tabLedDetail.Location = New System.Drawing.Point(4, 22)
        Me.tabLedDetail.Name = "tabLedDetail"
        Me.tabLedDetail.Size = New System.Drawing.Size(729, 498)
        Me.tabLedDetail.TabIndex = 0
        Me.tabLedDetail.Text = "Ledger Detail "
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox1.Image = My.Resources.Resources.WhatsAppIcon
        Me.PictureBox1.Location = New System.Drawing.Point(383, 259)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(29, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 97
        Me.PictureBox1.TabStop = False
        '
        'txtArea
        '
        Me.txtArea.AcceptsReturn = True
        Me.txtArea.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtArea.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArea.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArea.Location = New System.Drawing.Point(142, 206)
        Me.txtArea.MaxLength = 0
        Me.txtArea.Name = "txtArea"
        Me.txtArea.ReadOnly = True
        Me.txtArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArea.Size = New System.Drawing.Size(226, 27)
        Me.txtArea.TabIndex = 12
        Me.txtArea.Text = "Text20"
        '
        'txtRout
        '
        Me.txtRout.AcceptsReturn = True
        Me.txtRout.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRout.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRout.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRout.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRout.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRout.Location = New System.Drawing.Point(497, 206)
        Me.txtRout.MaxLength = 0
        Me.txtRout.Name = "txtRout"
        Me.txtRout.ReadOnly = True
        Me.txtRout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRout.Size = New System.Drawing.Size(224, 27)
        Me.txtRout.TabIndex = 13
        Me.txtRout.Text = "Text20"
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label55.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label55.Location = New System.Drawing.Point(380, 205)
        Me.Label55.Name = "Label55"
        Me.Label55.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label55.Size = New System.Drawing.Size(118, 25)
        Me.Label55.TabIndex = 96
        Me.Label55.Text = "Route     :"
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label54.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label54.Location = New System.Drawing.Point(7, 205)
        Me.Label54.Name = "Label54"
        Me.Label54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label54.Size = New System.Drawing.Size(138, 25)
        Me.Label54.TabIndex = 95
        Me.Label54.Text = "Area        :"
        '
        'txtPinCode
        '
        Me.txtPinCode.AcceptsReturn = True
        Me.txtPinCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPinCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPinCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPinCode.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPinCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPinCode.Location = New System.Drawing.Point(497, 149)
        Me.txtPinCode.MaxLength = 0
        Me.txtPinCode.Name = "txtPinCode"
        Me.txtPinCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPinCode.Size = New System.Drawing.Size(98, 27)
        Me.txtPinCode.TabIndex = 9
        Me.txtPinCode.Text = "Text6"
        '
        'txtCountry
        '
        Me.txtCountry.AcceptsReturn = True
        Me.txtCountry.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCountry.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCountry.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCountry.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCountry.Location = New System.Drawing.Point(497, 178)
        Me.txtCountry.MaxLength = 0
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCountry.Size = New System.Drawing.Size(224, 27)
        Me.txtCountry.TabIndex = 11
        Me.txtCountry.Text = "Text6"
        '
        'txtState
        '
        Me.txtState.AcceptsReturn = True
        Me.txtState.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtState.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtState.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtState.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtState.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtState.Location = New System.Drawing.Point(142, 178)
        Me.txtState.MaxLength = 0
        Me.txtState.Name = "txtState"
        Me.txtState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtState.Size = New System.Drawing.Size(226, 27)
        Me.txtState.TabIndex = 10
        Me.txtState.Text = "Text5"
        '
        'Label60
        '
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label60.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label60.Location = New System.Drawing.Point(380, 148)
        Me.Label60.Name = "Label60"
        Me.Label60.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label60.Size = New System.Drawing.Size(118, 25)
        Me.Label60.TabIndex = 51
        Me.Label60.Text = "Pin Code  :"
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label52.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label52.Location = New System.Drawing.Point(8, 177)
        Me.Label52.Name = "Label52"
        Me.Label52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label52.Size = New System.Drawing.Size(138, 25)
        Me.Label52.TabIndex = 50
        Me.Label52.Text = "State       :"
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label53.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label53.Location = New System.Drawing.Point(380, 177)
        Me.Label53.Name = "Label53"
        Me.Label53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label53.Size = New System.Drawing.Size(118, 25)
        Me.Label53.TabIndex = 51
        Me.Label53.Text = "Country   :"
        '
        'txtPhOff2
        '
        Me.txtPhOff2.AcceptsReturn = True
        Me.txtPhOff2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPhOff2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPhOff2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPhOff2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhOff2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPhOff2.Location = New System.Drawing.Point(497, 232)
        Me.txtPhOff2.MaxLength = 0
        Me.txtPhOff2.Name = "txtPhOff2"
        Me.txtPhOff2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPhOff2.Size = New System.Drawing.Size(224, 27)
        Me.txtPhOff2.TabIndex = 15
        Me.txtPhOff2.Text = "Text6"
        '
        'TxtPhWhatsApp
        '
        Me.TxtPhWhatsApp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtPhWhatsApp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtPhWhatsApp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtPhWhatsApp.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPhWhatsApp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtPhWhatsApp.Location = New System.Drawing.Point(497, 260)
        Me.TxtPhWhatsApp.MaxLength = 0
        Me.TxtPhWhatsApp.Name = "TxtPhWhatsApp"
        Me.TxtPhWhatsApp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtPhWhatsApp.Size = New System.Drawing.Size(224, 27)
        Me.TxtPhWhatsApp.TabIndex = 17
        Me.TxtPhWhatsApp.Text = "Text8"
        '
        'txtMethod
        '
        Me.txtMethod.AcceptsReturn = True
        Me.txtMethod.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtMethod.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMethod.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMethod.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMethod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMethod.Location = New System.Drawing.Point(374, 62)
        Me.txtMethod.MaxLength = 0
        Me.txtMethod.Name = "txtMethod"
        Me.txtMethod.ReadOnly = True
        Me.txtMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMethod.Size = New System.Drawing.Size(221, 30)
        Me.txtMethod.TabIndex = 5
        Me.txtMethod.Text = "Text9"
        '
        'txtGroup
        '
        Me.txtGroup.AcceptsReturn = True
        Me.txtGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtGroup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGroup.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGroup.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGroup.Location = New System.Drawing.Point(142, 461)
        Me.txtGroup.MaxLength = 0
        Me.txtGroup.Name = "txtGroup"
        Me.txtGroup.ReadOnly = True
        Me.txtGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGroup.Size = New System.Drawing.Size(579, 27)
        Me.txtGroup.TabIndex = 31
        Me.txtGroup.Text = "Text21"
        '
        'txtRegNo
        '
        Me.txtRegNo.AcceptsReturn = True
        Me.txtRegNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRegNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRegNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRegNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRegNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRegNo.Location = New System.Drawing.Point(322, 431)
        Me.txtRegNo.MaxLength = 0
        Me.txtRegNo.Name = "txtRegNo"
        Me.txtRegNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRegNo.Size = New System.Drawing.Size(399, 27)
        Me.txtRegNo.TabIndex = 30
        Me.txtRegNo.Text = "Text21"
        '
        'txtLstNo
        '
        Me.txtLstNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLstNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLstNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLstNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLstNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLstNo.Location = New System.Drawing.Point(322, 402)
        Me.txtLstNo.MaxLength = 0
        Me.txtLstNo.Name = "txtLstNo"
        Me.txtLstNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLstNo.Size = New System.Drawing.Size(399, 27)
        Me.txtLstNo.TabIndex = 28
        Me.txtLstNo.Text = "Text19"
        '
        'txtGstType
        '
        Me.txtGstType.AcceptsReturn = True
        Me.txtGstType.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtGstType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGstType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGstType.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGstType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGstType.Location = New System.Drawing.Point(572, 346)
        Me.txtGstType.MaxLength = 0
        Me.txtGstType.Name = "txtGstType"
        Me.txtGstType.ReadOnly = True
        Me.txtGstType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGstType.Size = New System.Drawing.Size(149, 25)
        Me.txtGstType.TabIndex = 24
        Me.txtGstType.Text = "REGISTERED"
        '
        'txtGstin
        '
        Me.txtGstin.AcceptsReturn = True
        Me.txtGstin.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtGstin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGstin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGstin.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGstin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGstin.Location = New System.Drawing.Point(322, 346)
        Me.txtGstin.MaxLength = 0
        Me.txtGstin.Name = "txtGstin"
        Me.txtGstin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGstin.Size = New System.Drawing.Size(244, 27)
        Me.txtGstin.TabIndex = 23
        Me.txtGstin.Text = "Text17"
        '
        'txtVatNo
        '
        Me.txtVatNo.AcceptsReturn = True
        Me.txtVatNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtVatNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVatNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVatNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVatNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVatNo.Location = New System.Drawing.Point(322, 374)
        Me.txtVatNo.MaxLength = 0
        Me.txtVatNo.Name = "txtVatNo"
        Me.txtVatNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVatNo.Size = New System.Drawing.Size(399, 27)
        Me.txtVatNo.TabIndex = 26
        Me.txtVatNo.Text = "Text17"
        '
        'txtAdd1
        '
        Me.txtAdd1.AcceptsReturn = True
        Me.txtAdd1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtAdd1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAdd1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAdd1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAdd1.Location = New System.Drawing.Point(142, 92)
        Me.txtAdd1.MaxLength = 0
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAdd1.Size = New System.Drawing.Size(453, 27)
        Me.txtAdd1.TabIndex = 6
        Me.txtAdd1.Text = "Text2"
        '
        'txtLName
        '
        Me.txtLName.AcceptsReturn = True
        Me.txtLName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLName.Location = New System.Drawing.Point(142, 5)
        Me.txtLName.MaxLength = 0
        Me.txtLName.Name = "txtLName"
        Me.txtLName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLName.Size = New System.Drawing.Size(453, 27)
        Me.txtLName.TabIndex = 0
        Me.txtLName.Text = "Text1"
        '
        'txtAdd2
        '
        Me.txtAdd2.AcceptsReturn = True
        Me.txtAdd2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtAdd2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAdd2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAdd2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAdd2.Location = New System.Drawing.Point(142, 121)
        Me.txtAdd2.MaxLength = 0
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAdd2.Size = New System.Drawing.Size(453, 27)
        Me.txtAdd2.TabIndex = 7
        Me.txtAdd2.Text = "Text3"
        '
        'txtCity
        '
        Me.txtCity.AcceptsReturn = True
        Me.txtCity.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCity.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCity.Location = New System.Drawing.Point(142, 149)
        Me.txtCity.MaxLength = 0
        Me.txtCity.Name = "txtCity"
        Me.txtCity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCity.Size = New System.Drawing.Size(226, 27)
        Me.txtCity.TabIndex = 8
        Me.txtCity.Text = "Text4"
        '
        'txtPhOff1
        '
        Me.txtPhOff1.AcceptsReturn = True
        Me.txtPhOff1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPhOff1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPhOff1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPhOff1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhOff1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPhOff1.Location = New System.Drawing.Point(142, 233)
        Me.txtPhOff1.MaxLength = 0
        Me.txtPhOff1.Name = "txtPhOff1"
        Me.txtPhOff1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPhOff1.Size = New System.Drawing.Size(226, 27)
        Me.txtPhOff1.TabIndex = 14
        Me.txtPhOff1.Text = "Text5"
        '
        'txtPhMo
        '
        Me.txtPhMo.AcceptsReturn = True
        Me.txtPhMo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPhMo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPhMo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPhMo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhMo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPhMo.Location = New System.Drawing.Point(142, 261)
        Me.txtPhMo.MaxLength = 0
        Me.txtPhMo.Name = "txtPhMo"
        Me.txtPhMo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPhMo.Size = New System.Drawing.Size(226, 27)
        Me.txtPhMo.TabIndex = 16
        Me.txtPhMo.Text = "Text7"
        '
        'txtOpening
        '
        Me.txtOpening.AcceptsReturn = True
        Me.txtOpening.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtOpening.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOpening.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOpening.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpening.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOpening.Location = New System.Drawing.Point(142, 63)
        Me.txtOpening.MaxLength = 0
        Me.txtOpening.Name = "txtOpening"
        Me.txtOpening.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOpening.Size = New System.Drawing.Size(185, 30)
        Me.txtOpening.TabIndex = 3
        Me.txtOpening.Text = "Text9"
        Me.txtOpening.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAcGroup
        '
        Me.txtAcGroup.AcceptsReturn = True
        Me.txtAcGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtAcGroup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAcGroup.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAcGroup.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAcGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAcGroup.Location = New System.Drawing.Point(142, 34)
        Me.txtAcGroup.MaxLength = 0
        Me.txtAcGroup.Name = "txtAcGroup"
        Me.txtAcGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAcGroup.Size = New System.Drawing.Size(453, 27)
        Me.txtAcGroup.TabIndex = 2
        Me.txtAcGroup.Text = "Text11"
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEmail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmail.Location = New System.Drawing.Point(142, 290)
        Me.txtEmail.MaxLength = 0
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmail.Size = New System.Drawing.Size(226, 27)
        Me.txtEmail.TabIndex = 18
        Me.txtEmail.Text = "Text12"
        '
        'txtConName
        '
        Me.txtConName.AcceptsReturn = True
        Me.txtConName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtConName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtConName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConName.Location = New System.Drawing.Point(142, 318)
        Me.txtConName.MaxLength = 0
        Me.txtConName.Name = "txtConName"
        Me.txtConName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConName.Size = New System.Drawing.Size(226, 27)
        Me.txtConName.TabIndex = 20
        Me.txtConName.Text = "Text14"
        '
        'txtGSTHead
        '
        Me.txtGSTHead.AcceptsReturn = True
        Me.txtGSTHead.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtGSTHead.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGSTHead.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGSTHead.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGSTHead.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGSTHead.Location = New System.Drawing.Point(142, 346)
        Me.txtGSTHead.MaxLength = 0
        Me.txtGSTHead.Name = "txtGSTHead"
        Me.txtGSTHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGSTHead.Size = New System.Drawing.Size(120, 27)
        Me.txtGSTHead.TabIndex = 22
        Me.txtGSTHead.Text = "GSTIN"
        '
        'txtVatHead
        '
        Me.txtVatHead.AcceptsReturn = True
        Me.txtVatHead.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtVatHead.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVatHead.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVatHead.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVatHead.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVatHead.Location = New System.Drawing.Point(142, 374)
        Me.txtVatHead.MaxLength = 0
        Me.txtVatHead.Name = "txtVatHead"
        Me.txtVatHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVatHead.Size = New System.Drawing.Size(120, 27)
        Me.txtVatHead.TabIndex = 25
        Me.txtVatHead.Text = "Text16"
        '
        'txtLstHed
        '
        Me.txtLstHed.AcceptsReturn = True
        Me.txtLstHed.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLstHed.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLstHed.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLstHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLstHed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLstHed.Location = New System.Drawing.Point(142, 402)
        Me.txtLstHed.MaxLength = 0
        Me.txtLstHed.Name = "txtLstHed"
        Me.txtLstHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLstHed.Size = New System.Drawing.Size(120, 27)
        Me.txtLstHed.TabIndex = 27
        Me.txtLstHed.Text = "Text18"
        '
        'txtRegHed
        '
        Me.txtRegHed.AcceptsReturn = True
        Me.txtRegHed.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRegHed.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRegHed.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRegHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRegHed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRegHed.Location = New System.Drawing.Point(142, 431)
        Me.txtRegHed.MaxLength = 0
        Me.txtRegHed.Name = "txtRegHed"
        Me.txtRegHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRegHed.Size = New System.Drawing.Size(120, 27)
        Me.txtRegHed.TabIndex = 29
        Me.txtRegHed.Text = "Text20"
        '
        'txtWeb
        '
        Me.txtWeb.AcceptsReturn = True
        Me.txtWeb.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtWeb.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtWeb.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWeb.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeb.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWeb.Location = New System.Drawing.Point(497, 290)
        Me.txtWeb.MaxLength = 0
        Me.txtWeb.Name = "txtWeb"
        Me.txtWeb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWeb.Size = New System.Drawing.Size(224, 27)
        Me.txtWeb.TabIndex = 19
        Me.txtWeb.Text = "Text13"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Location = New System.Drawing.Point(7, 260)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(138, 25)
        Me.Label8.TabIndex = 42
        Me.Label8.Text = "Mobile      :"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label6.Location = New System.Drawing.Point(7, 232)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(138, 25)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "Phone (O)   :"
        '
        'txtLcode
        '
        Me.txtLcode.AcceptsReturn = True
        Me.txtLcode.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLcode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLcode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLcode.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLcode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLcode.Location = New System.Drawing.Point(601, 5)
        Me.txtLcode.MaxLength = 0
        Me.txtLcode.Name = "txtLcode"
        Me.txtLcode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLcode.Size = New System.Drawing.Size(120, 27)
        Me.txtLcode.TabIndex = 1
        Me.txtLcode.Text = "Text22"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Location = New System.Drawing.Point(7, 149)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(138, 25)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "City        :"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(7, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(138, 25)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "            :"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(7, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(138, 25)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Address     :"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(7, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(138, 25)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "A/c. Group  :"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(7, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(138, 25)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Ledger Name :"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label11.Location = New System.Drawing.Point(7, 63)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(138, 25)
        Me.Label11.TabIndex = 34
        Me.Label11.Text = "Opening     :"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label12.Location = New System.Drawing.Point(7, 289)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(138, 25)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "e-mail      :"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label21.Location = New System.Drawing.Point(266, 430)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(58, 25)
        Me.Label21.TabIndex = 24
        Me.Label21.Text = "No. :"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label13.Location = New System.Drawing.Point(379, 289)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(118, 25)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "Website   :"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label14.Location = New System.Drawing.Point(7, 317)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(138, 25)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "Contact To  :"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label20.Location = New System.Drawing.Point(266, 401)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(58, 25)
        Me.Label20.TabIndex = 25
        Me.Label20.Text = "No. :"
        '
        'Label75
        '
        Me.Label75.BackColor = System.Drawing.Color.Transparent
        Me.Label75.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label75.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label75.Location = New System.Drawing.Point(7, 345)
        Me.Label75.Name = "Label75"
        Me.Label75.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label75.Size = New System.Drawing.Size(138, 25)
        Me.Label75.TabIndex = 29
        Me.Label75.Text = "GST Heading :"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label16.Location = New System.Drawing.Point(7, 373)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(138, 25)
        Me.Label16.TabIndex = 29
        Me.Label16.Text = "VAT Heading :"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label17.Location = New System.Drawing.Point(7, 401)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(138, 25)
        Me.Label17.TabIndex = 28
        Me.Label17.Text = "PAN Heading :"
        '
        'Label74
        '
        Me.Label74.BackColor = System.Drawing.Color.Transparent
        Me.Label74.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label74.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label74.Location = New System.Drawing.Point(266, 345)
        Me.Label74.Name = "Label74"
        Me.Label74.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label74.Size = New System.Drawing.Size(58, 25)
        Me.Label74.TabIndex = 26
        Me.Label74.Text = "No. :"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label19.Location = New System.Drawing.Point(266, 373)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(58, 25)
        Me.Label19.TabIndex = 26
        Me.Label19.Text = "No. :"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label18.Location = New System.Drawing.Point(7, 430)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(138, 25)
        Me.Label18.TabIndex = 27
        Me.Label18.Text = "Reg./DL.No. :"
        '
        'txtOpType
        '
        Me.txtOpType.AcceptsReturn = True
        Me.txtOpType.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtOpType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOpType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOpType.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOpType.Location = New System.Drawing.Point(335, 63)
        Me.txtOpType.MaxLength = 0
        Me.txtOpType.Name = "txtOpType"
        Me.txtOpType.ReadOnly = True
        Me.txtOpType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOpType.Size = New System.Drawing.Size(33, 30)
        Me.txtOpType.TabIndex = 4
        Me.txtOpType.Text = "Dr"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label15.Location = New System.Drawing.Point(379, 317)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(118, 25)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "Desig.    :"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Location = New System.Drawing.Point(379, 232)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(118, 25)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = "Phone (o) :"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label9.Location = New System.Drawing.Point(379, 259)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(118, 25)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "    Number:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'imgLedger
        '
        Me.imgLedger.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgLedger.Image = My.Resources.Resources.nophotoicon
        Me.imgLedger.Location = New System.Drawing.Point(601, 31)
        Me.imgLedger.Name = "imgLedger"
        Me.imgLedger.Size = New System.Drawing.Size(120, 140)
        Me.imgLedger.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgLedger.TabIndex = 46
        Me.imgLedger.TabStop = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label10.Location = New System.Drawing.Point(7, 460)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(138, 25)
        Me.Label10.TabIndex = 44
        Me.Label10.Text = "Group       :"
        '
        'txtDesig
        '
        Me.txtDesig.AcceptsReturn = True
        Me.txtDesig.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDesig.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDesig.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDesig.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesig.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDesig.Location = New System.Drawing.Point(497, 318)
        Me.txtDesig.MaxLength = 0
        Me.txtDesig.Name = "txtDesig"
        Me.txtDesig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDesig.Size = New System.Drawing.Size(224, 27)
        Me.txtDesig.TabIndex = 21
        Me.txtDesig.Text = "Text15y"
        '
        'tabControlS
        '
        Me.tabControlS.Controls.Add(Me.TxtOtherTcsPer)
        Me.tabControlS.Controls.Add(Me.TxtOtherLedgerName)
        Me.tabControlS.Controls.Add(Me.TxtOthersTCS)
        Me.tabControlS.Controls.Add(Me.Label77)
        Me.tabControlS.Controls.Add(Me.txtHikeRate)
        Me.tabControlS.Controls.Add(Me.Label76)
        Me.tabControlS.Controls.Add(Me.txtHideLedger)
        Me.tabControlS.Controls.Add(Me.Label70)
        Me.tabControlS.Controls.Add(Me.txtStatus)
        Me.tabControlS.Controls.Add(Me.Label59)
        Me.tabControlS.Controls.Add(Me.txtGroupOfAccount)
        Me.tabControlS.Controls.Add(Me.lblGroupOfAccount)
        Me.tabControlS.Controls.Add(Me.txtGodwon)
        Me.tabControlS.Controls.Add(Me.lblGodwon)
        Me.tabControlS.Controls.Add(Me.txtSalMan)
        Me.tabControlS.Controls.Add(Me.Label51)
        Me.tabControlS.Controls.Add(Me.txtIdis2)
        Me.tabControlS.Controls.Add(Me.txtIdis1)
        Me.tabControlS.Controls.Add(Me.Label50)
        Me.tabControlS.Controls.Add(Me.txtBdis2)
        Me.tabControlS.Controls.Add(Me.txtBdis1)
        Me.tabControlS.Controls.Add(Me.Label49)
        Me.tabControlS.Controls.Add(Me.txtNote)
        Me.tabControlS.Controls.Add(Me.Label48)
        Me.tabControlS.Controls.Add(Me.cmbFormat)
        Me.tabControlS.Controls.Add(Me.Label40)
        Me.tabControlS.Controls.Add(Me.txtFormat)
        Me.tabControlS.Controls.Add(Me.Label41)
        Me.tabControlS.Controls.Add(Me.Label33)
        Me.tabControlS.Controls.Add(Me.txtSatDay)
        Me.tabControlS.Controls.Add(Me.txtFriDay)
        Me.tabControlS.Controls.Add(Me.txtThuDay)
        Me.tabControlS.Controls.Add(Me.txtWedDay)
        Me.tabControlS.Controls.Add(Me.txtSunDay)
        Me.tabControlS.Controls.Add(Me.txtTueDay)
        Me.tabControlS.Controls.Add(Me.txtMonDay)
        Me.tabControlS.Controls.Add(Me.Label32)
        Me.tabControlS.Controls.Add(Me.txtCondition)
        Me.tabControlS.Controls.Add(Me.Label31)
        Me.tabControlS.Controls.Add(Me.Label30)
        Me.tabControlS.Controls.Add(Me.Label29)
        Me.tabControlS.Controls.Add(Me.Label28)
        Me.tabControlS.Controls.Add(Me.txtLimitDays)
        Me.tabControlS.Controls.Add(Me.txtLimitBills)
        Me.tabControlS.Controls.Add(Me.txtLimitAmt)
        Me.tabControlS.Controls.Add(Me.Label27)
        Me.tabControlS.Controls.Add(Me.txtIntrest)
        Me.tabControlS.Controls.Add(Me.Label26)
        Me.tabControlS.Controls.Add(Me.txtCreditDays)
        Me.tabControlS.Controls.Add(Me.Label25)
        Me.tabControlS.Controls.Add(Me.txtTransport)
        Me.tabControlS.Controls.Add(Me.txtLedgerType)
        Me.tabControlS.Controls.Add(Me.txtRate)
        Me.tabControlS.Controls.Add(Me.Label22)
        Me.tabControlS.Controls.Add(Me.Label23)
        Me.tabControlS.Controls.Add(Me.Label24)
        Me.tabControlS.Controls.Add(Me.Label39)
        Me.tabControlS.Controls.Add(Me.Label38)
        Me.tabControlS.Controls.Add(Me.Label37)
        Me.tabControlS.Controls.Add(Me.Label36)
        Me.tabControlS.Controls.Add(Me.Label35)
        Me.tabControlS.Controls.Add(Me.Label34)
        Me.tabControlS.Location = New System.Drawing.Point(4, 22)
        Me.tabControlS.Name = "tabControlS"
        Me.tabControlS.Size = New System.Drawing.Size(729, 498)
        Me.tabControlS.TabIndex = 1
        Me.tabControlS.Text = "Controls"
        '
        'TxtOtherTcsPer
        '
        Me.TxtOtherTcsPer.AcceptsReturn = True
        Me.TxtOtherTcsPer.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtOtherTcsPer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtOtherTcsPer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtOtherTcsPer.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOtherTcsPer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtOtherTcsPer.Location = New System.Drawing.Point(615, 235)
        Me.TxtOtherTcsPer.MaxLength = 0
        Me.TxtOtherTcsPer.Name = "TxtOtherTcsPer"
        Me.TxtOtherTcsPer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtOtherTcsPer.Size = New System.Drawing.Size(93, 27)
        Me.TxtOtherTcsPer.TabIndex = 103
        Me.TxtOtherTcsPer.Text = "0.00"
        Me.TxtOtherTcsPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtOtherLedgerName
        '
        Me.TxtOtherLedgerName.AcceptsReturn = True
        Me.TxtOtherLedgerName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtOtherLedgerName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtOtherLedgerName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtOtherLedgerName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOtherLedgerName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtOtherLedgerName.Location = New System.Drawing.Point(262, 236)
        Me.TxtOtherLedgerName.MaxLength = 0
        Me.TxtOtherLedgerName.Name = "TxtOtherLedgerName"
        Me.TxtOtherLedgerName.ReadOnly = True
        Me.TxtOtherLedgerName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtOtherLedgerName.Size = New System.Drawing.Size(244, 27)
        Me.TxtOtherLedgerName.TabIndex = 102
        Me.TxtOtherLedgerName.Text = "NO"
        '
        'TxtOthersTCS
        '
        Me.TxtOthersTCS.AcceptsReturn = True
        Me.TxtOthersTCS.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtOthersTCS.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtOthersTCS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtOthersTCS.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOthersTCS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtOthersTCS.Location = New System.Drawing.Point(147, 235)
        Me.TxtOthersTCS.MaxLength = 0
        Me.TxtOthersTCS.Name = "TxtOthersTCS"
        Me.TxtOthersTCS.ReadOnly = True
        Me.TxtOthersTCS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtOthersTCS.Size = New System.Drawing.Size(93, 27)
        Me.TxtOthersTCS.TabIndex = 26
        Me.TxtOthersTCS.Text = "NO"
        '
        'Label77
        '
        Me.Label77.BackColor = System.Drawing.Color.Transparent
        Me.Label77.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label77.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label77.Location = New System.Drawing.Point(12, 234)
        Me.Label77.Name = "Label77"
        Me.Label77.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label77.Size = New System.Drawing.Size(138, 25)
        Me.Label77.TabIndex = 101
        Me.Label77.Text = "Other+/- 1  :"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHikeRate
        '
        Me.txtHikeRate.AcceptsReturn = True
        Me.txtHikeRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtHikeRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHikeRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHikeRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHikeRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHikeRate.Location = New System.Drawing.Point(665, 39)
        Me.txtHikeRate.MaxLength = 0
        Me.txtHikeRate.Name = "txtHikeRate"
        Me.txtHikeRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHikeRate.Size = New System.Drawing.Size(42, 27)
        Me.txtHikeRate.TabIndex = 5
        Me.txtHikeRate.Text = "0"
        '
        'Label76
        '
        Me.Label76.BackColor = System.Drawing.Color.Transparent
        Me.Label76.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label76.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label76.Location = New System.Drawing.Point(632, 39)
        Me.Label76.Name = "Label76"
        Me.Label76.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label76.Size = New System.Drawing.Size(39, 22)
        Me.Label76.TabIndex = 99
        Me.Label76.Text = "H%:"
        '
        'txtHideLedger
        '
        Me.txtHideLedger.AcceptsReturn = True
        Me.txtHideLedger.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtHideLedger.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHideLedger.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHideLedger.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHideLedger.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHideLedger.Location = New System.Drawing.Point(147, 291)
        Me.txtHideLedger.MaxLength = 0
        Me.txtHideLedger.Name = "txtHideLedger"
        Me.txtHideLedger.ReadOnly = True
        Me.txtHideLedger.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHideLedger.Size = New System.Drawing.Size(93, 27)
        Me.txtHideLedger.TabIndex = 28
        Me.txtHideLedger.Text = "NO"
        '
        'Label70
        '
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.Label70.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label70.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label70.Location = New System.Drawing.Point(12, 290)
        Me.Label70.Name = "Label70"
        Me.Label70.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label70.Size = New System.Drawing.Size(138, 25)
        Me.Label70.TabIndex = 98
        Me.Label70.Text = "Hide Ledger :"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStatus
        '
        Me.txtStatus.AcceptsReturn = True
        Me.txtStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStatus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStatus.Location = New System.Drawing.Point(519, 123)
        Me.txtStatus.MaxLength = 0
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStatus.Size = New System.Drawing.Size(188, 27)
        Me.txtStatus.TabIndex = 12
        Me.txtStatus.Text = "Text18"
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label59.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label59.Location = New System.Drawing.Point(384, 122)
        Me.Label59.Name = "Label59"
        Me.Label59.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label59.Size = New System.Drawing.Size(138, 25)
        Me.Label59.TabIndex = 96
        Me.Label59.Text = "Status      : "
        '
        'txtGroupOfAccount
        '
        Me.txtGroupOfAccount.AcceptsReturn = True
        Me.txtGroupOfAccount.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtGroupOfAccount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGroupOfAccount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGroupOfAccount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroupOfAccount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGroupOfAccount.Location = New System.Drawing.Point(146, 347)
        Me.txtGroupOfAccount.MaxLength = 0
        Me.txtGroupOfAccount.Name = "txtGroupOfAccount"
        Me.txtGroupOfAccount.ReadOnly = True
        Me.txtGroupOfAccount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGroupOfAccount.Size = New System.Drawing.Size(563, 27)
        Me.txtGroupOfAccount.TabIndex = 30
        Me.txtGroupOfAccount.Text = "Text20"
        '
        'lblGroupOfAccount
        '
        Me.lblGroupOfAccount.BackColor = System.Drawing.Color.Transparent
        Me.lblGroupOfAccount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGroupOfAccount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroupOfAccount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblGroupOfAccount.Location = New System.Drawing.Point(11, 346)
        Me.lblGroupOfAccount.Name = "lblGroupOfAccount"
        Me.lblGroupOfAccount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGroupOfAccount.Size = New System.Drawing.Size(138, 25)
        Me.lblGroupOfAccount.TabIndex = 94
        Me.lblGroupOfAccount.Text = "Main Ledger :"
        Me.lblGroupOfAccount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGodwon
        '
        Me.txtGodwon.AcceptsReturn = True
        Me.txtGodwon.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtGodwon.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGodwon.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGodwon.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGodwon.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGodwon.Location = New System.Drawing.Point(146, 319)
        Me.txtGodwon.MaxLength = 0
        Me.txtGodwon.Name = "txtGodwon"
        Me.txtGodwon.ReadOnly = True
        Me.txtGodwon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGodwon.Size = New System.Drawing.Size(563, 27)
        Me.txtGodwon.TabIndex = 29
        Me.txtGodwon.Text = "Godwon"
        '
        'lblGodwon
        '
        Me.lblGodwon.BackColor = System.Drawing.Color.Transparent
        Me.lblGodwon.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGodwon.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGodwon.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblGodwon.Location = New System.Drawing.Point(11, 318)
        Me.lblGodwon.Name = "lblGodwon"
        Me.lblGodwon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGodwon.Size = New System.Drawing.Size(138, 25)
        Me.lblGodwon.TabIndex = 94
        Me.lblGodwon.Text = "Godwon      :"
        Me.lblGodwon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSalMan
        '
        Me.txtSalMan.AcceptsReturn = True
        Me.txtSalMan.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSalMan.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSalMan.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSalMan.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalMan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSalMan.Location = New System.Drawing.Point(147, 263)
        Me.txtSalMan.MaxLength = 0
        Me.txtSalMan.Name = "txtSalMan"
        Me.txtSalMan.ReadOnly = True
        Me.txtSalMan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSalMan.Size = New System.Drawing.Size(563, 27)
        Me.txtSalMan.TabIndex = 27
        Me.txtSalMan.Text = "Text20"
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label51.Location = New System.Drawing.Point(12, 262)
        Me.Label51.Name = "Label51"
        Me.Label51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label51.Size = New System.Drawing.Size(138, 25)
        Me.Label51.TabIndex = 90
        Me.Label51.Text = "Sales Man   :"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIdis2
        '
        Me.txtIdis2.AcceptsReturn = True
        Me.txtIdis2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtIdis2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIdis2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdis2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdis2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdis2.Location = New System.Drawing.Point(621, 207)
        Me.txtIdis2.MaxLength = 0
        Me.txtIdis2.Name = "txtIdis2"
        Me.txtIdis2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdis2.Size = New System.Drawing.Size(93, 27)
        Me.txtIdis2.TabIndex = 25
        Me.txtIdis2.Text = "Text20"
        Me.txtIdis2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIdis1
        '
        Me.txtIdis1.AcceptsReturn = True
        Me.txtIdis1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtIdis1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIdis1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdis1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdis1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdis1.Location = New System.Drawing.Point(503, 207)
        Me.txtIdis1.MaxLength = 0
        Me.txtIdis1.Name = "txtIdis1"
        Me.txtIdis1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdis1.Size = New System.Drawing.Size(93, 27)
        Me.txtIdis1.TabIndex = 24
        Me.txtIdis1.Text = "Text20"
        Me.txtIdis1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label50.Location = New System.Drawing.Point(368, 206)
        Me.Label50.Name = "Label50"
        Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label50.Size = New System.Drawing.Size(138, 25)
        Me.Label50.TabIndex = 87
        Me.Label50.Text = "Item Disc.% :"
        '
        'txtBdis2
        '
        Me.txtBdis2.AcceptsReturn = True
        Me.txtBdis2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBdis2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBdis2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBdis2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBdis2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBdis2.Location = New System.Drawing.Point(264, 207)
        Me.txtBdis2.MaxLength = 0
        Me.txtBdis2.Name = "txtBdis2"
        Me.txtBdis2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBdis2.Size = New System.Drawing.Size(93, 27)
        Me.txtBdis2.TabIndex = 23
        Me.txtBdis2.Text = "Text20"
        Me.txtBdis2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBdis1
        '
        Me.txtBdis1.AcceptsReturn = True
        Me.txtBdis1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBdis1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBdis1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBdis1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBdis1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBdis1.Location = New System.Drawing.Point(146, 207)
        Me.txtBdis1.MaxLength = 0
        Me.txtBdis1.Name = "txtBdis1"
        Me.txtBdis1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBdis1.Size = New System.Drawing.Size(93, 27)
        Me.txtBdis1.TabIndex = 22
        Me.txtBdis1.Text = "Text20"
        Me.txtBdis1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label49.Location = New System.Drawing.Point(11, 206)
        Me.Label49.Name = "Label49"
        Me.Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label49.Size = New System.Drawing.Size(138, 25)
        Me.Label49.TabIndex = 84
        Me.Label49.Text = "Bill Disc.% :"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNote
        '
        Me.txtNote.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNote.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNote.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNote.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNote.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNote.Location = New System.Drawing.Point(146, 375)
        Me.txtNote.MaxLength = 0
        Me.txtNote.Name = "txtNote"
        Me.txtNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNote.Size = New System.Drawing.Size(564, 27)
        Me.txtNote.TabIndex = 31
        Me.txtNote.Text = "Text12"
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label48.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label48.Location = New System.Drawing.Point(11, 374)
        Me.Label48.Name = "Label48"
        Me.Label48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label48.Size = New System.Drawing.Size(138, 25)
        Me.Label48.TabIndex = 82
        Me.Label48.Text = "Note        :"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbFormat
        '
        Me.cmbFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFormat.FormattingEnabled = True
        Me.cmbFormat.Location = New System.Drawing.Point(349, 178)
        Me.cmbFormat.Name = "cmbFormat"
        Me.cmbFormat.Size = New System.Drawing.Size(120, 30)
        Me.cmbFormat.TabIndex = 21
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label40.Location = New System.Drawing.Point(303, 180)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(48, 20)
        Me.Label40.TabIndex = 67
        Me.Label40.Text = "Name"
        '
        'txtFormat
        '
        Me.txtFormat.AcceptsReturn = True
        Me.txtFormat.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFormat.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFormat.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFormat.Location = New System.Drawing.Point(146, 179)
        Me.txtFormat.MaxLength = 0
        Me.txtFormat.Name = "txtFormat"
        Me.txtFormat.ReadOnly = True
        Me.txtFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormat.Size = New System.Drawing.Size(155, 27)
        Me.txtFormat.TabIndex = 20
        Me.txtFormat.Text = "Text20"
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label41.Location = New System.Drawing.Point(11, 178)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label41.Size = New System.Drawing.Size(138, 25)
        Me.Label41.TabIndex = 65
        Me.Label41.Text = "Inv. Format :"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label33.Location = New System.Drawing.Point(144, 152)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(38, 20)
        Me.Label33.TabIndex = 57
        Me.Label33.Text = "Mon"
        '
        'txtSatDay
        '
        Me.txtSatDay.AcceptsReturn = True
        Me.txtSatDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSatDay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSatDay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSatDay.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSatDay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSatDay.Location = New System.Drawing.Point(592, 151)
        Me.txtSatDay.MaxLength = 0
        Me.txtSatDay.Name = "txtSatDay"
        Me.txtSatDay.ReadOnly = True
        Me.txtSatDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSatDay.Size = New System.Drawing.Size(36, 27)
        Me.txtSatDay.TabIndex = 18
        Me.txtSatDay.Text = "Text18"
        '
        'txtFriDay
        '
        Me.txtFriDay.AcceptsReturn = True
        Me.txtFriDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFriDay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFriDay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFriDay.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFriDay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFriDay.Location = New System.Drawing.Point(510, 151)
        Me.txtFriDay.MaxLength = 0
        Me.txtFriDay.Name = "txtFriDay"
        Me.txtFriDay.ReadOnly = True
        Me.txtFriDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFriDay.Size = New System.Drawing.Size(36, 27)
        Me.txtFriDay.TabIndex = 17
        Me.txtFriDay.Text = "Text18"
        '
        'txtThuDay
        '
        Me.txtThuDay.AcceptsReturn = True
        Me.txtThuDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtThuDay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtThuDay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtThuDay.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThuDay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtThuDay.Location = New System.Drawing.Point(428, 151)
        Me.txtThuDay.MaxLength = 0
        Me.txtThuDay.Name = "txtThuDay"
        Me.txtThuDay.ReadOnly = True
        Me.txtThuDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtThuDay.Size = New System.Drawing.Size(36, 27)
        Me.txtThuDay.TabIndex = 16
        Me.txtThuDay.Text = "Text18"
        '
        'txtWedDay
        '
        Me.txtWedDay.AcceptsReturn = True
        Me.txtWedDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtWedDay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtWedDay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWedDay.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWedDay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWedDay.Location = New System.Drawing.Point(346, 151)
        Me.txtWedDay.MaxLength = 0
        Me.txtWedDay.Name = "txtWedDay"
        Me.txtWedDay.ReadOnly = True
        Me.txtWedDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWedDay.Size = New System.Drawing.Size(36, 27)
        Me.txtWedDay.TabIndex = 15
        Me.txtWedDay.Text = "Text18"
        '
        'txtSunDay
        '
        Me.txtSunDay.AcceptsReturn = True
        Me.txtSunDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSunDay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSunDay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSunDay.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSunDay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSunDay.Location = New System.Drawing.Point(674, 151)
        Me.txtSunDay.MaxLength = 0
        Me.txtSunDay.Name = "txtSunDay"
        Me.txtSunDay.ReadOnly = True
        Me.txtSunDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSunDay.Size = New System.Drawing.Size(36, 27)
        Me.txtSunDay.TabIndex = 19
        Me.txtSunDay.Text = "Text18"
        '
        'txtTueDay
        '
        Me.txtTueDay.AcceptsReturn = True
        Me.txtTueDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTueDay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTueDay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTueDay.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTueDay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTueDay.Location = New System.Drawing.Point(264, 151)
        Me.txtTueDay.MaxLength = 0
        Me.txtTueDay.Name = "txtTueDay"
        Me.txtTueDay.ReadOnly = True
        Me.txtTueDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTueDay.Size = New System.Drawing.Size(36, 27)
        Me.txtTueDay.TabIndex = 14
        Me.txtTueDay.Text = "Text18"
        '
        'txtMonDay
        '
        Me.txtMonDay.AcceptsReturn = True
        Me.txtMonDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtMonDay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMonDay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMonDay.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMonDay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMonDay.Location = New System.Drawing.Point(182, 151)
        Me.txtMonDay.MaxLength = 0
        Me.txtMonDay.Name = "txtMonDay"
        Me.txtMonDay.ReadOnly = True
        Me.txtMonDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMonDay.Size = New System.Drawing.Size(36, 27)
        Me.txtMonDay.TabIndex = 13
        Me.txtMonDay.Text = "Text18"
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label32.Location = New System.Drawing.Point(11, 150)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(138, 25)
        Me.Label32.TabIndex = 50
        Me.Label32.Text = "Payment Day : "
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCondition
        '
        Me.txtCondition.AcceptsReturn = True
        Me.txtCondition.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCondition.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCondition.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCondition.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCondition.Location = New System.Drawing.Point(146, 123)
        Me.txtCondition.MaxLength = 0
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.ReadOnly = True
        Me.txtCondition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCondition.Size = New System.Drawing.Size(220, 27)
        Me.txtCondition.TabIndex = 11
        Me.txtCondition.Text = "Text18"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label31.Location = New System.Drawing.Point(11, 122)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(138, 25)
        Me.Label31.TabIndex = 48
        Me.Label31.Text = "Condition   : "
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label30.Location = New System.Drawing.Point(649, 96)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(49, 20)
        Me.Label30.TabIndex = 46
        Me.Label30.Text = "Days"
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label29.Location = New System.Drawing.Point(458, 96)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(59, 20)
        Me.Label29.TabIndex = 45
        Me.Label29.Text = "Bills"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label28.Location = New System.Drawing.Point(307, 96)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(38, 20)
        Me.Label28.TabIndex = 44
        Me.Label28.Text = "Rs."
        '
        'txtLimitDays
        '
        Me.txtLimitDays.AcceptsReturn = True
        Me.txtLimitDays.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLimitDays.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLimitDays.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLimitDays.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimitDays.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLimitDays.Location = New System.Drawing.Point(585, 95)
        Me.txtLimitDays.MaxLength = 0
        Me.txtLimitDays.Name = "txtLimitDays"
        Me.txtLimitDays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLimitDays.Size = New System.Drawing.Size(58, 27)
        Me.txtLimitDays.TabIndex = 10
        Me.txtLimitDays.Text = "Text20"
        Me.txtLimitDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLimitBills
        '
        Me.txtLimitBills.AcceptsReturn = True
        Me.txtLimitBills.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLimitBills.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLimitBills.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLimitBills.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimitBills.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLimitBills.Location = New System.Drawing.Point(396, 95)
        Me.txtLimitBills.MaxLength = 0
        Me.txtLimitBills.Name = "txtLimitBills"
        Me.txtLimitBills.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLimitBills.Size = New System.Drawing.Size(58, 27)
        Me.txtLimitBills.TabIndex = 9
        Me.txtLimitBills.Text = "Text20"
        Me.txtLimitBills.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLimitAmt
        '
        Me.txtLimitAmt.AcceptsReturn = True
        Me.txtLimitAmt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLimitAmt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLimitAmt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLimitAmt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimitAmt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLimitAmt.Location = New System.Drawing.Point(146, 95)
        Me.txtLimitAmt.MaxLength = 0
        Me.txtLimitAmt.Name = "txtLimitAmt"
        Me.txtLimitAmt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLimitAmt.Size = New System.Drawing.Size(155, 27)
        Me.txtLimitAmt.TabIndex = 8
        Me.txtLimitAmt.Text = "Text20"
        Me.txtLimitAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label27.Location = New System.Drawing.Point(11, 94)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(138, 25)
        Me.Label27.TabIndex = 41
        Me.Label27.Text = "Credit Limit:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIntrest
        '
        Me.txtIntrest.AcceptsReturn = True
        Me.txtIntrest.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtIntrest.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIntrest.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIntrest.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIntrest.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIntrest.Location = New System.Drawing.Point(519, 67)
        Me.txtIntrest.MaxLength = 0
        Me.txtIntrest.Name = "txtIntrest"
        Me.txtIntrest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIntrest.Size = New System.Drawing.Size(185, 27)
        Me.txtIntrest.TabIndex = 7
        Me.txtIntrest.Text = "Text20"
        Me.txtIntrest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label26.Location = New System.Drawing.Point(384, 66)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(138, 25)
        Me.Label26.TabIndex = 39
        Me.Label26.Text = "Intrest @   :"
        '
        'txtCreditDays
        '
        Me.txtCreditDays.AcceptsReturn = True
        Me.txtCreditDays.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCreditDays.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCreditDays.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCreditDays.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreditDays.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCreditDays.Location = New System.Drawing.Point(146, 67)
        Me.txtCreditDays.MaxLength = 0
        Me.txtCreditDays.Name = "txtCreditDays"
        Me.txtCreditDays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCreditDays.Size = New System.Drawing.Size(220, 27)
        Me.txtCreditDays.TabIndex = 6
        Me.txtCreditDays.Text = "Text20"
        Me.txtCreditDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label25.Location = New System.Drawing.Point(11, 66)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(138, 25)
        Me.Label25.TabIndex = 37
        Me.Label25.Text = "Credit Days :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTransport
        '
        Me.txtTransport.AcceptsReturn = True
        Me.txtTransport.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTransport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTransport.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTransport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTransport.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTransport.Location = New System.Drawing.Point(146, 11)
        Me.txtTransport.MaxLength = 0
        Me.txtTransport.Name = "txtTransport"
        Me.txtTransport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTransport.Size = New System.Drawing.Size(561, 27)
        Me.txtTransport.TabIndex = 2
        Me.txtTransport.Text = "Text16"
        '
        'txtLedgerType
        '
        Me.txtLedgerType.AcceptsReturn = True
        Me.txtLedgerType.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLedgerType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLedgerType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLedgerType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLedgerType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLedgerType.Location = New System.Drawing.Point(146, 39)
        Me.txtLedgerType.MaxLength = 0
        Me.txtLedgerType.Name = "txtLedgerType"
        Me.txtLedgerType.ReadOnly = True
        Me.txtLedgerType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLedgerType.Size = New System.Drawing.Size(220, 27)
        Me.txtLedgerType.TabIndex = 3
        Me.txtLedgerType.Text = "Text18"
        '
        'txtRate
        '
        Me.txtRate.AcceptsReturn = True
        Me.txtRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRate.Location = New System.Drawing.Point(519, 39)
        Me.txtRate.MaxLength = 0
        Me.txtRate.Name = "txtRate"
        Me.txtRate.ReadOnly = True
        Me.txtRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRate.Size = New System.Drawing.Size(109, 27)
        Me.txtRate.TabIndex = 4
        Me.txtRate.Text = "Text20"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label22.Location = New System.Drawing.Point(11, 10)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(138, 25)
        Me.Label22.TabIndex = 35
        Me.Label22.Text = "Transport   :"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label23.Location = New System.Drawing.Point(11, 38)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(138, 25)
        Me.Label23.TabIndex = 34
        Me.Label23.Text = "Ledger Type :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label24.Location = New System.Drawing.Point(384, 38)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(138, 25)
        Me.Label24.TabIndex = 33
        Me.Label24.Text = "Sales Rate. :"
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label39.Location = New System.Drawing.Point(639, 152)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(38, 20)
        Me.Label39.TabIndex = 63
        Me.Label39.Text = "Sun"
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label38.Location = New System.Drawing.Point(558, 152)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(38, 20)
        Me.Label38.TabIndex = 62
        Me.Label38.Text = "Sat"
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label37.Location = New System.Drawing.Point(475, 152)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(38, 20)
        Me.Label37.TabIndex = 61
        Me.Label37.Text = "Fri"
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label36.Location = New System.Drawing.Point(393, 152)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(38, 20)
        Me.Label36.TabIndex = 60
        Me.Label36.Text = "Thu"
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label35.Location = New System.Drawing.Point(311, 152)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(38, 20)
        Me.Label35.TabIndex = 59
        Me.Label35.Text = "Wed"
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label34.Location = New System.Drawing.Point(229, 152)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(38, 20)
        Me.Label34.TabIndex = 58
        Me.Label34.Text = "Tue"
        '
        'tabSmsEmail
        '
        Me.tabSmsEmail.Controls.Add(Me.txtMob4)
        Me.tabSmsEmail.Controls.Add(Me.Label47)
        Me.tabSmsEmail.Controls.Add(Me.txtMob3)
        Me.tabSmsEmail.Controls.Add(Me.Label46)
        Me.tabSmsEmail.Controls.Add(Me.txtExRem9)
        Me.tabSmsEmail.Controls.Add(Me.Label69)
        Me.tabSmsEmail.Controls.Add(Me.txtExRem8)
        Me.tabSmsEmail.Controls.Add(Me.Label68)
        Me.tabSmsEmail.Controls.Add(Me.txtExRem7)
        Me.tabSmsEmail.Controls.Add(Me.Label67)
        Me.tabSmsEmail.Controls.Add(Me.txtExRem6)
        Me.tabSmsEmail.Controls.Add(Me.Label66)
        Me.tabSmsEmail.Controls.Add(Me.txtExRem5)
        Me.tabSmsEmail.Controls.Add(Me.Label65)
        Me.tabSmsEmail.Controls.Add(Me.txtExRem4)
        Me.tabSmsEmail.Controls.Add(Me.Label64)
        Me.tabSmsEmail.Controls.Add(Me.txtExRem3)
        Me.tabSmsEmail.Controls.Add(Me.Label63)
        Me.tabSmsEmail.Controls.Add(Me.txtExRem2)
        Me.tabSmsEmail.Controls.Add(Me.Label62)
        Me.tabSmsEmail.Controls.Add(Me.txtExRem1)
        Me.tabSmsEmail.Controls.Add(Me.Label61)
        Me.tabSmsEmail.Controls.Add(Me.txtEmail4)
        Me.tabSmsEmail.Controls.Add(Me.Label45)
        Me.tabSmsEmail.Controls.Add(Me.txtEmail3)
        Me.tabSmsEmail.Controls.Add(Me.Label44)
        Me.tabSmsEmail.Controls.Add(Me.txtSendSMS)
        Me.tabSmsEmail.Controls.Add(Me.txtMob2)
        Me.tabSmsEmail.Controls.Add(Me.Label73)
        Me.tabSmsEmail.Controls.Add(Me.txtEmail2)
        Me.tabSmsEmail.Controls.Add(Me.Label42)
        Me.tabSmsEmail.Controls.Add(Me.Label43)
        Me.tabSmsEmail.Location = New System.Drawing.Point(4, 22)
        Me.tabSmsEmail.Name = "tabSmsEmail"
        Me.tabSmsEmail.Size = New System.Drawing.Size(729, 498)
        Me.tabSmsEmail.TabIndex = 2
        Me.tabSmsEmail.Text = "Sms and Email"
        Me.tabSmsEmail.UseVisualStyleBackColor = True
        '
        'txtMob4
        '
        Me.txtMob4.AcceptsReturn = True
        Me.txtMob4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtMob4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMob4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMob4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMob4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMob4.Location = New System.Drawing.Point(143, 96)
        Me.txtMob4.MaxLength = 0
        Me.txtMob4.Name = "txtMob4"
        Me.txtMob4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMob4.Size = New System.Drawing.Size(225, 27)
        Me.txtMob4.TabIndex = 3
        Me.txtMob4.Text = "Text7"
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label47.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label47.Location = New System.Drawing.Point(8, 95)
        Me.Label47.Name = "Label47"
        Me.Label47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label47.Size = New System.Drawing.Size(138, 25)
        Me.Label47.TabIndex = 92
        Me.Label47.Text = "Mobile   4  :"
        '
        'txtMob3
        '
        Me.txtMob3.AcceptsReturn = True
        Me.txtMob3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtMob3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMob3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMob3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMob3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMob3.Location = New System.Drawing.Point(143, 68)
        Me.txtMob3.MaxLength = 0
        Me.txtMob3.Name = "txtMob3"
        Me.txtMob3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMob3.Size = New System.Drawing.Size(225, 27)
        Me.txtMob3.TabIndex = 2
        Me.txtMob3.Text = "Text7"
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label46.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label46.Location = New System.Drawing.Point(8, 67)
        Me.Label46.Name = "Label46"
        Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label46.Size = New System.Drawing.Size(138, 25)
        Me.Label46.TabIndex = 90
        Me.Label46.Text = "Mobile   3  :"
        '
        'txtExRem9
        '
        Me.txtExRem9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtExRem9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExRem9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExRem9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExRem9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExRem9.Location = New System.Drawing.Point(143, 426)
        Me.txtExRem9.MaxLength = 0
        Me.txtExRem9.Name = "txtExRem9"
        Me.txtExRem9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExRem9.Size = New System.Drawing.Size(574, 27)
        Me.txtExRem9.TabIndex = 15
        Me.txtExRem9.Text = "Text12"
        '
        'Label69
        '
        Me.Label69.BackColor = System.Drawing.Color.Transparent
        Me.Label69.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label69.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label69.Location = New System.Drawing.Point(8, 425)
        Me.Label69.Name = "Label69"
        Me.Label69.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label69.Size = New System.Drawing.Size(138, 25)
        Me.Label69.TabIndex = 88
        Me.Label69.Text = "Remark 9    :"
        '
        'txtExRem8
        '
        Me.txtExRem8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtExRem8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExRem8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExRem8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExRem8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExRem8.Location = New System.Drawing.Point(143, 399)
        Me.txtExRem8.MaxLength = 0
        Me.txtExRem8.Name = "txtExRem8"
        Me.txtExRem8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExRem8.Size = New System.Drawing.Size(574, 27)
        Me.txtExRem8.TabIndex = 14
        Me.txtExRem8.Text = "Text12"
        '
        'Label68
        '
        Me.Label68.BackColor = System.Drawing.Color.Transparent
        Me.Label68.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label68.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label68.Location = New System.Drawing.Point(8, 398)
        Me.Label68.Name = "Label68"
        Me.Label68.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label68.Size = New System.Drawing.Size(138, 25)
        Me.Label68.TabIndex = 88
        Me.Label68.Text = "Remark 8    :"
        '
        'txtExRem7
        '
        Me.txtExRem7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtExRem7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExRem7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExRem7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExRem7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExRem7.Location = New System.Drawing.Point(143, 372)
        Me.txtExRem7.MaxLength = 0
        Me.txtExRem7.Name = "txtExRem7"
        Me.txtExRem7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExRem7.Size = New System.Drawing.Size(574, 27)
        Me.txtExRem7.TabIndex = 13
        Me.txtExRem7.Text = "Text12"
        '
        'Label67
        '
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label67.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label67.Location = New System.Drawing.Point(8, 371)
        Me.Label67.Name = "Label67"
        Me.Label67.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label67.Size = New System.Drawing.Size(138, 25)
        Me.Label67.TabIndex = 88
        Me.Label67.Text = "Remark 7    :"
        '
        'txtExRem6
        '
        Me.txtExRem6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtExRem6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExRem6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExRem6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExRem6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExRem6.Location = New System.Drawing.Point(143, 345)
        Me.txtExRem6.MaxLength = 0
        Me.txtExRem6.Name = "txtExRem6"
        Me.txtExRem6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExRem6.Size = New System.Drawing.Size(574, 27)
        Me.txtExRem6.TabIndex = 12
        Me.txtExRem6.Text = "Text12"
        '
        'Label66
        '
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label66.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label66.Location = New System.Drawing.Point(8, 344)
        Me.Label66.Name = "Label66"
        Me.Label66.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label66.Size = New System.Drawing.Size(138, 25)
        Me.Label66.TabIndex = 88
        Me.Label66.Text = "Remark 6    :"
        '
        'txtExRem5
        '
        Me.txtExRem5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtExRem5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExRem5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExRem5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExRem5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExRem5.Location = New System.Drawing.Point(143, 317)
        Me.txtExRem5.MaxLength = 0
        Me.txtExRem5.Name = "txtExRem5"
        Me.txtExRem5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExRem5.Size = New System.Drawing.Size(574, 27)
        Me.txtExRem5.TabIndex = 11
        Me.txtExRem5.Text = "Text12"
        '
        'Label65
        '
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label65.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label65.Location = New System.Drawing.Point(8, 316)
        Me.Label65.Name = "Label65"
        Me.Label65.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label65.Size = New System.Drawing.Size(138, 25)
        Me.Label65.TabIndex = 88
        Me.Label65.Text = "Remark 5    :"
        '
        'txtExRem4
        '
        Me.txtExRem4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtExRem4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExRem4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExRem4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExRem4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExRem4.Location = New System.Drawing.Point(143, 290)
        Me.txtExRem4.MaxLength = 0
        Me.txtExRem4.Name = "txtExRem4"
        Me.txtExRem4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExRem4.Size = New System.Drawing.Size(574, 27)
        Me.txtExRem4.TabIndex = 10
        Me.txtExRem4.Text = "Text12"
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label64.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label64.Location = New System.Drawing.Point(8, 289)
        Me.Label64.Name = "Label64"
        Me.Label64.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label64.Size = New System.Drawing.Size(138, 25)
        Me.Label64.TabIndex = 88
        Me.Label64.Text = "Remark 4    :"
        '
        'txtExRem3
        '
        Me.txtExRem3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtExRem3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExRem3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExRem3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExRem3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExRem3.Location = New System.Drawing.Point(143, 263)
        Me.txtExRem3.MaxLength = 0
        Me.txtExRem3.Name = "txtExRem3"
        Me.txtExRem3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExRem3.Size = New System.Drawing.Size(574, 27)
        Me.txtExRem3.TabIndex = 9
        Me.txtExRem3.Text = "Text12"
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label63.Location = New System.Drawing.Point(8, 262)
        Me.Label63.Name = "Label63"
        Me.Label63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label63.Size = New System.Drawing.Size(138, 25)
        Me.Label63.TabIndex = 88
        Me.Label63.Text = "Remark 3    :"
        '
        'txtExRem2
        '
        Me.txtExRem2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtExRem2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExRem2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExRem2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExRem2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExRem2.Location = New System.Drawing.Point(143, 235)
        Me.txtExRem2.MaxLength = 0
        Me.txtExRem2.Name = "txtExRem2"
        Me.txtExRem2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExRem2.Size = New System.Drawing.Size(574, 27)
        Me.txtExRem2.TabIndex = 8
        Me.txtExRem2.Text = "Text12"
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label62.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label62.Location = New System.Drawing.Point(8, 234)
        Me.Label62.Name = "Label62"
        Me.Label62.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label62.Size = New System.Drawing.Size(138, 25)
        Me.Label62.TabIndex = 88
        Me.Label62.Text = "Remark 2    :"
        '
        'txtExRem1
        '
        Me.txtExRem1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtExRem1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExRem1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExRem1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExRem1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExRem1.Location = New System.Drawing.Point(143, 208)
        Me.txtExRem1.MaxLength = 0
        Me.txtExRem1.Name = "txtExRem1"
        Me.txtExRem1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExRem1.Size = New System.Drawing.Size(574, 27)
        Me.txtExRem1.TabIndex = 7
        Me.txtExRem1.Text = "Text12"
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label61.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label61.Location = New System.Drawing.Point(8, 207)
        Me.Label61.Name = "Label61"
        Me.Label61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label61.Size = New System.Drawing.Size(138, 25)
        Me.Label61.TabIndex = 88
        Me.Label61.Text = "Remark 1    :"
        '
        'txtEmail4
        '
        Me.txtEmail4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEmail4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEmail4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmail4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmail4.Location = New System.Drawing.Point(143, 180)
        Me.txtEmail4.MaxLength = 0
        Me.txtEmail4.Name = "txtEmail4"
        Me.txtEmail4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmail4.Size = New System.Drawing.Size(574, 27)
        Me.txtEmail4.TabIndex = 6
        Me.txtEmail4.Text = "Text12"
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label45.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label45.Location = New System.Drawing.Point(8, 179)
        Me.Label45.Name = "Label45"
        Me.Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label45.Size = New System.Drawing.Size(138, 25)
        Me.Label45.TabIndex = 88
        Me.Label45.Text = "e-mail   4  :"
        '
        'txtEmail3
        '
        Me.txtEmail3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEmail3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEmail3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmail3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmail3.Location = New System.Drawing.Point(143, 152)
        Me.txtEmail3.MaxLength = 0
        Me.txtEmail3.Name = "txtEmail3"
        Me.txtEmail3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmail3.Size = New System.Drawing.Size(574, 27)
        Me.txtEmail3.TabIndex = 5
        Me.txtEmail3.Text = "Text12"
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label44.Location = New System.Drawing.Point(8, 151)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label44.Size = New System.Drawing.Size(138, 25)
        Me.Label44.TabIndex = 86
        Me.Label44.Text = "e-mail   3  :"
        '
        'txtSendSMS
        '
        Me.txtSendSMS.AcceptsReturn = True
        Me.txtSendSMS.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSendSMS.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSendSMS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSendSMS.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSendSMS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSendSMS.Location = New System.Drawing.Point(143, 11)
        Me.txtSendSMS.MaxLength = 0
        Me.txtSendSMS.Name = "txtSendSMS"
        Me.txtSendSMS.ReadOnly = True
        Me.txtSendSMS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSendSMS.Size = New System.Drawing.Size(225, 27)
        Me.txtSendSMS.TabIndex = 0
        Me.txtSendSMS.Text = "YES"
        '
        'txtMob2
        '
        Me.txtMob2.AcceptsReturn = True
        Me.txtMob2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtMob2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMob2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMob2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMob2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMob2.Location = New System.Drawing.Point(143, 40)
        Me.txtMob2.MaxLength = 0
        Me.txtMob2.Name = "txtMob2"
        Me.txtMob2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMob2.Size = New System.Drawing.Size(225, 27)
        Me.txtMob2.TabIndex = 1
        Me.txtMob2.Text = "Text7"
        '
        'Label73
        '
        Me.Label73.BackColor = System.Drawing.Color.Transparent
        Me.Label73.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label73.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label73.Location = New System.Drawing.Point(8, 10)
        Me.Label73.Name = "Label73"
        Me.Label73.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label73.Size = New System.Drawing.Size(138, 25)
        Me.Label73.TabIndex = 84
        Me.Label73.Text = "Send SMS    :"
        '
        'txtEmail2
        '
        Me.txtEmail2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEmail2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEmail2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmail2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmail2.Location = New System.Drawing.Point(143, 124)
        Me.txtEmail2.MaxLength = 0
        Me.txtEmail2.Name = "txtEmail2"
        Me.txtEmail2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmail2.Size = New System.Drawing.Size(574, 27)
        Me.txtEmail2.TabIndex = 4
        Me.txtEmail2.Text = "Text12"
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label42.Location = New System.Drawing.Point(8, 39)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label42.Size = New System.Drawing.Size(138, 25)
        Me.Label42.TabIndex = 84
        Me.Label42.Text = "Mobile   2  :"
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label43.Location = New System.Drawing.Point(8, 123)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label43.Size = New System.Drawing.Size(138, 25)
        Me.Label43.TabIndex = 83
        Me.Label43.Text = "e-mail   2  :"
        '
        'TabBank
        '
        Me.TabBank.Controls.Add(Me.Label87)
        Me.TabBank.Controls.Add(Me.Label85)
        Me.TabBank.Controls.Add(Me.Label83)
        Me.TabBank.Controls.Add(Me.Label82)
        Me.TabBank.Controls.Add(Me.Label81)
        Me.TabBank.Controls.Add(Me.Label80)
        Me.TabBank.Controls.Add(Me.TxtBankChequeSer)
        Me.TabBank.Controls.Add(Me.Label86)
        Me.TabBank.Controls.Add(Me.TxtBankUPI)
        Me.TabBank.Controls.Add(Me.Label84)
        Me.TabBank.Controls.Add(Me.txtBankB)
        Me.TabBank.Controls.Add(Me.Label71)
        Me.TabBank.Controls.Add(Me.Label79)
        Me.TabBank.Controls.Add(Me.Label78)
        Me.TabBank.Controls.Add(Me.Label72)
        Me.TabBank.Controls.Add(Me.TxtBankIFSC)
        Me.TabBank.Controls.Add(Me.TxtBankAccountNo)
        Me.TabBank.Controls.Add(Me.txtBankN)
        Me.TabBank.Location = New System.Drawing.Point(4, 22)
        Me.TabBank.Name = "TabBank"
        Me.TabBank.Padding = New System.Windows.Forms.Padding(3)
        Me.TabBank.Size = New System.Drawing.Size(729, 498)
        Me.TabBank.TabIndex = 3
        Me.TabBank.Text = "Bank Details"
        Me.TabBank.UseVisualStyleBackColor = True
        '
        'Label87
        '
        Me.Label87.BackColor = System.Drawing.Color.Transparent
        Me.Label87.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label87.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label87.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label87.Location = New System.Drawing.Point(147, 203)
        Me.Label87.Name = "Label87"
        Me.Label87.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label87.Size = New System.Drawing.Size(15, 25)
        Me.Label87.TabIndex = 35
        Me.Label87.Text = ":"
        Me.Label87.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label85
        '
        Me.Label85.BackColor = System.Drawing.Color.Transparent
        Me.Label85.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label85.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label85.Location = New System.Drawing.Point(148, 163)
        Me.Label85.Name = "Label85"
        Me.Label85.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label85.Size = New System.Drawing.Size(15, 25)
        Me.Label85.TabIndex = 35
        Me.Label85.Text = ":"
        Me.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label83
        '
        Me.Label83.BackColor = System.Drawing.Color.Transparent
        Me.Label83.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label83.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label83.Location = New System.Drawing.Point(148, 126)
        Me.Label83.Name = "Label83"
        Me.Label83.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label83.Size = New System.Drawing.Size(15, 25)
        Me.Label83.TabIndex = 35
        Me.Label83.Text = ":"
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label82
        '
        Me.Label82.BackColor = System.Drawing.Color.Transparent
        Me.Label82.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label82.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label82.Location = New System.Drawing.Point(148, 88)
        Me.Label82.Name = "Label82"
        Me.Label82.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label82.Size = New System.Drawing.Size(15, 25)
        Me.Label82.TabIndex = 35
        Me.Label82.Text = ":"
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label81
        '
        Me.Label81.BackColor = System.Drawing.Color.Transparent
        Me.Label81.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label81.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label81.Location = New System.Drawing.Point(148, 51)
        Me.Label81.Name = "Label81"
        Me.Label81.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label81.Size = New System.Drawing.Size(15, 25)
        Me.Label81.TabIndex = 35
        Me.Label81.Text = ":"
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label80
        '
        Me.Label80.BackColor = System.Drawing.Color.Transparent
        Me.Label80.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label80.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label80.Location = New System.Drawing.Point(148, 12)
        Me.Label80.Name = "Label80"
        Me.Label80.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label80.Size = New System.Drawing.Size(15, 25)
        Me.Label80.TabIndex = 35
        Me.Label80.Text = ":"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtBankChequeSer
        '
        Me.TxtBankChequeSer.AcceptsReturn = True
        Me.TxtBankChequeSer.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtBankChequeSer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtBankChequeSer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtBankChequeSer.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBankChequeSer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtBankChequeSer.Location = New System.Drawing.Point(168, 207)
        Me.TxtBankChequeSer.MaxLength = 0
        Me.TxtBankChequeSer.Name = "TxtBankChequeSer"
        Me.TxtBankChequeSer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtBankChequeSer.Size = New System.Drawing.Size(150, 27)
        Me.TxtBankChequeSer.TabIndex = 5
        '
        'Label86
        '
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label86.Location = New System.Drawing.Point(6, 206)
        Me.Label86.Name = "Label86"
        Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label86.Size = New System.Drawing.Size(138, 25)
        Me.Label86.TabIndex = 33
        Me.Label86.Text = "Cheque Series"
        Me.Label86.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtBankUPI
        '
        Me.TxtBankUPI.AcceptsReturn = True
        Me.TxtBankUPI.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtBankUPI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtBankUPI.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtBankUPI.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBankUPI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtBankUPI.Location = New System.Drawing.Point(169, 169)
        Me.TxtBankUPI.MaxLength = 0
        Me.TxtBankUPI.Name = "TxtBankUPI"
        Me.TxtBankUPI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtBankUPI.Size = New System.Drawing.Size(540, 27)
        Me.TxtBankUPI.TabIndex = 4
        '
        'Label84
        '
        Me.Label84.BackColor = System.Drawing.Color.Transparent
        Me.Label84.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label84.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label84.Location = New System.Drawing.Point(7, 168)
        Me.Label84.Name = "Label84"
        Me.Label84.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label84.Size = New System.Drawing.Size(138, 25)
        Me.Label84.TabIndex = 33
        Me.Label84.Text = "UPI id"
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBankB
        '
        Me.txtBankB.AcceptsReturn = True
        Me.txtBankB.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBankB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBankB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBankB.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBankB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBankB.Location = New System.Drawing.Point(169, 131)
        Me.txtBankB.MaxLength = 0
        Me.txtBankB.Name = "txtBankB"
        Me.txtBankB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBankB.Size = New System.Drawing.Size(540, 27)
        Me.txtBankB.TabIndex = 3
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label71.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label71.Location = New System.Drawing.Point(7, 130)
        Me.Label71.Name = "Label71"
        Me.Label71.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label71.Size = New System.Drawing.Size(138, 25)
        Me.Label71.TabIndex = 33
        Me.Label71.Text = "Branch Name"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label79
        '
        Me.Label79.BackColor = System.Drawing.Color.Transparent
        Me.Label79.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label79.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label79.Location = New System.Drawing.Point(7, 92)
        Me.Label79.Name = "Label79"
        Me.Label79.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label79.Size = New System.Drawing.Size(138, 25)
        Me.Label79.TabIndex = 34
        Me.Label79.Text = "IFS Code"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label78
        '
        Me.Label78.BackColor = System.Drawing.Color.Transparent
        Me.Label78.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label78.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label78.Location = New System.Drawing.Point(7, 54)
        Me.Label78.Name = "Label78"
        Me.Label78.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label78.Size = New System.Drawing.Size(138, 25)
        Me.Label78.TabIndex = 34
        Me.Label78.Text = "Account No. "
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label72
        '
        Me.Label72.BackColor = System.Drawing.Color.Transparent
        Me.Label72.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label72.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label72.Location = New System.Drawing.Point(7, 15)
        Me.Label72.Name = "Label72"
        Me.Label72.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label72.Size = New System.Drawing.Size(138, 25)
        Me.Label72.TabIndex = 34
        Me.Label72.Text = "Bank Name"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtBankIFSC
        '
        Me.TxtBankIFSC.AcceptsReturn = True
        Me.TxtBankIFSC.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtBankIFSC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtBankIFSC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtBankIFSC.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBankIFSC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtBankIFSC.Location = New System.Drawing.Point(169, 93)
        Me.TxtBankIFSC.MaxLength = 0
        Me.TxtBankIFSC.Name = "TxtBankIFSC"
        Me.TxtBankIFSC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtBankIFSC.Size = New System.Drawing.Size(540, 27)
        Me.TxtBankIFSC.TabIndex = 2
        '
        'TxtBankAccountNo
        '
        Me.TxtBankAccountNo.AcceptsReturn = True
        Me.TxtBankAccountNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtBankAccountNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtBankAccountNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtBankAccountNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBankAccountNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtBankAccountNo.Location = New System.Drawing.Point(169, 55)
        Me.TxtBankAccountNo.MaxLength = 0
        Me.TxtBankAccountNo.Name = "TxtBankAccountNo"
        Me.TxtBankAccountNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtBankAccountNo.Size = New System.Drawing.Size(540, 27)
        Me.TxtBankAccountNo.TabIndex = 1
        '
        'txtBankN
        '
        Me.txtBankN.AcceptsReturn = True
        Me.txtBankN.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBankN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBankN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBankN.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBankN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBankN.Location = New System.Drawing.Point(169, 17)
        Me.txtBankN.MaxLength = 0
        Me.txtBankN.Name = "txtBankN"
        Me.txtBankN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBankN.Size = New System.Drawing.Size(540, 27)
        Me.txtBankN.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(755, 27)
        Me.lblTitle.TabIndex = 36
        Me.lblTitle.Text = "Ledger Name :"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelMessage
        '
        Me.panelMessage.BackColor = System.Drawing.Color.Red
        Me.panelMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMessage.Controls.Add(Me.lblMsg)
        Me.panelMessage.Controls.Add(Me.Label56)
        Me.panelMessage.Location = New System.Drawing.Point(229, 541)
        Me.panelMessage.Name = "panelMessage"
        Me.panelMessage.Size = New System.Drawing.Size(256, 119)
        Me.panelMessage.TabIndex = 83
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.White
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
        Me.Label56.ForeColor = System.Drawing.Color.White
        Me.Label56.Location = New System.Drawing.Point(1, 20)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(254, 31)
        Me.Label56.TabIndex = 11
        Me.Label56.Text = "Please Relax"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelDelete
        '
        Me.panelDelete.BackColor = System.Drawing.Color.Red
        Me.panelDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDelete.Controls.Add(Me.Label57)
        Me.panelDelete.Controls.Add(Me.btnDeleteNo)
        Me.panelDelete.Controls.Add(Me.btnDeleteYes)
        Me.panelDelete.Location = New System.Drawing.Point(135, 541)
        Me.panelDelete.Name = "panelDelete"
        Me.panelDelete.Size = New System.Drawing.Size(256, 119)
        Me.panelDelete.TabIndex = 82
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
        Me.btnDeleteNo.Location = New System.Drawing.Point(135, 54)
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
        Me.btnDeleteYes.Location = New System.Drawing.Point(30, 54)
        Me.btnDeleteYes.Name = "btnDeleteYes"
        Me.btnDeleteYes.Size = New System.Drawing.Size(89, 38)
        Me.btnDeleteYes.TabIndex = 7
        Me.btnDeleteYes.Text = "Yes"
        Me.btnDeleteYes.UseVisualStyleBackColor = False
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.Label58)
        Me.panelSave.Controls.Add(Me.btnSaveNo)
        Me.panelSave.Controls.Add(Me.btnSaveYes)
        Me.panelSave.Location = New System.Drawing.Point(334, 531)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.Size = New System.Drawing.Size(256, 119)
        Me.panelSave.TabIndex = 81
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
        Me.panelShadow.Location = New System.Drawing.Point(349, 540)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(256, 119)
        Me.panelShadow.TabIndex = 80
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.TabContol1)
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMain.Location = New System.Drawing.Point(0, 0)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(755, 585)
        Me.panelMain.TabIndex = 84
        '
        'LblClose
        '
        Me.LblClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblClose.BackColor = System.Drawing.Color.Blue
        Me.LblClose.Font = New System.Drawing.Font("Arial", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.Yellow
        Me.LblClose.Location = New System.Drawing.Point(711, 0)
        Me.LblClose.Name = "LblClose"
        Me.LblClose.Size = New System.Drawing.Size(45, 27)
        Me.LblClose.TabIndex = 85
        Me.LblClose.Text = "X"
        Me.LblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'addledgerform
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(755, 585)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblClose)
        Me.Controls.Add(Me.panelMessage)
        Me.Controls.Add(Me.panelDelete)
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelMain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "addledgerform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Ledger Add"
        Me.TabContol1.ResumeLayout(False)
        Me.tabLedDetail.ResumeLayout(False)
        Me.tabLedDetail.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLedger, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControlS.ResumeLayout(False)
        Me.tabControlS.PerformLayout()
        Me.tabSmsEmail.ResumeLayout(False)
        Me.tabSmsEmail.PerformLayout()
        Me.TabBank.ResumeLayout(False)
        Me.TabBank.PerformLayout()
        Me.panelMessage.ResumeLayout(False)
        Me.panelDelete.ResumeLayout(False)
        Me.panelSave.ResumeLayout(False)
        Me.panelMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
