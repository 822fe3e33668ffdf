Partial Class OpticalDetailForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.panelPrintBut = New System.Windows.Forms.Panel()
        Me.txtFormatNameJOB = New System.Windows.Forms.TextBox()
        Me.btnExitPrint = New System.Windows.Forms.Button()
        Me.btnJobPreviewSingle = New System.Windows.Forms.Button()
        Me.BtnWhatsApp = New System.Windows.Forms.Button()
        Me.BtnEmail = New System.Windows.Forms.Button()
        Me.btnJobPrintSingle = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.panelEntryMain = New System.Windows.Forms.Panel()
        Me.LblSalesMan = New System.Windows.Forms.Label()
        Me.TxtSalMan = New System.Windows.Forms.TextBox()
        Me.txtAddDoct = New System.Windows.Forms.TextBox()
        Me.lblAddDoct = New System.Windows.Forms.Label()
        Me.txtPatAdd = New System.Windows.Forms.TextBox()
        Me.lblPatAdd = New System.Windows.Forms.Label()
        Me.txtRefNo = New System.Windows.Forms.TextBox()
        Me.lblRefNo = New System.Windows.Forms.Label()
        Me.txtPatMobile = New System.Windows.Forms.TextBox()
        Me.lblPatName = New System.Windows.Forms.Label()
        Me.txtDoctName = New System.Windows.Forms.TextBox()
        Me.lblDoctName = New System.Windows.Forms.Label()
        Me.txtPatName = New System.Windows.Forms.TextBox()
        Me.lblPatMobile = New System.Windows.Forms.Label()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.txtDelDate = New System.Windows.Forms.MaskedTextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.txtEntryDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtEntryNo = New System.Windows.Forms.TextBox()
        Me.txtPartyName = New System.Windows.Forms.TextBox()
        Me.lblDelDate = New System.Windows.Forms.Label()
        Me.lblPartyName = New System.Windows.Forms.Label()
        Me.lblEntryNo = New System.Windows.Forms.Label()
        Me.lblEntryDate = New System.Windows.Forms.Label()
        Me.txtDueAmount = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtAdvance = New System.Windows.Forms.TextBox()
        Me.lblAdvance = New System.Windows.Forms.Label()
        Me.panelPartyDetail = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblMobile = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.lblAddress1 = New System.Windows.Forms.Label()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.txtDisPer = New System.Windows.Forms.TextBox()
        Me.txtNetAmo = New System.Windows.Forms.TextBox()
        Me.txtTaxAmo = New System.Windows.Forms.TextBox()
        Me.txtDisAmo = New System.Windows.Forms.TextBox()
        Me.txtGrossTotal = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.panelEntryItem = New System.Windows.Forms.Panel()
        Me.lblDuplicate = New System.Windows.Forms.Label()
        Me.txtOrderNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtF_qty = New System.Windows.Forms.TextBox()
        Me.lblF_amount = New System.Windows.Forms.Label()
        Me.txtF_rate = New System.Windows.Forms.TextBox()
        Me.txtR_sph = New System.Windows.Forms.TextBox()
        Me.txtDiaL = New System.Windows.Forms.TextBox()
        Me.txtDiaR = New System.Windows.Forms.TextBox()
        Me.txtL_rate = New System.Windows.Forms.TextBox()
        Me.txtR_rate = New System.Windows.Forms.TextBox()
        Me.txtF_name = New System.Windows.Forms.TextBox()
        Me.txtItemNameL = New System.Windows.Forms.TextBox()
        Me.txtItemNameR = New System.Windows.Forms.TextBox()
        Me.txtL_axis = New System.Windows.Forms.TextBox()
        Me.txtL_cyl = New System.Windows.Forms.TextBox()
        Me.txtRemark = New System.Windows.Forms.TextBox()
        Me.txtL_sph = New System.Windows.Forms.TextBox()
        Me.txtR_qty = New System.Windows.Forms.TextBox()
        Me.txtR_add = New System.Windows.Forms.TextBox()
        Me.txtR_axis = New System.Windows.Forms.TextBox()
        Me.txtR_cyl = New System.Windows.Forms.TextBox()
        Me.txtL_qty = New System.Windows.Forms.TextBox()
        Me.txtL_add = New System.Windows.Forms.TextBox()
        Me.lblL_amount = New System.Windows.Forms.Label()
        Me.lblR_amount = New System.Windows.Forms.Label()
        Me.lblLeftEye = New System.Windows.Forms.Label()
        Me.lblRightEye = New System.Windows.Forms.Label()
        Me.lblRemark = New System.Windows.Forms.Label()
        Me.lblFrameName = New System.Windows.Forms.Label()
        Me.lblDia = New System.Windows.Forms.Label()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.lblSph = New System.Windows.Forms.Label()
        Me.panelItemHeader = New System.Windows.Forms.Panel()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.lblAdd = New System.Windows.Forms.Label()
        Me.lblAxis = New System.Windows.Forms.Label()
        Me.lblCyl = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelTotals = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtAdvanceName = New System.Windows.Forms.TextBox()
        Me.lblRound = New System.Windows.Forms.Label()
        Me.btnExitMain = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.panelPrintShadow = New System.Windows.Forms.Panel()
        Me.panelModify = New System.Windows.Forms.Panel()
        Me.btnModifyExitTransaction = New System.Windows.Forms.Button()
        Me.btnModifyBillNoTransaction = New System.Windows.Forms.Button()
        Me.btnModifyStatusTransaction = New System.Windows.Forms.Button()
        Me.btnModifyPartyTransaction = New System.Windows.Forms.Button()
        Me.btnModifyDateTransaction = New System.Windows.Forms.Button()
        Me.btnDetailTransaction = New System.Windows.Forms.Button()
        Me.btnDeleteTransaction = New System.Windows.Forms.Button()
        Me.btnCancelTransaction = New System.Windows.Forms.Button()
        Me.btnPrintTransation = New System.Windows.Forms.Button()
        Me.btnModifyTransaction = New System.Windows.Forms.Button()
        Me.lblConverted = New System.Windows.Forms.Label()
        Me.panelDelete = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnDeleteYes = New System.Windows.Forms.Button()
        Me.btnDeleteNo = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.panelCancel = New System.Windows.Forms.Panel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.btnCancelYes = New System.Windows.Forms.Button()
        Me.btnCancelNo = New System.Windows.Forms.Button()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.panelPrintBut.SuspendLayout()
        Me.panelEntryMain.SuspendLayout()
        Me.panelPartyDetail.SuspendLayout()
        Me.panelEntryItem.SuspendLayout()
        Me.panelItemHeader.SuspendLayout()
        Me.panelTotals.SuspendLayout()
        Me.panelModify.SuspendLayout()
        Me.panelDelete.SuspendLayout()
        Me.panelCancel.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelPrintBut
        '
        Me.panelPrintBut.BackColor = System.Drawing.Color.PeachPuff
        Me.panelPrintBut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrintBut.Controls.Add(Me.txtFormatNameJOB)
        Me.panelPrintBut.Controls.Add(Me.btnExitPrint)
        Me.panelPrintBut.Controls.Add(Me.btnJobPreviewSingle)
        Me.panelPrintBut.Controls.Add(Me.BtnWhatsApp)
        Me.panelPrintBut.Controls.Add(Me.BtnEmail)
        Me.panelPrintBut.Controls.Add(Me.btnJobPrintSingle)
        Me.panelPrintBut.Controls.Add(Me.Label21)
        Me.panelPrintBut.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrintBut.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrintBut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelPrintBut.Location = New System.Drawing.Point(538, 141)
        Me.panelPrintBut.Name = "panelPrintBut"
        Me.panelPrintBut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrintBut.Size = New System.Drawing.Size(458, 141)
        Me.panelPrintBut.TabIndex = 59
        '
        'txtFormatNameJOB
        '
        Me.txtFormatNameJOB.AcceptsReturn = True
        Me.txtFormatNameJOB.BackColor = System.Drawing.Color.White
        Me.txtFormatNameJOB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormatNameJOB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFormatNameJOB.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormatNameJOB.ForeColor = System.Drawing.Color.Blue
        Me.txtFormatNameJOB.Location = New System.Drawing.Point(17, 47)
        Me.txtFormatNameJOB.MaxLength = 0
        Me.txtFormatNameJOB.Name = "txtFormatNameJOB"
        Me.txtFormatNameJOB.ReadOnly = True
        Me.txtFormatNameJOB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormatNameJOB.Size = New System.Drawing.Size(419, 27)
        Me.txtFormatNameJOB.TabIndex = 0
        '
        'btnExitPrint
        '
        Me.btnExitPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExitPrint.BackColor = System.Drawing.Color.White
        Me.btnExitPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExitPrint.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExitPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnExitPrint.Location = New System.Drawing.Point(354, 88)
        Me.btnExitPrint.Name = "btnExitPrint"
        Me.btnExitPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExitPrint.Size = New System.Drawing.Size(84, 35)
        Me.btnExitPrint.TabIndex = 5
        Me.btnExitPrint.Text = "Exit"
        Me.btnExitPrint.UseVisualStyleBackColor = False
        '
        'btnJobPreviewSingle
        '
        Me.btnJobPreviewSingle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnJobPreviewSingle.BackColor = System.Drawing.Color.White
        Me.btnJobPreviewSingle.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnJobPreviewSingle.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJobPreviewSingle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnJobPreviewSingle.Location = New System.Drawing.Point(18, 88)
        Me.btnJobPreviewSingle.Name = "btnJobPreviewSingle"
        Me.btnJobPreviewSingle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnJobPreviewSingle.Size = New System.Drawing.Size(84, 35)
        Me.btnJobPreviewSingle.TabIndex = 1
        Me.btnJobPreviewSingle.Text = "View"
        Me.btnJobPreviewSingle.UseVisualStyleBackColor = False
        '
        'BtnWhatsApp
        '
        Me.BtnWhatsApp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnWhatsApp.BackColor = System.Drawing.Color.White
        Me.BtnWhatsApp.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnWhatsApp.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnWhatsApp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnWhatsApp.Location = New System.Drawing.Point(270, 88)
        Me.BtnWhatsApp.Name = "BtnWhatsApp"
        Me.BtnWhatsApp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnWhatsApp.Size = New System.Drawing.Size(84, 35)
        Me.BtnWhatsApp.TabIndex = 4
        Me.BtnWhatsApp.Text = "W.App"
        Me.BtnWhatsApp.UseVisualStyleBackColor = False
        '
        'BtnEmail
        '
        Me.BtnEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnEmail.BackColor = System.Drawing.Color.White
        Me.BtnEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnEmail.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnEmail.Location = New System.Drawing.Point(186, 88)
        Me.BtnEmail.Name = "BtnEmail"
        Me.BtnEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnEmail.Size = New System.Drawing.Size(84, 35)
        Me.BtnEmail.TabIndex = 3
        Me.BtnEmail.Text = "Email"
        Me.BtnEmail.UseVisualStyleBackColor = False
        '
        'btnJobPrintSingle
        '
        Me.btnJobPrintSingle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnJobPrintSingle.BackColor = System.Drawing.Color.White
        Me.btnJobPrintSingle.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnJobPrintSingle.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJobPrintSingle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnJobPrintSingle.Location = New System.Drawing.Point(102, 88)
        Me.btnJobPrintSingle.Name = "btnJobPrintSingle"
        Me.btnJobPrintSingle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnJobPrintSingle.Size = New System.Drawing.Size(84, 35)
        Me.btnJobPrintSingle.TabIndex = 2
        Me.btnJobPrintSingle.Text = "Print"
        Me.btnJobPrintSingle.UseVisualStyleBackColor = False
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Navy
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label21.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(0, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(456, 30)
        Me.Label21.TabIndex = 60
        Me.Label21.Text = "PRINT JOB"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelEntryMain
        '
        Me.panelEntryMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelEntryMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelEntryMain.Controls.Add(Me.LblSalesMan)
        Me.panelEntryMain.Controls.Add(Me.TxtSalMan)
        Me.panelEntryMain.Controls.Add(Me.txtAddDoct)
        Me.panelEntryMain.Controls.Add(Me.lblAddDoct)
        Me.panelEntryMain.Controls.Add(Me.txtPatAdd)
        Me.panelEntryMain.Controls.Add(Me.lblPatAdd)
        Me.panelEntryMain.Controls.Add(Me.txtRefNo)
        Me.panelEntryMain.Controls.Add(Me.lblRefNo)
        Me.panelEntryMain.Controls.Add(Me.txtPatMobile)
        Me.panelEntryMain.Controls.Add(Me.lblPatName)
        Me.panelEntryMain.Controls.Add(Me.txtDoctName)
        Me.panelEntryMain.Controls.Add(Me.lblDoctName)
        Me.panelEntryMain.Controls.Add(Me.txtPatName)
        Me.panelEntryMain.Controls.Add(Me.lblPatMobile)
        Me.panelEntryMain.Controls.Add(Me.txtStatus)
        Me.panelEntryMain.Controls.Add(Me.txtDelDate)
        Me.panelEntryMain.Controls.Add(Me.lblStatus)
        Me.panelEntryMain.Controls.Add(Me.txtEntryDate)
        Me.panelEntryMain.Controls.Add(Me.txtEntryNo)
        Me.panelEntryMain.Controls.Add(Me.txtPartyName)
        Me.panelEntryMain.Controls.Add(Me.lblDelDate)
        Me.panelEntryMain.Controls.Add(Me.lblPartyName)
        Me.panelEntryMain.Controls.Add(Me.lblEntryNo)
        Me.panelEntryMain.Controls.Add(Me.lblEntryDate)
        Me.panelEntryMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelEntryMain.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelEntryMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelEntryMain.Location = New System.Drawing.Point(0, 29)
        Me.panelEntryMain.Name = "panelEntryMain"
        Me.panelEntryMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelEntryMain.Size = New System.Drawing.Size(1124, 119)
        Me.panelEntryMain.TabIndex = 27
        '
        'LblSalesMan
        '
        Me.LblSalesMan.BackColor = System.Drawing.Color.Transparent
        Me.LblSalesMan.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblSalesMan.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSalesMan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblSalesMan.Location = New System.Drawing.Point(649, 31)
        Me.LblSalesMan.Name = "LblSalesMan"
        Me.LblSalesMan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblSalesMan.Size = New System.Drawing.Size(131, 20)
        Me.LblSalesMan.TabIndex = 52
        Me.LblSalesMan.Text = "Sal.Man   :"
        Me.LblSalesMan.Visible = False
        '
        'TxtSalMan
        '
        Me.TxtSalMan.AcceptsReturn = True
        Me.TxtSalMan.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtSalMan.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtSalMan.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSalMan.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSalMan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TxtSalMan.Location = New System.Drawing.Point(778, 30)
        Me.TxtSalMan.MaxLength = 0
        Me.TxtSalMan.Name = "TxtSalMan"
        Me.TxtSalMan.ReadOnly = True
        Me.TxtSalMan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSalMan.Size = New System.Drawing.Size(335, 27)
        Me.TxtSalMan.TabIndex = 5
        Me.TxtSalMan.Visible = False
        '
        'txtAddDoct
        '
        Me.txtAddDoct.AcceptsReturn = True
        Me.txtAddDoct.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtAddDoct.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddDoct.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddDoct.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddDoct.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAddDoct.Location = New System.Drawing.Point(778, 85)
        Me.txtAddDoct.MaxLength = 0
        Me.txtAddDoct.Name = "txtAddDoct"
        Me.txtAddDoct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddDoct.Size = New System.Drawing.Size(335, 27)
        Me.txtAddDoct.TabIndex = 10
        '
        'lblAddDoct
        '
        Me.lblAddDoct.BackColor = System.Drawing.Color.Transparent
        Me.lblAddDoct.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddDoct.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddDoct.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAddDoct.Location = New System.Drawing.Point(649, 86)
        Me.lblAddDoct.Name = "lblAddDoct"
        Me.lblAddDoct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddDoct.Size = New System.Drawing.Size(131, 20)
        Me.lblAddDoct.TabIndex = 50
        Me.lblAddDoct.Text = "Address   :"
        '
        'txtPatAdd
        '
        Me.txtPatAdd.AcceptsReturn = True
        Me.txtPatAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPatAdd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPatAdd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPatAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPatAdd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPatAdd.Location = New System.Drawing.Point(778, 58)
        Me.txtPatAdd.MaxLength = 0
        Me.txtPatAdd.Name = "txtPatAdd"
        Me.txtPatAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPatAdd.Size = New System.Drawing.Size(335, 27)
        Me.txtPatAdd.TabIndex = 7
        '
        'lblPatAdd
        '
        Me.lblPatAdd.BackColor = System.Drawing.Color.Transparent
        Me.lblPatAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPatAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatAdd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPatAdd.Location = New System.Drawing.Point(649, 59)
        Me.lblPatAdd.Name = "lblPatAdd"
        Me.lblPatAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPatAdd.Size = New System.Drawing.Size(131, 20)
        Me.lblPatAdd.TabIndex = 48
        Me.lblPatAdd.Text = "Address   :"
        '
        'txtRefNo
        '
        Me.txtRefNo.AcceptsReturn = True
        Me.txtRefNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRefNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRefNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRefNo.Location = New System.Drawing.Point(516, 85)
        Me.txtRefNo.MaxLength = 0
        Me.txtRefNo.Name = "txtRefNo"
        Me.txtRefNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefNo.Size = New System.Drawing.Size(113, 27)
        Me.txtRefNo.TabIndex = 9
        '
        'lblRefNo
        '
        Me.lblRefNo.BackColor = System.Drawing.Color.Transparent
        Me.lblRefNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRefNo.Location = New System.Drawing.Point(381, 86)
        Me.lblRefNo.Name = "lblRefNo"
        Me.lblRefNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefNo.Size = New System.Drawing.Size(133, 20)
        Me.lblRefNo.TabIndex = 46
        Me.lblRefNo.Text = "Ref.No.   :"
        '
        'txtPatMobile
        '
        Me.txtPatMobile.AcceptsReturn = True
        Me.txtPatMobile.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPatMobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPatMobile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPatMobile.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPatMobile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPatMobile.Location = New System.Drawing.Point(177, 58)
        Me.txtPatMobile.MaxLength = 0
        Me.txtPatMobile.Name = "txtPatMobile"
        Me.txtPatMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPatMobile.Size = New System.Drawing.Size(198, 27)
        Me.txtPatMobile.TabIndex = 5
        '
        'lblPatName
        '
        Me.lblPatName.BackColor = System.Drawing.Color.Transparent
        Me.lblPatName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPatName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPatName.Location = New System.Drawing.Point(381, 59)
        Me.lblPatName.Name = "lblPatName"
        Me.lblPatName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPatName.Size = New System.Drawing.Size(133, 20)
        Me.lblPatName.TabIndex = 44
        Me.lblPatName.Text = "Name      :"
        '
        'txtDoctName
        '
        Me.txtDoctName.AcceptsReturn = True
        Me.txtDoctName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDoctName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDoctName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDoctName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDoctName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDoctName.Location = New System.Drawing.Point(177, 85)
        Me.txtDoctName.MaxLength = 0
        Me.txtDoctName.Name = "txtDoctName"
        Me.txtDoctName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDoctName.Size = New System.Drawing.Size(198, 27)
        Me.txtDoctName.TabIndex = 8
        '
        'lblDoctName
        '
        Me.lblDoctName.BackColor = System.Drawing.Color.Transparent
        Me.lblDoctName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDoctName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDoctName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDoctName.Location = New System.Drawing.Point(4, 86)
        Me.lblDoctName.Name = "lblDoctName"
        Me.lblDoctName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDoctName.Size = New System.Drawing.Size(175, 20)
        Me.lblDoctName.TabIndex = 43
        Me.lblDoctName.Text = "Doctor Name   :"
        '
        'txtPatName
        '
        Me.txtPatName.AcceptsReturn = True
        Me.txtPatName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPatName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPatName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPatName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPatName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPatName.Location = New System.Drawing.Point(516, 58)
        Me.txtPatName.MaxLength = 0
        Me.txtPatName.Name = "txtPatName"
        Me.txtPatName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPatName.Size = New System.Drawing.Size(113, 27)
        Me.txtPatName.TabIndex = 6
        '
        'lblPatMobile
        '
        Me.lblPatMobile.BackColor = System.Drawing.Color.Transparent
        Me.lblPatMobile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPatMobile.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatMobile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPatMobile.Location = New System.Drawing.Point(4, 59)
        Me.lblPatMobile.Name = "lblPatMobile"
        Me.lblPatMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPatMobile.Size = New System.Drawing.Size(175, 20)
        Me.lblPatMobile.TabIndex = 41
        Me.lblPatMobile.Text = "Patient Mobile:"
        '
        'txtStatus
        '
        Me.txtStatus.AcceptsReturn = True
        Me.txtStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStatus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtStatus.Location = New System.Drawing.Point(999, 4)
        Me.txtStatus.MaxLength = 0
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStatus.Size = New System.Drawing.Size(114, 27)
        Me.txtStatus.TabIndex = 3
        Me.txtStatus.Text = "Text11"
        '
        'txtDelDate
        '
        Me.txtDelDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDelDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDelDate.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDelDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDelDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDelDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDelDate.Location = New System.Drawing.Point(778, 4)
        Me.txtDelDate.Mask = "00-00-0000"
        Me.txtDelDate.Name = "txtDelDate"
        Me.txtDelDate.Size = New System.Drawing.Size(125, 27)
        Me.txtDelDate.TabIndex = 2
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStatus.Location = New System.Drawing.Point(914, 5)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(87, 20)
        Me.lblStatus.TabIndex = 39
        Me.lblStatus.Text = "Status: "
        '
        'txtEntryDate
        '
        Me.txtEntryDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEntryDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryDate.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtEntryDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtEntryDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtEntryDate.Location = New System.Drawing.Point(516, 4)
        Me.txtEntryDate.Mask = "00-00-0000"
        Me.txtEntryDate.Name = "txtEntryDate"
        Me.txtEntryDate.Size = New System.Drawing.Size(113, 27)
        Me.txtEntryDate.TabIndex = 1
        '
        'txtEntryNo
        '
        Me.txtEntryNo.AcceptsReturn = True
        Me.txtEntryNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEntryNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEntryNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtEntryNo.Location = New System.Drawing.Point(177, 4)
        Me.txtEntryNo.MaxLength = 0
        Me.txtEntryNo.Name = "txtEntryNo"
        Me.txtEntryNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEntryNo.Size = New System.Drawing.Size(198, 27)
        Me.txtEntryNo.TabIndex = 0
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
        Me.txtPartyName.Location = New System.Drawing.Point(177, 31)
        Me.txtPartyName.MaxLength = 0
        Me.txtPartyName.Name = "txtPartyName"
        Me.txtPartyName.ReadOnly = True
        Me.txtPartyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPartyName.Size = New System.Drawing.Size(400, 27)
        Me.txtPartyName.TabIndex = 4
        '
        'lblDelDate
        '
        Me.lblDelDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDelDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDelDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDelDate.Location = New System.Drawing.Point(649, 5)
        Me.lblDelDate.Name = "lblDelDate"
        Me.lblDelDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDelDate.Size = New System.Drawing.Size(131, 20)
        Me.lblDelDate.TabIndex = 36
        Me.lblDelDate.Text = "Del. Date :"
        '
        'lblPartyName
        '
        Me.lblPartyName.BackColor = System.Drawing.Color.Transparent
        Me.lblPartyName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPartyName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPartyName.Location = New System.Drawing.Point(4, 32)
        Me.lblPartyName.Name = "lblPartyName"
        Me.lblPartyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPartyName.Size = New System.Drawing.Size(175, 20)
        Me.lblPartyName.TabIndex = 35
        Me.lblPartyName.Text = "Bill to Name  :"
        '
        'lblEntryNo
        '
        Me.lblEntryNo.BackColor = System.Drawing.Color.Transparent
        Me.lblEntryNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEntryNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEntryNo.Location = New System.Drawing.Point(4, 5)
        Me.lblEntryNo.Name = "lblEntryNo"
        Me.lblEntryNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEntryNo.Size = New System.Drawing.Size(175, 20)
        Me.lblEntryNo.TabIndex = 34
        Me.lblEntryNo.Text = "Job Entry No. : "
        '
        'lblEntryDate
        '
        Me.lblEntryDate.BackColor = System.Drawing.Color.Transparent
        Me.lblEntryDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEntryDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEntryDate.Location = New System.Drawing.Point(381, 5)
        Me.lblEntryDate.Name = "lblEntryDate"
        Me.lblEntryDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEntryDate.Size = New System.Drawing.Size(133, 20)
        Me.lblEntryDate.TabIndex = 33
        Me.lblEntryDate.Text = "Entry Date:"
        '
        'txtDueAmount
        '
        Me.txtDueAmount.AcceptsReturn = True
        Me.txtDueAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDueAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDueAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDueAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDueAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtDueAmount.Location = New System.Drawing.Point(165, 145)
        Me.txtDueAmount.MaxLength = 0
        Me.txtDueAmount.Name = "txtDueAmount"
        Me.txtDueAmount.ReadOnly = True
        Me.txtDueAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDueAmount.Size = New System.Drawing.Size(169, 27)
        Me.txtDueAmount.TabIndex = 82
        Me.txtDueAmount.Text = "TextBox2"
        Me.txtDueAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label29.Location = New System.Drawing.Point(5, 143)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(155, 26)
        Me.Label29.TabIndex = 81
        Me.Label29.Text = "Due Amount  :"
        '
        'txtAdvance
        '
        Me.txtAdvance.AcceptsReturn = True
        Me.txtAdvance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtAdvance.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAdvance.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAdvance.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdvance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtAdvance.Location = New System.Drawing.Point(165, 119)
        Me.txtAdvance.MaxLength = 0
        Me.txtAdvance.Name = "txtAdvance"
        Me.txtAdvance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAdvance.Size = New System.Drawing.Size(169, 27)
        Me.txtAdvance.TabIndex = 2
        Me.txtAdvance.Text = "TextBox1"
        Me.txtAdvance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAdvance
        '
        Me.lblAdvance.BackColor = System.Drawing.Color.Transparent
        Me.lblAdvance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdvance.Font = New System.Drawing.Font("Calibri Light", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblAdvance.Location = New System.Drawing.Point(6, 101)
        Me.lblAdvance.Name = "lblAdvance"
        Me.lblAdvance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdvance.Size = New System.Drawing.Size(155, 25)
        Me.lblAdvance.TabIndex = 79
        Me.lblAdvance.Text = "Advance"
        '
        'panelPartyDetail
        '
        Me.panelPartyDetail.Controls.Add(Me.Label25)
        Me.panelPartyDetail.Controls.Add(Me.lblMobile)
        Me.panelPartyDetail.Controls.Add(Me.lblCity)
        Me.panelPartyDetail.Controls.Add(Me.lblAddress1)
        Me.panelPartyDetail.Controls.Add(Me.lblAddress)
        Me.panelPartyDetail.Location = New System.Drawing.Point(1, 377)
        Me.panelPartyDetail.Name = "panelPartyDetail"
        Me.panelPartyDetail.Size = New System.Drawing.Size(455, 115)
        Me.panelPartyDetail.TabIndex = 78
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Blue
        Me.Label25.Location = New System.Drawing.Point(4, 5)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(95, 16)
        Me.Label25.TabIndex = 4
        Me.Label25.Text = "Party Detail :"
        '
        'lblMobile
        '
        Me.lblMobile.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMobile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblMobile.Location = New System.Drawing.Point(3, 89)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.Size = New System.Drawing.Size(434, 20)
        Me.lblMobile.TabIndex = 3
        Me.lblMobile.Text = "Label25"
        '
        'lblCity
        '
        Me.lblCity.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblCity.Location = New System.Drawing.Point(3, 66)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(434, 20)
        Me.lblCity.TabIndex = 2
        Me.lblCity.Text = "Label25"
        '
        'lblAddress1
        '
        Me.lblAddress1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblAddress1.Location = New System.Drawing.Point(3, 43)
        Me.lblAddress1.Name = "lblAddress1"
        Me.lblAddress1.Size = New System.Drawing.Size(434, 20)
        Me.lblAddress1.TabIndex = 1
        Me.lblAddress1.Text = "Label25"
        '
        'lblAddress
        '
        Me.lblAddress.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblAddress.Location = New System.Drawing.Point(3, 20)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(434, 20)
        Me.lblAddress.TabIndex = 0
        Me.lblAddress.Text = "Label25"
        '
        'txtDisPer
        '
        Me.txtDisPer.AcceptsReturn = True
        Me.txtDisPer.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDisPer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDisPer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisPer.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisPer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDisPer.Location = New System.Drawing.Point(165, 28)
        Me.txtDisPer.MaxLength = 0
        Me.txtDisPer.Name = "txtDisPer"
        Me.txtDisPer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisPer.Size = New System.Drawing.Size(57, 27)
        Me.txtDisPer.TabIndex = 0
        Me.txtDisPer.Text = "0.00"
        Me.txtDisPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNetAmo
        '
        Me.txtNetAmo.AcceptsReturn = True
        Me.txtNetAmo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNetAmo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNetAmo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNetAmo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNetAmo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtNetAmo.Location = New System.Drawing.Point(165, 78)
        Me.txtNetAmo.MaxLength = 0
        Me.txtNetAmo.Name = "txtNetAmo"
        Me.txtNetAmo.ReadOnly = True
        Me.txtNetAmo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNetAmo.Size = New System.Drawing.Size(169, 27)
        Me.txtNetAmo.TabIndex = 53
        Me.txtNetAmo.Text = "Text23"
        Me.txtNetAmo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTaxAmo
        '
        Me.txtTaxAmo.AcceptsReturn = True
        Me.txtTaxAmo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTaxAmo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTaxAmo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTaxAmo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxAmo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtTaxAmo.Location = New System.Drawing.Point(165, 53)
        Me.txtTaxAmo.MaxLength = 0
        Me.txtTaxAmo.Name = "txtTaxAmo"
        Me.txtTaxAmo.ReadOnly = True
        Me.txtTaxAmo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTaxAmo.Size = New System.Drawing.Size(169, 27)
        Me.txtTaxAmo.TabIndex = 52
        Me.txtTaxAmo.Text = "Text22"
        Me.txtTaxAmo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDisAmo
        '
        Me.txtDisAmo.AcceptsReturn = True
        Me.txtDisAmo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDisAmo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDisAmo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisAmo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisAmo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtDisAmo.Location = New System.Drawing.Point(221, 28)
        Me.txtDisAmo.MaxLength = 0
        Me.txtDisAmo.Name = "txtDisAmo"
        Me.txtDisAmo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisAmo.Size = New System.Drawing.Size(113, 27)
        Me.txtDisAmo.TabIndex = 1
        Me.txtDisAmo.Text = "Text21"
        Me.txtDisAmo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGrossTotal
        '
        Me.txtGrossTotal.AcceptsReturn = True
        Me.txtGrossTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtGrossTotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGrossTotal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGrossTotal.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrossTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtGrossTotal.Location = New System.Drawing.Point(165, 3)
        Me.txtGrossTotal.MaxLength = 0
        Me.txtGrossTotal.Name = "txtGrossTotal"
        Me.txtGrossTotal.ReadOnly = True
        Me.txtGrossTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGrossTotal.Size = New System.Drawing.Size(169, 27)
        Me.txtGrossTotal.TabIndex = 51
        Me.txtGrossTotal.Text = "Text20"
        Me.txtGrossTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(5, 77)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(155, 25)
        Me.Label18.TabIndex = 50
        Me.Label18.Text = "Net Amount  :"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(5, 52)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(155, 25)
        Me.Label17.TabIndex = 49
        Me.Label17.Text = "Total Tax   :"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(5, 27)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(155, 25)
        Me.Label16.TabIndex = 48
        Me.Label16.Text = "Discount    :"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(5, 2)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(155, 25)
        Me.Label10.TabIndex = 47
        Me.Label10.Text = "Gross Total :"
        '
        'panelEntryItem
        '
        Me.panelEntryItem.BackColor = System.Drawing.Color.Transparent
        Me.panelEntryItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelEntryItem.Controls.Add(Me.lblDuplicate)
        Me.panelEntryItem.Controls.Add(Me.txtOrderNo)
        Me.panelEntryItem.Controls.Add(Me.Label2)
        Me.panelEntryItem.Controls.Add(Me.txtF_qty)
        Me.panelEntryItem.Controls.Add(Me.lblF_amount)
        Me.panelEntryItem.Controls.Add(Me.txtF_rate)
        Me.panelEntryItem.Controls.Add(Me.txtR_sph)
        Me.panelEntryItem.Controls.Add(Me.txtDiaL)
        Me.panelEntryItem.Controls.Add(Me.txtDiaR)
        Me.panelEntryItem.Controls.Add(Me.txtL_rate)
        Me.panelEntryItem.Controls.Add(Me.txtR_rate)
        Me.panelEntryItem.Controls.Add(Me.txtF_name)
        Me.panelEntryItem.Controls.Add(Me.txtItemNameL)
        Me.panelEntryItem.Controls.Add(Me.txtItemNameR)
        Me.panelEntryItem.Controls.Add(Me.txtL_axis)
        Me.panelEntryItem.Controls.Add(Me.txtL_cyl)
        Me.panelEntryItem.Controls.Add(Me.txtRemark)
        Me.panelEntryItem.Controls.Add(Me.txtL_sph)
        Me.panelEntryItem.Controls.Add(Me.txtR_qty)
        Me.panelEntryItem.Controls.Add(Me.txtR_add)
        Me.panelEntryItem.Controls.Add(Me.txtR_axis)
        Me.panelEntryItem.Controls.Add(Me.txtR_cyl)
        Me.panelEntryItem.Controls.Add(Me.txtL_qty)
        Me.panelEntryItem.Controls.Add(Me.txtL_add)
        Me.panelEntryItem.Controls.Add(Me.lblL_amount)
        Me.panelEntryItem.Controls.Add(Me.lblR_amount)
        Me.panelEntryItem.Controls.Add(Me.lblLeftEye)
        Me.panelEntryItem.Controls.Add(Me.lblRightEye)
        Me.panelEntryItem.Controls.Add(Me.lblRemark)
        Me.panelEntryItem.Controls.Add(Me.lblFrameName)
        Me.panelEntryItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelEntryItem.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelEntryItem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelEntryItem.Location = New System.Drawing.Point(0, 173)
        Me.panelEntryItem.Name = "panelEntryItem"
        Me.panelEntryItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelEntryItem.Size = New System.Drawing.Size(1000, 216)
        Me.panelEntryItem.TabIndex = 29
        Me.panelEntryItem.Text = "Frame1"
        '
        'lblDuplicate
        '
        Me.lblDuplicate.BackColor = System.Drawing.Color.Transparent
        Me.lblDuplicate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDuplicate.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblDuplicate.Font = New System.Drawing.Font("Arial Rounded MT Bold", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuplicate.ForeColor = System.Drawing.Color.Red
        Me.lblDuplicate.Location = New System.Drawing.Point(0, 188)
        Me.lblDuplicate.Name = "lblDuplicate"
        Me.lblDuplicate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDuplicate.Size = New System.Drawing.Size(998, 26)
        Me.lblDuplicate.TabIndex = 81
        Me.lblDuplicate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtOrderNo
        '
        Me.txtOrderNo.AcceptsReturn = True
        Me.txtOrderNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtOrderNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOrderNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOrderNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOrderNo.Location = New System.Drawing.Point(156, 161)
        Me.txtOrderNo.MaxLength = 0
        Me.txtOrderNo.Name = "txtOrderNo"
        Me.txtOrderNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOrderNo.Size = New System.Drawing.Size(171, 27)
        Me.txtOrderNo.TabIndex = 79
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(3, 162)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(153, 20)
        Me.Label2.TabIndex = 80
        Me.Label2.Text = "Order No.   :"
        '
        'txtF_qty
        '
        Me.txtF_qty.AcceptsReturn = True
        Me.txtF_qty.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtF_qty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtF_qty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtF_qty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtF_qty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtF_qty.Location = New System.Drawing.Point(721, 90)
        Me.txtF_qty.MaxLength = 0
        Me.txtF_qty.Name = "txtF_qty"
        Me.txtF_qty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtF_qty.Size = New System.Drawing.Size(56, 27)
        Me.txtF_qty.TabIndex = 17
        Me.txtF_qty.Text = "TextBox1"
        Me.txtF_qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblF_amount
        '
        Me.lblF_amount.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblF_amount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblF_amount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblF_amount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblF_amount.Location = New System.Drawing.Point(882, 90)
        Me.lblF_amount.Name = "lblF_amount"
        Me.lblF_amount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblF_amount.Size = New System.Drawing.Size(112, 22)
        Me.lblF_amount.TabIndex = 78
        Me.lblF_amount.Text = "Label24"
        Me.lblF_amount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtF_rate
        '
        Me.txtF_rate.AcceptsReturn = True
        Me.txtF_rate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtF_rate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtF_rate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtF_rate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtF_rate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtF_rate.Location = New System.Drawing.Point(784, 90)
        Me.txtF_rate.MaxLength = 0
        Me.txtF_rate.Name = "txtF_rate"
        Me.txtF_rate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtF_rate.Size = New System.Drawing.Size(91, 27)
        Me.txtF_rate.TabIndex = 18
        Me.txtF_rate.Text = "txtFrameRate"
        Me.txtF_rate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtR_sph
        '
        Me.txtR_sph.AcceptsReturn = True
        Me.txtR_sph.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtR_sph.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR_sph.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtR_sph.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR_sph.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtR_sph.Location = New System.Drawing.Point(351, 8)
        Me.txtR_sph.MaxLength = 0
        Me.txtR_sph.Name = "txtR_sph"
        Me.txtR_sph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtR_sph.Size = New System.Drawing.Size(83, 27)
        Me.txtR_sph.TabIndex = 2
        Me.txtR_sph.Text = "Text1"
        Me.txtR_sph.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDiaL
        '
        Me.txtDiaL.AcceptsReturn = True
        Me.txtDiaL.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDiaL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDiaL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDiaL.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiaL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiaL.Location = New System.Drawing.Point(272, 49)
        Me.txtDiaL.MaxLength = 0
        Me.txtDiaL.Name = "txtDiaL"
        Me.txtDiaL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDiaL.Size = New System.Drawing.Size(77, 27)
        Me.txtDiaL.TabIndex = 9
        Me.txtDiaL.Text = "180"
        Me.txtDiaL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDiaR
        '
        Me.txtDiaR.AcceptsReturn = True
        Me.txtDiaR.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDiaR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDiaR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDiaR.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiaR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiaR.Location = New System.Drawing.Point(272, 8)
        Me.txtDiaR.MaxLength = 0
        Me.txtDiaR.Name = "txtDiaR"
        Me.txtDiaR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDiaR.Size = New System.Drawing.Size(77, 27)
        Me.txtDiaR.TabIndex = 1
        Me.txtDiaR.Text = "180"
        Me.txtDiaR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtL_rate
        '
        Me.txtL_rate.AcceptsReturn = True
        Me.txtL_rate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtL_rate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtL_rate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtL_rate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtL_rate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtL_rate.Location = New System.Drawing.Point(784, 49)
        Me.txtL_rate.MaxLength = 0
        Me.txtL_rate.Name = "txtL_rate"
        Me.txtL_rate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtL_rate.Size = New System.Drawing.Size(91, 27)
        Me.txtL_rate.TabIndex = 15
        Me.txtL_rate.Text = "Text19"
        Me.txtL_rate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtR_rate
        '
        Me.txtR_rate.AcceptsReturn = True
        Me.txtR_rate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtR_rate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR_rate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtR_rate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR_rate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtR_rate.Location = New System.Drawing.Point(784, 8)
        Me.txtR_rate.MaxLength = 0
        Me.txtR_rate.Name = "txtR_rate"
        Me.txtR_rate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtR_rate.Size = New System.Drawing.Size(91, 27)
        Me.txtR_rate.TabIndex = 7
        Me.txtR_rate.Text = "Text18"
        Me.txtR_rate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtF_name
        '
        Me.txtF_name.AcceptsReturn = True
        Me.txtF_name.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtF_name.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtF_name.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtF_name.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtF_name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtF_name.Location = New System.Drawing.Point(94, 90)
        Me.txtF_name.MaxLength = 0
        Me.txtF_name.Name = "txtF_name"
        Me.txtF_name.ReadOnly = True
        Me.txtF_name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtF_name.Size = New System.Drawing.Size(213, 27)
        Me.txtF_name.TabIndex = 16
        '
        'txtItemNameL
        '
        Me.txtItemNameL.AcceptsReturn = True
        Me.txtItemNameL.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtItemNameL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemNameL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemNameL.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemNameL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtItemNameL.Location = New System.Drawing.Point(94, 49)
        Me.txtItemNameL.MaxLength = 0
        Me.txtItemNameL.Name = "txtItemNameL"
        Me.txtItemNameL.ReadOnly = True
        Me.txtItemNameL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemNameL.Size = New System.Drawing.Size(213, 27)
        Me.txtItemNameL.TabIndex = 8
        '
        'txtItemNameR
        '
        Me.txtItemNameR.AcceptsReturn = True
        Me.txtItemNameR.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtItemNameR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemNameR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemNameR.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemNameR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtItemNameR.Location = New System.Drawing.Point(94, 8)
        Me.txtItemNameR.MaxLength = 0
        Me.txtItemNameR.Name = "txtItemNameR"
        Me.txtItemNameR.ReadOnly = True
        Me.txtItemNameR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemNameR.Size = New System.Drawing.Size(213, 27)
        Me.txtItemNameR.TabIndex = 0
        '
        'txtL_axis
        '
        Me.txtL_axis.AcceptsReturn = True
        Me.txtL_axis.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtL_axis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtL_axis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtL_axis.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtL_axis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtL_axis.Location = New System.Drawing.Point(527, 49)
        Me.txtL_axis.MaxLength = 0
        Me.txtL_axis.Name = "txtL_axis"
        Me.txtL_axis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtL_axis.Size = New System.Drawing.Size(83, 27)
        Me.txtL_axis.TabIndex = 12
        Me.txtL_axis.Text = "Text8"
        Me.txtL_axis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtL_cyl
        '
        Me.txtL_cyl.AcceptsReturn = True
        Me.txtL_cyl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtL_cyl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtL_cyl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtL_cyl.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtL_cyl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtL_cyl.Location = New System.Drawing.Point(439, 49)
        Me.txtL_cyl.MaxLength = 0
        Me.txtL_cyl.Name = "txtL_cyl"
        Me.txtL_cyl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtL_cyl.Size = New System.Drawing.Size(83, 27)
        Me.txtL_cyl.TabIndex = 11
        Me.txtL_cyl.Text = "Text7"
        Me.txtL_cyl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRemark
        '
        Me.txtRemark.AcceptsReturn = True
        Me.txtRemark.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRemark.Location = New System.Drawing.Point(94, 131)
        Me.txtRemark.MaxLength = 0
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRemark.Size = New System.Drawing.Size(568, 27)
        Me.txtRemark.TabIndex = 19
        '
        'txtL_sph
        '
        Me.txtL_sph.AcceptsReturn = True
        Me.txtL_sph.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtL_sph.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtL_sph.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtL_sph.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtL_sph.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtL_sph.Location = New System.Drawing.Point(351, 49)
        Me.txtL_sph.MaxLength = 0
        Me.txtL_sph.Name = "txtL_sph"
        Me.txtL_sph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtL_sph.Size = New System.Drawing.Size(83, 27)
        Me.txtL_sph.TabIndex = 10
        Me.txtL_sph.Text = "Text6"
        Me.txtL_sph.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtR_qty
        '
        Me.txtR_qty.AcceptsReturn = True
        Me.txtR_qty.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtR_qty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR_qty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtR_qty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR_qty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtR_qty.Location = New System.Drawing.Point(729, 8)
        Me.txtR_qty.MaxLength = 0
        Me.txtR_qty.Name = "txtR_qty"
        Me.txtR_qty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtR_qty.Size = New System.Drawing.Size(56, 27)
        Me.txtR_qty.TabIndex = 6
        Me.txtR_qty.Text = "Text5"
        Me.txtR_qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtR_add
        '
        Me.txtR_add.AcceptsReturn = True
        Me.txtR_add.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtR_add.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR_add.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtR_add.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR_add.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtR_add.Location = New System.Drawing.Point(616, 8)
        Me.txtR_add.MaxLength = 0
        Me.txtR_add.Name = "txtR_add"
        Me.txtR_add.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtR_add.Size = New System.Drawing.Size(83, 27)
        Me.txtR_add.TabIndex = 5
        Me.txtR_add.Text = "+99.00"
        Me.txtR_add.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtR_axis
        '
        Me.txtR_axis.AcceptsReturn = True
        Me.txtR_axis.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtR_axis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR_axis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtR_axis.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR_axis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtR_axis.Location = New System.Drawing.Point(527, 8)
        Me.txtR_axis.MaxLength = 0
        Me.txtR_axis.Name = "txtR_axis"
        Me.txtR_axis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtR_axis.Size = New System.Drawing.Size(83, 27)
        Me.txtR_axis.TabIndex = 4
        Me.txtR_axis.Text = "Text3"
        Me.txtR_axis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtR_cyl
        '
        Me.txtR_cyl.AcceptsReturn = True
        Me.txtR_cyl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtR_cyl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR_cyl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtR_cyl.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR_cyl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtR_cyl.Location = New System.Drawing.Point(438, 8)
        Me.txtR_cyl.MaxLength = 0
        Me.txtR_cyl.Name = "txtR_cyl"
        Me.txtR_cyl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtR_cyl.Size = New System.Drawing.Size(83, 27)
        Me.txtR_cyl.TabIndex = 3
        Me.txtR_cyl.Text = "Text2"
        Me.txtR_cyl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtL_qty
        '
        Me.txtL_qty.AcceptsReturn = True
        Me.txtL_qty.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtL_qty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtL_qty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtL_qty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtL_qty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtL_qty.Location = New System.Drawing.Point(729, 49)
        Me.txtL_qty.MaxLength = 0
        Me.txtL_qty.Name = "txtL_qty"
        Me.txtL_qty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtL_qty.Size = New System.Drawing.Size(56, 27)
        Me.txtL_qty.TabIndex = 14
        Me.txtL_qty.Text = "Text10"
        Me.txtL_qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtL_add
        '
        Me.txtL_add.AcceptsReturn = True
        Me.txtL_add.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtL_add.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtL_add.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtL_add.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtL_add.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtL_add.Location = New System.Drawing.Point(616, 49)
        Me.txtL_add.MaxLength = 0
        Me.txtL_add.Name = "txtL_add"
        Me.txtL_add.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtL_add.Size = New System.Drawing.Size(83, 27)
        Me.txtL_add.TabIndex = 13
        Me.txtL_add.Text = "Text9"
        Me.txtL_add.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblL_amount
        '
        Me.lblL_amount.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblL_amount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblL_amount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblL_amount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblL_amount.Location = New System.Drawing.Point(882, 49)
        Me.lblL_amount.Name = "lblL_amount"
        Me.lblL_amount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblL_amount.Size = New System.Drawing.Size(112, 22)
        Me.lblL_amount.TabIndex = 55
        Me.lblL_amount.Text = "Label20"
        Me.lblL_amount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblR_amount
        '
        Me.lblR_amount.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblR_amount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblR_amount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR_amount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblR_amount.Location = New System.Drawing.Point(882, 8)
        Me.lblR_amount.Name = "lblR_amount"
        Me.lblR_amount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblR_amount.Size = New System.Drawing.Size(112, 22)
        Me.lblR_amount.TabIndex = 54
        Me.lblR_amount.Text = "Label19"
        Me.lblR_amount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLeftEye
        '
        Me.lblLeftEye.BackColor = System.Drawing.Color.Transparent
        Me.lblLeftEye.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLeftEye.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeftEye.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLeftEye.Location = New System.Drawing.Point(5, 49)
        Me.lblLeftEye.Name = "lblLeftEye"
        Me.lblLeftEye.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLeftEye.Size = New System.Drawing.Size(87, 22)
        Me.lblLeftEye.TabIndex = 32
        Me.lblLeftEye.Text = "L.EYE :"
        '
        'lblRightEye
        '
        Me.lblRightEye.BackColor = System.Drawing.Color.Transparent
        Me.lblRightEye.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRightEye.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRightEye.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRightEye.Location = New System.Drawing.Point(5, 8)
        Me.lblRightEye.Name = "lblRightEye"
        Me.lblRightEye.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRightEye.Size = New System.Drawing.Size(87, 22)
        Me.lblRightEye.TabIndex = 31
        Me.lblRightEye.Text = "R.EYE :"
        '
        'lblRemark
        '
        Me.lblRemark.BackColor = System.Drawing.Color.Transparent
        Me.lblRemark.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRemark.Location = New System.Drawing.Point(3, 131)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRemark.Size = New System.Drawing.Size(87, 22)
        Me.lblRemark.TabIndex = 30
        Me.lblRemark.Text = "REMARK:"
        '
        'lblFrameName
        '
        Me.lblFrameName.BackColor = System.Drawing.Color.Transparent
        Me.lblFrameName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFrameName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrameName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFrameName.Location = New System.Drawing.Point(5, 90)
        Me.lblFrameName.Name = "lblFrameName"
        Me.lblFrameName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFrameName.Size = New System.Drawing.Size(87, 22)
        Me.lblFrameName.TabIndex = 30
        Me.lblFrameName.Text = "FRAME :"
        '
        'lblDia
        '
        Me.lblDia.BackColor = System.Drawing.Color.Transparent
        Me.lblDia.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDia.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDia.ForeColor = System.Drawing.Color.Blue
        Me.lblDia.Location = New System.Drawing.Point(272, 2)
        Me.lblDia.Name = "lblDia"
        Me.lblDia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDia.Size = New System.Drawing.Size(77, 21)
        Me.lblDia.TabIndex = 58
        Me.lblDia.Text = "DIA"
        Me.lblDia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemName
        '
        Me.lblItemName.BackColor = System.Drawing.Color.Transparent
        Me.lblItemName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItemName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.ForeColor = System.Drawing.Color.Blue
        Me.lblItemName.Location = New System.Drawing.Point(3, 1)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItemName.Size = New System.Drawing.Size(200, 25)
        Me.lblItemName.TabIndex = 41
        Me.lblItemName.Text = "Description"
        '
        'lblSph
        '
        Me.lblSph.BackColor = System.Drawing.Color.Transparent
        Me.lblSph.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSph.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSph.ForeColor = System.Drawing.Color.Blue
        Me.lblSph.Location = New System.Drawing.Point(342, 2)
        Me.lblSph.Name = "lblSph"
        Me.lblSph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSph.Size = New System.Drawing.Size(83, 21)
        Me.lblSph.TabIndex = 57
        Me.lblSph.Text = "SPH"
        Me.lblSph.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelItemHeader
        '
        Me.panelItemHeader.BackColor = System.Drawing.Color.Gainsboro
        Me.panelItemHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelItemHeader.Controls.Add(Me.lblAmount)
        Me.panelItemHeader.Controls.Add(Me.lblRate)
        Me.panelItemHeader.Controls.Add(Me.lblQty)
        Me.panelItemHeader.Controls.Add(Me.lblAdd)
        Me.panelItemHeader.Controls.Add(Me.lblAxis)
        Me.panelItemHeader.Controls.Add(Me.lblCyl)
        Me.panelItemHeader.Controls.Add(Me.lblSph)
        Me.panelItemHeader.Controls.Add(Me.lblItemName)
        Me.panelItemHeader.Controls.Add(Me.lblDia)
        Me.panelItemHeader.Location = New System.Drawing.Point(0, 147)
        Me.panelItemHeader.Name = "panelItemHeader"
        Me.panelItemHeader.Size = New System.Drawing.Size(1000, 27)
        Me.panelItemHeader.TabIndex = 75
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.ForeColor = System.Drawing.Color.Blue
        Me.lblAmount.Location = New System.Drawing.Point(884, 2)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAmount.Size = New System.Drawing.Size(108, 21)
        Me.lblAmount.TabIndex = 63
        Me.lblAmount.Text = "AMOUNT"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRate
        '
        Me.lblRate.BackColor = System.Drawing.Color.Transparent
        Me.lblRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRate.ForeColor = System.Drawing.Color.Blue
        Me.lblRate.Location = New System.Drawing.Point(784, 2)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRate.Size = New System.Drawing.Size(93, 21)
        Me.lblRate.TabIndex = 62
        Me.lblRate.Text = "RATE"
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQty
        '
        Me.lblQty.BackColor = System.Drawing.Color.Transparent
        Me.lblQty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.ForeColor = System.Drawing.Color.Blue
        Me.lblQty.Location = New System.Drawing.Point(729, 2)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQty.Size = New System.Drawing.Size(56, 21)
        Me.lblQty.TabIndex = 61
        Me.lblQty.Text = "QTY."
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAdd
        '
        Me.lblAdd.BackColor = System.Drawing.Color.Transparent
        Me.lblAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd.ForeColor = System.Drawing.Color.Blue
        Me.lblAdd.Location = New System.Drawing.Point(616, 2)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd.Size = New System.Drawing.Size(83, 21)
        Me.lblAdd.TabIndex = 60
        Me.lblAdd.Text = "ADD"
        Me.lblAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAxis
        '
        Me.lblAxis.BackColor = System.Drawing.Color.Transparent
        Me.lblAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAxis.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAxis.ForeColor = System.Drawing.Color.Blue
        Me.lblAxis.Location = New System.Drawing.Point(527, 2)
        Me.lblAxis.Name = "lblAxis"
        Me.lblAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAxis.Size = New System.Drawing.Size(83, 21)
        Me.lblAxis.TabIndex = 59
        Me.lblAxis.Text = "AXIS"
        Me.lblAxis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCyl
        '
        Me.lblCyl.BackColor = System.Drawing.Color.Transparent
        Me.lblCyl.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCyl.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCyl.ForeColor = System.Drawing.Color.Blue
        Me.lblCyl.Location = New System.Drawing.Point(441, 2)
        Me.lblCyl.Name = "lblCyl"
        Me.lblCyl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCyl.Size = New System.Drawing.Size(83, 21)
        Me.lblCyl.TabIndex = 58
        Me.lblCyl.Text = "CYL"
        Me.lblCyl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 150
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "id"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        Me.DataGridViewTextBoxColumn1.Width = 125
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "mobile"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Visible = False
        Me.DataGridViewTextBoxColumn2.Width = 150
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn3.HeaderText = "Customer Name"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 200
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn4.HeaderText = "City"
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 125
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn5.HeaderText = "Balance"
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 125
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = ""
        Me.DataGridViewTextBoxColumn6.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 50
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "add1"
        Me.DataGridViewTextBoxColumn7.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Visible = False
        Me.DataGridViewTextBoxColumn7.Width = 125
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "add2"
        Me.DataGridViewTextBoxColumn8.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Visible = False
        Me.DataGridViewTextBoxColumn8.Width = 125
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Item Name"
        Me.DataGridViewTextBoxColumn9.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 350
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn10.HeaderText = "Stock"
        Me.DataGridViewTextBoxColumn10.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Width = 50
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Unit"
        Me.DataGridViewTextBoxColumn11.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 30
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn12.HeaderText = "Rate"
        Me.DataGridViewTextBoxColumn12.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Width = 70
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "code"
        Me.DataGridViewTextBoxColumn13.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Visible = False
        Me.DataGridViewTextBoxColumn13.Width = 125
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1128, 29)
        Me.lblTitle.TabIndex = 66
        Me.lblTitle.Text = "Label28"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelTotals
        '
        Me.panelTotals.Controls.Add(Me.Label3)
        Me.panelTotals.Controls.Add(Me.TxtAdvanceName)
        Me.panelTotals.Controls.Add(Me.lblRound)
        Me.panelTotals.Controls.Add(Me.txtDueAmount)
        Me.panelTotals.Controls.Add(Me.Label16)
        Me.panelTotals.Controls.Add(Me.Label29)
        Me.panelTotals.Controls.Add(Me.Label10)
        Me.panelTotals.Controls.Add(Me.txtAdvance)
        Me.panelTotals.Controls.Add(Me.Label17)
        Me.panelTotals.Controls.Add(Me.lblAdvance)
        Me.panelTotals.Controls.Add(Me.Label18)
        Me.panelTotals.Controls.Add(Me.txtGrossTotal)
        Me.panelTotals.Controls.Add(Me.txtDisAmo)
        Me.panelTotals.Controls.Add(Me.txtTaxAmo)
        Me.panelTotals.Controls.Add(Me.txtNetAmo)
        Me.panelTotals.Controls.Add(Me.txtDisPer)
        Me.panelTotals.Location = New System.Drawing.Point(661, 343)
        Me.panelTotals.Name = "panelTotals"
        Me.panelTotals.Size = New System.Drawing.Size(342, 173)
        Me.panelTotals.TabIndex = 67
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(136, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(24, 25)
        Me.Label3.TabIndex = 85
        Me.Label3.Text = ":"
        '
        'TxtAdvanceName
        '
        Me.TxtAdvanceName.AcceptsReturn = True
        Me.TxtAdvanceName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtAdvanceName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtAdvanceName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtAdvanceName.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAdvanceName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtAdvanceName.Location = New System.Drawing.Point(10, 119)
        Me.TxtAdvanceName.MaxLength = 0
        Me.TxtAdvanceName.Name = "TxtAdvanceName"
        Me.TxtAdvanceName.ReadOnly = True
        Me.TxtAdvanceName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtAdvanceName.Size = New System.Drawing.Size(123, 25)
        Me.TxtAdvanceName.TabIndex = 84
        Me.TxtAdvanceName.Text = "Advance In"
        '
        'lblRound
        '
        Me.lblRound.BackColor = System.Drawing.Color.Transparent
        Me.lblRound.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRound.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRound.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRound.Location = New System.Drawing.Point(153, 81)
        Me.lblRound.Name = "lblRound"
        Me.lblRound.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRound.Size = New System.Drawing.Size(48, 16)
        Me.lblRound.TabIndex = 83
        '
        'btnExitMain
        '
        Me.btnExitMain.BackColor = System.Drawing.Color.White
        Me.btnExitMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExitMain.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExitMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExitMain.Image = My.Resources.Resources.back1
        Me.btnExitMain.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExitMain.Location = New System.Drawing.Point(405, 451)
        Me.btnExitMain.Name = "btnExitMain"
        Me.btnExitMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExitMain.Size = New System.Drawing.Size(114, 56)
        Me.btnExitMain.TabIndex = 23
        Me.btnExitMain.Text = "Exit"
        Me.btnExitMain.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExitMain.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Image = My.Resources.Resources.save1
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(560, 451)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.Size = New System.Drawing.Size(114, 56)
        Me.btnSave.TabIndex = 22
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'panelPrintShadow
        '
        Me.panelPrintShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelPrintShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrintShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrintShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelPrintShadow.Location = New System.Drawing.Point(960, 74)
        Me.panelPrintShadow.Name = "panelPrintShadow"
        Me.panelPrintShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrintShadow.Size = New System.Drawing.Size(345, 84)
        Me.panelPrintShadow.TabIndex = 80
        Me.panelPrintShadow.Text = "Frame4"
        '
        'panelModify
        '
        Me.panelModify.BackColor = System.Drawing.SystemColors.Window
        Me.panelModify.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelModify.Controls.Add(Me.btnModifyExitTransaction)
        Me.panelModify.Controls.Add(Me.btnModifyBillNoTransaction)
        Me.panelModify.Controls.Add(Me.btnModifyStatusTransaction)
        Me.panelModify.Controls.Add(Me.btnModifyPartyTransaction)
        Me.panelModify.Controls.Add(Me.btnModifyDateTransaction)
        Me.panelModify.Controls.Add(Me.btnDetailTransaction)
        Me.panelModify.Controls.Add(Me.btnDeleteTransaction)
        Me.panelModify.Controls.Add(Me.btnCancelTransaction)
        Me.panelModify.Controls.Add(Me.btnPrintTransation)
        Me.panelModify.Controls.Add(Me.btnModifyTransaction)
        Me.panelModify.Controls.Add(Me.lblConverted)
        Me.panelModify.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelModify.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelModify.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelModify.Location = New System.Drawing.Point(219, 495)
        Me.panelModify.Name = "panelModify"
        Me.panelModify.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelModify.Size = New System.Drawing.Size(601, 28)
        Me.panelModify.TabIndex = 81
        '
        'btnModifyExitTransaction
        '
        Me.btnModifyExitTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyExitTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyExitTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyExitTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyExitTransaction.Location = New System.Drawing.Point(3, 0)
        Me.btnModifyExitTransaction.Name = "btnModifyExitTransaction"
        Me.btnModifyExitTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyExitTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnModifyExitTransaction.TabIndex = 0
        Me.btnModifyExitTransaction.Text = "&NEXT"
        Me.btnModifyExitTransaction.UseVisualStyleBackColor = False
        '
        'btnModifyBillNoTransaction
        '
        Me.btnModifyBillNoTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyBillNoTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyBillNoTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyBillNoTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyBillNoTransaction.Location = New System.Drawing.Point(318, 0)
        Me.btnModifyBillNoTransaction.Name = "btnModifyBillNoTransaction"
        Me.btnModifyBillNoTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyBillNoTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnModifyBillNoTransaction.TabIndex = 6
        Me.btnModifyBillNoTransaction.Text = "No."
        Me.btnModifyBillNoTransaction.UseVisualStyleBackColor = False
        '
        'btnModifyStatusTransaction
        '
        Me.btnModifyStatusTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyStatusTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyStatusTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyStatusTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyStatusTransaction.Location = New System.Drawing.Point(506, 0)
        Me.btnModifyStatusTransaction.Name = "btnModifyStatusTransaction"
        Me.btnModifyStatusTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyStatusTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnModifyStatusTransaction.TabIndex = 9
        Me.btnModifyStatusTransaction.Text = "STATUS"
        Me.btnModifyStatusTransaction.UseVisualStyleBackColor = False
        '
        'btnModifyPartyTransaction
        '
        Me.btnModifyPartyTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyPartyTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyPartyTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyPartyTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyPartyTransaction.Location = New System.Drawing.Point(450, 0)
        Me.btnModifyPartyTransaction.Name = "btnModifyPartyTransaction"
        Me.btnModifyPartyTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyPartyTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnModifyPartyTransaction.TabIndex = 8
        Me.btnModifyPartyTransaction.Text = "PARTY"
        Me.btnModifyPartyTransaction.UseVisualStyleBackColor = False
        '
        'btnModifyDateTransaction
        '
        Me.btnModifyDateTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyDateTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyDateTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyDateTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyDateTransaction.Location = New System.Drawing.Point(394, 0)
        Me.btnModifyDateTransaction.Name = "btnModifyDateTransaction"
        Me.btnModifyDateTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyDateTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnModifyDateTransaction.TabIndex = 7
        Me.btnModifyDateTransaction.Text = "DATE"
        Me.btnModifyDateTransaction.UseVisualStyleBackColor = False
        '
        'btnDetailTransaction
        '
        Me.btnDetailTransaction.BackColor = System.Drawing.Color.White
        Me.btnDetailTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDetailTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDetailTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnDetailTransaction.Location = New System.Drawing.Point(267, 0)
        Me.btnDetailTransaction.Name = "btnDetailTransaction"
        Me.btnDetailTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDetailTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnDetailTransaction.TabIndex = 5
        Me.btnDetailTransaction.Text = "DETAIL"
        Me.btnDetailTransaction.UseVisualStyleBackColor = False
        '
        'btnDeleteTransaction
        '
        Me.btnDeleteTransaction.BackColor = System.Drawing.Color.White
        Me.btnDeleteTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnDeleteTransaction.Location = New System.Drawing.Point(203, 0)
        Me.btnDeleteTransaction.Name = "btnDeleteTransaction"
        Me.btnDeleteTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnDeleteTransaction.TabIndex = 4
        Me.btnDeleteTransaction.Text = "DELETE"
        Me.btnDeleteTransaction.UseVisualStyleBackColor = False
        '
        'btnCancelTransaction
        '
        Me.btnCancelTransaction.BackColor = System.Drawing.Color.White
        Me.btnCancelTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnCancelTransaction.Location = New System.Drawing.Point(147, 0)
        Me.btnCancelTransaction.Name = "btnCancelTransaction"
        Me.btnCancelTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancelTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnCancelTransaction.TabIndex = 3
        Me.btnCancelTransaction.Text = "CANCEL"
        Me.btnCancelTransaction.UseVisualStyleBackColor = False
        '
        'btnPrintTransation
        '
        Me.btnPrintTransation.BackColor = System.Drawing.Color.White
        Me.btnPrintTransation.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintTransation.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintTransation.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintTransation.Location = New System.Drawing.Point(99, 0)
        Me.btnPrintTransation.Name = "btnPrintTransation"
        Me.btnPrintTransation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintTransation.Size = New System.Drawing.Size(49, 26)
        Me.btnPrintTransation.TabIndex = 2
        Me.btnPrintTransation.Text = "PRINT"
        Me.btnPrintTransation.UseVisualStyleBackColor = False
        '
        'btnModifyTransaction
        '
        Me.btnModifyTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyTransaction.Location = New System.Drawing.Point(51, 0)
        Me.btnModifyTransaction.Name = "btnModifyTransaction"
        Me.btnModifyTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnModifyTransaction.TabIndex = 1
        Me.btnModifyTransaction.Text = "&MODIFY"
        Me.btnModifyTransaction.UseVisualStyleBackColor = False
        '
        'lblConverted
        '
        Me.lblConverted.BackColor = System.Drawing.Color.Navy
        Me.lblConverted.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConverted.ForeColor = System.Drawing.Color.White
        Me.lblConverted.Location = New System.Drawing.Point(31, 27)
        Me.lblConverted.Name = "lblConverted"
        Me.lblConverted.Size = New System.Drawing.Size(537, 24)
        Me.lblConverted.TabIndex = 96
        Me.lblConverted.Text = "Item Tax Detail"
        Me.lblConverted.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConverted.Visible = False
        '
        'panelDelete
        '
        Me.panelDelete.BackColor = System.Drawing.Color.Red
        Me.panelDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDelete.Controls.Add(Me.Label1)
        Me.panelDelete.Controls.Add(Me.Label9)
        Me.panelDelete.Controls.Add(Me.btnDeleteYes)
        Me.panelDelete.Controls.Add(Me.btnDeleteNo)
        Me.panelDelete.Controls.Add(Me.Label8)
        Me.panelDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelDelete.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelDelete.Location = New System.Drawing.Point(958, 224)
        Me.panelDelete.Name = "panelDelete"
        Me.panelDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDelete.Size = New System.Drawing.Size(205, 153)
        Me.panelDelete.TabIndex = 88
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(203, 25)
        Me.Label1.TabIndex = 87
        Me.Label1.Text = "This Entry"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(0, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(203, 25)
        Me.Label9.TabIndex = 86
        Me.Label9.Text = "D E L E T E"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(203, 25)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "BE CAREFUL !"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.panelCancel.Location = New System.Drawing.Point(958, 278)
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
        'OpticalDetailForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1128, 600)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelCancel)
        Me.Controls.Add(Me.panelDelete)
        Me.Controls.Add(Me.panelModify)
        Me.Controls.Add(Me.panelPrintBut)
        Me.Controls.Add(Me.panelPrintShadow)
        Me.Controls.Add(Me.btnExitMain)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.panelPartyDetail)
        Me.Controls.Add(Me.panelTotals)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelEntryItem)
        Me.Controls.Add(Me.panelEntryMain)
        Me.Controls.Add(Me.panelItemHeader)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OpticalDetailForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.panelPrintBut.ResumeLayout(False)
        Me.panelPrintBut.PerformLayout()
        Me.panelEntryMain.ResumeLayout(False)
        Me.panelEntryMain.PerformLayout()
        Me.panelPartyDetail.ResumeLayout(False)
        Me.panelPartyDetail.PerformLayout()
        Me.panelEntryItem.ResumeLayout(False)
        Me.panelEntryItem.PerformLayout()
        Me.panelItemHeader.ResumeLayout(False)
        Me.panelTotals.ResumeLayout(False)
        Me.panelTotals.PerformLayout()
        Me.panelModify.ResumeLayout(False)
        Me.panelDelete.ResumeLayout(False)
        Me.panelCancel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
