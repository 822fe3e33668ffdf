Partial Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtDebit = New System.Windows.Forms.TextBox()
        Me.txtCredit = New System.Windows.Forms.TextBox()
        Me.txtParty = New System.Windows.Forms.TextBox()
        Me.panelCredit = New System.Windows.Forms.Panel()
        Me.panelDebit = New System.Windows.Forms.Panel()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblBalanceHed = New System.Windows.Forms.Label()
        Me.lblCredit = New System.Windows.Forms.Label()
        Me.lblDebit = New System.Windows.Forms.Label()
        Me.lblPartiCulars = New System.Windows.Forms.Label()
        Me.panelButtons = New System.Windows.Forms.Panel()
        Me.btnPrintAdvise = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPrintReceipt = New System.Windows.Forms.Button()
        Me.btnPrintVoucher = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnModify = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.panelTop = New System.Windows.Forms.Panel()
        Me.lblCompFine = New System.Windows.Forms.Label()
        Me.lblEntryDay = New System.Windows.Forms.Label()
        Me.txtVchType = New System.Windows.Forms.TextBox()
        Me.txtVchNo = New System.Windows.Forms.TextBox()
        Me.txtDate = New System.Windows.Forms.MaskedTextBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblFor = New System.Windows.Forms.Label()
        Me.lblVchNo = New System.Windows.Forms.Label()
        Me.lblVchTypeHed = New System.Windows.Forms.Label()
        Me.panelRemark = New System.Windows.Forms.Panel()
        Me.LblBankReco = New System.Windows.Forms.Label()
        Me.txtRemark2 = New System.Windows.Forms.TextBox()
        Me.txtRemark1 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblTotalDr = New System.Windows.Forms.Label()
        Me.lblTotalCr = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblFooter = New System.Windows.Forms.Label()
        Me.lblCompName = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.txtCD = New System.Windows.Forms.TextBox()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnSaveNo = New System.Windows.Forms.Button()
        Me.btnSaveYes = New System.Windows.Forms.Button()
        Me.panelExit = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnExitNo = New System.Windows.Forms.Button()
        Me.btnExitYes = New System.Windows.Forms.Button()
        Me.panelDelete = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnDeleteYes = New System.Windows.Forms.Button()
        Me.btnDeleteNo = New System.Windows.Forms.Button()
        Me.panelVchType = New System.Windows.Forms.Panel()
        Me.DGV_Type = New System.Windows.Forms.DataGridView()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.panelChq = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtBankBranch = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtBankName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCheque = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.panelPrint = New System.Windows.Forms.Panel()
        Me.BtnWhatsApp = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnPrintNo = New System.Windows.Forms.Button()
        Me.btnPrintReceiptYes = New System.Windows.Forms.Button()
        Me.btnPrintAdviseYes = New System.Windows.Forms.Button()
        Me.btnPrintVoucherYes = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.panelCompany = New System.Windows.Forms.Panel()
        Me.lblCompAdd = New System.Windows.Forms.Label()
        Me.panelHeader.SuspendLayout()
        Me.panelButtons.SuspendLayout()
        Me.panelTop.SuspendLayout()
        Me.panelRemark.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSave.SuspendLayout()
        Me.panelExit.SuspendLayout()
        Me.panelDelete.SuspendLayout()
        Me.panelVchType.SuspendLayout()
        CType(Me.DGV_Type, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelChq.SuspendLayout()
        Me.panelPrint.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelCompany.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDebit
        '
        Me.txtDebit.AcceptsReturn = True
        Me.txtDebit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDebit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDebit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDebit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDebit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDebit.Location = New System.Drawing.Point(579, 199)
        Me.txtDebit.MaxLength = 0
        Me.txtDebit.Name = "txtDebit"
        Me.txtDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDebit.Size = New System.Drawing.Size(188, 22)
        Me.txtDebit.TabIndex = 7
        Me.txtDebit.Text = "Text1"
        Me.txtDebit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCredit
        '
        Me.txtCredit.AcceptsReturn = True
        Me.txtCredit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCredit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCredit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCredit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCredit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCredit.Location = New System.Drawing.Point(810, 199)
        Me.txtCredit.MaxLength = 0
        Me.txtCredit.Name = "txtCredit"
        Me.txtCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCredit.Size = New System.Drawing.Size(188, 22)
        Me.txtCredit.TabIndex = 8
        Me.txtCredit.Text = "Text2"
        Me.txtCredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtParty
        '
        Me.txtParty.AcceptsReturn = True
        Me.txtParty.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtParty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtParty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParty.Location = New System.Drawing.Point(77, 197)
        Me.txtParty.MaxLength = 0
        Me.txtParty.Name = "txtParty"
        Me.txtParty.ReadOnly = True
        Me.txtParty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParty.Size = New System.Drawing.Size(262, 22)
        Me.txtParty.TabIndex = 6
        Me.txtParty.Text = "Text7"
        '
        'panelCredit
        '
        Me.panelCredit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelCredit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCredit.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCredit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelCredit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelCredit.Location = New System.Drawing.Point(778, 151)
        Me.panelCredit.Name = "panelCredit"
        Me.panelCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCredit.Size = New System.Drawing.Size(1, 313)
        Me.panelCredit.TabIndex = 4
        Me.panelCredit.Text = "Frame11"
        '
        'panelDebit
        '
        Me.panelDebit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelDebit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDebit.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDebit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelDebit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelDebit.Location = New System.Drawing.Point(532, 147)
        Me.panelDebit.Name = "panelDebit"
        Me.panelDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDebit.Size = New System.Drawing.Size(1, 313)
        Me.panelDebit.TabIndex = 5
        Me.panelDebit.Text = "Frame10"
        '
        'panelHeader
        '
        Me.panelHeader.BackColor = System.Drawing.Color.White
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblBalanceHed)
        Me.panelHeader.Controls.Add(Me.lblCredit)
        Me.panelHeader.Controls.Add(Me.lblDebit)
        Me.panelHeader.Controls.Add(Me.lblPartiCulars)
        Me.panelHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelHeader.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelHeader.Location = New System.Drawing.Point(3, 153)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelHeader.Size = New System.Drawing.Size(1014, 43)
        Me.panelHeader.TabIndex = 29
        Me.panelHeader.Text = "Frame7"
        '
        'lblBalanceHed
        '
        Me.lblBalanceHed.BackColor = System.Drawing.Color.Transparent
        Me.lblBalanceHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBalanceHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalanceHed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBalanceHed.Location = New System.Drawing.Point(332, 11)
        Me.lblBalanceHed.Name = "lblBalanceHed"
        Me.lblBalanceHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBalanceHed.Size = New System.Drawing.Size(190, 25)
        Me.lblBalanceHed.TabIndex = 17
        Me.lblBalanceHed.Text = "BALANCE"
        Me.lblBalanceHed.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCredit
        '
        Me.lblCredit.BackColor = System.Drawing.Color.Transparent
        Me.lblCredit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCredit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCredit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCredit.Location = New System.Drawing.Point(810, 7)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCredit.Size = New System.Drawing.Size(188, 25)
        Me.lblCredit.TabIndex = 16
        Me.lblCredit.Text = "CREDIT"
        Me.lblCredit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDebit
        '
        Me.lblDebit.BackColor = System.Drawing.Color.Transparent
        Me.lblDebit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDebit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDebit.Location = New System.Drawing.Point(579, 7)
        Me.lblDebit.Name = "lblDebit"
        Me.lblDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDebit.Size = New System.Drawing.Size(188, 25)
        Me.lblDebit.TabIndex = 15
        Me.lblDebit.Text = "DEBIT"
        Me.lblDebit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPartiCulars
        '
        Me.lblPartiCulars.BackColor = System.Drawing.Color.Transparent
        Me.lblPartiCulars.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPartiCulars.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartiCulars.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPartiCulars.Location = New System.Drawing.Point(16, 7)
        Me.lblPartiCulars.Name = "lblPartiCulars"
        Me.lblPartiCulars.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPartiCulars.Size = New System.Drawing.Size(258, 25)
        Me.lblPartiCulars.TabIndex = 14
        Me.lblPartiCulars.Text = "Particulars"
        '
        'panelButtons
        '
        Me.panelButtons.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelButtons.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelButtons.Controls.Add(Me.btnPrintAdvise)
        Me.panelButtons.Controls.Add(Me.btnNext)
        Me.panelButtons.Controls.Add(Me.btnPrintReceipt)
        Me.panelButtons.Controls.Add(Me.btnPrintVoucher)
        Me.panelButtons.Controls.Add(Me.btnDelete)
        Me.panelButtons.Controls.Add(Me.btnModify)
        Me.panelButtons.Controls.Add(Me.btnExit)
        Me.panelButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelButtons.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelButtons.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelButtons.Location = New System.Drawing.Point(1, 365)
        Me.panelButtons.Name = "panelButtons"
        Me.panelButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelButtons.Size = New System.Drawing.Size(1016, 30)
        Me.panelButtons.TabIndex = 25
        Me.panelButtons.Text = "Frame3"
        '
        'btnPrintAdvise
        '
        Me.btnPrintAdvise.BackColor = System.Drawing.Color.White
        Me.btnPrintAdvise.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintAdvise.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintAdvise.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintAdvise.Location = New System.Drawing.Point(724, -1)
        Me.btnPrintAdvise.Name = "btnPrintAdvise"
        Me.btnPrintAdvise.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintAdvise.Size = New System.Drawing.Size(86, 29)
        Me.btnPrintAdvise.TabIndex = 5
        Me.btnPrintAdvise.Text = "&Advise Print"
        Me.btnPrintAdvise.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.White
        Me.btnNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNext.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.Blue
        Me.btnNext.Location = New System.Drawing.Point(0, 0)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNext.Size = New System.Drawing.Size(203, 29)
        Me.btnNext.TabIndex = 0
        Me.btnNext.Text = "&Next"
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnPrintReceipt
        '
        Me.btnPrintReceipt.BackColor = System.Drawing.Color.White
        Me.btnPrintReceipt.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintReceipt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReceipt.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintReceipt.Location = New System.Drawing.Point(607, 0)
        Me.btnPrintReceipt.Name = "btnPrintReceipt"
        Me.btnPrintReceipt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintReceipt.Size = New System.Drawing.Size(37, 29)
        Me.btnPrintReceipt.TabIndex = 3
        Me.btnPrintReceipt.Text = "&Receipt Print"
        Me.btnPrintReceipt.UseVisualStyleBackColor = False
        '
        'btnPrintVoucher
        '
        Me.btnPrintVoucher.BackColor = System.Drawing.Color.White
        Me.btnPrintVoucher.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintVoucher.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintVoucher.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintVoucher.Location = New System.Drawing.Point(640, 0)
        Me.btnPrintVoucher.Name = "btnPrintVoucher"
        Me.btnPrintVoucher.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintVoucher.Size = New System.Drawing.Size(86, 29)
        Me.btnPrintVoucher.TabIndex = 4
        Me.btnPrintVoucher.Text = "Voucher &Print "
        Me.btnPrintVoucher.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.White
        Me.btnDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDelete.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.ForeColor = System.Drawing.Color.Blue
        Me.btnDelete.Location = New System.Drawing.Point(406, 0)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDelete.Size = New System.Drawing.Size(203, 29)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnModify
        '
        Me.btnModify.BackColor = System.Drawing.Color.White
        Me.btnModify.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModify.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModify.ForeColor = System.Drawing.Color.Blue
        Me.btnModify.Location = New System.Drawing.Point(203, -1)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModify.Size = New System.Drawing.Size(178, 29)
        Me.btnModify.TabIndex = 1
        Me.btnModify.Text = "&Modify"
        Me.btnModify.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.White
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.Blue
        Me.btnExit.Location = New System.Drawing.Point(812, -1)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExit.Size = New System.Drawing.Size(203, 29)
        Me.btnExit.TabIndex = 6
        Me.btnExit.Text = "&Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'panelTop
        '
        Me.panelTop.BackColor = System.Drawing.Color.Transparent
        Me.panelTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTop.Controls.Add(Me.lblCompFine)
        Me.panelTop.Controls.Add(Me.lblEntryDay)
        Me.panelTop.Controls.Add(Me.txtVchType)
        Me.panelTop.Controls.Add(Me.txtVchNo)
        Me.panelTop.Controls.Add(Me.txtDate)
        Me.panelTop.Controls.Add(Me.lblDate)
        Me.panelTop.Controls.Add(Me.lblFor)
        Me.panelTop.Controls.Add(Me.lblVchNo)
        Me.panelTop.Controls.Add(Me.lblVchTypeHed)
        Me.panelTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelTop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelTop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelTop.Location = New System.Drawing.Point(0, 33)
        Me.panelTop.Name = "panelTop"
        Me.panelTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelTop.Size = New System.Drawing.Size(1017, 85)
        Me.panelTop.TabIndex = 15
        Me.panelTop.Text = "Frame4"
        '
        'lblCompFine
        '
        Me.lblCompFine.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCompFine.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompFine.Location = New System.Drawing.Point(0, 0)
        Me.lblCompFine.Name = "lblCompFine"
        Me.lblCompFine.Size = New System.Drawing.Size(1015, 22)
        Me.lblCompFine.TabIndex = 2
        Me.lblCompFine.Text = "Label13"
        Me.lblCompFine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEntryDay
        '
        Me.lblEntryDay.BackColor = System.Drawing.Color.Transparent
        Me.lblEntryDay.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEntryDay.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryDay.ForeColor = System.Drawing.Color.Blue
        Me.lblEntryDay.Location = New System.Drawing.Point(804, 54)
        Me.lblEntryDay.Name = "lblEntryDay"
        Me.lblEntryDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEntryDay.Size = New System.Drawing.Size(196, 25)
        Me.lblEntryDay.TabIndex = 26
        Me.lblEntryDay.Text = "Monday"
        '
        'txtVchType
        '
        Me.txtVchType.BackColor = System.Drawing.SystemColors.Control
        Me.txtVchType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVchType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVchType.ForeColor = System.Drawing.Color.Blue
        Me.txtVchType.Location = New System.Drawing.Point(804, 23)
        Me.txtVchType.Name = "txtVchType"
        Me.txtVchType.ReadOnly = True
        Me.txtVchType.Size = New System.Drawing.Size(196, 22)
        Me.txtVchType.TabIndex = 25
        '
        'txtVchNo
        '
        Me.txtVchNo.BackColor = System.Drawing.SystemColors.Control
        Me.txtVchNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVchNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVchNo.ForeColor = System.Drawing.Color.Blue
        Me.txtVchNo.Location = New System.Drawing.Point(176, 54)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.Size = New System.Drawing.Size(155, 22)
        Me.txtVchNo.TabIndex = 24
        '
        'txtDate
        '
        Me.txtDate.BackColor = System.Drawing.SystemColors.Control
        Me.txtDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.ForeColor = System.Drawing.Color.Blue
        Me.txtDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDate.Location = New System.Drawing.Point(176, 25)
        Me.txtDate.Mask = "00-00-0000"
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(155, 22)
        Me.txtDate.TabIndex = 0
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDate.Location = New System.Drawing.Point(11, 24)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDate.Size = New System.Drawing.Size(164, 25)
        Me.lblDate.TabIndex = 23
        Me.lblDate.Text = "Voucher Date :"
        '
        'lblFor
        '
        Me.lblFor.BackColor = System.Drawing.Color.Transparent
        Me.lblFor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFor.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFor.Location = New System.Drawing.Point(637, 53)
        Me.lblFor.Name = "lblFor"
        Me.lblFor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFor.Size = New System.Drawing.Size(164, 25)
        Me.lblFor.TabIndex = 22
        Me.lblFor.Text = "Entry Day    :"
        '
        'lblVchNo
        '
        Me.lblVchNo.BackColor = System.Drawing.Color.Transparent
        Me.lblVchNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVchNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVchNo.Location = New System.Drawing.Point(11, 53)
        Me.lblVchNo.Name = "lblVchNo"
        Me.lblVchNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVchNo.Size = New System.Drawing.Size(164, 25)
        Me.lblVchNo.TabIndex = 21
        Me.lblVchNo.Text = "Voucher No.  :"
        '
        'lblVchTypeHed
        '
        Me.lblVchTypeHed.BackColor = System.Drawing.Color.Transparent
        Me.lblVchTypeHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVchTypeHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchTypeHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVchTypeHed.Location = New System.Drawing.Point(637, 24)
        Me.lblVchTypeHed.Name = "lblVchTypeHed"
        Me.lblVchTypeHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVchTypeHed.Size = New System.Drawing.Size(164, 25)
        Me.lblVchTypeHed.TabIndex = 20
        Me.lblVchTypeHed.Text = "Voucher Type :"
        '
        'panelRemark
        '
        Me.panelRemark.BackColor = System.Drawing.Color.Transparent
        Me.panelRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRemark.Controls.Add(Me.LblBankReco)
        Me.panelRemark.Controls.Add(Me.txtRemark2)
        Me.panelRemark.Controls.Add(Me.txtRemark1)
        Me.panelRemark.Controls.Add(Me.Label10)
        Me.panelRemark.Controls.Add(Me.lblTotalDr)
        Me.panelRemark.Controls.Add(Me.lblTotalCr)
        Me.panelRemark.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelRemark.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelRemark.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelRemark.Location = New System.Drawing.Point(0, 446)
        Me.panelRemark.Name = "panelRemark"
        Me.panelRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelRemark.Size = New System.Drawing.Size(1017, 81)
        Me.panelRemark.TabIndex = 1
        Me.panelRemark.Text = "Frame2"
        '
        'LblBankReco
        '
        Me.LblBankReco.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblBankReco.BackColor = System.Drawing.Color.Transparent
        Me.LblBankReco.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblBankReco.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBankReco.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblBankReco.Location = New System.Drawing.Point(125, 3)
        Me.LblBankReco.Name = "LblBankReco"
        Me.LblBankReco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblBankReco.Size = New System.Drawing.Size(404, 23)
        Me.LblBankReco.TabIndex = 27
        Me.LblBankReco.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRemark2
        '
        Me.txtRemark2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark2.Location = New System.Drawing.Point(8, 52)
        Me.txtRemark2.MaxLength = 100
        Me.txtRemark2.Name = "txtRemark2"
        Me.txtRemark2.Size = New System.Drawing.Size(1004, 24)
        Me.txtRemark2.TabIndex = 26
        '
        'txtRemark1
        '
        Me.txtRemark1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark1.Location = New System.Drawing.Point(8, 27)
        Me.txtRemark1.MaxLength = 100
        Me.txtRemark1.Name = "txtRemark1"
        Me.txtRemark1.Size = New System.Drawing.Size(1004, 24)
        Me.txtRemark1.TabIndex = 25
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(4, 2)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(127, 16)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Narration :"
        '
        'lblTotalDr
        '
        Me.lblTotalDr.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalDr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalDr.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalDr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalDr.Location = New System.Drawing.Point(538, 3)
        Me.lblTotalDr.Name = "lblTotalDr"
        Me.lblTotalDr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalDr.Size = New System.Drawing.Size(188, 23)
        Me.lblTotalDr.TabIndex = 10
        Me.lblTotalDr.Text = "label4"
        Me.lblTotalDr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalCr
        '
        Me.lblTotalCr.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalCr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalCr.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTotalCr.Location = New System.Drawing.Point(779, 3)
        Me.lblTotalCr.Name = "lblTotalCr"
        Me.lblTotalCr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalCr.Size = New System.Drawing.Size(188, 23)
        Me.lblTotalCr.TabIndex = 11
        Me.lblTotalCr.Text = "Label7"
        Me.lblTotalCr.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        Me.lblTitle.Size = New System.Drawing.Size(1018, 32)
        Me.lblTitle.TabIndex = 24
        Me.lblTitle.Text = "VOUCHER"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.Label6)
        Me.panelFooter.Controls.Add(Me.Label1)
        Me.panelFooter.Controls.Add(Me.lblFooter)
        Me.panelFooter.Location = New System.Drawing.Point(3, 527)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1014, 73)
        Me.panelFooter.TabIndex = 30
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(997, 20)
        Me.Label6.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(997, 20)
        Me.Label1.TabIndex = 1
        '
        'lblFooter
        '
        Me.lblFooter.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFooter.Location = New System.Drawing.Point(5, 5)
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.Size = New System.Drawing.Size(997, 20)
        Me.lblFooter.TabIndex = 0
        '
        'lblCompName
        '
        Me.lblCompName.BackColor = System.Drawing.Color.Blue
        Me.lblCompName.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompName.ForeColor = System.Drawing.Color.Yellow
        Me.lblCompName.Location = New System.Drawing.Point(264, 0)
        Me.lblCompName.Name = "lblCompName"
        Me.lblCompName.Size = New System.Drawing.Size(657, 32)
        Me.lblCompName.TabIndex = 0
        Me.lblCompName.Text = "Label11"
        Me.lblCompName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Enabled = False
        Me.DGV.Location = New System.Drawing.Point(13, 227)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(151, 24)
        Me.DGV.TabIndex = 4
        '
        'txtCD
        '
        Me.txtCD.AcceptsReturn = True
        Me.txtCD.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCD.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCD.Location = New System.Drawing.Point(22, 197)
        Me.txtCD.MaxLength = 0
        Me.txtCD.Name = "txtCD"
        Me.txtCD.ReadOnly = True
        Me.txtCD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCD.Size = New System.Drawing.Size(40, 22)
        Me.txtCD.TabIndex = 5
        Me.txtCD.Text = "Text7"
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(390, 230)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(200, 105)
        Me.panelShadow.TabIndex = 33
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.Label15)
        Me.panelSave.Controls.Add(Me.btnSaveNo)
        Me.panelSave.Controls.Add(Me.btnSaveYes)
        Me.panelSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSave.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSave.Location = New System.Drawing.Point(379, 219)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSave.Size = New System.Drawing.Size(200, 105)
        Me.panelSave.TabIndex = 34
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
        Me.Label15.Size = New System.Drawing.Size(198, 33)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "SAVE"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSaveNo
        '
        Me.btnSaveNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveNo.ForeColor = System.Drawing.Color.Navy
        Me.btnSaveNo.Location = New System.Drawing.Point(110, 51)
        Me.btnSaveNo.Name = "btnSaveNo"
        Me.btnSaveNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveNo.Size = New System.Drawing.Size(65, 33)
        Me.btnSaveNo.TabIndex = 79
        Me.btnSaveNo.Text = "&No"
        Me.btnSaveNo.UseVisualStyleBackColor = False
        '
        'btnSaveYes
        '
        Me.btnSaveYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveYes.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveYes.ForeColor = System.Drawing.Color.Navy
        Me.btnSaveYes.Location = New System.Drawing.Point(23, 51)
        Me.btnSaveYes.Name = "btnSaveYes"
        Me.btnSaveYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveYes.Size = New System.Drawing.Size(65, 33)
        Me.btnSaveYes.TabIndex = 78
        Me.btnSaveYes.Text = "&Yes"
        Me.btnSaveYes.UseVisualStyleBackColor = False
        '
        'panelExit
        '
        Me.panelExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelExit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelExit.Controls.Add(Me.Label2)
        Me.panelExit.Controls.Add(Me.btnExitNo)
        Me.panelExit.Controls.Add(Me.btnExitYes)
        Me.panelExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelExit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelExit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelExit.Location = New System.Drawing.Point(609, 230)
        Me.panelExit.Name = "panelExit"
        Me.panelExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelExit.Size = New System.Drawing.Size(200, 105)
        Me.panelExit.TabIndex = 35
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(198, 33)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "E X I T"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnExitNo
        '
        Me.btnExitNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnExitNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExitNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExitNo.ForeColor = System.Drawing.Color.Navy
        Me.btnExitNo.Location = New System.Drawing.Point(22, 50)
        Me.btnExitNo.Name = "btnExitNo"
        Me.btnExitNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExitNo.Size = New System.Drawing.Size(65, 33)
        Me.btnExitNo.TabIndex = 79
        Me.btnExitNo.Text = "&No"
        Me.btnExitNo.UseVisualStyleBackColor = False
        '
        'btnExitYes
        '
        Me.btnExitYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnExitYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExitYes.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExitYes.ForeColor = System.Drawing.Color.Navy
        Me.btnExitYes.Location = New System.Drawing.Point(111, 50)
        Me.btnExitYes.Name = "btnExitYes"
        Me.btnExitYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExitYes.Size = New System.Drawing.Size(65, 33)
        Me.btnExitYes.TabIndex = 78
        Me.btnExitYes.Text = "&Yes"
        Me.btnExitYes.UseVisualStyleBackColor = False
        '
        'panelDelete
        '
        Me.panelDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDelete.Controls.Add(Me.Label3)
        Me.panelDelete.Controls.Add(Me.btnDeleteYes)
        Me.panelDelete.Controls.Add(Me.btnDeleteNo)
        Me.panelDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelDelete.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelDelete.Location = New System.Drawing.Point(156, 255)
        Me.panelDelete.Name = "panelDelete"
        Me.panelDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDelete.Size = New System.Drawing.Size(200, 105)
        Me.panelDelete.TabIndex = 36
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(198, 33)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "DELETE"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDeleteYes
        '
        Me.btnDeleteYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteYes.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteYes.ForeColor = System.Drawing.Color.Navy
        Me.btnDeleteYes.Location = New System.Drawing.Point(22, 50)
        Me.btnDeleteYes.Name = "btnDeleteYes"
        Me.btnDeleteYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteYes.Size = New System.Drawing.Size(65, 33)
        Me.btnDeleteYes.TabIndex = 79
        Me.btnDeleteYes.Text = "&Yes"
        Me.btnDeleteYes.UseVisualStyleBackColor = False
        '
        'btnDeleteNo
        '
        Me.btnDeleteNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteNo.ForeColor = System.Drawing.Color.Navy
        Me.btnDeleteNo.Location = New System.Drawing.Point(111, 50)
        Me.btnDeleteNo.Name = "btnDeleteNo"
        Me.btnDeleteNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteNo.Size = New System.Drawing.Size(65, 33)
        Me.btnDeleteNo.TabIndex = 78
        Me.btnDeleteNo.Text = "&No"
        Me.btnDeleteNo.UseVisualStyleBackColor = False
        '
        'panelVchType
        '
        Me.panelVchType.BackColor = System.Drawing.Color.LightYellow
        Me.panelVchType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelVchType.Controls.Add(Me.DGV_Type)
        Me.panelVchType.Location = New System.Drawing.Point(680, 236)
        Me.panelVchType.Name = "panelVchType"
        Me.panelVchType.Size = New System.Drawing.Size(321, 332)
        Me.panelVchType.TabIndex = 37
        '
        'DGV_Type
        '
        Me.DGV_Type.BackgroundColor = System.Drawing.Color.LightYellow
        Me.DGV_Type.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Type.Location = New System.Drawing.Point(12, 11)
        Me.DGV_Type.Name = "DGV_Type"
        Me.DGV_Type.RowHeadersWidth = 51
        Me.DGV_Type.Size = New System.Drawing.Size(297, 308)
        Me.DGV_Type.TabIndex = 0
        '
        'lblBalance
        '
        Me.lblBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBalance.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBalance.Location = New System.Drawing.Point(362, 202)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBalance.Size = New System.Drawing.Size(163, 28)
        Me.lblBalance.TabIndex = 38
        Me.lblBalance.Text = "BALANCE"
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.panelChq.Location = New System.Drawing.Point(13, 202)
        Me.panelChq.Name = "panelChq"
        Me.panelChq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelChq.Size = New System.Drawing.Size(427, 164)
        Me.panelChq.TabIndex = 39
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(6, 123)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(132, 25)
        Me.Label9.TabIndex = 19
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
        Me.txtBankBranch.Location = New System.Drawing.Point(138, 121)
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
        Me.Label8.Location = New System.Drawing.Point(6, 87)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(132, 25)
        Me.Label8.TabIndex = 17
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
        Me.txtBankName.Location = New System.Drawing.Point(138, 85)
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
        Me.Label7.Location = New System.Drawing.Point(6, 51)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(132, 25)
        Me.Label7.TabIndex = 15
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
        Me.txtCheque.Location = New System.Drawing.Point(138, 49)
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
        Me.Label4.Size = New System.Drawing.Size(425, 34)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "CHEQUE DETAIL"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelPrint
        '
        Me.panelPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrint.Controls.Add(Me.BtnWhatsApp)
        Me.panelPrint.Controls.Add(Me.Label5)
        Me.panelPrint.Controls.Add(Me.btnPrintNo)
        Me.panelPrint.Controls.Add(Me.btnPrintReceiptYes)
        Me.panelPrint.Controls.Add(Me.btnPrintAdviseYes)
        Me.panelPrint.Controls.Add(Me.btnPrintVoucherYes)
        Me.panelPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelPrint.Location = New System.Drawing.Point(93, 218)
        Me.panelPrint.Name = "panelPrint"
        Me.panelPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrint.Size = New System.Drawing.Size(597, 105)
        Me.panelPrint.TabIndex = 40
        '
        'BtnWhatsApp
        '
        Me.BtnWhatsApp.BackColor = System.Drawing.SystemColors.Control
        Me.BtnWhatsApp.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnWhatsApp.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnWhatsApp.ForeColor = System.Drawing.Color.Navy
        Me.BtnWhatsApp.Location = New System.Drawing.Point(357, 52)
        Me.BtnWhatsApp.Name = "BtnWhatsApp"
        Me.BtnWhatsApp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnWhatsApp.Size = New System.Drawing.Size(110, 33)
        Me.BtnWhatsApp.TabIndex = 3
        Me.BtnWhatsApp.Text = "&WhatsApp"
        Me.BtnWhatsApp.UseVisualStyleBackColor = False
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
        Me.Label5.Size = New System.Drawing.Size(595, 33)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "PRINT"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPrintNo
        '
        Me.btnPrintNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintNo.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintNo.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintNo.Location = New System.Drawing.Point(472, 52)
        Me.btnPrintNo.Name = "btnPrintNo"
        Me.btnPrintNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintNo.Size = New System.Drawing.Size(110, 33)
        Me.btnPrintNo.TabIndex = 4
        Me.btnPrintNo.Text = "&No"
        Me.btnPrintNo.UseVisualStyleBackColor = False
        '
        'btnPrintReceiptYes
        '
        Me.btnPrintReceiptYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintReceiptYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintReceiptYes.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReceiptYes.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintReceiptYes.Location = New System.Drawing.Point(12, 52)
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
        Me.btnPrintAdviseYes.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintAdviseYes.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintAdviseYes.Location = New System.Drawing.Point(242, 52)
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
        Me.btnPrintVoucherYes.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintVoucherYes.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintVoucherYes.Location = New System.Drawing.Point(127, 52)
        Me.btnPrintVoucherYes.Name = "btnPrintVoucherYes"
        Me.btnPrintVoucherYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintVoucherYes.Size = New System.Drawing.Size(110, 33)
        Me.btnPrintVoucherYes.TabIndex = 1
        Me.btnPrintVoucherYes.Text = "&Voucher"
        Me.btnPrintVoucherYes.UseVisualStyleBackColor = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'panelCompany
        '
        Me.panelCompany.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCompany.Controls.Add(Me.lblCompAdd)
        Me.panelCompany.Location = New System.Drawing.Point(0, 32)
        Me.panelCompany.Name = "panelCompany"
        Me.panelCompany.Size = New System.Drawing.Size(1017, 28)
        Me.panelCompany.TabIndex = 31
        '
        'lblCompAdd
        '
        Me.lblCompAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompAdd.Location = New System.Drawing.Point(200, 0)
        Me.lblCompAdd.Name = "lblCompAdd"
        Me.lblCompAdd.Size = New System.Drawing.Size(657, 22)
        Me.lblCompAdd.TabIndex = 1
        Me.lblCompAdd.Text = "Label12"
        Me.lblCompAdd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'VoucherEntryForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1018, 620)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelPrint)
        Me.Controls.Add(Me.panelDelete)
        Me.Controls.Add(Me.panelExit)
        Me.Controls.Add(Me.panelChq)
        Me.Controls.Add(Me.panelVchType)
        Me.Controls.Add(Me.panelRemark)
        Me.Controls.Add(Me.lblCompName)
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.txtCD)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.txtDebit)
        Me.Controls.Add(Me.txtCredit)
        Me.Controls.Add(Me.panelCredit)
        Me.Controls.Add(Me.panelDebit)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.lblBalance)
        Me.Controls.Add(Me.panelTop)
        Me.Controls.Add(Me.panelCompany)
        Me.Controls.Add(Me.panelButtons)
        Me.Controls.Add(Me.panelFooter)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(417, 130)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VoucherEntryForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Form1"
        Me.panelHeader.ResumeLayout(False)
        Me.panelButtons.ResumeLayout(False)
        Me.panelTop.ResumeLayout(False)
        Me.panelTop.PerformLayout()
        Me.panelRemark.ResumeLayout(False)
        Me.panelRemark.PerformLayout()
        Me.panelFooter.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSave.ResumeLayout(False)
        Me.panelExit.ResumeLayout(False)
        Me.panelDelete.ResumeLayout(False)
        Me.panelVchType.ResumeLayout(False)
        CType(Me.DGV_Type, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelChq.ResumeLayout(False)
        Me.panelChq.PerformLayout()
        Me.panelPrint.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelCompany.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
