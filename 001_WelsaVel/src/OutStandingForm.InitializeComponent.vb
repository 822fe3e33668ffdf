Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer"

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.LblPrincipal = New System.Windows.Forms.Label()
        Me.LblInterest = New System.Windows.Forms.Label()
        Me.lblRecPDC = New System.Windows.Forms.Label()
        Me.lblRec = New System.Windows.Forms.Label()
        Me.lblFinal = New System.Windows.Forms.Label()
        Me.lblPd = New System.Windows.Forms.Label()
        Me.lblOD = New System.Windows.Forms.Label()
        Me.lblDueDate = New System.Windows.Forms.Label()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblNo = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.panelButton = New System.Windows.Forms.Panel()
        Me.PbWhatsApp = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbExcel = New System.Windows.Forms.PictureBox()
        Me.pbEmail = New System.Windows.Forms.PictureBox()
        Me.pbSMS = New System.Windows.Forms.PictureBox()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblCont = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.lblAdd2 = New System.Windows.Forms.Label()
        Me.lblAdd1 = New System.Windows.Forms.Label()
        Me.lblNameBot = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.panelRight = New System.Windows.Forms.Panel()
        Me.LblTotalIntHead = New System.Windows.Forms.Label()
        Me.LblTotalInt = New System.Windows.Forms.Label()
        Me.LblTotalPrincHead = New System.Windows.Forms.Label()
        Me.LblTotalPrinc = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblNetBalance = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblPdc = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblPending = New System.Windows.Forms.Label()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelControl = New System.Windows.Forms.Panel()
        Me.txtODday = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDay = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCheque = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.txtAdjusment = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TxtDiscontinue = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtBills = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.panelDGV = New System.Windows.Forms.Panel()
        Me.txtPenalty = New System.Windows.Forms.TextBox()
        Me.panelPrintControl = New System.Windows.Forms.Panel()
        Me.TxtPrintEmi = New System.Windows.Forms.TextBox()
        Me.txtNoDuesSign = New System.Windows.Forms.TextBox()
        Me.txtNoDues = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnView = New System.Windows.Forms.Button()
        Me.btnCancelPrint = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnPrintOut = New System.Windows.Forms.Button()
        Me.txtLastRec = New System.Windows.Forms.TextBox()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtIndexOnPrint = New System.Windows.Forms.TextBox()
        Me.txtPage = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtDay4 = New System.Windows.Forms.TextBox()
        Me.txtDay3 = New System.Windows.Forms.TextBox()
        Me.txtDay2 = New System.Windows.Forms.TextBox()
        Me.txtDay1 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblCompName = New System.Windows.Forms.Label()
        Me.LblSelectedTotal = New System.Windows.Forms.Label()
        Me.panelHeader.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        Me.panelButton.SuspendLayout()
        CType(Me.PbWhatsApp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSMS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.panelRight.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelControl.SuspendLayout()
        Me.panelDGV.SuspendLayout()
        Me.panelPrintControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1111, 30)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "OUTSTANDING"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelHeader
        '
        Me.panelHeader.BackColor = System.Drawing.Color.Transparent
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.LblPrincipal)
        Me.panelHeader.Controls.Add(Me.LblInterest)
        Me.panelHeader.Controls.Add(Me.lblRecPDC)
        Me.panelHeader.Controls.Add(Me.lblRec)
        Me.panelHeader.Controls.Add(Me.lblFinal)
        Me.panelHeader.Controls.Add(Me.lblPd)
        Me.panelHeader.Controls.Add(Me.lblOD)
        Me.panelHeader.Controls.Add(Me.lblDueDate)
        Me.panelHeader.Controls.Add(Me.lblBalance)
        Me.panelHeader.Controls.Add(Me.lblName)
        Me.panelHeader.Controls.Add(Me.lblDate)
        Me.panelHeader.Controls.Add(Me.lblNo)
        Me.panelHeader.Location = New System.Drawing.Point(0, 30)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1004, 44)
        Me.panelHeader.TabIndex = 1
        '
        'LblPrincipal
        '
        Me.LblPrincipal.BackColor = System.Drawing.Color.Transparent
        Me.LblPrincipal.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPrincipal.Location = New System.Drawing.Point(432, 10)
        Me.LblPrincipal.Name = "LblPrincipal"
        Me.LblPrincipal.Size = New System.Drawing.Size(120, 23)
        Me.LblPrincipal.TabIndex = 10
        Me.LblPrincipal.Text = "PRINCIPAL"
        Me.LblPrincipal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblInterest
        '
        Me.LblInterest.BackColor = System.Drawing.Color.Transparent
        Me.LblInterest.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblInterest.Location = New System.Drawing.Point(432, 10)
        Me.LblInterest.Name = "LblInterest"
        Me.LblInterest.Size = New System.Drawing.Size(120, 23)
        Me.LblInterest.TabIndex = 9
        Me.LblInterest.Text = "INTEREST"
        Me.LblInterest.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRecPDC
        '
        Me.lblRecPDC.BackColor = System.Drawing.Color.Transparent
        Me.lblRecPDC.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecPDC.Location = New System.Drawing.Point(589, 9)
        Me.lblRecPDC.Name = "lblRecPDC"
        Me.lblRecPDC.Size = New System.Drawing.Size(139, 23)
        Me.lblRecPDC.TabIndex = 8
        Me.lblRecPDC.Text = "PDC REC."
        Me.lblRecPDC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRec
        '
        Me.lblRec.BackColor = System.Drawing.Color.Transparent
        Me.lblRec.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRec.Location = New System.Drawing.Point(504, 9)
        Me.lblRec.Name = "lblRec"
        Me.lblRec.Size = New System.Drawing.Size(139, 23)
        Me.lblRec.TabIndex = 7
        Me.lblRec.Text = "RECEIVE"
        Me.lblRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFinal
        '
        Me.lblFinal.BackColor = System.Drawing.Color.Transparent
        Me.lblFinal.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFinal.Location = New System.Drawing.Point(365, 9)
        Me.lblFinal.Name = "lblFinal"
        Me.lblFinal.Size = New System.Drawing.Size(139, 23)
        Me.lblFinal.TabIndex = 6
        Me.lblFinal.Text = "BILL VALUE"
        Me.lblFinal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPd
        '
        Me.lblPd.BackColor = System.Drawing.Color.Transparent
        Me.lblPd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPd.Location = New System.Drawing.Point(958, 9)
        Me.lblPd.Name = "lblPd"
        Me.lblPd.Size = New System.Drawing.Size(43, 23)
        Me.lblPd.TabIndex = 5
        Me.lblPd.Text = "PDC"
        Me.lblPd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOD
        '
        Me.lblOD.BackColor = System.Drawing.Color.Transparent
        Me.lblOD.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOD.Location = New System.Drawing.Point(907, 9)
        Me.lblOD.Name = "lblOD"
        Me.lblOD.Size = New System.Drawing.Size(50, 23)
        Me.lblOD.TabIndex = 5
        Me.lblOD.Text = "O/D"
        Me.lblOD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDueDate
        '
        Me.lblDueDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDueDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDueDate.Location = New System.Drawing.Point(802, 9)
        Me.lblDueDate.Name = "lblDueDate"
        Me.lblDueDate.Size = New System.Drawing.Size(105, 23)
        Me.lblDueDate.TabIndex = 4
        Me.lblDueDate.Text = "DUE DATE"
        Me.lblDueDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBalance
        '
        Me.lblBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblBalance.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance.Location = New System.Drawing.Point(643, 9)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(159, 23)
        Me.lblBalance.TabIndex = 3
        Me.lblBalance.Text = "BALANCE"
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(313, 9)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(52, 23)
        Me.lblName.TabIndex = 2
        Me.lblName.Text = "PARTY NAME"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(211, 9)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(102, 23)
        Me.lblDate.TabIndex = 1
        Me.lblDate.Text = "DATE"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNo
        '
        Me.lblNo.BackColor = System.Drawing.Color.Transparent
        Me.lblNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNo.Location = New System.Drawing.Point(3, 9)
        Me.lblNo.Name = "lblNo"
        Me.lblNo.Size = New System.Drawing.Size(208, 23)
        Me.lblNo.TabIndex = 0
        Me.lblNo.Text = "Number"
        Me.lblNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooter
        '
        Me.panelFooter.BackColor = System.Drawing.Color.Transparent
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.panelButton)
        Me.panelFooter.Controls.Add(Me.Panel2)
        Me.panelFooter.Controls.Add(Me.panelRight)
        Me.panelFooter.Controls.Add(Me.Chart1)
        Me.panelFooter.Location = New System.Drawing.Point(0, 437)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(945, 170)
        Me.panelFooter.TabIndex = 2
        '
        'panelButton
        '
        Me.panelButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelButton.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelButton.Controls.Add(Me.LblSelectedTotal)
        Me.panelButton.Controls.Add(Me.PbWhatsApp)
        Me.panelButton.Controls.Add(Me.pbPrint)
        Me.panelButton.Controls.Add(Me.pbExcel)
        Me.panelButton.Controls.Add(Me.pbEmail)
        Me.panelButton.Controls.Add(Me.pbSMS)
        Me.panelButton.Controls.Add(Me.lblCount)
        Me.panelButton.Location = New System.Drawing.Point(-2, -1)
        Me.panelButton.Name = "panelButton"
        Me.panelButton.Size = New System.Drawing.Size(946, 26)
        Me.panelButton.TabIndex = 48
        '
        'PbWhatsApp
        '
        Me.PbWhatsApp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PbWhatsApp.Image = My.Resources.Resources.whatsapp_48px
        Me.PbWhatsApp.Location = New System.Drawing.Point(707, -4)
        Me.PbWhatsApp.Name = "PbWhatsApp"
        Me.PbWhatsApp.Size = New System.Drawing.Size(38, 32)
        Me.PbWhatsApp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PbWhatsApp.TabIndex = 52
        Me.PbWhatsApp.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPrint.Image = My.Resources.Resources.print_48px
        Me.pbPrint.Location = New System.Drawing.Point(899, -3)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(36, 31)
        Me.pbPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPrint.TabIndex = 51
        Me.pbPrint.TabStop = False
        '
        'pbExcel
        '
        Me.pbExcel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbExcel.Image = My.Resources.Resources.microsoft_excel_48px
        Me.pbExcel.Location = New System.Drawing.Point(853, -5)
        Me.pbExcel.Name = "pbExcel"
        Me.pbExcel.Size = New System.Drawing.Size(36, 34)
        Me.pbExcel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbExcel.TabIndex = 50
        Me.pbExcel.TabStop = False
        '
        'pbEmail
        '
        Me.pbEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbEmail.Image = My.Resources.Resources.email_48px
        Me.pbEmail.Location = New System.Drawing.Point(755, -5)
        Me.pbEmail.Name = "pbEmail"
        Me.pbEmail.Size = New System.Drawing.Size(40, 31)
        Me.pbEmail.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbEmail.TabIndex = 49
        Me.pbEmail.TabStop = False
        '
        'pbSMS
        '
        Me.pbSMS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbSMS.Image = My.Resources.Resources.messaging_48px
        Me.pbSMS.Location = New System.Drawing.Point(805, 0)
        Me.pbSMS.Name = "pbSMS"
        Me.pbSMS.Size = New System.Drawing.Size(38, 32)
        Me.pbSMS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbSMS.TabIndex = 48
        Me.pbSMS.TabStop = False
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCount.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCount.Location = New System.Drawing.Point(489, -1)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCount.Size = New System.Drawing.Size(212, 26)
        Me.lblCount.TabIndex = 26
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.lblPhone)
        Me.Panel2.Controls.Add(Me.lblCont)
        Me.Panel2.Controls.Add(Me.lblCity)
        Me.Panel2.Controls.Add(Me.lblAdd2)
        Me.Panel2.Controls.Add(Me.lblAdd1)
        Me.Panel2.Controls.Add(Me.lblNameBot)
        Me.Panel2.Controls.Add(Me.Label28)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.Label33)
        Me.Panel2.Controls.Add(Me.Label34)
        Me.Panel2.Controls.Add(Me.Label35)
        Me.Panel2.Location = New System.Drawing.Point(7, 31)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(528, 134)
        Me.Panel2.TabIndex = 53
        '
        'lblPhone
        '
        Me.lblPhone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPhone.BackColor = System.Drawing.Color.Transparent
        Me.lblPhone.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhone.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.ForeColor = System.Drawing.Color.Navy
        Me.lblPhone.Location = New System.Drawing.Point(104, 108)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhone.Size = New System.Drawing.Size(413, 18)
        Me.lblPhone.TabIndex = 30
        Me.lblPhone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCont
        '
        Me.lblCont.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCont.BackColor = System.Drawing.Color.Transparent
        Me.lblCont.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCont.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCont.ForeColor = System.Drawing.Color.Navy
        Me.lblCont.Location = New System.Drawing.Point(104, 87)
        Me.lblCont.Name = "lblCont"
        Me.lblCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCont.Size = New System.Drawing.Size(413, 18)
        Me.lblCont.TabIndex = 28
        Me.lblCont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCity
        '
        Me.lblCity.BackColor = System.Drawing.Color.Transparent
        Me.lblCity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCity.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.ForeColor = System.Drawing.Color.Navy
        Me.lblCity.Location = New System.Drawing.Point(104, 67)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCity.Size = New System.Drawing.Size(413, 18)
        Me.lblCity.TabIndex = 23
        Me.lblCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAdd2
        '
        Me.lblAdd2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdd2.BackColor = System.Drawing.Color.Transparent
        Me.lblAdd2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd2.ForeColor = System.Drawing.Color.Navy
        Me.lblAdd2.Location = New System.Drawing.Point(104, 48)
        Me.lblAdd2.Name = "lblAdd2"
        Me.lblAdd2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd2.Size = New System.Drawing.Size(413, 18)
        Me.lblAdd2.TabIndex = 24
        Me.lblAdd2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAdd1
        '
        Me.lblAdd1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdd1.BackColor = System.Drawing.Color.Transparent
        Me.lblAdd1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd1.ForeColor = System.Drawing.Color.Navy
        Me.lblAdd1.Location = New System.Drawing.Point(104, 26)
        Me.lblAdd1.Name = "lblAdd1"
        Me.lblAdd1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd1.Size = New System.Drawing.Size(413, 18)
        Me.lblAdd1.TabIndex = 25
        Me.lblAdd1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNameBot
        '
        Me.lblNameBot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNameBot.BackColor = System.Drawing.Color.Transparent
        Me.lblNameBot.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNameBot.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameBot.ForeColor = System.Drawing.Color.Navy
        Me.lblNameBot.Location = New System.Drawing.Point(104, 4)
        Me.lblNameBot.Name = "lblNameBot"
        Me.lblNameBot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNameBot.Size = New System.Drawing.Size(413, 18)
        Me.lblNameBot.TabIndex = 26
        Me.lblNameBot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(8, 108)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(100, 18)
        Me.Label28.TabIndex = 27
        Me.Label28.Text = "Phone   :"
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(8, 26)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(100, 18)
        Me.Label32.TabIndex = 22
        Me.Label32.Text = "Address :"
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(8, 87)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(100, 18)
        Me.Label33.TabIndex = 19
        Me.Label33.Text = "Contact :"
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(8, 4)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(100, 18)
        Me.Label34.TabIndex = 20
        Me.Label34.Text = "Name    :"
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(8, 67)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(100, 18)
        Me.Label35.TabIndex = 21
        Me.Label35.Text = "City    :"
        '
        'panelRight
        '
        Me.panelRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelRight.Controls.Add(Me.LblTotalIntHead)
        Me.panelRight.Controls.Add(Me.LblTotalInt)
        Me.panelRight.Controls.Add(Me.LblTotalPrincHead)
        Me.panelRight.Controls.Add(Me.LblTotalPrinc)
        Me.panelRight.Controls.Add(Me.Label5)
        Me.panelRight.Controls.Add(Me.lblNetBalance)
        Me.panelRight.Controls.Add(Me.Label6)
        Me.panelRight.Controls.Add(Me.lblPdc)
        Me.panelRight.Controls.Add(Me.Label21)
        Me.panelRight.Controls.Add(Me.lblPending)
        Me.panelRight.Location = New System.Drawing.Point(548, 24)
        Me.panelRight.Name = "panelRight"
        Me.panelRight.Size = New System.Drawing.Size(396, 145)
        Me.panelRight.TabIndex = 54
        '
        'LblTotalIntHead
        '
        Me.LblTotalIntHead.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblTotalIntHead.BackColor = System.Drawing.Color.Transparent
        Me.LblTotalIntHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTotalIntHead.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotalIntHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblTotalIntHead.Location = New System.Drawing.Point(7, 32)
        Me.LblTotalIntHead.Name = "LblTotalIntHead"
        Me.LblTotalIntHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTotalIntHead.Size = New System.Drawing.Size(179, 26)
        Me.LblTotalIntHead.TabIndex = 33
        Me.LblTotalIntHead.Text = "Interest    :"
        Me.LblTotalIntHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblTotalInt
        '
        Me.LblTotalInt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblTotalInt.BackColor = System.Drawing.Color.Transparent
        Me.LblTotalInt.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTotalInt.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotalInt.ForeColor = System.Drawing.Color.Navy
        Me.LblTotalInt.Location = New System.Drawing.Point(180, 32)
        Me.LblTotalInt.Name = "LblTotalInt"
        Me.LblTotalInt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTotalInt.Size = New System.Drawing.Size(201, 26)
        Me.LblTotalInt.TabIndex = 34
        Me.LblTotalInt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTotalPrincHead
        '
        Me.LblTotalPrincHead.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblTotalPrincHead.BackColor = System.Drawing.Color.Transparent
        Me.LblTotalPrincHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTotalPrincHead.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotalPrincHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblTotalPrincHead.Location = New System.Drawing.Point(7, 4)
        Me.LblTotalPrincHead.Name = "LblTotalPrincHead"
        Me.LblTotalPrincHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTotalPrincHead.Size = New System.Drawing.Size(179, 26)
        Me.LblTotalPrincHead.TabIndex = 31
        Me.LblTotalPrincHead.Text = "Principal   :"
        Me.LblTotalPrincHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblTotalPrinc
        '
        Me.LblTotalPrinc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblTotalPrinc.BackColor = System.Drawing.Color.Transparent
        Me.LblTotalPrinc.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTotalPrinc.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotalPrinc.ForeColor = System.Drawing.Color.Navy
        Me.LblTotalPrinc.Location = New System.Drawing.Point(180, 4)
        Me.LblTotalPrinc.Name = "LblTotalPrinc"
        Me.LblTotalPrinc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTotalPrinc.Size = New System.Drawing.Size(201, 26)
        Me.LblTotalPrinc.TabIndex = 32
        Me.LblTotalPrinc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(7, 116)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(179, 26)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Net Balance :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNetBalance
        '
        Me.lblNetBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNetBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblNetBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNetBalance.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetBalance.ForeColor = System.Drawing.Color.Navy
        Me.lblNetBalance.Location = New System.Drawing.Point(180, 116)
        Me.lblNetBalance.Name = "lblNetBalance"
        Me.lblNetBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNetBalance.Size = New System.Drawing.Size(201, 26)
        Me.lblNetBalance.TabIndex = 30
        Me.lblNetBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(7, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(179, 26)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "P.D.Cheuqe  :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPdc
        '
        Me.lblPdc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPdc.BackColor = System.Drawing.Color.Transparent
        Me.lblPdc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPdc.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPdc.ForeColor = System.Drawing.Color.Navy
        Me.lblPdc.Location = New System.Drawing.Point(180, 88)
        Me.lblPdc.Name = "lblPdc"
        Me.lblPdc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPdc.Size = New System.Drawing.Size(201, 26)
        Me.lblPdc.TabIndex = 28
        Me.lblPdc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(7, 60)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(179, 26)
        Me.Label21.TabIndex = 22
        Me.Label21.Text = "OutStanding :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPending
        '
        Me.lblPending.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPending.BackColor = System.Drawing.Color.Transparent
        Me.lblPending.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPending.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPending.ForeColor = System.Drawing.Color.Navy
        Me.lblPending.Location = New System.Drawing.Point(180, 60)
        Me.lblPending.Name = "lblPending"
        Me.lblPending.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPending.Size = New System.Drawing.Size(201, 26)
        Me.lblPending.TabIndex = 25
        Me.lblPending.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Chart1
        '
        Me.Chart1.BorderlineWidth = 0
        ChartArea2.Area3DStyle.Inclination = 90
        ChartArea2.Area3DStyle.Rotation = 10
        ChartArea2.Area3DStyle.WallWidth = 20
        ChartArea2.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea2)
        Me.Chart1.Location = New System.Drawing.Point(541, 73)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Me.Chart1.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.Red}
        Me.Chart1.Size = New System.Drawing.Size(228, 84)
        Me.Chart1.TabIndex = 2
        Me.Chart1.Text = "Chart1"
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(31, -11)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(65, 95)
        Me.DGV.TabIndex = 3
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.Gray
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(686, 196)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(114, 100)
        Me.panelShadow.TabIndex = 0
        '
        'panelControl
        '
        Me.panelControl.BackColor = System.Drawing.Color.MintCream
        Me.panelControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelControl.Controls.Add(Me.txtODday)
        Me.panelControl.Controls.Add(Me.Label1)
        Me.panelControl.Controls.Add(Me.txtDay)
        Me.panelControl.Controls.Add(Me.Label3)
        Me.panelControl.Controls.Add(Me.txtCheque)
        Me.panelControl.Controls.Add(Me.Label4)
        Me.panelControl.Controls.Add(Me.Label10)
        Me.panelControl.Controls.Add(Me.txtFrom)
        Me.panelControl.Controls.Add(Me.txtAdjusment)
        Me.panelControl.Controls.Add(Me.Label15)
        Me.panelControl.Controls.Add(Me.TxtDiscontinue)
        Me.panelControl.Controls.Add(Me.Label18)
        Me.panelControl.Controls.Add(Me.txtBills)
        Me.panelControl.Controls.Add(Me.Label12)
        Me.panelControl.Controls.Add(Me.txtDateTo)
        Me.panelControl.Controls.Add(Me.Label13)
        Me.panelControl.Controls.Add(Me.txtDateFrom)
        Me.panelControl.Controls.Add(Me.Label14)
        Me.panelControl.Controls.Add(Me.btnCancel)
        Me.panelControl.Controls.Add(Me.btnOk)
        Me.panelControl.Controls.Add(Me.Label2)
        Me.panelControl.Location = New System.Drawing.Point(201, 80)
        Me.panelControl.Name = "panelControl"
        Me.panelControl.Size = New System.Drawing.Size(506, 374)
        Me.panelControl.TabIndex = 0
        '
        'txtODday
        '
        Me.txtODday.BackColor = System.Drawing.Color.MintCream
        Me.txtODday.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtODday.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtODday.ForeColor = System.Drawing.Color.Blue
        Me.txtODday.Location = New System.Drawing.Point(182, 249)
        Me.txtODday.Name = "txtODday"
        Me.txtODday.Size = New System.Drawing.Size(128, 27)
        Me.txtODday.TabIndex = 7
        Me.txtODday.Text = "0"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 249)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 23)
        Me.Label1.TabIndex = 75
        Me.Label1.Text = "O/D Day >=  :"
        '
        'txtDay
        '
        Me.txtDay.BackColor = System.Drawing.Color.MintCream
        Me.txtDay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDay.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDay.ForeColor = System.Drawing.Color.Blue
        Me.txtDay.Location = New System.Drawing.Point(182, 214)
        Me.txtDay.Name = "txtDay"
        Me.txtDay.ReadOnly = True
        Me.txtDay.Size = New System.Drawing.Size(186, 27)
        Me.txtDay.TabIndex = 6
        Me.txtDay.Text = "8. ALL"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(23, 214)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(153, 23)
        Me.Label3.TabIndex = 73
        Me.Label3.Text = "For Day     :"
        '
        'txtCheque
        '
        Me.txtCheque.BackColor = System.Drawing.Color.MintCream
        Me.txtCheque.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCheque.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCheque.ForeColor = System.Drawing.Color.Blue
        Me.txtCheque.Location = New System.Drawing.Point(182, 178)
        Me.txtCheque.Name = "txtCheque"
        Me.txtCheque.ReadOnly = True
        Me.txtCheque.Size = New System.Drawing.Size(128, 27)
        Me.txtCheque.TabIndex = 5
        Me.txtCheque.Text = "LESS PDC"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(23, 178)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(153, 23)
        Me.Label4.TabIndex = 72
        Me.Label4.Text = "Cheque      :"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(23, 106)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 23)
        Me.Label10.TabIndex = 67
        Me.Label10.Text = "From        :"
        '
        'txtFrom
        '
        Me.txtFrom.BackColor = System.Drawing.Color.MintCream
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtFrom.Location = New System.Drawing.Point(182, 106)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.ReadOnly = True
        Me.txtFrom.Size = New System.Drawing.Size(128, 27)
        Me.txtFrom.TabIndex = 3
        Me.txtFrom.Text = "BILL DATE"
        '
        'txtAdjusment
        '
        Me.txtAdjusment.BackColor = System.Drawing.Color.MintCream
        Me.txtAdjusment.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAdjusment.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdjusment.ForeColor = System.Drawing.Color.Blue
        Me.txtAdjusment.Location = New System.Drawing.Point(182, 35)
        Me.txtAdjusment.Name = "txtAdjusment"
        Me.txtAdjusment.ReadOnly = True
        Me.txtAdjusment.Size = New System.Drawing.Size(128, 27)
        Me.txtAdjusment.TabIndex = 0
        Me.txtAdjusment.Text = "PENDING"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(23, 35)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(153, 23)
        Me.Label15.TabIndex = 65
        Me.Label15.Text = "Adjustment  :"
        '
        'TxtDiscontinue
        '
        Me.TxtDiscontinue.BackColor = System.Drawing.Color.MintCream
        Me.TxtDiscontinue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtDiscontinue.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDiscontinue.ForeColor = System.Drawing.Color.Blue
        Me.TxtDiscontinue.Location = New System.Drawing.Point(182, 289)
        Me.TxtDiscontinue.Name = "TxtDiscontinue"
        Me.TxtDiscontinue.ReadOnly = True
        Me.TxtDiscontinue.Size = New System.Drawing.Size(128, 27)
        Me.TxtDiscontinue.TabIndex = 8
        Me.TxtDiscontinue.Text = "NO"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(23, 289)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(153, 23)
        Me.Label18.TabIndex = 65
        Me.Label18.Text = "Discontinued:"
        '
        'txtBills
        '
        Me.txtBills.BackColor = System.Drawing.Color.MintCream
        Me.txtBills.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBills.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBills.ForeColor = System.Drawing.Color.Blue
        Me.txtBills.Location = New System.Drawing.Point(182, 142)
        Me.txtBills.Name = "txtBills"
        Me.txtBills.ReadOnly = True
        Me.txtBills.Size = New System.Drawing.Size(128, 27)
        Me.txtBills.TabIndex = 4
        Me.txtBills.Text = "WHOLE"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(23, 142)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(153, 23)
        Me.Label12.TabIndex = 65
        Me.Label12.Text = "Bills       :"
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.MintCream
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.Blue
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(369, 70)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(114, 27)
        Me.txtDateTo.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(307, 70)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 23)
        Me.Label13.TabIndex = 61
        Me.Label13.Text = "To :"
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.MintCream
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(182, 70)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(114, 27)
        Me.txtDateFrom.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(23, 70)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(163, 23)
        Me.Label14.TabIndex = 58
        Me.Label14.Text = "Report From :"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.White
        Me.btnCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnCancel.Location = New System.Drawing.Point(270, 328)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 33)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "&CANCEL"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.White
        Me.btnOk.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.Color.Blue
        Me.btnOk.Location = New System.Drawing.Point(124, 328)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(110, 33)
        Me.btnOk.TabIndex = 9
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(504, 30)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "CONTROLS"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelDGV
        '
        Me.panelDGV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDGV.Controls.Add(Me.txtPenalty)
        Me.panelDGV.Controls.Add(Me.DGV)
        Me.panelDGV.Location = New System.Drawing.Point(12, 92)
        Me.panelDGV.Name = "panelDGV"
        Me.panelDGV.Size = New System.Drawing.Size(200, 100)
        Me.panelDGV.TabIndex = 6
        '
        'txtPenalty
        '
        Me.txtPenalty.BackColor = System.Drawing.Color.MintCream
        Me.txtPenalty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPenalty.Font = New System.Drawing.Font("Verdana", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPenalty.ForeColor = System.Drawing.Color.Blue
        Me.txtPenalty.Location = New System.Drawing.Point(35, 38)
        Me.txtPenalty.Name = "txtPenalty"
        Me.txtPenalty.Size = New System.Drawing.Size(128, 35)
        Me.txtPenalty.TabIndex = 8
        Me.txtPenalty.Text = "0.00"
        Me.txtPenalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panelPrintControl
        '
        Me.panelPrintControl.BackColor = System.Drawing.Color.SeaShell
        Me.panelPrintControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrintControl.Controls.Add(Me.TxtPrintEmi)
        Me.panelPrintControl.Controls.Add(Me.txtNoDuesSign)
        Me.panelPrintControl.Controls.Add(Me.txtNoDues)
        Me.panelPrintControl.Controls.Add(Me.Label16)
        Me.panelPrintControl.Controls.Add(Me.btnView)
        Me.panelPrintControl.Controls.Add(Me.btnCancelPrint)
        Me.panelPrintControl.Controls.Add(Me.btnExport)
        Me.panelPrintControl.Controls.Add(Me.btnPrintOut)
        Me.panelPrintControl.Controls.Add(Me.txtLastRec)
        Me.panelPrintControl.Controls.Add(Me.txtAddress)
        Me.panelPrintControl.Controls.Add(Me.Label8)
        Me.panelPrintControl.Controls.Add(Me.txtIndexOnPrint)
        Me.panelPrintControl.Controls.Add(Me.txtPage)
        Me.panelPrintControl.Controls.Add(Me.Label7)
        Me.panelPrintControl.Controls.Add(Me.Label11)
        Me.panelPrintControl.Controls.Add(Me.Label31)
        Me.panelPrintControl.Controls.Add(Me.Label30)
        Me.panelPrintControl.Controls.Add(Me.txtDay4)
        Me.panelPrintControl.Controls.Add(Me.txtDay3)
        Me.panelPrintControl.Controls.Add(Me.txtDay2)
        Me.panelPrintControl.Controls.Add(Me.txtDay1)
        Me.panelPrintControl.Controls.Add(Me.Label9)
        Me.panelPrintControl.Controls.Add(Me.Label17)
        Me.panelPrintControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrintControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrintControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelPrintControl.Location = New System.Drawing.Point(455, 70)
        Me.panelPrintControl.Name = "panelPrintControl"
        Me.panelPrintControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrintControl.Size = New System.Drawing.Size(503, 304)
        Me.panelPrintControl.TabIndex = 0
        '
        'TxtPrintEmi
        '
        Me.TxtPrintEmi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtPrintEmi.BackColor = System.Drawing.Color.SeaShell
        Me.TxtPrintEmi.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtPrintEmi.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPrintEmi.ForeColor = System.Drawing.Color.Blue
        Me.TxtPrintEmi.Location = New System.Drawing.Point(237, 215)
        Me.TxtPrintEmi.Name = "TxtPrintEmi"
        Me.TxtPrintEmi.Size = New System.Drawing.Size(128, 27)
        Me.TxtPrintEmi.TabIndex = 10
        Me.TxtPrintEmi.Text = "0"
        '
        'txtNoDuesSign
        '
        Me.txtNoDuesSign.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtNoDuesSign.BackColor = System.Drawing.Color.SeaShell
        Me.txtNoDuesSign.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNoDuesSign.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNoDuesSign.ForeColor = System.Drawing.Color.Blue
        Me.txtNoDuesSign.Location = New System.Drawing.Point(179, 182)
        Me.txtNoDuesSign.Name = "txtNoDuesSign"
        Me.txtNoDuesSign.ReadOnly = True
        Me.txtNoDuesSign.Size = New System.Drawing.Size(33, 27)
        Me.txtNoDuesSign.TabIndex = 9
        Me.txtNoDuesSign.Text = ">="
        Me.txtNoDuesSign.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNoDues
        '
        Me.txtNoDues.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtNoDues.BackColor = System.Drawing.Color.SeaShell
        Me.txtNoDues.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNoDues.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNoDues.ForeColor = System.Drawing.Color.Blue
        Me.txtNoDues.Location = New System.Drawing.Point(237, 182)
        Me.txtNoDues.Name = "txtNoDues"
        Me.txtNoDues.Size = New System.Drawing.Size(128, 27)
        Me.txtNoDues.TabIndex = 8
        Me.txtNoDues.Text = "0"
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(13, 182)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(219, 23)
        Me.Label16.TabIndex = 77
        Me.Label16.Text = "No. of Dues       :"
        '
        'btnView
        '
        Me.btnView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Blue
        Me.btnView.Location = New System.Drawing.Point(26, 258)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(95, 29)
        Me.btnView.TabIndex = 11
        Me.btnView.Text = "&View"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'btnCancelPrint
        '
        Me.btnCancelPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelPrint.BackColor = System.Drawing.Color.White
        Me.btnCancelPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelPrint.Location = New System.Drawing.Point(356, 258)
        Me.btnCancelPrint.Name = "btnCancelPrint"
        Me.btnCancelPrint.Size = New System.Drawing.Size(95, 29)
        Me.btnCancelPrint.TabIndex = 14
        Me.btnCancelPrint.Text = "Cancel"
        Me.btnCancelPrint.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackColor = System.Drawing.Color.White
        Me.btnExport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.Color.Blue
        Me.btnExport.Location = New System.Drawing.Point(246, 258)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(95, 29)
        Me.btnExport.TabIndex = 13
        Me.btnExport.Text = "&Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnPrintOut
        '
        Me.btnPrintOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrintOut.BackColor = System.Drawing.Color.White
        Me.btnPrintOut.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintOut.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintOut.Location = New System.Drawing.Point(136, 258)
        Me.btnPrintOut.Name = "btnPrintOut"
        Me.btnPrintOut.Size = New System.Drawing.Size(95, 29)
        Me.btnPrintOut.TabIndex = 12
        Me.btnPrintOut.Text = "&Print"
        Me.btnPrintOut.UseVisualStyleBackColor = False
        '
        'txtLastRec
        '
        Me.txtLastRec.AcceptsReturn = True
        Me.txtLastRec.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtLastRec.BackColor = System.Drawing.Color.SeaShell
        Me.txtLastRec.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLastRec.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLastRec.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastRec.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLastRec.Location = New System.Drawing.Point(237, 148)
        Me.txtLastRec.MaxLength = 0
        Me.txtLastRec.Name = "txtLastRec"
        Me.txtLastRec.ReadOnly = True
        Me.txtLastRec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLastRec.Size = New System.Drawing.Size(243, 27)
        Me.txtLastRec.TabIndex = 7
        Me.txtLastRec.Text = "NO"
        '
        'txtAddress
        '
        Me.txtAddress.AcceptsReturn = True
        Me.txtAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtAddress.BackColor = System.Drawing.Color.SeaShell
        Me.txtAddress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddress.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAddress.Location = New System.Drawing.Point(237, 113)
        Me.txtAddress.MaxLength = 0
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.ReadOnly = True
        Me.txtAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddress.Size = New System.Drawing.Size(243, 27)
        Me.txtAddress.TabIndex = 6
        Me.txtAddress.Text = "NO"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(13, 148)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(219, 23)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "Print Last Recp.  :"
        '
        'txtIndexOnPrint
        '
        Me.txtIndexOnPrint.AcceptsReturn = True
        Me.txtIndexOnPrint.BackColor = System.Drawing.Color.SeaShell
        Me.txtIndexOnPrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIndexOnPrint.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIndexOnPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndexOnPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtIndexOnPrint.Location = New System.Drawing.Point(238, 78)
        Me.txtIndexOnPrint.MaxLength = 0
        Me.txtIndexOnPrint.Name = "txtIndexOnPrint"
        Me.txtIndexOnPrint.ReadOnly = True
        Me.txtIndexOnPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIndexOnPrint.Size = New System.Drawing.Size(243, 27)
        Me.txtIndexOnPrint.TabIndex = 1
        Me.txtIndexOnPrint.Text = "LEDGER NAME"
        '
        'txtPage
        '
        Me.txtPage.AcceptsReturn = True
        Me.txtPage.BackColor = System.Drawing.Color.SeaShell
        Me.txtPage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPage.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPage.Location = New System.Drawing.Point(237, 43)
        Me.txtPage.MaxLength = 0
        Me.txtPage.Name = "txtPage"
        Me.txtPage.ReadOnly = True
        Me.txtPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPage.Size = New System.Drawing.Size(243, 27)
        Me.txtPage.TabIndex = 0
        Me.txtPage.Text = "FULL PAGE"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(13, 113)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(219, 23)
        Me.Label7.TabIndex = 36
        Me.Label7.Text = "Print Address     :"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(14, 78)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(219, 23)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "Index On          :"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label31.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(0, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(501, 28)
        Me.Label31.TabIndex = 39
        Me.Label31.Text = "CUSTOMIZE OUTSTANDING"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(13, 43)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(219, 23)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "Page Print Type   :"
        '
        'txtDay4
        '
        Me.txtDay4.BackColor = System.Drawing.Color.SeaShell
        Me.txtDay4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDay4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDay4.ForeColor = System.Drawing.Color.Blue
        Me.txtDay4.Location = New System.Drawing.Point(408, 115)
        Me.txtDay4.Name = "txtDay4"
        Me.txtDay4.Size = New System.Drawing.Size(40, 27)
        Me.txtDay4.TabIndex = 5
        Me.txtDay4.Text = "120"
        Me.txtDay4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDay4.Visible = False
        '
        'txtDay3
        '
        Me.txtDay3.BackColor = System.Drawing.Color.SeaShell
        Me.txtDay3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDay3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDay3.ForeColor = System.Drawing.Color.Blue
        Me.txtDay3.Location = New System.Drawing.Point(351, 115)
        Me.txtDay3.Name = "txtDay3"
        Me.txtDay3.Size = New System.Drawing.Size(40, 27)
        Me.txtDay3.TabIndex = 4
        Me.txtDay3.Text = "90"
        Me.txtDay3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDay3.Visible = False
        '
        'txtDay2
        '
        Me.txtDay2.BackColor = System.Drawing.Color.SeaShell
        Me.txtDay2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDay2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDay2.ForeColor = System.Drawing.Color.Blue
        Me.txtDay2.Location = New System.Drawing.Point(294, 115)
        Me.txtDay2.Name = "txtDay2"
        Me.txtDay2.Size = New System.Drawing.Size(40, 27)
        Me.txtDay2.TabIndex = 3
        Me.txtDay2.Text = "75"
        Me.txtDay2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDay2.Visible = False
        '
        'txtDay1
        '
        Me.txtDay1.BackColor = System.Drawing.Color.SeaShell
        Me.txtDay1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDay1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDay1.ForeColor = System.Drawing.Color.Blue
        Me.txtDay1.Location = New System.Drawing.Point(237, 115)
        Me.txtDay1.Name = "txtDay1"
        Me.txtDay1.Size = New System.Drawing.Size(40, 27)
        Me.txtDay1.TabIndex = 2
        Me.txtDay1.Text = "60"
        Me.txtDay1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDay1.Visible = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(13, 115)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(219, 23)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Ageing Days     :"
        Me.Label9.Visible = False
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label17.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(13, 215)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(219, 23)
        Me.Label17.TabIndex = 77
        Me.Label17.Text = "Print No. Dues <= :"
        '
        'lblCompName
        '
        Me.lblCompName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCompName.BackColor = System.Drawing.Color.Blue
        Me.lblCompName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCompName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompName.ForeColor = System.Drawing.Color.Yellow
        Me.lblCompName.Location = New System.Drawing.Point(634, 0)
        Me.lblCompName.Name = "lblCompName"
        Me.lblCompName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCompName.Size = New System.Drawing.Size(478, 30)
        Me.lblCompName.TabIndex = 76
        Me.lblCompName.Text = "COMPANY NAME"
        Me.lblCompName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblSelectedTotal
        '
        Me.LblSelectedTotal.BackColor = System.Drawing.Color.Transparent
        Me.LblSelectedTotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblSelectedTotal.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSelectedTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblSelectedTotal.Location = New System.Drawing.Point(0, -2)
        Me.LblSelectedTotal.Name = "LblSelectedTotal"
        Me.LblSelectedTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblSelectedTotal.Size = New System.Drawing.Size(543, 26)
        Me.LblSelectedTotal.TabIndex = 53
        Me.LblSelectedTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OutStandingForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Bisque
        Me.ClientSize = New System.Drawing.Size(1111, 640)
        Me.Controls.Add(Me.panelPrintControl)
        Me.Controls.Add(Me.panelControl)
        Me.Controls.Add(Me.lblCompName)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelDGV)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelFooter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "OutStandingForm"
        Me.Text = "OutStandingForm"
        Me.panelHeader.ResumeLayout(False)
        Me.panelFooter.ResumeLayout(False)
        Me.panelButton.ResumeLayout(False)
        CType(Me.PbWhatsApp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSMS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.panelRight.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelControl.ResumeLayout(False)
        Me.panelControl.PerformLayout()
        Me.panelDGV.ResumeLayout(False)
        Me.panelDGV.PerformLayout()
        Me.panelPrintControl.ResumeLayout(False)
        Me.panelPrintControl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
