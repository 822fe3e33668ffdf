Partial Class transaction_OtherDetailform
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.PicSms = New System.Windows.Forms.PictureBox()
        Me.PicWhatsApp = New System.Windows.Forms.PictureBox()
        Me.txtRemark1 = New System.Windows.Forms.TextBox()
        Me.txtDispTime = New System.Windows.Forms.TextBox()
        Me.txtOrderBookBy = New System.Windows.Forms.TextBox()
        Me.txtOrderDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtOrderNo = New System.Windows.Forms.TextBox()
        Me.txtPM = New System.Windows.Forms.TextBox()
        Me.TxtEInvoiceNo = New System.Windows.Forms.TextBox()
        Me.txtEWAYBillNo = New System.Windows.Forms.TextBox()
        Me.TxtEInvoiceIRN = New System.Windows.Forms.TextBox()
        Me.txtTransport = New System.Windows.Forms.TextBox()
        Me.txtForm = New System.Windows.Forms.TextBox()
        Me.txtFormNo = New System.Windows.Forms.TextBox()
        Me.txtInvReason = New System.Windows.Forms.TextBox()
        Me.txtInvoiceNo = New System.Windows.Forms.TextBox()
        Me.TxtDrvMobile = New System.Windows.Forms.TextBox()
        Me.TxtVehicleNo = New System.Windows.Forms.TextBox()
        Me.txtGrNo = New System.Windows.Forms.TextBox()
        Me.txtIssueTime = New System.Windows.Forms.TextBox()
        Me.txtCases = New System.Windows.Forms.TextBox()
        Me.TxtEInvoiceDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtRemark2 = New System.Windows.Forms.TextBox()
        Me.TxtEWayDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtDueDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtRemark3 = New System.Windows.Forms.TextBox()
        Me.txtRemark4 = New System.Windows.Forms.TextBox()
        Me.txtDueDays = New System.Windows.Forms.TextBox()
        Me.txtInvoiceDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtGrDate = New System.Windows.Forms.MaskedTextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.lblRem4 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.lblRem3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblInvReason = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.lblRem2 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.lblInvoiceNo = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnAddImage = New System.Windows.Forms.Button()
        Me.lblInvoiceDate = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.colImage = New System.Windows.Forms.DataGridViewImageColumn()
        Me.imgName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblRem1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtFinalCountry = New System.Windows.Forms.TextBox()
        Me.txtPortOfLoading = New System.Windows.Forms.TextBox()
        Me.txtFOB = New System.Windows.Forms.TextBox()
        Me.txtInsurence = New System.Windows.Forms.TextBox()
        Me.txtRemark5 = New System.Windows.Forms.TextBox()
        Me.txtPreCarriageBy = New System.Windows.Forms.TextBox()
        Me.txtPlaceOfReceipt = New System.Windows.Forms.TextBox()
        Me.txtOriginCountry = New System.Windows.Forms.TextBox()
        Me.txtPayment = New System.Windows.Forms.TextBox()
        Me.txtDestCountry = New System.Windows.Forms.TextBox()
        Me.txtFlighNo = New System.Windows.Forms.TextBox()
        Me.txtPortOfDischarge = New System.Windows.Forms.TextBox()
        Me.txtBLNo = New System.Windows.Forms.TextBox()
        Me.txtGrossWeight = New System.Windows.Forms.TextBox()
        Me.txtLCNo = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelButton = New System.Windows.Forms.Panel()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnModify = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panelBack = New System.Windows.Forms.Panel()
        Me.panelMain.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.PicSms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWhatsApp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.panelButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelMain
        '
        Me.panelMain.BackColor = System.Drawing.Color.White
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.TabControl1)
        Me.panelMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelMain.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelMain.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelMain.Location = New System.Drawing.Point(0, 30)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelMain.Size = New System.Drawing.Size(1225, 570)
        Me.panelMain.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(-5, -3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1229, 585)
        Me.TabControl1.TabIndex = 36
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.PicSms)
        Me.TabPage1.Controls.Add(Me.PicWhatsApp)
        Me.TabPage1.Controls.Add(Me.txtRemark1)
        Me.TabPage1.Controls.Add(Me.txtDispTime)
        Me.TabPage1.Controls.Add(Me.txtOrderBookBy)
        Me.TabPage1.Controls.Add(Me.txtOrderDate)
        Me.TabPage1.Controls.Add(Me.txtOrderNo)
        Me.TabPage1.Controls.Add(Me.txtPM)
        Me.TabPage1.Controls.Add(Me.TxtEInvoiceNo)
        Me.TabPage1.Controls.Add(Me.txtEWAYBillNo)
        Me.TabPage1.Controls.Add(Me.TxtEInvoiceIRN)
        Me.TabPage1.Controls.Add(Me.txtTransport)
        Me.TabPage1.Controls.Add(Me.txtForm)
        Me.TabPage1.Controls.Add(Me.txtFormNo)
        Me.TabPage1.Controls.Add(Me.txtInvReason)
        Me.TabPage1.Controls.Add(Me.txtInvoiceNo)
        Me.TabPage1.Controls.Add(Me.TxtDrvMobile)
        Me.TabPage1.Controls.Add(Me.TxtVehicleNo)
        Me.TabPage1.Controls.Add(Me.txtGrNo)
        Me.TabPage1.Controls.Add(Me.txtIssueTime)
        Me.TabPage1.Controls.Add(Me.txtCases)
        Me.TabPage1.Controls.Add(Me.TxtEInvoiceDate)
        Me.TabPage1.Controls.Add(Me.txtRemark2)
        Me.TabPage1.Controls.Add(Me.TxtEWayDate)
        Me.TabPage1.Controls.Add(Me.txtDueDate)
        Me.TabPage1.Controls.Add(Me.txtRemark3)
        Me.TabPage1.Controls.Add(Me.txtRemark4)
        Me.TabPage1.Controls.Add(Me.txtDueDays)
        Me.TabPage1.Controls.Add(Me.txtInvoiceDate)
        Me.TabPage1.Controls.Add(Me.txtGrDate)
        Me.TabPage1.Controls.Add(Me.Label51)
        Me.TabPage1.Controls.Add(Me.lblRem4)
        Me.TabPage1.Controls.Add(Me.Label45)
        Me.TabPage1.Controls.Add(Me.Label50)
        Me.TabPage1.Controls.Add(Me.lblRem3)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.lblInvReason)
        Me.TabPage1.Controls.Add(Me.Label47)
        Me.TabPage1.Controls.Add(Me.lblRem2)
        Me.TabPage1.Controls.Add(Me.Label46)
        Me.TabPage1.Controls.Add(Me.lblInvoiceNo)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.LinkLabel1)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.btnAddImage)
        Me.TabPage1.Controls.Add(Me.lblInvoiceDate)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.DGV)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.lblRem1)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label49)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.Label48)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1221, 558)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General Transporter Detail"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'PicSms
        '
        Me.PicSms.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicSms.Image = My.Resources.Resources.sms1
        Me.PicSms.Location = New System.Drawing.Point(1056, 502)
        Me.PicSms.Name = "PicSms"
        Me.PicSms.Size = New System.Drawing.Size(54, 41)
        Me.PicSms.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicSms.TabIndex = 36
        Me.PicSms.TabStop = False
        '
        'PicWhatsApp
        '
        Me.PicWhatsApp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicWhatsApp.Image = My.Resources.Resources.whatsapp1
        Me.PicWhatsApp.Location = New System.Drawing.Point(1144, 502)
        Me.PicWhatsApp.Name = "PicWhatsApp"
        Me.PicWhatsApp.Size = New System.Drawing.Size(54, 41)
        Me.PicWhatsApp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicWhatsApp.TabIndex = 36
        Me.PicWhatsApp.TabStop = False
        '
        'txtRemark1
        '
        Me.txtRemark1.AcceptsReturn = True
        Me.txtRemark1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtRemark1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRemark1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRemark1.Location = New System.Drawing.Point(187, 342)
        Me.txtRemark1.MaxLength = 0
        Me.txtRemark1.Name = "txtRemark1"
        Me.txtRemark1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRemark1.Size = New System.Drawing.Size(730, 24)
        Me.txtRemark1.TabIndex = 19
        Me.txtRemark1.Text = "Text5"
        '
        'txtDispTime
        '
        Me.txtDispTime.AcceptsReturn = True
        Me.txtDispTime.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDispTime.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDispTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDispTime.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDispTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDispTime.Location = New System.Drawing.Point(748, 462)
        Me.txtDispTime.MaxLength = 49
        Me.txtDispTime.Name = "txtDispTime"
        Me.txtDispTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDispTime.Size = New System.Drawing.Size(283, 24)
        Me.txtDispTime.TabIndex = 24
        Me.txtDispTime.Text = "TextBox2"
        '
        'txtOrderBookBy
        '
        Me.txtOrderBookBy.AcceptsReturn = True
        Me.txtOrderBookBy.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtOrderBookBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOrderBookBy.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOrderBookBy.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderBookBy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOrderBookBy.Location = New System.Drawing.Point(187, 282)
        Me.txtOrderBookBy.MaxLength = 0
        Me.txtOrderBookBy.Name = "txtOrderBookBy"
        Me.txtOrderBookBy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOrderBookBy.Size = New System.Drawing.Size(730, 24)
        Me.txtOrderBookBy.TabIndex = 16
        Me.txtOrderBookBy.Text = "Text1"
        '
        'txtOrderDate
        '
        Me.txtOrderDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtOrderDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOrderDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtOrderDate.Location = New System.Drawing.Point(748, 312)
        Me.txtOrderDate.Mask = "00-00-0000"
        Me.txtOrderDate.Name = "txtOrderDate"
        Me.txtOrderDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtOrderDate.Size = New System.Drawing.Size(169, 24)
        Me.txtOrderDate.TabIndex = 18
        Me.txtOrderDate.ValidatingType = GetType(Date)
        '
        'txtOrderNo
        '
        Me.txtOrderNo.AcceptsReturn = True
        Me.txtOrderNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtOrderNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOrderNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOrderNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOrderNo.Location = New System.Drawing.Point(187, 312)
        Me.txtOrderNo.MaxLength = 0
        Me.txtOrderNo.Name = "txtOrderNo"
        Me.txtOrderNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOrderNo.Size = New System.Drawing.Size(404, 24)
        Me.txtOrderNo.TabIndex = 17
        Me.txtOrderNo.Text = "Text2"
        '
        'txtPM
        '
        Me.txtPM.AcceptsReturn = True
        Me.txtPM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPM.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPM.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPM.Location = New System.Drawing.Point(748, 252)
        Me.txtPM.MaxLength = 0
        Me.txtPM.Name = "txtPM"
        Me.txtPM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPM.Size = New System.Drawing.Size(169, 24)
        Me.txtPM.TabIndex = 15
        Me.txtPM.Text = "Text4"
        '
        'TxtEInvoiceNo
        '
        Me.TxtEInvoiceNo.AcceptsReturn = True
        Me.TxtEInvoiceNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtEInvoiceNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtEInvoiceNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtEInvoiceNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEInvoiceNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtEInvoiceNo.Location = New System.Drawing.Point(187, 69)
        Me.TxtEInvoiceNo.MaxLength = 0
        Me.TxtEInvoiceNo.Name = "TxtEInvoiceNo"
        Me.TxtEInvoiceNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtEInvoiceNo.Size = New System.Drawing.Size(404, 24)
        Me.TxtEInvoiceNo.TabIndex = 4
        Me.TxtEInvoiceNo.Text = "E-Way"
        '
        'txtEWAYBillNo
        '
        Me.txtEWAYBillNo.AcceptsReturn = True
        Me.txtEWAYBillNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtEWAYBillNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEWAYBillNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEWAYBillNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEWAYBillNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEWAYBillNo.Location = New System.Drawing.Point(187, 130)
        Me.txtEWAYBillNo.MaxLength = 0
        Me.txtEWAYBillNo.Name = "txtEWAYBillNo"
        Me.txtEWAYBillNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEWAYBillNo.Size = New System.Drawing.Size(404, 24)
        Me.txtEWAYBillNo.TabIndex = 7
        Me.txtEWAYBillNo.Text = "E-Way"
        '
        'TxtEInvoiceIRN
        '
        Me.TxtEInvoiceIRN.AcceptsReturn = True
        Me.TxtEInvoiceIRN.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtEInvoiceIRN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtEInvoiceIRN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtEInvoiceIRN.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEInvoiceIRN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtEInvoiceIRN.Location = New System.Drawing.Point(187, 99)
        Me.TxtEInvoiceIRN.MaxLength = 0
        Me.TxtEInvoiceIRN.Name = "TxtEInvoiceIRN"
        Me.TxtEInvoiceIRN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtEInvoiceIRN.Size = New System.Drawing.Size(730, 24)
        Me.TxtEInvoiceIRN.TabIndex = 6
        Me.TxtEInvoiceIRN.Text = "Text1"
        '
        'txtTransport
        '
        Me.txtTransport.AcceptsReturn = True
        Me.txtTransport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtTransport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTransport.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTransport.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTransport.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTransport.Location = New System.Drawing.Point(187, 160)
        Me.txtTransport.MaxLength = 0
        Me.txtTransport.Name = "txtTransport"
        Me.txtTransport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTransport.Size = New System.Drawing.Size(730, 24)
        Me.txtTransport.TabIndex = 9
        Me.txtTransport.Text = "Text1"
        '
        'txtForm
        '
        Me.txtForm.AcceptsReturn = True
        Me.txtForm.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtForm.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtForm.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtForm.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtForm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtForm.Location = New System.Drawing.Point(187, 8)
        Me.txtForm.MaxLength = 0
        Me.txtForm.Name = "txtForm"
        Me.txtForm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtForm.Size = New System.Drawing.Size(247, 24)
        Me.txtForm.TabIndex = 0
        Me.txtForm.Text = "Text1"
        '
        'txtFormNo
        '
        Me.txtFormNo.AcceptsReturn = True
        Me.txtFormNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFormNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFormNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFormNo.Location = New System.Drawing.Point(748, 8)
        Me.txtFormNo.MaxLength = 0
        Me.txtFormNo.Name = "txtFormNo"
        Me.txtFormNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormNo.Size = New System.Drawing.Size(169, 24)
        Me.txtFormNo.TabIndex = 1
        Me.txtFormNo.Text = "Text1"
        '
        'txtInvReason
        '
        Me.txtInvReason.AcceptsReturn = True
        Me.txtInvReason.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtInvReason.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInvReason.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInvReason.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvReason.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInvReason.Location = New System.Drawing.Point(188, 521)
        Me.txtInvReason.MaxLength = 0
        Me.txtInvReason.Name = "txtInvReason"
        Me.txtInvReason.ReadOnly = True
        Me.txtInvReason.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInvReason.Size = New System.Drawing.Size(247, 24)
        Me.txtInvReason.TabIndex = 27
        Me.txtInvReason.Text = "01-Sales Return"
        '
        'txtInvoiceNo
        '
        Me.txtInvoiceNo.AcceptsReturn = True
        Me.txtInvoiceNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtInvoiceNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInvoiceNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInvoiceNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvoiceNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInvoiceNo.Location = New System.Drawing.Point(188, 491)
        Me.txtInvoiceNo.MaxLength = 0
        Me.txtInvoiceNo.Name = "txtInvoiceNo"
        Me.txtInvoiceNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInvoiceNo.Size = New System.Drawing.Size(247, 24)
        Me.txtInvoiceNo.TabIndex = 25
        Me.txtInvoiceNo.Text = "Text2"
        '
        'TxtDrvMobile
        '
        Me.TxtDrvMobile.AcceptsReturn = True
        Me.TxtDrvMobile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtDrvMobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtDrvMobile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtDrvMobile.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDrvMobile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtDrvMobile.Location = New System.Drawing.Point(748, 190)
        Me.TxtDrvMobile.MaxLength = 45
        Me.TxtDrvMobile.Name = "TxtDrvMobile"
        Me.TxtDrvMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtDrvMobile.Size = New System.Drawing.Size(170, 24)
        Me.TxtDrvMobile.TabIndex = 11
        Me.TxtDrvMobile.Text = "Text2"
        '
        'TxtVehicleNo
        '
        Me.TxtVehicleNo.AcceptsReturn = True
        Me.TxtVehicleNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtVehicleNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtVehicleNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtVehicleNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtVehicleNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtVehicleNo.Location = New System.Drawing.Point(188, 192)
        Me.TxtVehicleNo.MaxLength = 45
        Me.TxtVehicleNo.Name = "TxtVehicleNo"
        Me.TxtVehicleNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtVehicleNo.Size = New System.Drawing.Size(403, 24)
        Me.TxtVehicleNo.TabIndex = 10
        Me.TxtVehicleNo.Text = "Text2"
        '
        'txtGrNo
        '
        Me.txtGrNo.AcceptsReturn = True
        Me.txtGrNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtGrNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGrNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGrNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGrNo.Location = New System.Drawing.Point(187, 222)
        Me.txtGrNo.MaxLength = 0
        Me.txtGrNo.Name = "txtGrNo"
        Me.txtGrNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGrNo.Size = New System.Drawing.Size(403, 24)
        Me.txtGrNo.TabIndex = 12
        Me.txtGrNo.Text = "Text2"
        '
        'txtIssueTime
        '
        Me.txtIssueTime.AcceptsReturn = True
        Me.txtIssueTime.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtIssueTime.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIssueTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIssueTime.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIssueTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIssueTime.Location = New System.Drawing.Point(187, 462)
        Me.txtIssueTime.MaxLength = 49
        Me.txtIssueTime.Name = "txtIssueTime"
        Me.txtIssueTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIssueTime.Size = New System.Drawing.Size(283, 24)
        Me.txtIssueTime.TabIndex = 23
        Me.txtIssueTime.Text = "TextBox2"
        '
        'txtCases
        '
        Me.txtCases.AcceptsReturn = True
        Me.txtCases.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCases.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCases.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCases.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCases.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCases.Location = New System.Drawing.Point(187, 252)
        Me.txtCases.MaxLength = 0
        Me.txtCases.Name = "txtCases"
        Me.txtCases.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCases.Size = New System.Drawing.Size(403, 24)
        Me.txtCases.TabIndex = 14
        Me.txtCases.Text = "Text3"
        '
        'TxtEInvoiceDate
        '
        Me.TxtEInvoiceDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtEInvoiceDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtEInvoiceDate.Enabled = False
        Me.TxtEInvoiceDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEInvoiceDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Insert
        Me.TxtEInvoiceDate.Location = New System.Drawing.Point(748, 69)
        Me.TxtEInvoiceDate.Mask = "00-00-0000"
        Me.TxtEInvoiceDate.Name = "TxtEInvoiceDate"
        Me.TxtEInvoiceDate.Size = New System.Drawing.Size(169, 24)
        Me.TxtEInvoiceDate.TabIndex = 5
        '
        'txtRemark2
        '
        Me.txtRemark2.AcceptsReturn = True
        Me.txtRemark2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtRemark2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRemark2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRemark2.Location = New System.Drawing.Point(187, 372)
        Me.txtRemark2.MaxLength = 0
        Me.txtRemark2.Name = "txtRemark2"
        Me.txtRemark2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRemark2.Size = New System.Drawing.Size(730, 24)
        Me.txtRemark2.TabIndex = 20
        Me.txtRemark2.Text = "Text6"
        '
        'TxtEWayDate
        '
        Me.TxtEWayDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtEWayDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtEWayDate.Enabled = False
        Me.TxtEWayDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEWayDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Insert
        Me.TxtEWayDate.Location = New System.Drawing.Point(748, 130)
        Me.TxtEWayDate.Mask = "00-00-0000"
        Me.TxtEWayDate.Name = "TxtEWayDate"
        Me.TxtEWayDate.Size = New System.Drawing.Size(169, 24)
        Me.TxtEWayDate.TabIndex = 8
        '
        'txtDueDate
        '
        Me.txtDueDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDueDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDueDate.Enabled = False
        Me.txtDueDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDueDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Insert
        Me.txtDueDate.Location = New System.Drawing.Point(748, 38)
        Me.txtDueDate.Mask = "00-00-0000"
        Me.txtDueDate.Name = "txtDueDate"
        Me.txtDueDate.ReadOnly = True
        Me.txtDueDate.Size = New System.Drawing.Size(169, 24)
        Me.txtDueDate.TabIndex = 3
        '
        'txtRemark3
        '
        Me.txtRemark3.AcceptsReturn = True
        Me.txtRemark3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtRemark3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRemark3.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRemark3.Location = New System.Drawing.Point(187, 402)
        Me.txtRemark3.MaxLength = 0
        Me.txtRemark3.Name = "txtRemark3"
        Me.txtRemark3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRemark3.Size = New System.Drawing.Size(730, 24)
        Me.txtRemark3.TabIndex = 21
        Me.txtRemark3.Text = "Text7"
        '
        'txtRemark4
        '
        Me.txtRemark4.AcceptsReturn = True
        Me.txtRemark4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtRemark4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRemark4.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRemark4.Location = New System.Drawing.Point(187, 432)
        Me.txtRemark4.MaxLength = 0
        Me.txtRemark4.Name = "txtRemark4"
        Me.txtRemark4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRemark4.Size = New System.Drawing.Size(730, 24)
        Me.txtRemark4.TabIndex = 22
        Me.txtRemark4.Text = "Text8"
        '
        'txtDueDays
        '
        Me.txtDueDays.AcceptsReturn = True
        Me.txtDueDays.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDueDays.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDueDays.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDueDays.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDueDays.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDueDays.Location = New System.Drawing.Point(187, 38)
        Me.txtDueDays.MaxLength = 0
        Me.txtDueDays.Name = "txtDueDays"
        Me.txtDueDays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDueDays.Size = New System.Drawing.Size(153, 24)
        Me.txtDueDays.TabIndex = 2
        Me.txtDueDays.Text = "TextBox1"
        '
        'txtInvoiceDate
        '
        Me.txtInvoiceDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtInvoiceDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInvoiceDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvoiceDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtInvoiceDate.Location = New System.Drawing.Point(749, 491)
        Me.txtInvoiceDate.Mask = "00-00-0000"
        Me.txtInvoiceDate.Name = "txtInvoiceDate"
        Me.txtInvoiceDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtInvoiceDate.Size = New System.Drawing.Size(169, 24)
        Me.txtInvoiceDate.TabIndex = 26
        Me.txtInvoiceDate.ValidatingType = GetType(Date)
        '
        'txtGrDate
        '
        Me.txtGrDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtGrDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGrDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtGrDate.Location = New System.Drawing.Point(748, 222)
        Me.txtGrDate.Mask = "00-00-0000"
        Me.txtGrDate.Name = "txtGrDate"
        Me.txtGrDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtGrDate.Size = New System.Drawing.Size(169, 24)
        Me.txtGrDate.TabIndex = 13
        Me.txtGrDate.ValidatingType = GetType(Date)
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label51.Location = New System.Drawing.Point(8, 69)
        Me.Label51.Name = "Label51"
        Me.Label51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label51.Size = New System.Drawing.Size(179, 24)
        Me.Label51.TabIndex = 1
        Me.Label51.Text = "E-Invoice No:"
        '
        'lblRem4
        '
        Me.lblRem4.BackColor = System.Drawing.Color.Transparent
        Me.lblRem4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRem4.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRem4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRem4.Location = New System.Drawing.Point(8, 434)
        Me.lblRem4.Name = "lblRem4"
        Me.lblRem4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRem4.Size = New System.Drawing.Size(179, 21)
        Me.lblRem4.TabIndex = 35
        Me.lblRem4.Text = "Remark 4    :"
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label45.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Location = New System.Drawing.Point(8, 130)
        Me.Label45.Name = "Label45"
        Me.Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label45.Size = New System.Drawing.Size(179, 24)
        Me.Label45.TabIndex = 1
        Me.Label45.Text = "E-WAY Bill  :"
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label50.Location = New System.Drawing.Point(8, 99)
        Me.Label50.Name = "Label50"
        Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label50.Size = New System.Drawing.Size(179, 24)
        Me.Label50.TabIndex = 1
        Me.Label50.Text = "E-Inv IRN   :"
        '
        'lblRem3
        '
        Me.lblRem3.BackColor = System.Drawing.Color.Transparent
        Me.lblRem3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRem3.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRem3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRem3.Location = New System.Drawing.Point(8, 404)
        Me.lblRem3.Name = "lblRem3"
        Me.lblRem3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRem3.Size = New System.Drawing.Size(179, 21)
        Me.lblRem3.TabIndex = 34
        Me.lblRem3.Text = "Remark 3    :"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 160)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(179, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Transporter :"
        '
        'lblInvReason
        '
        Me.lblInvReason.BackColor = System.Drawing.Color.Transparent
        Me.lblInvReason.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInvReason.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvReason.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInvReason.Location = New System.Drawing.Point(9, 523)
        Me.lblInvReason.Name = "lblInvReason"
        Me.lblInvReason.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInvReason.Size = New System.Drawing.Size(179, 21)
        Me.lblInvReason.TabIndex = 2
        Me.lblInvReason.Text = "Reason      :"
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label47.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label47.Location = New System.Drawing.Point(598, 192)
        Me.Label47.Name = "Label47"
        Me.Label47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label47.Size = New System.Drawing.Size(153, 21)
        Me.Label47.TabIndex = 2
        Me.Label47.Text = "Drv.Mobile:"
        '
        'lblRem2
        '
        Me.lblRem2.BackColor = System.Drawing.Color.Transparent
        Me.lblRem2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRem2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRem2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRem2.Location = New System.Drawing.Point(8, 374)
        Me.lblRem2.Name = "lblRem2"
        Me.lblRem2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRem2.Size = New System.Drawing.Size(179, 21)
        Me.lblRem2.TabIndex = 33
        Me.lblRem2.Text = "Remark 2    :"
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label46.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label46.Location = New System.Drawing.Point(9, 194)
        Me.Label46.Name = "Label46"
        Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label46.Size = New System.Drawing.Size(179, 21)
        Me.Label46.TabIndex = 2
        Me.Label46.Text = "Vehicle No. :"
        '
        'lblInvoiceNo
        '
        Me.lblInvoiceNo.BackColor = System.Drawing.Color.Transparent
        Me.lblInvoiceNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInvoiceNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvoiceNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInvoiceNo.Location = New System.Drawing.Point(9, 493)
        Me.lblInvoiceNo.Name = "lblInvoiceNo"
        Me.lblInvoiceNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInvoiceNo.Size = New System.Drawing.Size(179, 21)
        Me.lblInvoiceNo.TabIndex = 2
        Me.lblInvoiceNo.Text = "Invoice No. :"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 224)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(179, 21)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "G. R. No.   :"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(1041, 466)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(88, 14)
        Me.LinkLabel1.TabIndex = 30
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Get Current Time"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(179, 24)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Ag. Form    :"
        '
        'btnAddImage
        '
        Me.btnAddImage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddImage.BackColor = System.Drawing.Color.White
        Me.btnAddImage.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddImage.ForeColor = System.Drawing.Color.Black
        Me.btnAddImage.Location = New System.Drawing.Point(932, 7)
        Me.btnAddImage.Name = "btnAddImage"
        Me.btnAddImage.Size = New System.Drawing.Size(272, 32)
        Me.btnAddImage.TabIndex = 31
        Me.btnAddImage.Text = "Add Scan Document"
        Me.btnAddImage.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAddImage.UseVisualStyleBackColor = False
        '
        'lblInvoiceDate
        '
        Me.lblInvoiceDate.BackColor = System.Drawing.Color.Transparent
        Me.lblInvoiceDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInvoiceDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvoiceDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInvoiceDate.Location = New System.Drawing.Point(598, 493)
        Me.lblInvoiceDate.Name = "lblInvoiceDate"
        Me.lblInvoiceDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInvoiceDate.Size = New System.Drawing.Size(153, 20)
        Me.lblInvoiceDate.TabIndex = 3
        Me.lblInvoiceDate.Text = "Inv. Date :"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(597, 224)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(153, 20)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "G.R. Date :"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(598, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(153, 20)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Form No.  :"
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToResizeColumns = False
        Me.DGV.AllowUserToResizeRows = False
        Me.DGV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.ColumnHeadersVisible = False
        Me.DGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImage, Me.imgName})
        Me.DGV.Location = New System.Drawing.Point(932, 41)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersVisible = False
        Me.DGV.RowTemplate.Height = 189
        Me.DGV.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGV.Size = New System.Drawing.Size(272, 394)
        Me.DGV.TabIndex = 30
        '
        'colImage
        '
        Me.colImage.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colImage.HeaderText = ""
        Me.colImage.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.colImage.Name = "colImage"
        '
        'imgName
        '
        Me.imgName.HeaderText = "Column1"
        Me.imgName.Name = "imgName"
        Me.imgName.Visible = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 254)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(179, 21)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Cases       :"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(597, 254)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(153, 20)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Mark      :"
        '
        'lblRem1
        '
        Me.lblRem1.BackColor = System.Drawing.Color.Transparent
        Me.lblRem1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRem1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRem1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRem1.Location = New System.Drawing.Point(8, 344)
        Me.lblRem1.Name = "lblRem1"
        Me.lblRem1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRem1.Size = New System.Drawing.Size(179, 21)
        Me.lblRem1.TabIndex = 6
        Me.lblRem1.Text = "Remark 1    :"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(597, 314)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(153, 20)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Order Date:"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 314)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(179, 21)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "Order No.   :"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 282)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(179, 24)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Order BookBy:"
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label49.Location = New System.Drawing.Point(598, 71)
        Me.Label49.Name = "Label49"
        Me.Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label49.Size = New System.Drawing.Size(153, 21)
        Me.Label49.TabIndex = 18
        Me.Label49.Text = "E-Inv Date:"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(597, 463)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(153, 23)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "Disp.Time :"
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label48.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label48.Location = New System.Drawing.Point(598, 132)
        Me.Label48.Name = "Label48"
        Me.Label48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label48.Size = New System.Drawing.Size(153, 21)
        Me.Label48.TabIndex = 18
        Me.Label48.Text = "E-WAY Date:"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 464)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(179, 21)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Issue Time  :"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(598, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(153, 20)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Due  Date :"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(179, 26)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Due Days    :"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtFinalCountry)
        Me.TabPage2.Controls.Add(Me.txtPortOfLoading)
        Me.TabPage2.Controls.Add(Me.txtFOB)
        Me.TabPage2.Controls.Add(Me.txtInsurence)
        Me.TabPage2.Controls.Add(Me.txtRemark5)
        Me.TabPage2.Controls.Add(Me.txtPreCarriageBy)
        Me.TabPage2.Controls.Add(Me.txtPlaceOfReceipt)
        Me.TabPage2.Controls.Add(Me.txtOriginCountry)
        Me.TabPage2.Controls.Add(Me.txtPayment)
        Me.TabPage2.Controls.Add(Me.txtDestCountry)
        Me.TabPage2.Controls.Add(Me.txtFlighNo)
        Me.TabPage2.Controls.Add(Me.txtPortOfDischarge)
        Me.TabPage2.Controls.Add(Me.txtBLNo)
        Me.TabPage2.Controls.Add(Me.txtGrossWeight)
        Me.TabPage2.Controls.Add(Me.txtLCNo)
        Me.TabPage2.Controls.Add(Me.Label28)
        Me.TabPage2.Controls.Add(Me.Label29)
        Me.TabPage2.Controls.Add(Me.Label30)
        Me.TabPage2.Controls.Add(Me.Label31)
        Me.TabPage2.Controls.Add(Me.Label32)
        Me.TabPage2.Controls.Add(Me.Label33)
        Me.TabPage2.Controls.Add(Me.Label34)
        Me.TabPage2.Controls.Add(Me.Label35)
        Me.TabPage2.Controls.Add(Me.Label36)
        Me.TabPage2.Controls.Add(Me.Label37)
        Me.TabPage2.Controls.Add(Me.Label44)
        Me.TabPage2.Controls.Add(Me.Label42)
        Me.TabPage2.Controls.Add(Me.Label38)
        Me.TabPage2.Controls.Add(Me.Label39)
        Me.TabPage2.Controls.Add(Me.Label40)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.Label43)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.Label41)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1221, 558)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Export Transport Detail"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtFinalCountry
        '
        Me.txtFinalCountry.AcceptsReturn = True
        Me.txtFinalCountry.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFinalCountry.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFinalCountry.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFinalCountry.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFinalCountry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFinalCountry.Location = New System.Drawing.Point(191, 134)
        Me.txtFinalCountry.MaxLength = 0
        Me.txtFinalCountry.Name = "txtFinalCountry"
        Me.txtFinalCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFinalCountry.Size = New System.Drawing.Size(573, 24)
        Me.txtFinalCountry.TabIndex = 4
        Me.txtFinalCountry.Text = "Text3"
        '
        'txtPortOfLoading
        '
        Me.txtPortOfLoading.AcceptsReturn = True
        Me.txtPortOfLoading.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPortOfLoading.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPortOfLoading.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPortOfLoading.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPortOfLoading.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPortOfLoading.Location = New System.Drawing.Point(191, 224)
        Me.txtPortOfLoading.MaxLength = 0
        Me.txtPortOfLoading.Name = "txtPortOfLoading"
        Me.txtPortOfLoading.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPortOfLoading.Size = New System.Drawing.Size(573, 24)
        Me.txtPortOfLoading.TabIndex = 7
        Me.txtPortOfLoading.Text = "Text5"
        '
        'txtFOB
        '
        Me.txtFOB.AcceptsReturn = True
        Me.txtFOB.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFOB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFOB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFOB.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFOB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFOB.Location = New System.Drawing.Point(191, 373)
        Me.txtFOB.MaxLength = 49
        Me.txtFOB.Name = "txtFOB"
        Me.txtFOB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFOB.Size = New System.Drawing.Size(573, 24)
        Me.txtFOB.TabIndex = 12
        Me.txtFOB.Text = "TextBox2"
        '
        'txtInsurence
        '
        Me.txtInsurence.AcceptsReturn = True
        Me.txtInsurence.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtInsurence.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInsurence.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInsurence.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInsurence.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInsurence.Location = New System.Drawing.Point(191, 403)
        Me.txtInsurence.MaxLength = 49
        Me.txtInsurence.Name = "txtInsurence"
        Me.txtInsurence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInsurence.Size = New System.Drawing.Size(573, 24)
        Me.txtInsurence.TabIndex = 13
        Me.txtInsurence.Text = "TextBox2"
        '
        'txtRemark5
        '
        Me.txtRemark5.AcceptsReturn = True
        Me.txtRemark5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtRemark5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRemark5.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRemark5.Location = New System.Drawing.Point(191, 433)
        Me.txtRemark5.MaxLength = 49
        Me.txtRemark5.Name = "txtRemark5"
        Me.txtRemark5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRemark5.Size = New System.Drawing.Size(573, 24)
        Me.txtRemark5.TabIndex = 14
        Me.txtRemark5.Text = "TextBox2"
        '
        'txtPreCarriageBy
        '
        Me.txtPreCarriageBy.AcceptsReturn = True
        Me.txtPreCarriageBy.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPreCarriageBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPreCarriageBy.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPreCarriageBy.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPreCarriageBy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPreCarriageBy.Location = New System.Drawing.Point(191, 164)
        Me.txtPreCarriageBy.MaxLength = 0
        Me.txtPreCarriageBy.Name = "txtPreCarriageBy"
        Me.txtPreCarriageBy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPreCarriageBy.Size = New System.Drawing.Size(573, 24)
        Me.txtPreCarriageBy.TabIndex = 5
        Me.txtPreCarriageBy.Text = "Text1"
        '
        'txtPlaceOfReceipt
        '
        Me.txtPlaceOfReceipt.AcceptsReturn = True
        Me.txtPlaceOfReceipt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPlaceOfReceipt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPlaceOfReceipt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPlaceOfReceipt.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlaceOfReceipt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlaceOfReceipt.Location = New System.Drawing.Point(191, 194)
        Me.txtPlaceOfReceipt.MaxLength = 0
        Me.txtPlaceOfReceipt.Name = "txtPlaceOfReceipt"
        Me.txtPlaceOfReceipt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPlaceOfReceipt.Size = New System.Drawing.Size(573, 24)
        Me.txtPlaceOfReceipt.TabIndex = 6
        Me.txtPlaceOfReceipt.Text = "Text2"
        '
        'txtOriginCountry
        '
        Me.txtOriginCountry.AcceptsReturn = True
        Me.txtOriginCountry.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtOriginCountry.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOriginCountry.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOriginCountry.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOriginCountry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOriginCountry.Location = New System.Drawing.Point(191, 74)
        Me.txtOriginCountry.MaxLength = 0
        Me.txtOriginCountry.Name = "txtOriginCountry"
        Me.txtOriginCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOriginCountry.Size = New System.Drawing.Size(573, 24)
        Me.txtOriginCountry.TabIndex = 2
        Me.txtOriginCountry.Text = "Text1"
        '
        'txtPayment
        '
        Me.txtPayment.AcceptsReturn = True
        Me.txtPayment.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPayment.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPayment.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPayment.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPayment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPayment.Location = New System.Drawing.Point(191, 14)
        Me.txtPayment.MaxLength = 0
        Me.txtPayment.Name = "txtPayment"
        Me.txtPayment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPayment.Size = New System.Drawing.Size(573, 24)
        Me.txtPayment.TabIndex = 0
        Me.txtPayment.Text = "Text1"
        '
        'txtDestCountry
        '
        Me.txtDestCountry.AcceptsReturn = True
        Me.txtDestCountry.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDestCountry.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDestCountry.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDestCountry.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDestCountry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDestCountry.Location = New System.Drawing.Point(191, 104)
        Me.txtDestCountry.MaxLength = 0
        Me.txtDestCountry.Name = "txtDestCountry"
        Me.txtDestCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDestCountry.Size = New System.Drawing.Size(573, 24)
        Me.txtDestCountry.TabIndex = 3
        Me.txtDestCountry.Text = "Text2"
        '
        'txtFlighNo
        '
        Me.txtFlighNo.AcceptsReturn = True
        Me.txtFlighNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFlighNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFlighNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFlighNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFlighNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFlighNo.Location = New System.Drawing.Point(191, 344)
        Me.txtFlighNo.MaxLength = 49
        Me.txtFlighNo.Name = "txtFlighNo"
        Me.txtFlighNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFlighNo.Size = New System.Drawing.Size(573, 24)
        Me.txtFlighNo.TabIndex = 11
        Me.txtFlighNo.Text = "TextBox2"
        '
        'txtPortOfDischarge
        '
        Me.txtPortOfDischarge.AcceptsReturn = True
        Me.txtPortOfDischarge.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPortOfDischarge.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPortOfDischarge.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPortOfDischarge.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPortOfDischarge.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPortOfDischarge.Location = New System.Drawing.Point(191, 254)
        Me.txtPortOfDischarge.MaxLength = 0
        Me.txtPortOfDischarge.Name = "txtPortOfDischarge"
        Me.txtPortOfDischarge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPortOfDischarge.Size = New System.Drawing.Size(573, 24)
        Me.txtPortOfDischarge.TabIndex = 8
        Me.txtPortOfDischarge.Text = "Text6"
        '
        'txtBLNo
        '
        Me.txtBLNo.AcceptsReturn = True
        Me.txtBLNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBLNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBLNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBLNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBLNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBLNo.Location = New System.Drawing.Point(191, 284)
        Me.txtBLNo.MaxLength = 0
        Me.txtBLNo.Name = "txtBLNo"
        Me.txtBLNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBLNo.Size = New System.Drawing.Size(573, 24)
        Me.txtBLNo.TabIndex = 9
        Me.txtBLNo.Text = "Text7"
        '
        'txtGrossWeight
        '
        Me.txtGrossWeight.AcceptsReturn = True
        Me.txtGrossWeight.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtGrossWeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGrossWeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGrossWeight.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrossWeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGrossWeight.Location = New System.Drawing.Point(191, 314)
        Me.txtGrossWeight.MaxLength = 0
        Me.txtGrossWeight.Name = "txtGrossWeight"
        Me.txtGrossWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGrossWeight.Size = New System.Drawing.Size(573, 24)
        Me.txtGrossWeight.TabIndex = 10
        Me.txtGrossWeight.Text = "Text8"
        '
        'txtLCNo
        '
        Me.txtLCNo.AcceptsReturn = True
        Me.txtLCNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtLCNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLCNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLCNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLCNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLCNo.Location = New System.Drawing.Point(191, 44)
        Me.txtLCNo.MaxLength = 0
        Me.txtLCNo.Name = "txtLCNo"
        Me.txtLCNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLCNo.Size = New System.Drawing.Size(573, 24)
        Me.txtLCNo.TabIndex = 1
        Me.txtLCNo.Text = "TextBox1"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(173, 314)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(18, 21)
        Me.Label28.TabIndex = 74
        Me.Label28.Text = ":"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(173, 284)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(18, 21)
        Me.Label29.TabIndex = 73
        Me.Label29.Text = ":"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(173, 72)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(18, 24)
        Me.Label30.TabIndex = 62
        Me.Label30.Text = ":"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(173, 254)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(18, 21)
        Me.Label31.TabIndex = 72
        Me.Label31.Text = ":"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(173, 104)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(18, 21)
        Me.Label32.TabIndex = 64
        Me.Label32.Text = ":"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(173, 12)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(18, 24)
        Me.Label33.TabIndex = 63
        Me.Label33.Text = ":"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(173, 134)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(18, 21)
        Me.Label34.TabIndex = 65
        Me.Label34.Text = ":"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(173, 224)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(18, 21)
        Me.Label35.TabIndex = 66
        Me.Label35.Text = ":"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(173, 194)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(18, 21)
        Me.Label36.TabIndex = 71
        Me.Label36.Text = ":"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(173, 162)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(18, 24)
        Me.Label37.TabIndex = 70
        Me.Label37.Text = ":"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Location = New System.Drawing.Point(174, 433)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label44.Size = New System.Drawing.Size(18, 23)
        Me.Label44.TabIndex = 68
        Me.Label44.Text = ":"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.Location = New System.Drawing.Point(174, 403)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label42.Size = New System.Drawing.Size(18, 23)
        Me.Label42.TabIndex = 68
        Me.Label42.Text = ":"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(174, 373)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(18, 23)
        Me.Label38.TabIndex = 68
        Me.Label38.Text = ":"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(173, 344)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(18, 21)
        Me.Label39.TabIndex = 69
        Me.Label39.Text = ":"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(173, 41)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(18, 26)
        Me.Label40.TabIndex = 67
        Me.Label40.Text = ":"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(12, 342)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(179, 24)
        Me.Label6.TabIndex = 61
        Me.Label6.Text = "Vessel/Fligh No."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(12, 312)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(179, 23)
        Me.Label13.TabIndex = 60
        Me.Label13.Text = "Gross Weight"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(12, 72)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(179, 24)
        Me.Label17.TabIndex = 37
        Me.Label17.Text = "Origin Country"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(12, 282)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(179, 21)
        Me.Label18.TabIndex = 59
        Me.Label18.Text = "BL No."
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(12, 101)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(179, 25)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "Destination Country"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(12, 12)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(179, 24)
        Me.Label20.TabIndex = 38
        Me.Label20.Text = "Payment"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(12, 162)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(179, 21)
        Me.Label21.TabIndex = 41
        Me.Label21.Text = "Pre-Carriage By"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(12, 252)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(179, 22)
        Me.Label22.TabIndex = 44
        Me.Label22.Text = "Port of Discharge"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(12, 222)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(179, 22)
        Me.Label23.TabIndex = 58
        Me.Label23.Text = "Port of Loading"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label43.Location = New System.Drawing.Point(12, 432)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label43.Size = New System.Drawing.Size(179, 21)
        Me.Label43.TabIndex = 56
        Me.Label43.Text = "Remark"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(12, 190)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(179, 24)
        Me.Label24.TabIndex = 57
        Me.Label24.Text = "Place of Receipt"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Location = New System.Drawing.Point(12, 402)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label41.Size = New System.Drawing.Size(179, 21)
        Me.Label41.TabIndex = 56
        Me.Label41.Text = "Insurence"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(12, 133)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(179, 23)
        Me.Label25.TabIndex = 55
        Me.Label25.Text = "Final Destination"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(12, 372)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(179, 21)
        Me.Label26.TabIndex = 56
        Me.Label26.Text = "FOB/CIF"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(12, 41)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(179, 26)
        Me.Label27.TabIndex = 53
        Me.Label27.Text = "L/C No. "
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.DarkBlue
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(1220, 31)
        Me.lblTitle.TabIndex = 20
        Me.lblTitle.Text = "OTHER DETAILS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelButton
        '
        Me.panelButton.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.panelButton.BackColor = System.Drawing.Color.White
        Me.panelButton.Controls.Add(Me.btnExit)
        Me.panelButton.Controls.Add(Me.btnModify)
        Me.panelButton.Location = New System.Drawing.Point(410, 555)
        Me.panelButton.Name = "panelButton"
        Me.panelButton.Size = New System.Drawing.Size(475, 38)
        Me.panelButton.TabIndex = 1
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.White
        Me.btnExit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.Blue
        Me.btnExit.Location = New System.Drawing.Point(249, 5)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(107, 31)
        Me.btnExit.TabIndex = 1
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnModify
        '
        Me.btnModify.BackColor = System.Drawing.Color.White
        Me.btnModify.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModify.ForeColor = System.Drawing.Color.Blue
        Me.btnModify.Location = New System.Drawing.Point(118, 5)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(107, 31)
        Me.btnModify.TabIndex = 0
        Me.btnModify.Text = "Modify"
        Me.btnModify.UseVisualStyleBackColor = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'panelBack
        '
        Me.panelBack.BackColor = System.Drawing.Color.White
        Me.panelBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelBack.Location = New System.Drawing.Point(0, 0)
        Me.panelBack.Name = "panelBack"
        Me.panelBack.Size = New System.Drawing.Size(1220, 600)
        Me.panelBack.TabIndex = 21
        '
        'transaction_OtherDetailform
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1220, 600)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelButton)
        Me.Controls.Add(Me.panelMain)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelBack)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "transaction_OtherDetailform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.panelMain.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.PicSms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWhatsApp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.panelButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
