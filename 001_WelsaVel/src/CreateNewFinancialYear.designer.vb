Partial Class CreateNewFinancialYear
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelFinanceDetail = New System.Windows.Forms.Panel()
        Me.lblDateFrom = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.lblPreFYear = New System.Windows.Forms.Label()
        Me.lblNewDateTo = New System.Windows.Forms.Label()
        Me.lblNewDateFrom = New System.Windows.Forms.Label()
        Me.lblNewFYear = New System.Windows.Forms.Label()
        Me.lblPDateFrom = New System.Windows.Forms.Label()
        Me.PanelFinanceButton = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnNewFinancilaNo = New System.Windows.Forms.Button()
        Me.btnNewCreate = New System.Windows.Forms.Button()
        Me.PanelHeading = New System.Windows.Forms.Panel()
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.PanelTransfer = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnNo = New System.Windows.Forms.Button()
        Me.btnYes = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPurOrder = New System.Windows.Forms.TextBox()
        Me.txtSaleOrder = New System.Windows.Forms.TextBox()
        Me.txtRecieve = New System.Windows.Forms.TextBox()
        Me.txtPurScrapeWaste = New System.Windows.Forms.TextBox()
        Me.txtPurReturn = New System.Windows.Forms.TextBox()
        Me.txtPurChallan = New System.Windows.Forms.TextBox()
        Me.txtIssue = New System.Windows.Forms.TextBox()
        Me.txtSaleScrapewaste = New System.Windows.Forms.TextBox()
        Me.txtSalereturn = New System.Windows.Forms.TextBox()
        Me.txtSaleChallan = New System.Windows.Forms.TextBox()
        Me.txtItemnotinTransaction = New System.Windows.Forms.TextBox()
        Me.txtPNotInTransaction = New System.Windows.Forms.TextBox()
        Me.txtScrapeWaste = New System.Windows.Forms.TextBox()
        Me.txtItemClosingBal = New System.Windows.Forms.TextBox()
        Me.txtOutstanding = New System.Windows.Forms.TextBox()
        Me.txtLedgerClosingbal = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblRecieve = New System.Windows.Forms.Label()
        Me.lblPurchaseScrapeWaste = New System.Windows.Forms.Label()
        Me.lblPurchaseReturn = New System.Windows.Forms.Label()
        Me.lblPurchaseChallan = New System.Windows.Forms.Label()
        Me.lblIssue = New System.Windows.Forms.Label()
        Me.lblSalesScrapeWaste = New System.Windows.Forms.Label()
        Me.lblSalesreturn = New System.Windows.Forms.Label()
        Me.lblSalesChallan = New System.Windows.Forms.Label()
        Me.lblItemNotinTransaction = New System.Windows.Forms.Label()
        Me.lblPartyNotinTransaction = New System.Windows.Forms.Label()
        Me.lblScrapeWaste = New System.Windows.Forms.Label()
        Me.TFItemClosingBal = New System.Windows.Forms.Label()
        Me.TFOutstanding = New System.Windows.Forms.Label()
        Me.lblTFLedgerClosing = New System.Windows.Forms.Label()
        Me.PanelFinanceDetail.SuspendLayout()
        Me.PanelFinanceButton.SuspendLayout()
        Me.PanelHeading.SuspendLayout()
        Me.PanelTransfer.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelFinanceDetail
        '
        Me.PanelFinanceDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelFinanceDetail.Controls.Add(Me.lblDateFrom)
        Me.PanelFinanceDetail.Controls.Add(Me.DateTimePicker2)
        Me.PanelFinanceDetail.Controls.Add(Me.txtDateTo)
        Me.PanelFinanceDetail.Controls.Add(Me.lblDateTo)
        Me.PanelFinanceDetail.Controls.Add(Me.lblPreFYear)
        Me.PanelFinanceDetail.Controls.Add(Me.lblNewDateTo)
        Me.PanelFinanceDetail.Controls.Add(Me.lblNewDateFrom)
        Me.PanelFinanceDetail.Controls.Add(Me.lblNewFYear)
        Me.PanelFinanceDetail.Controls.Add(Me.lblPDateFrom)
        Me.PanelFinanceDetail.Location = New System.Drawing.Point(0, 27)
        Me.PanelFinanceDetail.Name = "PanelFinanceDetail"
        Me.PanelFinanceDetail.Size = New System.Drawing.Size(504, 225)
        Me.PanelFinanceDetail.TabIndex = 0
        '
        'lblDateFrom
        '
        Me.lblDateFrom.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateFrom.Location = New System.Drawing.Point(101, 153)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(153, 27)
        Me.lblDateFrom.TabIndex = 27
        Me.lblDateFrom.Text = "Date From"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker2.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(478, 155)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(17, 26)
        Me.DateTimePicker2.TabIndex = 38
        Me.DateTimePicker2.TabStop = False
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(331, 154)
        Me.txtDateTo.Mask = "00/00/0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(139, 30)
        Me.txtDateTo.TabIndex = 37
        Me.txtDateTo.ValidatingType = GetType(Date)
        '
        'lblDateTo
        '
        Me.lblDateTo.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateTo.Location = New System.Drawing.Point(320, 154)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(139, 27)
        Me.lblDateTo.TabIndex = 39
        '
        'lblPreFYear
        '
        Me.lblPreFYear.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreFYear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPreFYear.Location = New System.Drawing.Point(3, 3)
        Me.lblPreFYear.Name = "lblPreFYear"
        Me.lblPreFYear.Size = New System.Drawing.Size(497, 39)
        Me.lblPreFYear.TabIndex = 5
        Me.lblPreFYear.Text = "Previous Financial Year"
        Me.lblPreFYear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNewDateTo
        '
        Me.lblNewDateTo.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewDateTo.Location = New System.Drawing.Point(262, 153)
        Me.lblNewDateTo.Name = "lblNewDateTo"
        Me.lblNewDateTo.Size = New System.Drawing.Size(68, 27)
        Me.lblNewDateTo.TabIndex = 4
        Me.lblNewDateTo.Text = "To :"
        '
        'lblNewDateFrom
        '
        Me.lblNewDateFrom.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewDateFrom.Location = New System.Drawing.Point(10, 153)
        Me.lblNewDateFrom.Name = "lblNewDateFrom"
        Me.lblNewDateFrom.Size = New System.Drawing.Size(96, 27)
        Me.lblNewDateFrom.TabIndex = 3
        Me.lblNewDateFrom.Text = "From :"
        '
        'lblNewFYear
        '
        Me.lblNewFYear.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewFYear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNewFYear.Location = New System.Drawing.Point(3, 103)
        Me.lblNewFYear.Name = "lblNewFYear"
        Me.lblNewFYear.Size = New System.Drawing.Size(497, 39)
        Me.lblNewFYear.TabIndex = 2
        Me.lblNewFYear.Text = "New Financial Year"
        Me.lblNewFYear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPDateFrom
        '
        Me.lblPDateFrom.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPDateFrom.Location = New System.Drawing.Point(3, 42)
        Me.lblPDateFrom.Name = "lblPDateFrom"
        Me.lblPDateFrom.Size = New System.Drawing.Size(497, 39)
        Me.lblPDateFrom.TabIndex = 0
        Me.lblPDateFrom.Text = "Date From"
        Me.lblPDateFrom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelFinanceButton
        '
        Me.PanelFinanceButton.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelFinanceButton.Controls.Add(Me.Label4)
        Me.PanelFinanceButton.Controls.Add(Me.Label1)
        Me.PanelFinanceButton.Controls.Add(Me.Label2)
        Me.PanelFinanceButton.Controls.Add(Me.Label3)
        Me.PanelFinanceButton.Controls.Add(Me.btnNewFinancilaNo)
        Me.PanelFinanceButton.Controls.Add(Me.btnNewCreate)
        Me.PanelFinanceButton.Location = New System.Drawing.Point(0, 26)
        Me.PanelFinanceButton.Name = "PanelFinanceButton"
        Me.PanelFinanceButton.Size = New System.Drawing.Size(504, 226)
        Me.PanelFinanceButton.TabIndex = 28
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(3, 147)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(497, 26)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Shall I Proceed ?"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(2, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(497, 39)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "****  BE CAREFUL  ****"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(2, 103)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(497, 39)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "New Financial Year"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(479, 61)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "You are going to Create New Financial Year"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnNewFinancilaNo
        '
        Me.btnNewFinancilaNo.BackColor = System.Drawing.Color.White
        Me.btnNewFinancilaNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewFinancilaNo.ForeColor = System.Drawing.Color.Blue
        Me.btnNewFinancilaNo.Location = New System.Drawing.Point(148, 181)
        Me.btnNewFinancilaNo.Name = "btnNewFinancilaNo"
        Me.btnNewFinancilaNo.Size = New System.Drawing.Size(86, 31)
        Me.btnNewFinancilaNo.TabIndex = 1
        Me.btnNewFinancilaNo.Text = "&No"
        Me.btnNewFinancilaNo.UseVisualStyleBackColor = False
        '
        'btnNewCreate
        '
        Me.btnNewCreate.BackColor = System.Drawing.Color.White
        Me.btnNewCreate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewCreate.ForeColor = System.Drawing.Color.Blue
        Me.btnNewCreate.Location = New System.Drawing.Point(269, 181)
        Me.btnNewCreate.Name = "btnNewCreate"
        Me.btnNewCreate.Size = New System.Drawing.Size(86, 31)
        Me.btnNewCreate.TabIndex = 0
        Me.btnNewCreate.Text = "&Yes"
        Me.btnNewCreate.UseVisualStyleBackColor = False
        '
        'PanelHeading
        '
        Me.PanelHeading.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelHeading.Controls.Add(Me.lblHeading)
        Me.PanelHeading.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeading.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelHeading.ForeColor = System.Drawing.Color.White
        Me.PanelHeading.Location = New System.Drawing.Point(0, 0)
        Me.PanelHeading.Name = "PanelHeading"
        Me.PanelHeading.Size = New System.Drawing.Size(504, 27)
        Me.PanelHeading.TabIndex = 16
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHeading.Location = New System.Drawing.Point(0, 0)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(141, 34)
        Me.lblHeading.TabIndex = 17
        Me.lblHeading.Text = "Heading"
        '
        'PanelTransfer
        '
        Me.PanelTransfer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelTransfer.Controls.Add(Me.Panel1)
        Me.PanelTransfer.Controls.Add(Me.btnNo)
        Me.PanelTransfer.Controls.Add(Me.btnYes)
        Me.PanelTransfer.Controls.Add(Me.Label5)
        Me.PanelTransfer.Controls.Add(Me.txtPurOrder)
        Me.PanelTransfer.Controls.Add(Me.txtSaleOrder)
        Me.PanelTransfer.Controls.Add(Me.txtRecieve)
        Me.PanelTransfer.Controls.Add(Me.txtPurScrapeWaste)
        Me.PanelTransfer.Controls.Add(Me.txtPurReturn)
        Me.PanelTransfer.Controls.Add(Me.txtPurChallan)
        Me.PanelTransfer.Controls.Add(Me.txtIssue)
        Me.PanelTransfer.Controls.Add(Me.txtSaleScrapewaste)
        Me.PanelTransfer.Controls.Add(Me.txtSalereturn)
        Me.PanelTransfer.Controls.Add(Me.txtSaleChallan)
        Me.PanelTransfer.Controls.Add(Me.txtItemnotinTransaction)
        Me.PanelTransfer.Controls.Add(Me.txtPNotInTransaction)
        Me.PanelTransfer.Controls.Add(Me.txtScrapeWaste)
        Me.PanelTransfer.Controls.Add(Me.txtItemClosingBal)
        Me.PanelTransfer.Controls.Add(Me.txtOutstanding)
        Me.PanelTransfer.Controls.Add(Me.txtLedgerClosingbal)
        Me.PanelTransfer.Controls.Add(Me.Label7)
        Me.PanelTransfer.Controls.Add(Me.Label6)
        Me.PanelTransfer.Controls.Add(Me.lblRecieve)
        Me.PanelTransfer.Controls.Add(Me.lblPurchaseScrapeWaste)
        Me.PanelTransfer.Controls.Add(Me.lblPurchaseReturn)
        Me.PanelTransfer.Controls.Add(Me.lblPurchaseChallan)
        Me.PanelTransfer.Controls.Add(Me.lblIssue)
        Me.PanelTransfer.Controls.Add(Me.lblSalesScrapeWaste)
        Me.PanelTransfer.Controls.Add(Me.lblSalesreturn)
        Me.PanelTransfer.Controls.Add(Me.lblSalesChallan)
        Me.PanelTransfer.Controls.Add(Me.lblItemNotinTransaction)
        Me.PanelTransfer.Controls.Add(Me.lblPartyNotinTransaction)
        Me.PanelTransfer.Controls.Add(Me.lblScrapeWaste)
        Me.PanelTransfer.Controls.Add(Me.TFItemClosingBal)
        Me.PanelTransfer.Controls.Add(Me.TFOutstanding)
        Me.PanelTransfer.Controls.Add(Me.lblTFLedgerClosing)
        Me.PanelTransfer.Location = New System.Drawing.Point(0, 27)
        Me.PanelTransfer.Name = "PanelTransfer"
        Me.PanelTransfer.Size = New System.Drawing.Size(504, 585)
        Me.PanelTransfer.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(24, 223)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(454, 1)
        Me.Panel1.TabIndex = 54
        '
        'btnNo
        '
        Me.btnNo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNo.ForeColor = System.Drawing.Color.Blue
        Me.btnNo.Location = New System.Drawing.Point(259, 540)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(95, 29)
        Me.btnNo.TabIndex = 17
        Me.btnNo.Text = "&No"
        Me.btnNo.UseVisualStyleBackColor = True
        '
        'btnYes
        '
        Me.btnYes.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnYes.ForeColor = System.Drawing.Color.Blue
        Me.btnYes.Location = New System.Drawing.Point(148, 540)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(95, 29)
        Me.btnYes.TabIndex = 16
        Me.btnYes.Text = "&Yes"
        Me.btnYes.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(4, 2)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(497, 39)
        Me.Label5.TabIndex = 53
        Me.Label5.Text = "****  BE CAREFUL  ****"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPurOrder
        '
        Me.txtPurOrder.BackColor = System.Drawing.Color.White
        Me.txtPurOrder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPurOrder.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurOrder.ForeColor = System.Drawing.Color.Blue
        Me.txtPurOrder.Location = New System.Drawing.Point(392, 502)
        Me.txtPurOrder.Name = "txtPurOrder"
        Me.txtPurOrder.ReadOnly = True
        Me.txtPurOrder.Size = New System.Drawing.Size(64, 30)
        Me.txtPurOrder.TabIndex = 15
        '
        'txtSaleOrder
        '
        Me.txtSaleOrder.BackColor = System.Drawing.Color.White
        Me.txtSaleOrder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSaleOrder.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaleOrder.ForeColor = System.Drawing.Color.Blue
        Me.txtSaleOrder.Location = New System.Drawing.Point(392, 472)
        Me.txtSaleOrder.Name = "txtSaleOrder"
        Me.txtSaleOrder.ReadOnly = True
        Me.txtSaleOrder.Size = New System.Drawing.Size(64, 30)
        Me.txtSaleOrder.TabIndex = 14
        '
        'txtRecieve
        '
        Me.txtRecieve.BackColor = System.Drawing.Color.White
        Me.txtRecieve.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRecieve.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRecieve.ForeColor = System.Drawing.Color.Blue
        Me.txtRecieve.Location = New System.Drawing.Point(392, 438)
        Me.txtRecieve.Name = "txtRecieve"
        Me.txtRecieve.ReadOnly = True
        Me.txtRecieve.Size = New System.Drawing.Size(64, 30)
        Me.txtRecieve.TabIndex = 13
        '
        'txtPurScrapeWaste
        '
        Me.txtPurScrapeWaste.BackColor = System.Drawing.Color.White
        Me.txtPurScrapeWaste.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPurScrapeWaste.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurScrapeWaste.ForeColor = System.Drawing.Color.Blue
        Me.txtPurScrapeWaste.Location = New System.Drawing.Point(392, 408)
        Me.txtPurScrapeWaste.Name = "txtPurScrapeWaste"
        Me.txtPurScrapeWaste.ReadOnly = True
        Me.txtPurScrapeWaste.Size = New System.Drawing.Size(64, 30)
        Me.txtPurScrapeWaste.TabIndex = 12
        '
        'txtPurReturn
        '
        Me.txtPurReturn.BackColor = System.Drawing.Color.White
        Me.txtPurReturn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPurReturn.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurReturn.ForeColor = System.Drawing.Color.Blue
        Me.txtPurReturn.Location = New System.Drawing.Point(392, 378)
        Me.txtPurReturn.Name = "txtPurReturn"
        Me.txtPurReturn.ReadOnly = True
        Me.txtPurReturn.Size = New System.Drawing.Size(64, 30)
        Me.txtPurReturn.TabIndex = 11
        '
        'txtPurChallan
        '
        Me.txtPurChallan.BackColor = System.Drawing.Color.White
        Me.txtPurChallan.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPurChallan.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurChallan.ForeColor = System.Drawing.Color.Blue
        Me.txtPurChallan.Location = New System.Drawing.Point(392, 348)
        Me.txtPurChallan.Name = "txtPurChallan"
        Me.txtPurChallan.ReadOnly = True
        Me.txtPurChallan.Size = New System.Drawing.Size(64, 30)
        Me.txtPurChallan.TabIndex = 10
        '
        'txtIssue
        '
        Me.txtIssue.BackColor = System.Drawing.Color.White
        Me.txtIssue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIssue.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIssue.ForeColor = System.Drawing.Color.Blue
        Me.txtIssue.Location = New System.Drawing.Point(392, 318)
        Me.txtIssue.Name = "txtIssue"
        Me.txtIssue.ReadOnly = True
        Me.txtIssue.Size = New System.Drawing.Size(64, 30)
        Me.txtIssue.TabIndex = 9
        '
        'txtSaleScrapewaste
        '
        Me.txtSaleScrapewaste.BackColor = System.Drawing.Color.White
        Me.txtSaleScrapewaste.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSaleScrapewaste.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaleScrapewaste.ForeColor = System.Drawing.Color.Blue
        Me.txtSaleScrapewaste.Location = New System.Drawing.Point(392, 288)
        Me.txtSaleScrapewaste.Name = "txtSaleScrapewaste"
        Me.txtSaleScrapewaste.ReadOnly = True
        Me.txtSaleScrapewaste.Size = New System.Drawing.Size(64, 30)
        Me.txtSaleScrapewaste.TabIndex = 8
        '
        'txtSalereturn
        '
        Me.txtSalereturn.BackColor = System.Drawing.Color.White
        Me.txtSalereturn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSalereturn.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalereturn.ForeColor = System.Drawing.Color.Blue
        Me.txtSalereturn.Location = New System.Drawing.Point(392, 258)
        Me.txtSalereturn.Name = "txtSalereturn"
        Me.txtSalereturn.ReadOnly = True
        Me.txtSalereturn.Size = New System.Drawing.Size(64, 30)
        Me.txtSalereturn.TabIndex = 7
        '
        'txtSaleChallan
        '
        Me.txtSaleChallan.BackColor = System.Drawing.Color.White
        Me.txtSaleChallan.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSaleChallan.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaleChallan.ForeColor = System.Drawing.Color.Blue
        Me.txtSaleChallan.Location = New System.Drawing.Point(392, 228)
        Me.txtSaleChallan.Name = "txtSaleChallan"
        Me.txtSaleChallan.ReadOnly = True
        Me.txtSaleChallan.Size = New System.Drawing.Size(64, 30)
        Me.txtSaleChallan.TabIndex = 6
        '
        'txtItemnotinTransaction
        '
        Me.txtItemnotinTransaction.BackColor = System.Drawing.Color.White
        Me.txtItemnotinTransaction.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemnotinTransaction.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemnotinTransaction.ForeColor = System.Drawing.Color.Blue
        Me.txtItemnotinTransaction.Location = New System.Drawing.Point(392, 194)
        Me.txtItemnotinTransaction.Name = "txtItemnotinTransaction"
        Me.txtItemnotinTransaction.ReadOnly = True
        Me.txtItemnotinTransaction.Size = New System.Drawing.Size(57, 30)
        Me.txtItemnotinTransaction.TabIndex = 5
        '
        'txtPNotInTransaction
        '
        Me.txtPNotInTransaction.BackColor = System.Drawing.Color.White
        Me.txtPNotInTransaction.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPNotInTransaction.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPNotInTransaction.ForeColor = System.Drawing.Color.Blue
        Me.txtPNotInTransaction.Location = New System.Drawing.Point(392, 164)
        Me.txtPNotInTransaction.Name = "txtPNotInTransaction"
        Me.txtPNotInTransaction.ReadOnly = True
        Me.txtPNotInTransaction.Size = New System.Drawing.Size(57, 30)
        Me.txtPNotInTransaction.TabIndex = 4
        '
        'txtScrapeWaste
        '
        Me.txtScrapeWaste.BackColor = System.Drawing.Color.White
        Me.txtScrapeWaste.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtScrapeWaste.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScrapeWaste.ForeColor = System.Drawing.Color.Blue
        Me.txtScrapeWaste.Location = New System.Drawing.Point(392, 134)
        Me.txtScrapeWaste.Name = "txtScrapeWaste"
        Me.txtScrapeWaste.ReadOnly = True
        Me.txtScrapeWaste.Size = New System.Drawing.Size(57, 30)
        Me.txtScrapeWaste.TabIndex = 3
        '
        'txtItemClosingBal
        '
        Me.txtItemClosingBal.BackColor = System.Drawing.Color.White
        Me.txtItemClosingBal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemClosingBal.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemClosingBal.ForeColor = System.Drawing.Color.Blue
        Me.txtItemClosingBal.Location = New System.Drawing.Point(392, 104)
        Me.txtItemClosingBal.Name = "txtItemClosingBal"
        Me.txtItemClosingBal.ReadOnly = True
        Me.txtItemClosingBal.Size = New System.Drawing.Size(57, 30)
        Me.txtItemClosingBal.TabIndex = 2
        '
        'txtOutstanding
        '
        Me.txtOutstanding.BackColor = System.Drawing.Color.White
        Me.txtOutstanding.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOutstanding.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutstanding.ForeColor = System.Drawing.Color.Blue
        Me.txtOutstanding.Location = New System.Drawing.Point(392, 74)
        Me.txtOutstanding.Name = "txtOutstanding"
        Me.txtOutstanding.ReadOnly = True
        Me.txtOutstanding.Size = New System.Drawing.Size(57, 30)
        Me.txtOutstanding.TabIndex = 1
        '
        'txtLedgerClosingbal
        '
        Me.txtLedgerClosingbal.BackColor = System.Drawing.Color.White
        Me.txtLedgerClosingbal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLedgerClosingbal.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLedgerClosingbal.ForeColor = System.Drawing.Color.Blue
        Me.txtLedgerClosingbal.Location = New System.Drawing.Point(392, 44)
        Me.txtLedgerClosingbal.Name = "txtLedgerClosingbal"
        Me.txtLedgerClosingbal.ReadOnly = True
        Me.txtLedgerClosingbal.Size = New System.Drawing.Size(57, 30)
        Me.txtLedgerClosingbal.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(32, 498)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(350, 30)
        Me.Label7.TabIndex = 38
        Me.Label7.Text = "Pending Purchase Orer    :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(32, 468)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(350, 30)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Pending Sale Order       :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRecieve
        '
        Me.lblRecieve.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecieve.ForeColor = System.Drawing.Color.Black
        Me.lblRecieve.Location = New System.Drawing.Point(32, 435)
        Me.lblRecieve.Name = "lblRecieve"
        Me.lblRecieve.Size = New System.Drawing.Size(350, 30)
        Me.lblRecieve.TabIndex = 38
        Me.lblRecieve.Text = "Rep. Rec. Challan  :"
        Me.lblRecieve.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPurchaseScrapeWaste
        '
        Me.lblPurchaseScrapeWaste.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurchaseScrapeWaste.ForeColor = System.Drawing.Color.Black
        Me.lblPurchaseScrapeWaste.Location = New System.Drawing.Point(32, 405)
        Me.lblPurchaseScrapeWaste.Name = "lblPurchaseScrapeWaste"
        Me.lblPurchaseScrapeWaste.Size = New System.Drawing.Size(350, 30)
        Me.lblPurchaseScrapeWaste.TabIndex = 37
        Me.lblPurchaseScrapeWaste.Text = "      P.Scrp/Wst Challan :"
        Me.lblPurchaseScrapeWaste.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPurchaseReturn
        '
        Me.lblPurchaseReturn.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurchaseReturn.ForeColor = System.Drawing.Color.Black
        Me.lblPurchaseReturn.Location = New System.Drawing.Point(32, 375)
        Me.lblPurchaseReturn.Name = "lblPurchaseReturn"
        Me.lblPurchaseReturn.Size = New System.Drawing.Size(350, 30)
        Me.lblPurchaseReturn.TabIndex = 36
        Me.lblPurchaseReturn.Text = "P.Return Challan   :"
        Me.lblPurchaseReturn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPurchaseChallan
        '
        Me.lblPurchaseChallan.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurchaseChallan.ForeColor = System.Drawing.Color.Black
        Me.lblPurchaseChallan.Location = New System.Drawing.Point(32, 345)
        Me.lblPurchaseChallan.Name = "lblPurchaseChallan"
        Me.lblPurchaseChallan.Size = New System.Drawing.Size(350, 30)
        Me.lblPurchaseChallan.TabIndex = 35
        Me.lblPurchaseChallan.Text = "T/F   Purchase Challan   :"
        Me.lblPurchaseChallan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblIssue
        '
        Me.lblIssue.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIssue.ForeColor = System.Drawing.Color.Black
        Me.lblIssue.Location = New System.Drawing.Point(32, 315)
        Me.lblIssue.Name = "lblIssue"
        Me.lblIssue.Size = New System.Drawing.Size(350, 30)
        Me.lblIssue.TabIndex = 34
        Me.lblIssue.Text = "Rep. Issue Challan :"
        Me.lblIssue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSalesScrapeWaste
        '
        Me.lblSalesScrapeWaste.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesScrapeWaste.ForeColor = System.Drawing.Color.Black
        Me.lblSalesScrapeWaste.Location = New System.Drawing.Point(32, 285)
        Me.lblSalesScrapeWaste.Name = "lblSalesScrapeWaste"
        Me.lblSalesScrapeWaste.Size = New System.Drawing.Size(350, 30)
        Me.lblSalesScrapeWaste.TabIndex = 33
        Me.lblSalesScrapeWaste.Text = "S.Scrp/Wst Challan :"
        Me.lblSalesScrapeWaste.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSalesreturn
        '
        Me.lblSalesreturn.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesreturn.ForeColor = System.Drawing.Color.Black
        Me.lblSalesreturn.Location = New System.Drawing.Point(32, 255)
        Me.lblSalesreturn.Name = "lblSalesreturn"
        Me.lblSalesreturn.Size = New System.Drawing.Size(350, 30)
        Me.lblSalesreturn.TabIndex = 32
        Me.lblSalesreturn.Text = "S.Return Challan   :"
        Me.lblSalesreturn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSalesChallan
        '
        Me.lblSalesChallan.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesChallan.ForeColor = System.Drawing.Color.Black
        Me.lblSalesChallan.Location = New System.Drawing.Point(32, 225)
        Me.lblSalesChallan.Name = "lblSalesChallan"
        Me.lblSalesChallan.Size = New System.Drawing.Size(350, 30)
        Me.lblSalesChallan.TabIndex = 31
        Me.lblSalesChallan.Text = "T/F   Sale Challan       :"
        Me.lblSalesChallan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemNotinTransaction
        '
        Me.lblItemNotinTransaction.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemNotinTransaction.Location = New System.Drawing.Point(32, 191)
        Me.lblItemNotinTransaction.Name = "lblItemNotinTransaction"
        Me.lblItemNotinTransaction.Size = New System.Drawing.Size(350, 30)
        Me.lblItemNotinTransaction.TabIndex = 30
        Me.lblItemNotinTransaction.Text = "Item Not In Transaction  :"
        Me.lblItemNotinTransaction.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPartyNotinTransaction
        '
        Me.lblPartyNotinTransaction.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyNotinTransaction.Location = New System.Drawing.Point(32, 161)
        Me.lblPartyNotinTransaction.Name = "lblPartyNotinTransaction"
        Me.lblPartyNotinTransaction.Size = New System.Drawing.Size(350, 30)
        Me.lblPartyNotinTransaction.TabIndex = 4
        Me.lblPartyNotinTransaction.Text = "Party Not In Transaction :"
        Me.lblPartyNotinTransaction.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblScrapeWaste
        '
        Me.lblScrapeWaste.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScrapeWaste.Location = New System.Drawing.Point(32, 131)
        Me.lblScrapeWaste.Name = "lblScrapeWaste"
        Me.lblScrapeWaste.Size = New System.Drawing.Size(350, 30)
        Me.lblScrapeWaste.TabIndex = 3
        Me.lblScrapeWaste.Text = "Scrape / Waste           :"
        Me.lblScrapeWaste.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TFItemClosingBal
        '
        Me.TFItemClosingBal.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TFItemClosingBal.Location = New System.Drawing.Point(32, 101)
        Me.TFItemClosingBal.Name = "TFItemClosingBal"
        Me.TFItemClosingBal.Size = New System.Drawing.Size(350, 30)
        Me.TFItemClosingBal.TabIndex = 2
        Me.TFItemClosingBal.Text = "Item Closing Balance     :"
        Me.TFItemClosingBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TFOutstanding
        '
        Me.TFOutstanding.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TFOutstanding.Location = New System.Drawing.Point(32, 71)
        Me.TFOutstanding.Name = "TFOutstanding"
        Me.TFOutstanding.Size = New System.Drawing.Size(350, 30)
        Me.TFOutstanding.TabIndex = 1
        Me.TFOutstanding.Text = "Outstanding              :"
        Me.TFOutstanding.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTFLedgerClosing
        '
        Me.lblTFLedgerClosing.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTFLedgerClosing.Location = New System.Drawing.Point(32, 41)
        Me.lblTFLedgerClosing.Name = "lblTFLedgerClosing"
        Me.lblTFLedgerClosing.Size = New System.Drawing.Size(350, 30)
        Me.lblTFLedgerClosing.TabIndex = 0
        Me.lblTFLedgerClosing.Text = "Ledger Closing Balance   :"
        Me.lblTFLedgerClosing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CreateNewFinancialYear
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(504, 699)
        Me.Controls.Add(Me.PanelTransfer)
        Me.Controls.Add(Me.PanelFinanceButton)
        Me.Controls.Add(Me.PanelHeading)
        Me.Controls.Add(Me.PanelFinanceDetail)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CreateNewFinancialYear"
        Me.PanelFinanceDetail.ResumeLayout(False)
        Me.PanelFinanceDetail.PerformLayout()
        Me.PanelFinanceButton.ResumeLayout(False)
        Me.PanelHeading.ResumeLayout(False)
        Me.PanelHeading.PerformLayout()
        Me.PanelTransfer.ResumeLayout(False)
        Me.PanelTransfer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
