Partial Class rentForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.panelHeader = New System.Windows.Forms.Panel
        Me.txtMR = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtTask = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtAddPat = New System.Windows.Forms.TextBox
        Me.lblAddPat = New System.Windows.Forms.Label
        Me.txtMobile = New System.Windows.Forms.TextBox
        Me.lblMobilePat = New System.Windows.Forms.Label
        Me.txtPatName = New System.Windows.Forms.TextBox
        Me.lblPatName = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtEntryDate = New System.Windows.Forms.MaskedTextBox
        Me.txtEntryNo = New System.Windows.Forms.TextBox
        Me.txtPartyName = New System.Windows.Forms.TextBox
        Me.lblPartyName = New System.Windows.Forms.Label
        Me.lblEntryNo = New System.Windows.Forms.Label
        Me.lblEntryDate = New System.Windows.Forms.Label
        Me.txtRecDate = New System.Windows.Forms.MaskedTextBox
        Me.lblRecDate = New System.Windows.Forms.Label
        Me.txtDelDate = New System.Windows.Forms.MaskedTextBox
        Me.lblDelDate = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.panelDetail = New System.Windows.Forms.Panel
        Me.txtItemAmount = New System.Windows.Forms.TextBox
        Me.lblHedAmount = New System.Windows.Forms.Label
        Me.txtItemSize = New System.Windows.Forms.TextBox
        Me.lblHedSize = New System.Windows.Forms.Label
        Me.txtItemName = New System.Windows.Forms.TextBox
        Me.lblHedName = New System.Windows.Forms.Label
        Me.txtItemBarcode = New System.Windows.Forms.TextBox
        Me.lblHedBarcode = New System.Windows.Forms.Label
        Me.panelDGV = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.DGV = New System.Windows.Forms.DataGridView
        Me.panelFooter = New System.Windows.Forms.Panel
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.txtSecurity = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.panelPay = New System.Windows.Forms.Panel
        Me.txtPayRemark = New System.Windows.Forms.TextBox
        Me.txtPayAmount = New System.Windows.Forms.TextBox
        Me.txtPayTask = New System.Windows.Forms.TextBox
        Me.txtPayDate = New System.Windows.Forms.MaskedTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnPaySave = New System.Windows.Forms.Button
        Me.btnPayQuit = New System.Windows.Forms.Button
        Me.panelCash = New System.Windows.Forms.Panel
        Me.btnPaymentDelete = New System.Windows.Forms.Button
        Me.DGV_Payment = New System.Windows.Forms.DataGridView
        Me.btnPaymentEdit = New System.Windows.Forms.Button
        Me.btnPaymentAdd = New System.Windows.Forms.Button
        Me.lblDetail = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.txtDisPer = New System.Windows.Forms.TextBox
        Me.checked = New System.Windows.Forms.CheckBox
        Me.txtNetAmount = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtAdvance = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDisAmo = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSubTotal = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnQuit = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.panelShadow = New System.Windows.Forms.Panel
        Me.panelPrint = New System.Windows.Forms.Panel
        Me.btnPrintQuit = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnView = New System.Windows.Forms.Button
        Me.panelSave = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.panelMes = New System.Windows.Forms.Panel
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtM14 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtM13 = New System.Windows.Forms.TextBox
        Me.txtM12 = New System.Windows.Forms.TextBox
        Me.txtM11 = New System.Windows.Forms.TextBox
        Me.txtM10 = New System.Windows.Forms.TextBox
        Me.txtM9 = New System.Windows.Forms.TextBox
        Me.txtM8 = New System.Windows.Forms.TextBox
        Me.txtM7 = New System.Windows.Forms.TextBox
        Me.txtM6 = New System.Windows.Forms.TextBox
        Me.txtM5 = New System.Windows.Forms.TextBox
        Me.txtM4 = New System.Windows.Forms.TextBox
        Me.txtM3 = New System.Windows.Forms.TextBox
        Me.txtM2 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtM1 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.panelModify = New System.Windows.Forms.Panel
        Me.btnModifyView = New System.Windows.Forms.Button
        Me.btnModifyCancel = New System.Windows.Forms.Button
        Me.btnModifyDelete = New System.Windows.Forms.Button
        Me.btnModifyPrint = New System.Windows.Forms.Button
        Me.btnModifyExit = New System.Windows.Forms.Button
        Me.btnModifyNext = New System.Windows.Forms.Button
        Me.btnModifyModify = New System.Windows.Forms.Button
        Me.panelDelete = New System.Windows.Forms.Panel
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.btnDeleteYes = New System.Windows.Forms.Button
        Me.btnDeleteNo = New System.Windows.Forms.Button
        Me.Label30 = New System.Windows.Forms.Label
        Me.panelCancel = New System.Windows.Forms.Panel
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.btnCancelYes = New System.Windows.Forms.Button
        Me.btnCancelNo = New System.Windows.Forms.Button
        Me.Label43 = New System.Windows.Forms.Label
        Me.panelHeader.SuspendLayout()
        Me.panelDetail.SuspendLayout()
        Me.panelDGV.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFooter.SuspendLayout()
        Me.panelPay.SuspendLayout()
        Me.panelCash.SuspendLayout()
        CType(Me.DGV_Payment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelPrint.SuspendLayout()
        Me.panelSave.SuspendLayout()
        Me.panelMes.SuspendLayout()
        Me.panelModify.SuspendLayout()
        Me.panelDelete.SuspendLayout()
        Me.panelCancel.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.txtMR)
        Me.panelHeader.Controls.Add(Me.Label27)
        Me.panelHeader.Controls.Add(Me.txtTask)
        Me.panelHeader.Controls.Add(Me.Label7)
        Me.panelHeader.Controls.Add(Me.txtAddPat)
        Me.panelHeader.Controls.Add(Me.lblAddPat)
        Me.panelHeader.Controls.Add(Me.txtMobile)
        Me.panelHeader.Controls.Add(Me.lblMobilePat)
        Me.panelHeader.Controls.Add(Me.txtPatName)
        Me.panelHeader.Controls.Add(Me.lblPatName)
        Me.panelHeader.Controls.Add(Me.txtStatus)
        Me.panelHeader.Controls.Add(Me.lblStatus)
        Me.panelHeader.Controls.Add(Me.txtEntryDate)
        Me.panelHeader.Controls.Add(Me.txtEntryNo)
        Me.panelHeader.Controls.Add(Me.txtPartyName)
        Me.panelHeader.Controls.Add(Me.lblPartyName)
        Me.panelHeader.Controls.Add(Me.lblEntryNo)
        Me.panelHeader.Controls.Add(Me.lblEntryDate)
        Me.panelHeader.Location = New System.Drawing.Point(0, 31)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1000, 91)
        Me.panelHeader.TabIndex = 0
        '
        'txtMR
        '
        Me.txtMR.AcceptsReturn = True
        Me.txtMR.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtMR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMR.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtMR.Location = New System.Drawing.Point(594, 32)
        Me.txtMR.MaxLength = 0
        Me.txtMR.Name = "txtMR"
        Me.txtMR.ReadOnly = True
        Me.txtMR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMR.Size = New System.Drawing.Size(345, 22)
        Me.txtMR.TabIndex = 5
        Me.txtMR.Text = "Text12"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label27.Location = New System.Drawing.Point(501, 31)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(97, 24)
        Me.Label27.TabIndex = 74
        Me.Label27.Text = "S.Man :"
        '
        'txtTask
        '
        Me.txtTask.AcceptsReturn = True
        Me.txtTask.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTask.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTask.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTask.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTask.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTask.Location = New System.Drawing.Point(133, 4)
        Me.txtTask.MaxLength = 0
        Me.txtTask.Name = "txtTask"
        Me.txtTask.ReadOnly = True
        Me.txtTask.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTask.Size = New System.Drawing.Size(103, 22)
        Me.txtTask.TabIndex = 0
        Me.txtTask.Text = "Booking"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(4, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(131, 20)
        Me.Label7.TabIndex = 72
        Me.Label7.Text = "Task      :"
        '
        'txtAddPat
        '
        Me.txtAddPat.AcceptsReturn = True
        Me.txtAddPat.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtAddPat.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddPat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddPat.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddPat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAddPat.Location = New System.Drawing.Point(862, 61)
        Me.txtAddPat.MaxLength = 0
        Me.txtAddPat.Name = "txtAddPat"
        Me.txtAddPat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddPat.Size = New System.Drawing.Size(125, 22)
        Me.txtAddPat.TabIndex = 8
        '
        'lblAddPat
        '
        Me.lblAddPat.BackColor = System.Drawing.Color.Transparent
        Me.lblAddPat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddPat.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddPat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAddPat.Location = New System.Drawing.Point(753, 60)
        Me.lblAddPat.Name = "lblAddPat"
        Me.lblAddPat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddPat.Size = New System.Drawing.Size(109, 24)
        Me.lblAddPat.TabIndex = 70
        Me.lblAddPat.Text = "Address :"
        '
        'txtMobile
        '
        Me.txtMobile.AcceptsReturn = True
        Me.txtMobile.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtMobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMobile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMobile.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtMobile.Location = New System.Drawing.Point(567, 61)
        Me.txtMobile.MaxLength = 0
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMobile.Size = New System.Drawing.Size(187, 22)
        Me.txtMobile.TabIndex = 7
        Me.txtMobile.Text = "9000000001"
        '
        'lblMobilePat
        '
        Me.lblMobilePat.BackColor = System.Drawing.Color.Transparent
        Me.lblMobilePat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMobilePat.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMobilePat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMobilePat.Location = New System.Drawing.Point(470, 60)
        Me.lblMobilePat.Name = "lblMobilePat"
        Me.lblMobilePat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMobilePat.Size = New System.Drawing.Size(104, 24)
        Me.lblMobilePat.TabIndex = 66
        Me.lblMobilePat.Text = "Mobile :"
        '
        'txtPatName
        '
        Me.txtPatName.AcceptsReturn = True
        Me.txtPatName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPatName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPatName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPatName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPatName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPatName.Location = New System.Drawing.Point(133, 61)
        Me.txtPatName.MaxLength = 0
        Me.txtPatName.Name = "txtPatName"
        Me.txtPatName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPatName.Size = New System.Drawing.Size(331, 22)
        Me.txtPatName.TabIndex = 6
        '
        'lblPatName
        '
        Me.lblPatName.BackColor = System.Drawing.Color.Transparent
        Me.lblPatName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPatName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPatName.Location = New System.Drawing.Point(4, 60)
        Me.lblPatName.Name = "lblPatName"
        Me.lblPatName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPatName.Size = New System.Drawing.Size(175, 24)
        Me.lblPatName.TabIndex = 63
        Me.lblPatName.Text = "Cust.Name :"
        '
        'txtStatus
        '
        Me.txtStatus.AcceptsReturn = True
        Me.txtStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStatus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtStatus.Location = New System.Drawing.Point(880, 5)
        Me.txtStatus.MaxLength = 0
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStatus.Size = New System.Drawing.Size(97, 22)
        Me.txtStatus.TabIndex = 3
        Me.txtStatus.Text = "CREIDT"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStatus.Location = New System.Drawing.Point(781, 6)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(98, 20)
        Me.lblStatus.TabIndex = 61
        Me.lblStatus.Text = "Status : "
        '
        'txtEntryDate
        '
        Me.txtEntryDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEntryDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryDate.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtEntryDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtEntryDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtEntryDate.Location = New System.Drawing.Point(594, 5)
        Me.txtEntryDate.Mask = "00/00/0000 90:00"
        Me.txtEntryDate.Name = "txtEntryDate"
        Me.txtEntryDate.Size = New System.Drawing.Size(187, 22)
        Me.txtEntryDate.TabIndex = 2
        Me.txtEntryDate.ValidatingType = GetType(Date)
        '
        'txtEntryNo
        '
        Me.txtEntryNo.AcceptsReturn = True
        Me.txtEntryNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEntryNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEntryNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtEntryNo.Location = New System.Drawing.Point(375, 5)
        Me.txtEntryNo.MaxLength = 0
        Me.txtEntryNo.Name = "txtEntryNo"
        Me.txtEntryNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEntryNo.Size = New System.Drawing.Size(103, 22)
        Me.txtEntryNo.TabIndex = 1
        Me.txtEntryNo.Text = "Text11"
        '
        'txtPartyName
        '
        Me.txtPartyName.AcceptsReturn = True
        Me.txtPartyName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPartyName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPartyName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPartyName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPartyName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPartyName.Location = New System.Drawing.Point(133, 32)
        Me.txtPartyName.MaxLength = 0
        Me.txtPartyName.Name = "txtPartyName"
        Me.txtPartyName.ReadOnly = True
        Me.txtPartyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPartyName.Size = New System.Drawing.Size(345, 22)
        Me.txtPartyName.TabIndex = 4
        Me.txtPartyName.Text = "Text12"
        '
        'lblPartyName
        '
        Me.lblPartyName.BackColor = System.Drawing.Color.Transparent
        Me.lblPartyName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPartyName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPartyName.Location = New System.Drawing.Point(4, 31)
        Me.lblPartyName.Name = "lblPartyName"
        Me.lblPartyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPartyName.Size = New System.Drawing.Size(131, 24)
        Me.lblPartyName.TabIndex = 58
        Me.lblPartyName.Text = "Bill To   :"
        '
        'lblEntryNo
        '
        Me.lblEntryNo.BackColor = System.Drawing.Color.Transparent
        Me.lblEntryNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEntryNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEntryNo.Location = New System.Drawing.Point(252, 6)
        Me.lblEntryNo.Name = "lblEntryNo"
        Me.lblEntryNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEntryNo.Size = New System.Drawing.Size(123, 20)
        Me.lblEntryNo.TabIndex = 57
        Me.lblEntryNo.Text = "Entry No.: "
        '
        'lblEntryDate
        '
        Me.lblEntryDate.BackColor = System.Drawing.Color.Transparent
        Me.lblEntryDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEntryDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEntryDate.Location = New System.Drawing.Point(501, 6)
        Me.lblEntryDate.Name = "lblEntryDate"
        Me.lblEntryDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEntryDate.Size = New System.Drawing.Size(87, 20)
        Me.lblEntryDate.TabIndex = 56
        Me.lblEntryDate.Text = "Date  :"
        '
        'txtRecDate
        '
        Me.txtRecDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRecDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRecDate.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtRecDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRecDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRecDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtRecDate.Location = New System.Drawing.Point(657, 32)
        Me.txtRecDate.Mask = "00/00/0000 90:00"
        Me.txtRecDate.Name = "txtRecDate"
        Me.txtRecDate.Size = New System.Drawing.Size(189, 22)
        Me.txtRecDate.TabIndex = 4
        Me.txtRecDate.ValidatingType = GetType(Date)
        '
        'lblRecDate
        '
        Me.lblRecDate.BackColor = System.Drawing.Color.Transparent
        Me.lblRecDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRecDate.Location = New System.Drawing.Point(657, 3)
        Me.lblRecDate.Name = "lblRecDate"
        Me.lblRecDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecDate.Size = New System.Drawing.Size(189, 20)
        Me.lblRecDate.TabIndex = 73
        Me.lblRecDate.Text = "Rec.Date:"
        '
        'txtDelDate
        '
        Me.txtDelDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDelDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDelDate.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDelDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDelDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDelDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDelDate.Location = New System.Drawing.Point(457, 32)
        Me.txtDelDate.Mask = "00/00/0000 90:00"
        Me.txtDelDate.Name = "txtDelDate"
        Me.txtDelDate.Size = New System.Drawing.Size(198, 22)
        Me.txtDelDate.TabIndex = 3
        Me.txtDelDate.ValidatingType = GetType(Date)
        '
        'lblDelDate
        '
        Me.lblDelDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDelDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDelDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDelDate.Location = New System.Drawing.Point(457, 3)
        Me.lblDelDate.Name = "lblDelDate"
        Me.lblDelDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDelDate.Size = New System.Drawing.Size(198, 20)
        Me.lblDelDate.TabIndex = 59
        Me.lblDelDate.Text = "Del.Date"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1000, 31)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = " RENT ENTRY"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelDetail
        '
        Me.panelDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDetail.Controls.Add(Me.txtRecDate)
        Me.panelDetail.Controls.Add(Me.lblRecDate)
        Me.panelDetail.Controls.Add(Me.txtItemAmount)
        Me.panelDetail.Controls.Add(Me.lblHedAmount)
        Me.panelDetail.Controls.Add(Me.txtItemSize)
        Me.panelDetail.Controls.Add(Me.lblHedSize)
        Me.panelDetail.Controls.Add(Me.txtItemName)
        Me.panelDetail.Controls.Add(Me.lblHedName)
        Me.panelDetail.Controls.Add(Me.txtItemBarcode)
        Me.panelDetail.Controls.Add(Me.lblHedBarcode)
        Me.panelDetail.Controls.Add(Me.lblDelDate)
        Me.panelDetail.Controls.Add(Me.txtDelDate)
        Me.panelDetail.Location = New System.Drawing.Point(0, 127)
        Me.panelDetail.Name = "panelDetail"
        Me.panelDetail.Size = New System.Drawing.Size(1000, 64)
        Me.panelDetail.TabIndex = 2
        '
        'txtItemAmount
        '
        Me.txtItemAmount.AcceptsReturn = True
        Me.txtItemAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtItemAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtItemAmount.Location = New System.Drawing.Point(847, 33)
        Me.txtItemAmount.MaxLength = 0
        Me.txtItemAmount.Name = "txtItemAmount"
        Me.txtItemAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemAmount.Size = New System.Drawing.Size(145, 22)
        Me.txtItemAmount.TabIndex = 5
        Me.txtItemAmount.Text = "Text11"
        Me.txtItemAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHedAmount
        '
        Me.lblHedAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblHedAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblHedAmount.Location = New System.Drawing.Point(847, 3)
        Me.lblHedAmount.Name = "lblHedAmount"
        Me.lblHedAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedAmount.Size = New System.Drawing.Size(145, 20)
        Me.lblHedAmount.TabIndex = 65
        Me.lblHedAmount.Text = "Amount"
        Me.lblHedAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtItemSize
        '
        Me.txtItemSize.AcceptsReturn = True
        Me.txtItemSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtItemSize.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemSize.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtItemSize.Location = New System.Drawing.Point(297, 33)
        Me.txtItemSize.MaxLength = 0
        Me.txtItemSize.Name = "txtItemSize"
        Me.txtItemSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemSize.Size = New System.Drawing.Size(159, 22)
        Me.txtItemSize.TabIndex = 2
        Me.txtItemSize.Text = "Text11"
        '
        'lblHedSize
        '
        Me.lblHedSize.BackColor = System.Drawing.Color.Transparent
        Me.lblHedSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedSize.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblHedSize.Location = New System.Drawing.Point(297, 3)
        Me.lblHedSize.Name = "lblHedSize"
        Me.lblHedSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedSize.Size = New System.Drawing.Size(159, 20)
        Me.lblHedSize.TabIndex = 63
        Me.lblHedSize.Text = "Size"
        '
        'txtItemName
        '
        Me.txtItemName.AcceptsReturn = True
        Me.txtItemName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtItemName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtItemName.Location = New System.Drawing.Point(148, 33)
        Me.txtItemName.MaxLength = 0
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemName.Size = New System.Drawing.Size(148, 22)
        Me.txtItemName.TabIndex = 1
        Me.txtItemName.Text = "Text11"
        '
        'lblHedName
        '
        Me.lblHedName.BackColor = System.Drawing.Color.Transparent
        Me.lblHedName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblHedName.Location = New System.Drawing.Point(148, 3)
        Me.lblHedName.Name = "lblHedName"
        Me.lblHedName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedName.Size = New System.Drawing.Size(148, 20)
        Me.lblHedName.TabIndex = 61
        Me.lblHedName.Text = "Name"
        '
        'txtItemBarcode
        '
        Me.txtItemBarcode.AcceptsReturn = True
        Me.txtItemBarcode.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtItemBarcode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemBarcode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemBarcode.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemBarcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtItemBarcode.Location = New System.Drawing.Point(11, 33)
        Me.txtItemBarcode.MaxLength = 0
        Me.txtItemBarcode.Name = "txtItemBarcode"
        Me.txtItemBarcode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemBarcode.Size = New System.Drawing.Size(136, 22)
        Me.txtItemBarcode.TabIndex = 0
        Me.txtItemBarcode.Text = "Text11"
        '
        'lblHedBarcode
        '
        Me.lblHedBarcode.BackColor = System.Drawing.Color.Transparent
        Me.lblHedBarcode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedBarcode.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedBarcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblHedBarcode.Location = New System.Drawing.Point(11, 3)
        Me.lblHedBarcode.Name = "lblHedBarcode"
        Me.lblHedBarcode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedBarcode.Size = New System.Drawing.Size(136, 20)
        Me.lblHedBarcode.TabIndex = 59
        Me.lblHedBarcode.Text = "Barcode"
        '
        'panelDGV
        '
        Me.panelDGV.BackColor = System.Drawing.Color.Snow
        Me.panelDGV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDGV.Controls.Add(Me.PictureBox1)
        Me.panelDGV.Controls.Add(Me.DGV)
        Me.panelDGV.Location = New System.Drawing.Point(0, 195)
        Me.panelDGV.Name = "panelDGV"
        Me.panelDGV.Size = New System.Drawing.Size(1000, 192)
        Me.panelDGV.TabIndex = 3
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(6, 79)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(174, 119)
        Me.PictureBox1.TabIndex = 91
        Me.PictureBox1.TabStop = False
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(8, 3)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(979, 59)
        Me.DGV.TabIndex = 0
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.Label26)
        Me.panelFooter.Controls.Add(Me.txtRemark)
        Me.panelFooter.Controls.Add(Me.txtSecurity)
        Me.panelFooter.Controls.Add(Me.Label10)
        Me.panelFooter.Controls.Add(Me.panelPay)
        Me.panelFooter.Controls.Add(Me.panelCash)
        Me.panelFooter.Controls.Add(Me.lblDetail)
        Me.panelFooter.Controls.Add(Me.lblTotal)
        Me.panelFooter.Controls.Add(Me.txtDisPer)
        Me.panelFooter.Controls.Add(Me.checked)
        Me.panelFooter.Controls.Add(Me.txtNetAmount)
        Me.panelFooter.Controls.Add(Me.Label5)
        Me.panelFooter.Controls.Add(Me.txtAdvance)
        Me.panelFooter.Controls.Add(Me.Label4)
        Me.panelFooter.Controls.Add(Me.Label3)
        Me.panelFooter.Controls.Add(Me.txtDisAmo)
        Me.panelFooter.Controls.Add(Me.Label2)
        Me.panelFooter.Controls.Add(Me.txtSubTotal)
        Me.panelFooter.Controls.Add(Me.Label1)
        Me.panelFooter.Location = New System.Drawing.Point(0, 393)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1000, 167)
        Me.panelFooter.TabIndex = 4
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(6, 21)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(100, 18)
        Me.Label26.TabIndex = 94
        Me.Label26.Text = "REMARK :"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRemark
        '
        Me.txtRemark.AcceptsReturn = True
        Me.txtRemark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRemark.BackColor = System.Drawing.SystemColors.Control
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark.ForeColor = System.Drawing.Color.Blue
        Me.txtRemark.Location = New System.Drawing.Point(106, 20)
        Me.txtRemark.MaxLength = 0
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRemark.Size = New System.Drawing.Size(428, 22)
        Me.txtRemark.TabIndex = 93
        '
        'txtSecurity
        '
        Me.txtSecurity.AcceptsReturn = True
        Me.txtSecurity.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSecurity.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSecurity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSecurity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSecurity.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSecurity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSecurity.Location = New System.Drawing.Point(746, 59)
        Me.txtSecurity.MaxLength = 0
        Me.txtSecurity.Name = "txtSecurity"
        Me.txtSecurity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSecurity.Size = New System.Drawing.Size(237, 22)
        Me.txtSecurity.TabIndex = 3
        Me.txtSecurity.Text = "0.00"
        Me.txtSecurity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(606, 58)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(144, 24)
        Me.Label10.TabIndex = 92
        Me.Label10.Text = "SECURITY   :"
        '
        'panelPay
        '
        Me.panelPay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panelPay.BackColor = System.Drawing.Color.AntiqueWhite
        Me.panelPay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPay.Controls.Add(Me.txtPayRemark)
        Me.panelPay.Controls.Add(Me.txtPayAmount)
        Me.panelPay.Controls.Add(Me.txtPayTask)
        Me.panelPay.Controls.Add(Me.txtPayDate)
        Me.panelPay.Controls.Add(Me.Label9)
        Me.panelPay.Controls.Add(Me.btnPaySave)
        Me.panelPay.Controls.Add(Me.btnPayQuit)
        Me.panelPay.Location = New System.Drawing.Point(7, 43)
        Me.panelPay.Name = "panelPay"
        Me.panelPay.Size = New System.Drawing.Size(589, 116)
        Me.panelPay.TabIndex = 8
        '
        'txtPayRemark
        '
        Me.txtPayRemark.AcceptsReturn = True
        Me.txtPayRemark.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtPayRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPayRemark.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPayRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPayRemark.ForeColor = System.Drawing.Color.Blue
        Me.txtPayRemark.Location = New System.Drawing.Point(17, 63)
        Me.txtPayRemark.MaxLength = 0
        Me.txtPayRemark.Name = "txtPayRemark"
        Me.txtPayRemark.ReadOnly = True
        Me.txtPayRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPayRemark.Size = New System.Drawing.Size(549, 22)
        Me.txtPayRemark.TabIndex = 12
        Me.txtPayRemark.Text = "ADVANCE"
        '
        'txtPayAmount
        '
        Me.txtPayAmount.AcceptsReturn = True
        Me.txtPayAmount.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtPayAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPayAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPayAmount.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPayAmount.ForeColor = System.Drawing.Color.Blue
        Me.txtPayAmount.Location = New System.Drawing.Point(360, 34)
        Me.txtPayAmount.MaxLength = 0
        Me.txtPayAmount.Name = "txtPayAmount"
        Me.txtPayAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPayAmount.Size = New System.Drawing.Size(177, 24)
        Me.txtPayAmount.TabIndex = 2
        Me.txtPayAmount.Text = "0.00"
        Me.txtPayAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPayTask
        '
        Me.txtPayTask.AcceptsReturn = True
        Me.txtPayTask.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtPayTask.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPayTask.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPayTask.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPayTask.ForeColor = System.Drawing.Color.Blue
        Me.txtPayTask.Location = New System.Drawing.Point(17, 34)
        Me.txtPayTask.MaxLength = 0
        Me.txtPayTask.Name = "txtPayTask"
        Me.txtPayTask.ReadOnly = True
        Me.txtPayTask.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPayTask.Size = New System.Drawing.Size(110, 24)
        Me.txtPayTask.TabIndex = 0
        Me.txtPayTask.Text = "Receipt"
        '
        'txtPayDate
        '
        Me.txtPayDate.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtPayDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPayDate.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtPayDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPayDate.ForeColor = System.Drawing.Color.Blue
        Me.txtPayDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtPayDate.Location = New System.Drawing.Point(192, 34)
        Me.txtPayDate.Mask = "00/00/0000"
        Me.txtPayDate.Name = "txtPayDate"
        Me.txtPayDate.Size = New System.Drawing.Size(152, 24)
        Me.txtPayDate.TabIndex = 1
        Me.txtPayDate.ValidatingType = GetType(Date)
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(587, 27)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "CASH DETAILS"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPaySave
        '
        Me.btnPaySave.BackColor = System.Drawing.Color.White
        Me.btnPaySave.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaySave.ForeColor = System.Drawing.Color.Blue
        Me.btnPaySave.Location = New System.Drawing.Point(296, 84)
        Me.btnPaySave.Name = "btnPaySave"
        Me.btnPaySave.Size = New System.Drawing.Size(89, 29)
        Me.btnPaySave.TabIndex = 3
        Me.btnPaySave.Text = "SAVE"
        Me.btnPaySave.UseVisualStyleBackColor = False
        '
        'btnPayQuit
        '
        Me.btnPayQuit.BackColor = System.Drawing.Color.White
        Me.btnPayQuit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPayQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnPayQuit.Location = New System.Drawing.Point(191, 85)
        Me.btnPayQuit.Name = "btnPayQuit"
        Me.btnPayQuit.Size = New System.Drawing.Size(89, 29)
        Me.btnPayQuit.TabIndex = 4
        Me.btnPayQuit.Text = "QUIT"
        Me.btnPayQuit.UseVisualStyleBackColor = False
        '
        'panelCash
        '
        Me.panelCash.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panelCash.Controls.Add(Me.btnPaymentDelete)
        Me.panelCash.Controls.Add(Me.DGV_Payment)
        Me.panelCash.Controls.Add(Me.btnPaymentEdit)
        Me.panelCash.Controls.Add(Me.btnPaymentAdd)
        Me.panelCash.Location = New System.Drawing.Point(5, 48)
        Me.panelCash.Name = "panelCash"
        Me.panelCash.Size = New System.Drawing.Size(593, 113)
        Me.panelCash.TabIndex = 90
        '
        'btnPaymentDelete
        '
        Me.btnPaymentDelete.BackColor = System.Drawing.Color.White
        Me.btnPaymentDelete.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymentDelete.ForeColor = System.Drawing.Color.Blue
        Me.btnPaymentDelete.Location = New System.Drawing.Point(534, 80)
        Me.btnPaymentDelete.Name = "btnPaymentDelete"
        Me.btnPaymentDelete.Size = New System.Drawing.Size(56, 26)
        Me.btnPaymentDelete.TabIndex = 89
        Me.btnPaymentDelete.Text = "DELE"
        Me.btnPaymentDelete.UseVisualStyleBackColor = False
        '
        'DGV_Payment
        '
        Me.DGV_Payment.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Payment.Location = New System.Drawing.Point(3, 3)
        Me.DGV_Payment.Name = "DGV_Payment"
        Me.DGV_Payment.Size = New System.Drawing.Size(531, 107)
        Me.DGV_Payment.TabIndex = 86
        '
        'btnPaymentEdit
        '
        Me.btnPaymentEdit.BackColor = System.Drawing.Color.White
        Me.btnPaymentEdit.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymentEdit.ForeColor = System.Drawing.Color.Blue
        Me.btnPaymentEdit.Location = New System.Drawing.Point(534, 49)
        Me.btnPaymentEdit.Name = "btnPaymentEdit"
        Me.btnPaymentEdit.Size = New System.Drawing.Size(56, 26)
        Me.btnPaymentEdit.TabIndex = 88
        Me.btnPaymentEdit.Text = "EDIT"
        Me.btnPaymentEdit.UseVisualStyleBackColor = False
        '
        'btnPaymentAdd
        '
        Me.btnPaymentAdd.BackColor = System.Drawing.Color.White
        Me.btnPaymentAdd.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymentAdd.ForeColor = System.Drawing.Color.Blue
        Me.btnPaymentAdd.Location = New System.Drawing.Point(535, 18)
        Me.btnPaymentAdd.Name = "btnPaymentAdd"
        Me.btnPaymentAdd.Size = New System.Drawing.Size(56, 26)
        Me.btnPaymentAdd.TabIndex = 87
        Me.btnPaymentAdd.Text = "ADD"
        Me.btnPaymentAdd.UseVisualStyleBackColor = False
        '
        'lblDetail
        '
        Me.lblDetail.BackColor = System.Drawing.Color.Transparent
        Me.lblDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDetail.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDetail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDetail.Location = New System.Drawing.Point(3, 3)
        Me.lblDetail.Name = "lblDetail"
        Me.lblDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDetail.Size = New System.Drawing.Size(594, 14)
        Me.lblDetail.TabIndex = 85
        Me.lblDetail.Text = "a"
        Me.lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblTotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotal.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTotal.Location = New System.Drawing.Point(744, 84)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotal.Size = New System.Drawing.Size(245, 24)
        Me.lblTotal.TabIndex = 84
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDisPer
        '
        Me.txtDisPer.AcceptsReturn = True
        Me.txtDisPer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDisPer.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDisPer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDisPer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisPer.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisPer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDisPer.Location = New System.Drawing.Point(746, 33)
        Me.txtDisPer.MaxLength = 0
        Me.txtDisPer.Name = "txtDisPer"
        Me.txtDisPer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisPer.Size = New System.Drawing.Size(58, 22)
        Me.txtDisPer.TabIndex = 1
        Me.txtDisPer.Text = "0.00"
        Me.txtDisPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'checked
        '
        Me.checked.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.checked.Location = New System.Drawing.Point(746, 7)
        Me.checked.Name = "checked"
        Me.checked.Size = New System.Drawing.Size(15, 22)
        Me.checked.TabIndex = 0
        Me.checked.UseVisualStyleBackColor = True
        '
        'txtNetAmount
        '
        Me.txtNetAmount.AcceptsReturn = True
        Me.txtNetAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNetAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNetAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNetAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNetAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNetAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNetAmount.Location = New System.Drawing.Point(746, 137)
        Me.txtNetAmount.MaxLength = 0
        Me.txtNetAmount.Name = "txtNetAmount"
        Me.txtNetAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNetAmount.Size = New System.Drawing.Size(237, 22)
        Me.txtNetAmount.TabIndex = 5
        Me.txtNetAmount.Text = "0.00"
        Me.txtNetAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(606, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(144, 24)
        Me.Label5.TabIndex = 80
        Me.Label5.Text = "NET TOTAL  :"
        '
        'txtAdvance
        '
        Me.txtAdvance.AcceptsReturn = True
        Me.txtAdvance.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAdvance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtAdvance.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAdvance.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAdvance.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdvance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAdvance.Location = New System.Drawing.Point(746, 111)
        Me.txtAdvance.MaxLength = 0
        Me.txtAdvance.Name = "txtAdvance"
        Me.txtAdvance.ReadOnly = True
        Me.txtAdvance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAdvance.Size = New System.Drawing.Size(237, 22)
        Me.txtAdvance.TabIndex = 4
        Me.txtAdvance.Text = "0.00"
        Me.txtAdvance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(606, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(144, 24)
        Me.Label4.TabIndex = 78
        Me.Label4.Text = "ADVANCE    :"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(606, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(144, 24)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "TOTAL      :"
        '
        'txtDisAmo
        '
        Me.txtDisAmo.AcceptsReturn = True
        Me.txtDisAmo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDisAmo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDisAmo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDisAmo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisAmo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisAmo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDisAmo.Location = New System.Drawing.Point(746, 33)
        Me.txtDisAmo.MaxLength = 0
        Me.txtDisAmo.Name = "txtDisAmo"
        Me.txtDisAmo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisAmo.Size = New System.Drawing.Size(237, 22)
        Me.txtDisAmo.TabIndex = 2
        Me.txtDisAmo.Text = "0.00"
        Me.txtDisAmo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(606, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(144, 24)
        Me.Label2.TabIndex = 74
        Me.Label2.Text = "DISCOUNT   :"
        '
        'txtSubTotal
        '
        Me.txtSubTotal.AcceptsReturn = True
        Me.txtSubTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSubTotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSubTotal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSubTotal.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSubTotal.Location = New System.Drawing.Point(746, 7)
        Me.txtSubTotal.MaxLength = 0
        Me.txtSubTotal.Name = "txtSubTotal"
        Me.txtSubTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSubTotal.Size = New System.Drawing.Size(237, 22)
        Me.txtSubTotal.TabIndex = 0
        Me.txtSubTotal.Text = "0.00"
        Me.txtSubTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(606, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(144, 24)
        Me.Label1.TabIndex = 72
        Me.Label1.Text = "SUB TOTAL  :"
        '
        'btnQuit
        '
        Me.btnQuit.BackColor = System.Drawing.Color.White
        Me.btnQuit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnQuit.Location = New System.Drawing.Point(53, 54)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(89, 38)
        Me.btnQuit.TabIndex = 7
        Me.btnQuit.Text = "QUIT"
        Me.btnQuit.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Blue
        Me.btnSave.Location = New System.Drawing.Point(158, 53)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(89, 38)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "SAVE"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(609, 264)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(375, 119)
        Me.panelShadow.TabIndex = 5
        '
        'panelPrint
        '
        Me.panelPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrint.Controls.Add(Me.btnPrintQuit)
        Me.panelPrint.Controls.Add(Me.Label6)
        Me.panelPrint.Controls.Add(Me.btnPrint)
        Me.panelPrint.Controls.Add(Me.btnView)
        Me.panelPrint.Location = New System.Drawing.Point(590, 245)
        Me.panelPrint.Name = "panelPrint"
        Me.panelPrint.Size = New System.Drawing.Size(375, 119)
        Me.panelPrint.TabIndex = 6
        '
        'btnPrintQuit
        '
        Me.btnPrintQuit.BackColor = System.Drawing.Color.White
        Me.btnPrintQuit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintQuit.Location = New System.Drawing.Point(251, 52)
        Me.btnPrintQuit.Name = "btnPrintQuit"
        Me.btnPrintQuit.Size = New System.Drawing.Size(89, 38)
        Me.btnPrintQuit.TabIndex = 2
        Me.btnPrintQuit.Text = "Quit"
        Me.btnPrintQuit.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label6.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(373, 31)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "PRINT"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.White
        Me.btnPrint.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnPrint.Location = New System.Drawing.Point(33, 53)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(89, 38)
        Me.btnPrint.TabIndex = 0
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Blue
        Me.btnView.Location = New System.Drawing.Point(142, 52)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(89, 38)
        Me.btnView.TabIndex = 1
        Me.btnView.Text = "View"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.Label8)
        Me.panelSave.Controls.Add(Me.btnSave)
        Me.panelSave.Controls.Add(Me.btnQuit)
        Me.panelSave.Location = New System.Drawing.Point(733, 221)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.Size = New System.Drawing.Size(299, 119)
        Me.panelSave.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(297, 31)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "SAVE"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelMes
        '
        Me.panelMes.BackColor = System.Drawing.Color.MintCream
        Me.panelMes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMes.Controls.Add(Me.Label25)
        Me.panelMes.Controls.Add(Me.txtM14)
        Me.panelMes.Controls.Add(Me.Label24)
        Me.panelMes.Controls.Add(Me.Label23)
        Me.panelMes.Controls.Add(Me.Label22)
        Me.panelMes.Controls.Add(Me.Label21)
        Me.panelMes.Controls.Add(Me.Label20)
        Me.panelMes.Controls.Add(Me.Label19)
        Me.panelMes.Controls.Add(Me.Label18)
        Me.panelMes.Controls.Add(Me.Label17)
        Me.panelMes.Controls.Add(Me.Label16)
        Me.panelMes.Controls.Add(Me.Label15)
        Me.panelMes.Controls.Add(Me.Label14)
        Me.panelMes.Controls.Add(Me.Label13)
        Me.panelMes.Controls.Add(Me.txtM13)
        Me.panelMes.Controls.Add(Me.txtM12)
        Me.panelMes.Controls.Add(Me.txtM11)
        Me.panelMes.Controls.Add(Me.txtM10)
        Me.panelMes.Controls.Add(Me.txtM9)
        Me.panelMes.Controls.Add(Me.txtM8)
        Me.panelMes.Controls.Add(Me.txtM7)
        Me.panelMes.Controls.Add(Me.txtM6)
        Me.panelMes.Controls.Add(Me.txtM5)
        Me.panelMes.Controls.Add(Me.txtM4)
        Me.panelMes.Controls.Add(Me.txtM3)
        Me.panelMes.Controls.Add(Me.txtM2)
        Me.panelMes.Controls.Add(Me.Label11)
        Me.panelMes.Controls.Add(Me.txtM1)
        Me.panelMes.Controls.Add(Me.Label12)
        Me.panelMes.Location = New System.Drawing.Point(282, 173)
        Me.panelMes.Name = "panelMes"
        Me.panelMes.Size = New System.Drawing.Size(297, 343)
        Me.panelMes.TabIndex = 8
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label25.Location = New System.Drawing.Point(27, 307)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(164, 19)
        Me.Label25.TabIndex = 82
        Me.Label25.Text = "FRONT     -F :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtM14
        '
        Me.txtM14.AcceptsReturn = True
        Me.txtM14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtM14.BackColor = System.Drawing.Color.Honeydew
        Me.txtM14.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtM14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtM14.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtM14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtM14.Location = New System.Drawing.Point(194, 309)
        Me.txtM14.MaxLength = 0
        Me.txtM14.Name = "txtM14"
        Me.txtM14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtM14.Size = New System.Drawing.Size(69, 19)
        Me.txtM14.TabIndex = 13
        Me.txtM14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(27, 286)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(164, 19)
        Me.Label24.TabIndex = 80
        Me.Label24.Text = "SH.LENGTH -E :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(27, 265)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(164, 19)
        Me.Label23.TabIndex = 79
        Me.Label23.Text = "U.LENGTH  -U :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(27, 244)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(164, 19)
        Me.Label22.TabIndex = 78
        Me.Label22.Text = "BOTTOM    -B :"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(27, 223)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(164, 19)
        Me.Label21.TabIndex = 77
        Me.Label21.Text = "THIGH     -G :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(27, 202)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(164, 19)
        Me.Label20.TabIndex = 76
        Me.Label20.Text = "WAIST     -W :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(27, 181)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(164, 19)
        Me.Label19.TabIndex = 75
        Me.Label19.Text = "P.LENGTH  -P :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(27, 160)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(164, 19)
        Me.Label18.TabIndex = 74
        Me.Label18.Text = "NECK      -N :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(27, 139)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(164, 19)
        Me.Label17.TabIndex = 73
        Me.Label17.Text = "SLIVE     -V :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(27, 118)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(164, 19)
        Me.Label16.TabIndex = 72
        Me.Label16.Text = "SHOULDER  -H :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(27, 97)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(164, 19)
        Me.Label15.TabIndex = 71
        Me.Label15.Text = "SEAT      -T :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(27, 76)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(164, 19)
        Me.Label14.TabIndex = 70
        Me.Label14.Text = "STOMACH   -S :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(27, 55)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(164, 19)
        Me.Label13.TabIndex = 69
        Me.Label13.Text = "CHEST     -C :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtM13
        '
        Me.txtM13.AcceptsReturn = True
        Me.txtM13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtM13.BackColor = System.Drawing.Color.Honeydew
        Me.txtM13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtM13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtM13.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtM13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtM13.Location = New System.Drawing.Point(194, 288)
        Me.txtM13.MaxLength = 0
        Me.txtM13.Name = "txtM13"
        Me.txtM13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtM13.Size = New System.Drawing.Size(69, 19)
        Me.txtM13.TabIndex = 12
        Me.txtM13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtM12
        '
        Me.txtM12.AcceptsReturn = True
        Me.txtM12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtM12.BackColor = System.Drawing.Color.Honeydew
        Me.txtM12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtM12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtM12.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtM12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtM12.Location = New System.Drawing.Point(194, 267)
        Me.txtM12.MaxLength = 0
        Me.txtM12.Name = "txtM12"
        Me.txtM12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtM12.Size = New System.Drawing.Size(69, 19)
        Me.txtM12.TabIndex = 11
        Me.txtM12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtM11
        '
        Me.txtM11.AcceptsReturn = True
        Me.txtM11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtM11.BackColor = System.Drawing.Color.Honeydew
        Me.txtM11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtM11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtM11.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtM11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtM11.Location = New System.Drawing.Point(194, 246)
        Me.txtM11.MaxLength = 0
        Me.txtM11.Name = "txtM11"
        Me.txtM11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtM11.Size = New System.Drawing.Size(69, 19)
        Me.txtM11.TabIndex = 10
        Me.txtM11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtM10
        '
        Me.txtM10.AcceptsReturn = True
        Me.txtM10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtM10.BackColor = System.Drawing.Color.Honeydew
        Me.txtM10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtM10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtM10.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtM10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtM10.Location = New System.Drawing.Point(194, 225)
        Me.txtM10.MaxLength = 0
        Me.txtM10.Name = "txtM10"
        Me.txtM10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtM10.Size = New System.Drawing.Size(69, 19)
        Me.txtM10.TabIndex = 9
        Me.txtM10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtM9
        '
        Me.txtM9.AcceptsReturn = True
        Me.txtM9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtM9.BackColor = System.Drawing.Color.Honeydew
        Me.txtM9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtM9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtM9.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtM9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtM9.Location = New System.Drawing.Point(194, 204)
        Me.txtM9.MaxLength = 0
        Me.txtM9.Name = "txtM9"
        Me.txtM9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtM9.Size = New System.Drawing.Size(69, 19)
        Me.txtM9.TabIndex = 8
        Me.txtM9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtM8
        '
        Me.txtM8.AcceptsReturn = True
        Me.txtM8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtM8.BackColor = System.Drawing.Color.Honeydew
        Me.txtM8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtM8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtM8.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtM8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtM8.Location = New System.Drawing.Point(194, 183)
        Me.txtM8.MaxLength = 0
        Me.txtM8.Name = "txtM8"
        Me.txtM8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtM8.Size = New System.Drawing.Size(69, 19)
        Me.txtM8.TabIndex = 7
        Me.txtM8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtM7
        '
        Me.txtM7.AcceptsReturn = True
        Me.txtM7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtM7.BackColor = System.Drawing.Color.Honeydew
        Me.txtM7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtM7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtM7.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtM7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtM7.Location = New System.Drawing.Point(194, 162)
        Me.txtM7.MaxLength = 0
        Me.txtM7.Name = "txtM7"
        Me.txtM7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtM7.Size = New System.Drawing.Size(69, 19)
        Me.txtM7.TabIndex = 6
        Me.txtM7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtM6
        '
        Me.txtM6.AcceptsReturn = True
        Me.txtM6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtM6.BackColor = System.Drawing.Color.Honeydew
        Me.txtM6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtM6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtM6.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtM6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtM6.Location = New System.Drawing.Point(194, 141)
        Me.txtM6.MaxLength = 0
        Me.txtM6.Name = "txtM6"
        Me.txtM6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtM6.Size = New System.Drawing.Size(69, 19)
        Me.txtM6.TabIndex = 5
        Me.txtM6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtM5
        '
        Me.txtM5.AcceptsReturn = True
        Me.txtM5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtM5.BackColor = System.Drawing.Color.Honeydew
        Me.txtM5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtM5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtM5.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtM5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtM5.Location = New System.Drawing.Point(194, 120)
        Me.txtM5.MaxLength = 0
        Me.txtM5.Name = "txtM5"
        Me.txtM5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtM5.Size = New System.Drawing.Size(69, 19)
        Me.txtM5.TabIndex = 4
        Me.txtM5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtM4
        '
        Me.txtM4.AcceptsReturn = True
        Me.txtM4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtM4.BackColor = System.Drawing.Color.Honeydew
        Me.txtM4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtM4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtM4.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtM4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtM4.Location = New System.Drawing.Point(194, 99)
        Me.txtM4.MaxLength = 0
        Me.txtM4.Name = "txtM4"
        Me.txtM4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtM4.Size = New System.Drawing.Size(69, 19)
        Me.txtM4.TabIndex = 3
        Me.txtM4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtM3
        '
        Me.txtM3.AcceptsReturn = True
        Me.txtM3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtM3.BackColor = System.Drawing.Color.Honeydew
        Me.txtM3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtM3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtM3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtM3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtM3.Location = New System.Drawing.Point(194, 78)
        Me.txtM3.MaxLength = 0
        Me.txtM3.Name = "txtM3"
        Me.txtM3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtM3.Size = New System.Drawing.Size(69, 19)
        Me.txtM3.TabIndex = 2
        Me.txtM3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtM2
        '
        Me.txtM2.AcceptsReturn = True
        Me.txtM2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtM2.BackColor = System.Drawing.Color.Honeydew
        Me.txtM2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtM2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtM2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtM2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtM2.Location = New System.Drawing.Point(194, 57)
        Me.txtM2.MaxLength = 0
        Me.txtM2.Name = "txtM2"
        Me.txtM2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtM2.Size = New System.Drawing.Size(69, 19)
        Me.txtM2.TabIndex = 1
        Me.txtM2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(27, 34)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(164, 19)
        Me.Label11.TabIndex = 66
        Me.Label11.Text = "LENGTH    -L :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtM1
        '
        Me.txtM1.AcceptsReturn = True
        Me.txtM1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtM1.BackColor = System.Drawing.Color.Honeydew
        Me.txtM1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtM1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtM1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtM1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtM1.Location = New System.Drawing.Point(194, 36)
        Me.txtM1.MaxLength = 0
        Me.txtM1.Name = "txtM1"
        Me.txtM1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtM1.Size = New System.Drawing.Size(69, 19)
        Me.txtM1.TabIndex = 0
        Me.txtM1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label12.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(0, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(295, 28)
        Me.Label12.TabIndex = 65
        Me.Label12.Text = "MESUREMENTS"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelModify
        '
        Me.panelModify.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelModify.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelModify.Controls.Add(Me.btnModifyView)
        Me.panelModify.Controls.Add(Me.btnModifyCancel)
        Me.panelModify.Controls.Add(Me.btnModifyDelete)
        Me.panelModify.Controls.Add(Me.btnModifyPrint)
        Me.panelModify.Controls.Add(Me.btnModifyExit)
        Me.panelModify.Controls.Add(Me.btnModifyNext)
        Me.panelModify.Controls.Add(Me.btnModifyModify)
        Me.panelModify.Location = New System.Drawing.Point(4, 292)
        Me.panelModify.Name = "panelModify"
        Me.panelModify.Size = New System.Drawing.Size(996, 36)
        Me.panelModify.TabIndex = 9
        '
        'btnModifyView
        '
        Me.btnModifyView.BackColor = System.Drawing.Color.White
        Me.btnModifyView.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyView.ForeColor = System.Drawing.Color.Blue
        Me.btnModifyView.Location = New System.Drawing.Point(639, 2)
        Me.btnModifyView.Name = "btnModifyView"
        Me.btnModifyView.Size = New System.Drawing.Size(98, 31)
        Me.btnModifyView.TabIndex = 5
        Me.btnModifyView.Text = "&View"
        Me.btnModifyView.UseVisualStyleBackColor = False
        '
        'btnModifyCancel
        '
        Me.btnModifyCancel.BackColor = System.Drawing.Color.White
        Me.btnModifyCancel.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnModifyCancel.Location = New System.Drawing.Point(535, 2)
        Me.btnModifyCancel.Name = "btnModifyCancel"
        Me.btnModifyCancel.Size = New System.Drawing.Size(98, 31)
        Me.btnModifyCancel.TabIndex = 4
        Me.btnModifyCancel.Text = "&Cancel"
        Me.btnModifyCancel.UseVisualStyleBackColor = False
        '
        'btnModifyDelete
        '
        Me.btnModifyDelete.BackColor = System.Drawing.Color.White
        Me.btnModifyDelete.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyDelete.ForeColor = System.Drawing.Color.Blue
        Me.btnModifyDelete.Location = New System.Drawing.Point(406, 2)
        Me.btnModifyDelete.Name = "btnModifyDelete"
        Me.btnModifyDelete.Size = New System.Drawing.Size(98, 31)
        Me.btnModifyDelete.TabIndex = 3
        Me.btnModifyDelete.Text = "&Delete"
        Me.btnModifyDelete.UseVisualStyleBackColor = False
        '
        'btnModifyPrint
        '
        Me.btnModifyPrint.BackColor = System.Drawing.Color.White
        Me.btnModifyPrint.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnModifyPrint.Location = New System.Drawing.Point(291, 2)
        Me.btnModifyPrint.Name = "btnModifyPrint"
        Me.btnModifyPrint.Size = New System.Drawing.Size(98, 31)
        Me.btnModifyPrint.TabIndex = 2
        Me.btnModifyPrint.Text = "&Print"
        Me.btnModifyPrint.UseVisualStyleBackColor = False
        '
        'btnModifyExit
        '
        Me.btnModifyExit.BackColor = System.Drawing.Color.White
        Me.btnModifyExit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyExit.ForeColor = System.Drawing.Color.Blue
        Me.btnModifyExit.Location = New System.Drawing.Point(823, 2)
        Me.btnModifyExit.Name = "btnModifyExit"
        Me.btnModifyExit.Size = New System.Drawing.Size(89, 31)
        Me.btnModifyExit.TabIndex = 6
        Me.btnModifyExit.Text = "&Exit"
        Me.btnModifyExit.UseVisualStyleBackColor = False
        '
        'btnModifyNext
        '
        Me.btnModifyNext.BackColor = System.Drawing.Color.White
        Me.btnModifyNext.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyNext.ForeColor = System.Drawing.Color.Blue
        Me.btnModifyNext.Location = New System.Drawing.Point(64, 2)
        Me.btnModifyNext.Name = "btnModifyNext"
        Me.btnModifyNext.Size = New System.Drawing.Size(89, 31)
        Me.btnModifyNext.TabIndex = 0
        Me.btnModifyNext.Text = "&Next"
        Me.btnModifyNext.UseVisualStyleBackColor = False
        '
        'btnModifyModify
        '
        Me.btnModifyModify.BackColor = System.Drawing.Color.White
        Me.btnModifyModify.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyModify.ForeColor = System.Drawing.Color.Blue
        Me.btnModifyModify.Location = New System.Drawing.Point(173, 1)
        Me.btnModifyModify.Name = "btnModifyModify"
        Me.btnModifyModify.Size = New System.Drawing.Size(98, 31)
        Me.btnModifyModify.TabIndex = 1
        Me.btnModifyModify.Text = "&Modify"
        Me.btnModifyModify.UseVisualStyleBackColor = False
        '
        'panelDelete
        '
        Me.panelDelete.BackColor = System.Drawing.Color.Red
        Me.panelDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDelete.Controls.Add(Me.Label28)
        Me.panelDelete.Controls.Add(Me.Label29)
        Me.panelDelete.Controls.Add(Me.btnDeleteYes)
        Me.panelDelete.Controls.Add(Me.btnDeleteNo)
        Me.panelDelete.Controls.Add(Me.Label30)
        Me.panelDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelDelete.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelDelete.Location = New System.Drawing.Point(398, 204)
        Me.panelDelete.Name = "panelDelete"
        Me.panelDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDelete.Size = New System.Drawing.Size(205, 153)
        Me.panelDelete.TabIndex = 88
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.White
        Me.Label28.Location = New System.Drawing.Point(0, 63)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(203, 25)
        Me.Label28.TabIndex = 87
        Me.Label28.Text = "This Entry"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.White
        Me.Label29.Location = New System.Drawing.Point(0, 36)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(203, 25)
        Me.Label29.TabIndex = 86
        Me.Label29.Text = "D E L E T E"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDeleteYes
        '
        Me.btnDeleteYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteYes.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteYes.ForeColor = System.Drawing.Color.Navy
        Me.btnDeleteYes.Location = New System.Drawing.Point(113, 101)
        Me.btnDeleteYes.Name = "btnDeleteYes"
        Me.btnDeleteYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteYes.Size = New System.Drawing.Size(57, 33)
        Me.btnDeleteYes.TabIndex = 85
        Me.btnDeleteYes.Text = "&Yes"
        Me.btnDeleteYes.UseVisualStyleBackColor = False
        '
        'btnDeleteNo
        '
        Me.btnDeleteNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteNo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteNo.ForeColor = System.Drawing.Color.Navy
        Me.btnDeleteNo.Location = New System.Drawing.Point(33, 101)
        Me.btnDeleteNo.Name = "btnDeleteNo"
        Me.btnDeleteNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteNo.Size = New System.Drawing.Size(57, 33)
        Me.btnDeleteNo.TabIndex = 84
        Me.btnDeleteNo.Text = "&No"
        Me.btnDeleteNo.UseVisualStyleBackColor = False
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label30.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.White
        Me.Label30.Location = New System.Drawing.Point(0, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(203, 25)
        Me.Label30.TabIndex = 9
        Me.Label30.Text = "BE CAREFUL !"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelCancel
        '
        Me.panelCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelCancel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCancel.Controls.Add(Me.Label35)
        Me.panelCancel.Controls.Add(Me.Label36)
        Me.panelCancel.Controls.Add(Me.btnCancelYes)
        Me.panelCancel.Controls.Add(Me.btnCancelNo)
        Me.panelCancel.Controls.Add(Me.Label43)
        Me.panelCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelCancel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelCancel.Location = New System.Drawing.Point(406, 212)
        Me.panelCancel.Name = "panelCancel"
        Me.panelCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCancel.Size = New System.Drawing.Size(205, 153)
        Me.panelCancel.TabIndex = 93
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.White
        Me.Label35.Location = New System.Drawing.Point(0, 63)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(203, 25)
        Me.Label35.TabIndex = 87
        Me.Label35.Text = "This Entry"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.White
        Me.Label36.Location = New System.Drawing.Point(0, 36)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(203, 25)
        Me.Label36.TabIndex = 86
        Me.Label36.Text = "C A N C E L"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancelYes
        '
        Me.btnCancelYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelYes.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelYes.ForeColor = System.Drawing.Color.Navy
        Me.btnCancelYes.Location = New System.Drawing.Point(113, 101)
        Me.btnCancelYes.Name = "btnCancelYes"
        Me.btnCancelYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancelYes.Size = New System.Drawing.Size(57, 33)
        Me.btnCancelYes.TabIndex = 85
        Me.btnCancelYes.Text = "&Yes"
        Me.btnCancelYes.UseVisualStyleBackColor = False
        '
        'btnCancelNo
        '
        Me.btnCancelNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelNo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelNo.ForeColor = System.Drawing.Color.Navy
        Me.btnCancelNo.Location = New System.Drawing.Point(33, 101)
        Me.btnCancelNo.Name = "btnCancelNo"
        Me.btnCancelNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancelNo.Size = New System.Drawing.Size(57, 33)
        Me.btnCancelNo.TabIndex = 84
        Me.btnCancelNo.Text = "&No"
        Me.btnCancelNo.UseVisualStyleBackColor = False
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label43.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.White
        Me.Label43.Location = New System.Drawing.Point(0, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label43.Size = New System.Drawing.Size(203, 25)
        Me.Label43.TabIndex = 9
        Me.Label43.Text = "BE CAREFUL !"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rentForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1000, 561)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelCancel)
        Me.Controls.Add(Me.panelDelete)
        Me.Controls.Add(Me.panelModify)
        Me.Controls.Add(Me.panelMes)
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.panelPrint)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.panelDGV)
        Me.Controls.Add(Me.panelDetail)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "rentForm"
        Me.Text = "rentForm"
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        Me.panelDetail.ResumeLayout(False)
        Me.panelDetail.PerformLayout()
        Me.panelDGV.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFooter.ResumeLayout(False)
        Me.panelFooter.PerformLayout()
        Me.panelPay.ResumeLayout(False)
        Me.panelPay.PerformLayout()
        Me.panelCash.ResumeLayout(False)
        CType(Me.DGV_Payment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelPrint.ResumeLayout(False)
        Me.panelSave.ResumeLayout(False)
        Me.panelMes.ResumeLayout(False)
        Me.panelMes.PerformLayout()
        Me.panelModify.ResumeLayout(False)
        Me.panelDelete.ResumeLayout(False)
        Me.panelCancel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
