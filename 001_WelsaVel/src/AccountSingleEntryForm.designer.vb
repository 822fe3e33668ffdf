Partial Class AccountSingleEntryForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtSalMan = New System.Windows.Forms.TextBox()
        Me.txtDate = New System.Windows.Forms.MaskedTextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblFooter = New System.Windows.Forms.Label()
        Me.lblAcName = New System.Windows.Forms.Label()
        Me.panelCompany = New System.Windows.Forms.Panel()
        Me.lblCompAdd = New System.Windows.Forms.Label()
        Me.lblCompFine = New System.Windows.Forms.Label()
        Me.lblCompName = New System.Windows.Forms.Label()
        Me.lblFor = New System.Windows.Forms.Label()
        Me.lblTotalCr = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblSalMan = New System.Windows.Forms.Label()
        Me.btnExitYes = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.btnSaveNo = New System.Windows.Forms.Button()
        Me.btnSaveYes = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.txtCD = New System.Windows.Forms.TextBox()
        Me.lblTotalDr = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtRemark1 = New System.Windows.Forms.TextBox()
        Me.lblCredit = New System.Windows.Forms.Label()
        Me.lblDebit = New System.Windows.Forms.Label()
        Me.lblParty = New System.Windows.Forms.Label()
        Me.txtCredit = New System.Windows.Forms.TextBox()
        Me.panelCredit = New System.Windows.Forms.Panel()
        Me.txtParty = New System.Windows.Forms.TextBox()
        Me.txtDebit = New System.Windows.Forms.TextBox()
        Me.panelDebit = New System.Windows.Forms.Panel()
        Me.panelTop = New System.Windows.Forms.Panel()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblCurrent = New System.Windows.Forms.Label()
        Me.lblOpening = New System.Windows.Forms.Label()
        Me.txtEntryNo = New System.Windows.Forms.TextBox()
        Me.lblEntryNo = New System.Windows.Forms.Label()
        Me.lblVchType = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.lblVoucher = New System.Windows.Forms.Label()
        Me.lblCD = New System.Windows.Forms.Label()
        Me.txtShortRec = New System.Windows.Forms.TextBox()
        Me.txtShortPay = New System.Windows.Forms.TextBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.txtRemark2 = New System.Windows.Forms.TextBox()
        Me.panelRemark = New System.Windows.Forms.Panel()
        Me.txtDebitShort = New System.Windows.Forms.TextBox()
        Me.txtCreditShort = New System.Windows.Forms.TextBox()
        Me.panelTotal = New System.Windows.Forms.Panel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.panelChq = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtBankBranch = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtBankName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCheque = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtVchNo = New System.Windows.Forms.TextBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.panelPrint = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnPrintNo = New System.Windows.Forms.Button()
        Me.btnPrintReceiptYes = New System.Windows.Forms.Button()
        Me.btnPrintAdviseYes = New System.Windows.Forms.Button()
        Me.btnPrintVoucherYes = New System.Windows.Forms.Button()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.panelCompany.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        Me.panelSave.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelTop.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        Me.panelRemark.SuspendLayout()
        Me.panelChq.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelPrint.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSalMan
        '
        Me.txtSalMan.BackColor = System.Drawing.SystemColors.Control
        Me.txtSalMan.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSalMan.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalMan.Location = New System.Drawing.Point(435, 51)
        Me.txtSalMan.Name = "txtSalMan"
        Me.txtSalMan.ReadOnly = True
        Me.txtSalMan.Size = New System.Drawing.Size(171, 24)
        Me.txtSalMan.TabIndex = 24
        '
        'txtDate
        '
        Me.txtDate.BackColor = System.Drawing.SystemColors.Control
        Me.txtDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDate.Location = New System.Drawing.Point(469, 216)
        Me.txtDate.Mask = "00/00/0000"
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(116, 22)
        Me.txtDate.TabIndex = 2
        Me.txtDate.ValidatingType = GetType(Date)
        '
        'lblFooter
        '
        Me.lblFooter.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFooter.Location = New System.Drawing.Point(-3, 2)
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.Size = New System.Drawing.Size(997, 20)
        Me.lblFooter.TabIndex = 0
        '
        'lblAcName
        '
        Me.lblAcName.BackColor = System.Drawing.Color.Transparent
        Me.lblAcName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAcName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAcName.Location = New System.Drawing.Point(6, 21)
        Me.lblAcName.Name = "lblAcName"
        Me.lblAcName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAcName.Size = New System.Drawing.Size(143, 25)
        Me.lblAcName.TabIndex = 23
        Me.lblAcName.Text = "A/c. Name  :"
        '
        'panelCompany
        '
        Me.panelCompany.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCompany.Controls.Add(Me.lblCompAdd)
        Me.panelCompany.Location = New System.Drawing.Point(1, 37)
        Me.panelCompany.Name = "panelCompany"
        Me.panelCompany.Size = New System.Drawing.Size(1017, 35)
        Me.panelCompany.TabIndex = 49
        '
        'lblCompAdd
        '
        Me.lblCompAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompAdd.Location = New System.Drawing.Point(189, 5)
        Me.lblCompAdd.Name = "lblCompAdd"
        Me.lblCompAdd.Size = New System.Drawing.Size(657, 22)
        Me.lblCompAdd.TabIndex = 1
        Me.lblCompAdd.Text = "Label12"
        Me.lblCompAdd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCompFine
        '
        Me.lblCompFine.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompFine.Location = New System.Drawing.Point(66, 0)
        Me.lblCompFine.Name = "lblCompFine"
        Me.lblCompFine.Size = New System.Drawing.Size(657, 20)
        Me.lblCompFine.TabIndex = 2
        Me.lblCompFine.Text = "Label13"
        Me.lblCompFine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCompName
        '
        Me.lblCompName.BackColor = System.Drawing.Color.Blue
        Me.lblCompName.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompName.ForeColor = System.Drawing.Color.Yellow
        Me.lblCompName.Location = New System.Drawing.Point(358, 0)
        Me.lblCompName.Name = "lblCompName"
        Me.lblCompName.Size = New System.Drawing.Size(657, 32)
        Me.lblCompName.TabIndex = 0
        Me.lblCompName.Text = "COMPANY NAME"
        Me.lblCompName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFor
        '
        Me.lblFor.BackColor = System.Drawing.Color.Transparent
        Me.lblFor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFor.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFor.Location = New System.Drawing.Point(612, 51)
        Me.lblFor.Name = "lblFor"
        Me.lblFor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFor.Size = New System.Drawing.Size(167, 25)
        Me.lblFor.TabIndex = 22
        Me.lblFor.Text = "Clossing     :"
        '
        'lblTotalCr
        '
        Me.lblTotalCr.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalCr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalCr.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTotalCr.Location = New System.Drawing.Point(760, 3)
        Me.lblTotalCr.Name = "lblTotalCr"
        Me.lblTotalCr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalCr.Size = New System.Drawing.Size(249, 23)
        Me.lblTotalCr.TabIndex = 11
        Me.lblTotalCr.Text = "Label7"
        Me.lblTotalCr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.lblFooter)
        Me.panelFooter.Location = New System.Drawing.Point(3, 553)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1014, 31)
        Me.panelFooter.TabIndex = 48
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
        Me.lblTitle.Size = New System.Drawing.Size(1019, 32)
        Me.lblTitle.TabIndex = 45
        Me.lblTitle.Text = "VOUCHER ENTRY (SINGLE)"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSalMan
        '
        Me.lblSalMan.BackColor = System.Drawing.Color.Transparent
        Me.lblSalMan.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSalMan.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalMan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSalMan.Location = New System.Drawing.Point(326, 51)
        Me.lblSalMan.Name = "lblSalMan"
        Me.lblSalMan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSalMan.Size = New System.Drawing.Size(109, 25)
        Me.lblSalMan.TabIndex = 21
        Me.lblSalMan.Text = "Sal.Man :"
        '
        'btnExitYes
        '
        Me.btnExitYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnExitYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExitYes.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExitYes.ForeColor = System.Drawing.Color.Navy
        Me.btnExitYes.Location = New System.Drawing.Point(229, 51)
        Me.btnExitYes.Name = "btnExitYes"
        Me.btnExitYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExitYes.Size = New System.Drawing.Size(83, 33)
        Me.btnExitYes.TabIndex = 2
        Me.btnExitYes.Text = "&Exit"
        Me.btnExitYes.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label15.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(343, 33)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "SAVE"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.Label15)
        Me.panelSave.Controls.Add(Me.btnSaveNo)
        Me.panelSave.Controls.Add(Me.btnExitYes)
        Me.panelSave.Controls.Add(Me.btnSaveYes)
        Me.panelSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSave.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSave.Location = New System.Drawing.Point(17, 290)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSave.Size = New System.Drawing.Size(345, 105)
        Me.panelSave.TabIndex = 51
        '
        'btnSaveNo
        '
        Me.btnSaveNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveNo.ForeColor = System.Drawing.Color.Navy
        Me.btnSaveNo.Location = New System.Drawing.Point(130, 51)
        Me.btnSaveNo.Name = "btnSaveNo"
        Me.btnSaveNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveNo.Size = New System.Drawing.Size(83, 33)
        Me.btnSaveNo.TabIndex = 1
        Me.btnSaveNo.Text = "&No"
        Me.btnSaveNo.UseVisualStyleBackColor = False
        '
        'btnSaveYes
        '
        Me.btnSaveYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveYes.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveYes.ForeColor = System.Drawing.Color.Navy
        Me.btnSaveYes.Location = New System.Drawing.Point(31, 51)
        Me.btnSaveYes.Name = "btnSaveYes"
        Me.btnSaveYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveYes.Size = New System.Drawing.Size(83, 33)
        Me.btnSaveYes.TabIndex = 0
        Me.btnSaveYes.Text = "&Yes"
        Me.btnSaveYes.UseVisualStyleBackColor = False
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(28, 301)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(345, 105)
        Me.panelShadow.TabIndex = 50
        '
        'txtCD
        '
        Me.txtCD.AcceptsReturn = True
        Me.txtCD.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCD.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCD.Location = New System.Drawing.Point(8, 214)
        Me.txtCD.MaxLength = 0
        Me.txtCD.Name = "txtCD"
        Me.txtCD.ReadOnly = True
        Me.txtCD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCD.Size = New System.Drawing.Size(43, 22)
        Me.txtCD.TabIndex = 0
        Me.txtCD.Text = "Text7"
        '
        'lblTotalDr
        '
        Me.lblTotalDr.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalDr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalDr.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalDr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalDr.Location = New System.Drawing.Point(498, 3)
        Me.lblTotalDr.Name = "lblTotalDr"
        Me.lblTotalDr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalDr.Size = New System.Drawing.Size(248, 23)
        Me.lblTotalDr.TabIndex = 10
        Me.lblTotalDr.Text = "label4"
        Me.lblTotalDr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Enabled = False
        Me.DGV.Location = New System.Drawing.Point(14, 244)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(151, 24)
        Me.DGV.TabIndex = 38
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(-7, 2)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(127, 16)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Narration :"
        '
        'txtRemark1
        '
        Me.txtRemark1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark1.Location = New System.Drawing.Point(-3, 27)
        Me.txtRemark1.MaxLength = 100
        Me.txtRemark1.Name = "txtRemark1"
        Me.txtRemark1.Size = New System.Drawing.Size(1004, 24)
        Me.txtRemark1.TabIndex = 0
        '
        'lblCredit
        '
        Me.lblCredit.BackColor = System.Drawing.Color.Transparent
        Me.lblCredit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCredit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCredit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCredit.Location = New System.Drawing.Point(798, 9)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCredit.Size = New System.Drawing.Size(126, 25)
        Me.lblCredit.TabIndex = 16
        Me.lblCredit.Text = "PAYMENT"
        Me.lblCredit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDebit
        '
        Me.lblDebit.BackColor = System.Drawing.Color.Transparent
        Me.lblDebit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDebit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDebit.Location = New System.Drawing.Point(582, 9)
        Me.lblDebit.Name = "lblDebit"
        Me.lblDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDebit.Size = New System.Drawing.Size(126, 25)
        Me.lblDebit.TabIndex = 15
        Me.lblDebit.Text = "RECEIPT"
        Me.lblDebit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblParty
        '
        Me.lblParty.BackColor = System.Drawing.Color.Transparent
        Me.lblParty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParty.Location = New System.Drawing.Point(293, 9)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParty.Size = New System.Drawing.Size(167, 25)
        Me.lblParty.TabIndex = 14
        Me.lblParty.Text = "Party"
        '
        'txtCredit
        '
        Me.txtCredit.AcceptsReturn = True
        Me.txtCredit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCredit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCredit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCredit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCredit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCredit.Location = New System.Drawing.Point(799, 214)
        Me.txtCredit.MaxLength = 0
        Me.txtCredit.Name = "txtCredit"
        Me.txtCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCredit.Size = New System.Drawing.Size(126, 22)
        Me.txtCredit.TabIndex = 5
        Me.txtCredit.Text = "0.00"
        Me.txtCredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panelCredit
        '
        Me.panelCredit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelCredit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCredit.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCredit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelCredit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelCredit.Location = New System.Drawing.Point(798, 168)
        Me.panelCredit.Name = "panelCredit"
        Me.panelCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCredit.Size = New System.Drawing.Size(1, 313)
        Me.panelCredit.TabIndex = 37
        Me.panelCredit.Text = "Frame11"
        '
        'txtParty
        '
        Me.txtParty.AcceptsReturn = True
        Me.txtParty.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtParty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtParty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParty.Location = New System.Drawing.Point(298, 214)
        Me.txtParty.MaxLength = 0
        Me.txtParty.Name = "txtParty"
        Me.txtParty.ReadOnly = True
        Me.txtParty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParty.Size = New System.Drawing.Size(167, 22)
        Me.txtParty.TabIndex = 1
        Me.txtParty.Text = "Text7"
        '
        'txtDebit
        '
        Me.txtDebit.AcceptsReturn = True
        Me.txtDebit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDebit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDebit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDebit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDebit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDebit.Location = New System.Drawing.Point(585, 214)
        Me.txtDebit.MaxLength = 0
        Me.txtDebit.Name = "txtDebit"
        Me.txtDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDebit.Size = New System.Drawing.Size(126, 22)
        Me.txtDebit.TabIndex = 3
        Me.txtDebit.Text = "0.00"
        Me.txtDebit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panelDebit
        '
        Me.panelDebit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelDebit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDebit.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDebit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelDebit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelDebit.Location = New System.Drawing.Point(584, 164)
        Me.panelDebit.Name = "panelDebit"
        Me.panelDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDebit.Size = New System.Drawing.Size(1, 313)
        Me.panelDebit.TabIndex = 39
        Me.panelDebit.Text = "Frame10"
        '
        'panelTop
        '
        Me.panelTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTop.Controls.Add(Me.lblCompFine)
        Me.panelTop.Controls.Add(Me.lblName)
        Me.panelTop.Controls.Add(Me.lblCurrent)
        Me.panelTop.Controls.Add(Me.lblOpening)
        Me.panelTop.Controls.Add(Me.txtEntryNo)
        Me.panelTop.Controls.Add(Me.txtSalMan)
        Me.panelTop.Controls.Add(Me.lblAcName)
        Me.panelTop.Controls.Add(Me.lblEntryNo)
        Me.panelTop.Controls.Add(Me.lblFor)
        Me.panelTop.Controls.Add(Me.lblSalMan)
        Me.panelTop.Controls.Add(Me.lblVchType)
        Me.panelTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelTop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelTop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelTop.Location = New System.Drawing.Point(1, 73)
        Me.panelTop.Name = "panelTop"
        Me.panelTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelTop.Size = New System.Drawing.Size(1017, 82)
        Me.panelTop.TabIndex = 44
        Me.panelTop.Text = "Frame4"
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(148, 21)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(415, 25)
        Me.lblName.TabIndex = 27
        '
        'lblCurrent
        '
        Me.lblCurrent.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrent.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrent.Location = New System.Drawing.Point(785, 51)
        Me.lblCurrent.Name = "lblCurrent"
        Me.lblCurrent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrent.Size = New System.Drawing.Size(215, 25)
        Me.lblCurrent.TabIndex = 26
        Me.lblCurrent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOpening
        '
        Me.lblOpening.BackColor = System.Drawing.Color.Transparent
        Me.lblOpening.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOpening.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpening.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOpening.Location = New System.Drawing.Point(785, 21)
        Me.lblOpening.Name = "lblOpening"
        Me.lblOpening.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOpening.Size = New System.Drawing.Size(215, 25)
        Me.lblOpening.TabIndex = 25
        Me.lblOpening.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEntryNo
        '
        Me.txtEntryNo.BackColor = System.Drawing.SystemColors.Control
        Me.txtEntryNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryNo.Location = New System.Drawing.Point(150, 51)
        Me.txtEntryNo.Name = "txtEntryNo"
        Me.txtEntryNo.Size = New System.Drawing.Size(171, 24)
        Me.txtEntryNo.TabIndex = 24
        '
        'lblEntryNo
        '
        Me.lblEntryNo.BackColor = System.Drawing.Color.Transparent
        Me.lblEntryNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEntryNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEntryNo.Location = New System.Drawing.Point(6, 51)
        Me.lblEntryNo.Name = "lblEntryNo"
        Me.lblEntryNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEntryNo.Size = New System.Drawing.Size(143, 25)
        Me.lblEntryNo.TabIndex = 21
        Me.lblEntryNo.Text = "Entry No.  :"
        '
        'lblVchType
        '
        Me.lblVchType.BackColor = System.Drawing.Color.Transparent
        Me.lblVchType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVchType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVchType.Location = New System.Drawing.Point(612, 21)
        Me.lblVchType.Name = "lblVchType"
        Me.lblVchType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVchType.Size = New System.Drawing.Size(167, 25)
        Me.lblVchType.TabIndex = 20
        Me.lblVchType.Text = "Opening      :"
        '
        'panelHeader
        '
        Me.panelHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblCode)
        Me.panelHeader.Controls.Add(Me.lblVoucher)
        Me.panelHeader.Controls.Add(Me.lblCD)
        Me.panelHeader.Controls.Add(Me.txtShortRec)
        Me.panelHeader.Controls.Add(Me.txtShortPay)
        Me.panelHeader.Controls.Add(Me.lblDate)
        Me.panelHeader.Controls.Add(Me.lblCredit)
        Me.panelHeader.Controls.Add(Me.lblDebit)
        Me.panelHeader.Controls.Add(Me.lblParty)
        Me.panelHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelHeader.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelHeader.Location = New System.Drawing.Point(4, 170)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelHeader.Size = New System.Drawing.Size(1014, 43)
        Me.panelHeader.TabIndex = 47
        Me.panelHeader.Text = "Frame7"
        '
        'lblCode
        '
        Me.lblCode.BackColor = System.Drawing.Color.Transparent
        Me.lblCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCode.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCode.Location = New System.Drawing.Point(165, 7)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCode.Size = New System.Drawing.Size(120, 25)
        Me.lblCode.TabIndex = 28
        Me.lblCode.Text = "Code"
        '
        'lblVoucher
        '
        Me.lblVoucher.BackColor = System.Drawing.Color.Transparent
        Me.lblVoucher.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVoucher.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVoucher.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVoucher.Location = New System.Drawing.Point(43, 9)
        Me.lblVoucher.Name = "lblVoucher"
        Me.lblVoucher.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVoucher.Size = New System.Drawing.Size(120, 25)
        Me.lblVoucher.TabIndex = 28
        Me.lblVoucher.Text = "Voucher"
        '
        'lblCD
        '
        Me.lblCD.BackColor = System.Drawing.Color.Transparent
        Me.lblCD.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCD.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCD.Location = New System.Drawing.Point(3, 9)
        Me.lblCD.Name = "lblCD"
        Me.lblCD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCD.Size = New System.Drawing.Size(43, 25)
        Me.lblCD.TabIndex = 27
        Me.lblCD.Text = "C/D"
        '
        'txtShortRec
        '
        Me.txtShortRec.BackColor = System.Drawing.SystemColors.Control
        Me.txtShortRec.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtShortRec.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShortRec.Location = New System.Drawing.Point(707, 10)
        Me.txtShortRec.Name = "txtShortRec"
        Me.txtShortRec.Size = New System.Drawing.Size(87, 22)
        Me.txtShortRec.TabIndex = 26
        Me.txtShortRec.Text = "SHORT"
        Me.txtShortRec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtShortPay
        '
        Me.txtShortPay.BackColor = System.Drawing.SystemColors.Control
        Me.txtShortPay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtShortPay.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShortPay.Location = New System.Drawing.Point(925, 10)
        Me.txtShortPay.Name = "txtShortPay"
        Me.txtShortPay.Size = New System.Drawing.Size(87, 22)
        Me.txtShortPay.TabIndex = 25
        Me.txtShortPay.Text = "SHORT"
        Me.txtShortPay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDate.Location = New System.Drawing.Point(449, 9)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDate.Size = New System.Drawing.Size(124, 25)
        Me.lblDate.TabIndex = 17
        Me.lblDate.Text = "DATE"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRemark2
        '
        Me.txtRemark2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark2.Location = New System.Drawing.Point(-3, 52)
        Me.txtRemark2.MaxLength = 100
        Me.txtRemark2.Name = "txtRemark2"
        Me.txtRemark2.Size = New System.Drawing.Size(1004, 24)
        Me.txtRemark2.TabIndex = 1
        '
        'panelRemark
        '
        Me.panelRemark.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRemark.Controls.Add(Me.txtRemark2)
        Me.panelRemark.Controls.Add(Me.txtRemark1)
        Me.panelRemark.Controls.Add(Me.Label10)
        Me.panelRemark.Controls.Add(Me.lblTotalDr)
        Me.panelRemark.Controls.Add(Me.lblTotalCr)
        Me.panelRemark.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelRemark.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelRemark.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelRemark.Location = New System.Drawing.Point(1, 463)
        Me.panelRemark.Name = "panelRemark"
        Me.panelRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelRemark.Size = New System.Drawing.Size(1017, 81)
        Me.panelRemark.TabIndex = 36
        Me.panelRemark.Text = "Frame2"
        '
        'txtDebitShort
        '
        Me.txtDebitShort.AcceptsReturn = True
        Me.txtDebitShort.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDebitShort.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDebitShort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDebitShort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDebitShort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDebitShort.Location = New System.Drawing.Point(712, 214)
        Me.txtDebitShort.MaxLength = 0
        Me.txtDebitShort.Name = "txtDebitShort"
        Me.txtDebitShort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDebitShort.Size = New System.Drawing.Size(87, 22)
        Me.txtDebitShort.TabIndex = 4
        Me.txtDebitShort.Text = "0.00"
        Me.txtDebitShort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCreditShort
        '
        Me.txtCreditShort.AcceptsReturn = True
        Me.txtCreditShort.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCreditShort.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCreditShort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCreditShort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreditShort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCreditShort.Location = New System.Drawing.Point(925, 214)
        Me.txtCreditShort.MaxLength = 0
        Me.txtCreditShort.Name = "txtCreditShort"
        Me.txtCreditShort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCreditShort.Size = New System.Drawing.Size(87, 22)
        Me.txtCreditShort.TabIndex = 6
        Me.txtCreditShort.Text = "0.00"
        Me.txtCreditShort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panelTotal
        '
        Me.panelTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelTotal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelTotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelTotal.Location = New System.Drawing.Point(509, 433)
        Me.panelTotal.Name = "panelTotal"
        Me.panelTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelTotal.Size = New System.Drawing.Size(317, 1)
        Me.panelTotal.TabIndex = 53
        Me.panelTotal.Text = "Frame10"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'panelChq
        '
        Me.panelChq.BackColor = System.Drawing.Color.Honeydew
        Me.panelChq.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelChq.Controls.Add(Me.Label9)
        Me.panelChq.Controls.Add(Me.txtBankBranch)
        Me.panelChq.Controls.Add(Me.Label8)
        Me.panelChq.Controls.Add(Me.txtBankName)
        Me.panelChq.Controls.Add(Me.Label7)
        Me.panelChq.Controls.Add(Me.txtCheque)
        Me.panelChq.Controls.Add(Me.Label4)
        Me.panelChq.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelChq.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelChq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelChq.Location = New System.Drawing.Point(368, 242)
        Me.panelChq.Name = "panelChq"
        Me.panelChq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelChq.Size = New System.Drawing.Size(454, 174)
        Me.panelChq.TabIndex = 54
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(22, 126)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(132, 25)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Branch    :"
        '
        'txtBankBranch
        '
        Me.txtBankBranch.AcceptsReturn = True
        Me.txtBankBranch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.txtBankBranch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBankBranch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBankBranch.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBankBranch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBankBranch.Location = New System.Drawing.Point(154, 124)
        Me.txtBankBranch.MaxLength = 0
        Me.txtBankBranch.Name = "txtBankBranch"
        Me.txtBankBranch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBankBranch.Size = New System.Drawing.Size(276, 28)
        Me.txtBankBranch.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(22, 90)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(132, 25)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Bank Name :"
        '
        'txtBankName
        '
        Me.txtBankName.AcceptsReturn = True
        Me.txtBankName.BackColor = System.Drawing.Color.PaleTurquoise
        Me.txtBankName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBankName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBankName.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBankName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBankName.Location = New System.Drawing.Point(154, 88)
        Me.txtBankName.MaxLength = 0
        Me.txtBankName.Name = "txtBankName"
        Me.txtBankName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBankName.Size = New System.Drawing.Size(276, 28)
        Me.txtBankName.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(22, 54)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(132, 25)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Cheque No.:"
        '
        'txtCheque
        '
        Me.txtCheque.AcceptsReturn = True
        Me.txtCheque.BackColor = System.Drawing.Color.PaleTurquoise
        Me.txtCheque.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCheque.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCheque.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCheque.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCheque.Location = New System.Drawing.Point(154, 52)
        Me.txtCheque.MaxLength = 0
        Me.txtCheque.Name = "txtCheque"
        Me.txtCheque.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCheque.Size = New System.Drawing.Size(276, 28)
        Me.txtCheque.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(452, 34)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "CHEQUE NO."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtVchNo
        '
        Me.txtVchNo.AcceptsReturn = True
        Me.txtVchNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtVchNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVchNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVchNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVchNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVchNo.Location = New System.Drawing.Point(49, 214)
        Me.txtVchNo.MaxLength = 0
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVchNo.Size = New System.Drawing.Size(120, 22)
        Me.txtVchNo.TabIndex = 55
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'panelPrint
        '
        Me.panelPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrint.Controls.Add(Me.Label5)
        Me.panelPrint.Controls.Add(Me.btnPrintNo)
        Me.panelPrint.Controls.Add(Me.btnPrintReceiptYes)
        Me.panelPrint.Controls.Add(Me.btnPrintAdviseYes)
        Me.panelPrint.Controls.Add(Me.btnPrintVoucherYes)
        Me.panelPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelPrint.Location = New System.Drawing.Point(372, 301)
        Me.panelPrint.Name = "panelPrint"
        Me.panelPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrint.Size = New System.Drawing.Size(496, 105)
        Me.panelPrint.TabIndex = 56
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(494, 33)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "PRINT"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPrintNo
        '
        Me.btnPrintNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintNo.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintNo.Location = New System.Drawing.Point(370, 52)
        Me.btnPrintNo.Name = "btnPrintNo"
        Me.btnPrintNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintNo.Size = New System.Drawing.Size(110, 33)
        Me.btnPrintNo.TabIndex = 3
        Me.btnPrintNo.Text = "&No"
        Me.btnPrintNo.UseVisualStyleBackColor = False
        '
        'btnPrintReceiptYes
        '
        Me.btnPrintReceiptYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintReceiptYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintReceiptYes.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReceiptYes.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintReceiptYes.Location = New System.Drawing.Point(13, 52)
        Me.btnPrintReceiptYes.Name = "btnPrintReceiptYes"
        Me.btnPrintReceiptYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintReceiptYes.Size = New System.Drawing.Size(110, 33)
        Me.btnPrintReceiptYes.TabIndex = 0
        Me.btnPrintReceiptYes.Text = "&Receipt"
        Me.btnPrintReceiptYes.UseVisualStyleBackColor = False
        '
        'btnPrintAdviseYes
        '
        Me.btnPrintAdviseYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintAdviseYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintAdviseYes.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintAdviseYes.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintAdviseYes.Location = New System.Drawing.Point(251, 52)
        Me.btnPrintAdviseYes.Name = "btnPrintAdviseYes"
        Me.btnPrintAdviseYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintAdviseYes.Size = New System.Drawing.Size(110, 33)
        Me.btnPrintAdviseYes.TabIndex = 2
        Me.btnPrintAdviseYes.Text = "&Advise"
        Me.btnPrintAdviseYes.UseVisualStyleBackColor = False
        '
        'btnPrintVoucherYes
        '
        Me.btnPrintVoucherYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintVoucherYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintVoucherYes.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintVoucherYes.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintVoucherYes.Location = New System.Drawing.Point(132, 52)
        Me.btnPrintVoucherYes.Name = "btnPrintVoucherYes"
        Me.btnPrintVoucherYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintVoucherYes.Size = New System.Drawing.Size(110, 33)
        Me.btnPrintVoucherYes.TabIndex = 1
        Me.btnPrintVoucherYes.Text = "&Voucher"
        Me.btnPrintVoucherYes.UseVisualStyleBackColor = False
        '
        'txtCode
        '
        Me.txtCode.AcceptsReturn = True
        Me.txtCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCode.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCode.Location = New System.Drawing.Point(170, 214)
        Me.txtCode.MaxLength = 0
        Me.txtCode.Name = "txtCode"
        Me.txtCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCode.Size = New System.Drawing.Size(120, 22)
        Me.txtCode.TabIndex = 55
        '
        'AccountSingleEntryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1019, 588)
        Me.Controls.Add(Me.panelChq)
        Me.Controls.Add(Me.panelPrint)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.panelTotal)
        Me.Controls.Add(Me.lblCompName)
        Me.Controls.Add(Me.panelCredit)
        Me.Controls.Add(Me.panelDebit)
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.txtCreditShort)
        Me.Controls.Add(Me.txtDebitShort)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtCD)
        Me.Controls.Add(Me.txtCredit)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.txtDebit)
        Me.Controls.Add(Me.panelCompany)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.panelTop)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelRemark)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "AccountSingleEntryForm"
        Me.Text = "AccountSingleEntryForm"
        Me.panelCompany.ResumeLayout(False)
        Me.panelFooter.ResumeLayout(False)
        Me.panelSave.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelTop.ResumeLayout(False)
        Me.panelTop.PerformLayout()
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        Me.panelRemark.ResumeLayout(False)
        Me.panelRemark.PerformLayout()
        Me.panelChq.ResumeLayout(False)
        Me.panelChq.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelPrint.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
