Partial Class SaleImportForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblItemProperName = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.lblItemQtyHed = New System.Windows.Forms.Label()
        Me.lblItemAmountHed = New System.Windows.Forms.Label()
        Me.panelItem = New System.Windows.Forms.Panel()
        Me.lblTitleItem = New System.Windows.Forms.Label()
        Me.lblBatch = New System.Windows.Forms.Label()
        Me.lblItemDiscHed = New System.Windows.Forms.Label()
        Me.lblItemNameHed = New System.Windows.Forms.Label()
        Me.lblPriceHed = New System.Windows.Forms.Label()
        Me.DGV_ITEM = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblMsg2 = New System.Windows.Forms.Label()
        Me.lblMsg1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblGAmount = New System.Windows.Forms.Label()
        Me.lblMsgDate = New System.Windows.Forms.Label()
        Me.panelAmount = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblCustName = New System.Windows.Forms.Label()
        Me.panelMessage = New System.Windows.Forms.Panel()
        Me.lblAcCity = New System.Windows.Forms.Label()
        Me.lblCustAddress = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelHeaderAccounts = New System.Windows.Forms.Panel()
        Me.lblDays = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.cmbBillChallan = New System.Windows.Forms.ComboBox()
        Me.lblMr = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCustCity = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.DGV_Accounts = New System.Windows.Forms.DataGridView()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblNo = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelSelectperiod = New System.Windows.Forms.Panel()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnCancel = New WelsaVel.WavesButton()
        Me.btnAccept = New WelsaVel.WavesButton()
        Me.btnDeleteMessage = New WelsaVel.WavesButton()
        Me.btnClearMessage = New WelsaVel.WavesButton()
        Me.btnDownloadOrder = New WelsaVel.WavesButton()
        Me.panelItem.SuspendLayout()
        CType(Me.DGV_ITEM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelAmount.SuspendLayout()
        Me.panelMessage.SuspendLayout()
        Me.panelHeaderAccounts.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        CType(Me.DGV_Accounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSelectperiod.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblItemProperName
        '
        Me.lblItemProperName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblItemProperName.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemProperName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemProperName.Location = New System.Drawing.Point(4, 134)
        Me.lblItemProperName.Name = "lblItemProperName"
        Me.lblItemProperName.Size = New System.Drawing.Size(914, 25)
        Me.lblItemProperName.TabIndex = 15
        Me.lblItemProperName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAmount
        '
        Me.txtAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.ForeColor = System.Drawing.Color.Blue
        Me.txtAmount.Location = New System.Drawing.Point(128, 15)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(241, 27)
        Me.txtAmount.TabIndex = 7
        Me.txtAmount.Text = "0.00"
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItemQtyHed
        '
        Me.lblItemQtyHed.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemQtyHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemQtyHed.Location = New System.Drawing.Point(324, 31)
        Me.lblItemQtyHed.Name = "lblItemQtyHed"
        Me.lblItemQtyHed.Size = New System.Drawing.Size(121, 25)
        Me.lblItemQtyHed.TabIndex = 14
        Me.lblItemQtyHed.Text = "QUANTITY"
        Me.lblItemQtyHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemAmountHed
        '
        Me.lblItemAmountHed.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemAmountHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemAmountHed.Location = New System.Drawing.Point(742, 31)
        Me.lblItemAmountHed.Name = "lblItemAmountHed"
        Me.lblItemAmountHed.Size = New System.Drawing.Size(176, 25)
        Me.lblItemAmountHed.TabIndex = 13
        Me.lblItemAmountHed.Text = "AMOUNT"
        Me.lblItemAmountHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelItem
        '
        Me.panelItem.BackColor = System.Drawing.Color.LightYellow
        Me.panelItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelItem.Controls.Add(Me.lblTitleItem)
        Me.panelItem.Controls.Add(Me.lblBatch)
        Me.panelItem.Controls.Add(Me.lblItemProperName)
        Me.panelItem.Controls.Add(Me.lblItemQtyHed)
        Me.panelItem.Controls.Add(Me.lblItemAmountHed)
        Me.panelItem.Controls.Add(Me.lblItemDiscHed)
        Me.panelItem.Controls.Add(Me.lblItemNameHed)
        Me.panelItem.Controls.Add(Me.lblPriceHed)
        Me.panelItem.Controls.Add(Me.DGV_ITEM)
        Me.panelItem.Controls.Add(Me.Panel1)
        Me.panelItem.Location = New System.Drawing.Point(12, 235)
        Me.panelItem.Name = "panelItem"
        Me.panelItem.Size = New System.Drawing.Size(930, 167)
        Me.panelItem.TabIndex = 22
        '
        'lblTitleItem
        '
        Me.lblTitleItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitleItem.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitleItem.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblTitleItem.Location = New System.Drawing.Point(0, 0)
        Me.lblTitleItem.Name = "lblTitleItem"
        Me.lblTitleItem.Size = New System.Drawing.Size(928, 25)
        Me.lblTitleItem.TabIndex = 25
        Me.lblTitleItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBatch
        '
        Me.lblBatch.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBatch.Location = New System.Drawing.Point(208, 31)
        Me.lblBatch.Name = "lblBatch"
        Me.lblBatch.Size = New System.Drawing.Size(110, 25)
        Me.lblBatch.TabIndex = 16
        Me.lblBatch.Text = "BATCH"
        Me.lblBatch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemDiscHed
        '
        Me.lblItemDiscHed.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemDiscHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemDiscHed.Location = New System.Drawing.Point(621, 31)
        Me.lblItemDiscHed.Name = "lblItemDiscHed"
        Me.lblItemDiscHed.Size = New System.Drawing.Size(121, 25)
        Me.lblItemDiscHed.TabIndex = 12
        Me.lblItemDiscHed.Text = "DISCOUNT"
        Me.lblItemDiscHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemNameHed
        '
        Me.lblItemNameHed.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemNameHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemNameHed.Location = New System.Drawing.Point(10, 31)
        Me.lblItemNameHed.Name = "lblItemNameHed"
        Me.lblItemNameHed.Size = New System.Drawing.Size(192, 25)
        Me.lblItemNameHed.TabIndex = 9
        Me.lblItemNameHed.Text = "PRODUCT NAME"
        Me.lblItemNameHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPriceHed
        '
        Me.lblPriceHed.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPriceHed.Location = New System.Drawing.Point(445, 31)
        Me.lblPriceHed.Name = "lblPriceHed"
        Me.lblPriceHed.Size = New System.Drawing.Size(176, 25)
        Me.lblPriceHed.TabIndex = 11
        Me.lblPriceHed.Text = "PRICE"
        Me.lblPriceHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DGV_ITEM
        '
        Me.DGV_ITEM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_ITEM.Location = New System.Drawing.Point(10, 71)
        Me.DGV_ITEM.Name = "DGV_ITEM"
        Me.DGV_ITEM.RowHeadersWidth = 51
        Me.DGV_ITEM.Size = New System.Drawing.Size(908, 43)
        Me.DGV_ITEM.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(-1, 61)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(930, 71)
        Me.Panel1.TabIndex = 24
        '
        'lblMsg2
        '
        Me.lblMsg2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg2.ForeColor = System.Drawing.Color.Green
        Me.lblMsg2.Location = New System.Drawing.Point(1, 73)
        Me.lblMsg2.Name = "lblMsg2"
        Me.lblMsg2.Size = New System.Drawing.Size(256, 25)
        Me.lblMsg2.TabIndex = 7
        Me.lblMsg2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMsg1
        '
        Me.lblMsg1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg1.ForeColor = System.Drawing.Color.Green
        Me.lblMsg1.Location = New System.Drawing.Point(1, 43)
        Me.lblMsg1.Name = "lblMsg1"
        Me.lblMsg1.Size = New System.Drawing.Size(256, 25)
        Me.lblMsg1.TabIndex = 6
        Me.lblMsg1.Text = "DOWNLODING ORDER"
        Me.lblMsg1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Green
        Me.Label7.Location = New System.Drawing.Point(1, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(256, 25)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "PLEASE RELAX"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGAmount
        '
        Me.lblGAmount.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblGAmount.Location = New System.Drawing.Point(629, 5)
        Me.lblGAmount.Name = "lblGAmount"
        Me.lblGAmount.Size = New System.Drawing.Size(170, 25)
        Me.lblGAmount.TabIndex = 6
        Me.lblGAmount.Text = "AMOUNT"
        Me.lblGAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMsgDate
        '
        Me.lblMsgDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMsgDate.Location = New System.Drawing.Point(12, 5)
        Me.lblMsgDate.Name = "lblMsgDate"
        Me.lblMsgDate.Size = New System.Drawing.Size(150, 25)
        Me.lblMsgDate.TabIndex = 2
        Me.lblMsgDate.Text = "DATE"
        Me.lblMsgDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelAmount
        '
        Me.panelAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAmount.Controls.Add(Me.txtAmount)
        Me.panelAmount.Controls.Add(Me.Label5)
        Me.panelAmount.Location = New System.Drawing.Point(561, 118)
        Me.panelAmount.Name = "panelAmount"
        Me.panelAmount.Size = New System.Drawing.Size(388, 56)
        Me.panelAmount.TabIndex = 25
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Green
        Me.Label5.Location = New System.Drawing.Point(12, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(118, 25)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "AMOUNT :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCustName
        '
        Me.lblCustName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCustName.Location = New System.Drawing.Point(162, 5)
        Me.lblCustName.Name = "lblCustName"
        Me.lblCustName.Size = New System.Drawing.Size(251, 25)
        Me.lblCustName.TabIndex = 3
        Me.lblCustName.Text = "CUSTOMER NAME"
        Me.lblCustName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelMessage
        '
        Me.panelMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMessage.Controls.Add(Me.lblMsg2)
        Me.panelMessage.Controls.Add(Me.lblMsg1)
        Me.panelMessage.Controls.Add(Me.Label7)
        Me.panelMessage.Location = New System.Drawing.Point(463, 205)
        Me.panelMessage.Name = "panelMessage"
        Me.panelMessage.Size = New System.Drawing.Size(260, 113)
        Me.panelMessage.TabIndex = 21
        '
        'lblAcCity
        '
        Me.lblAcCity.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcCity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAcCity.Location = New System.Drawing.Point(419, 5)
        Me.lblAcCity.Name = "lblAcCity"
        Me.lblAcCity.Size = New System.Drawing.Size(179, 25)
        Me.lblAcCity.TabIndex = 5
        Me.lblAcCity.Text = "CITY"
        Me.lblAcCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCustAddress
        '
        Me.lblCustAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCustAddress.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustAddress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCustAddress.Location = New System.Drawing.Point(119, 6)
        Me.lblCustAddress.Name = "lblCustAddress"
        Me.lblCustAddress.Size = New System.Drawing.Size(589, 25)
        Me.lblCustAddress.TabIndex = 5
        Me.lblCustAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblName.Location = New System.Drawing.Point(312, 5)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(100, 25)
        Me.lblName.TabIndex = 4
        Me.lblName.Text = "CUSTOMER NAME"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.Gray
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(482, 180)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(260, 123)
        Me.panelShadow.TabIndex = 20
        '
        'panelHeaderAccounts
        '
        Me.panelHeaderAccounts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeaderAccounts.Controls.Add(Me.lblMsgDate)
        Me.panelHeaderAccounts.Controls.Add(Me.lblGAmount)
        Me.panelHeaderAccounts.Controls.Add(Me.lblCustName)
        Me.panelHeaderAccounts.Controls.Add(Me.lblAcCity)
        Me.panelHeaderAccounts.Location = New System.Drawing.Point(2, 75)
        Me.panelHeaderAccounts.Name = "panelHeaderAccounts"
        Me.panelHeaderAccounts.Size = New System.Drawing.Size(951, 37)
        Me.panelHeaderAccounts.TabIndex = 23
        '
        'lblDays
        '
        Me.lblDays.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDays.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDays.Location = New System.Drawing.Point(805, 5)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.Size = New System.Drawing.Size(141, 25)
        Me.lblDays.TabIndex = 7
        Me.lblDays.Text = "SALES MAN"
        Me.lblDays.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.cmbBillChallan)
        Me.panelFooter.Controls.Add(Me.lblMr)
        Me.panelFooter.Controls.Add(Me.Label4)
        Me.panelFooter.Controls.Add(Me.Label3)
        Me.panelFooter.Controls.Add(Me.Label2)
        Me.panelFooter.Controls.Add(Me.Label1)
        Me.panelFooter.Controls.Add(Me.btnDeleteMessage)
        Me.panelFooter.Controls.Add(Me.btnClearMessage)
        Me.panelFooter.Controls.Add(Me.btnDownloadOrder)
        Me.panelFooter.Controls.Add(Me.lblCustCity)
        Me.panelFooter.Controls.Add(Me.lblCustAddress)
        Me.panelFooter.Location = New System.Drawing.Point(2, 400)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(951, 96)
        Me.panelFooter.TabIndex = 19
        '
        'cmbBillChallan
        '
        Me.cmbBillChallan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBillChallan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBillChallan.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBillChallan.FormattingEnabled = True
        Me.cmbBillChallan.Items.AddRange(New Object() {"Auto", "Bill", "Challan"})
        Me.cmbBillChallan.Location = New System.Drawing.Point(812, 63)
        Me.cmbBillChallan.Name = "cmbBillChallan"
        Me.cmbBillChallan.Size = New System.Drawing.Size(121, 32)
        Me.cmbBillChallan.TabIndex = 14
        '
        'lblMr
        '
        Me.lblMr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMr.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMr.Location = New System.Drawing.Point(119, 62)
        Me.lblMr.Name = "lblMr"
        Me.lblMr.Size = New System.Drawing.Size(589, 25)
        Me.lblMr.TabIndex = 13
        Me.lblMr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(714, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 23)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Bill/Challan :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(5, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 22)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Sal.Man :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(5, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 22)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "City    :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(5, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 22)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Address :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCustCity
        '
        Me.lblCustCity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCustCity.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustCity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCustCity.Location = New System.Drawing.Point(119, 34)
        Me.lblCustCity.Name = "lblCustCity"
        Me.lblCustCity.Size = New System.Drawing.Size(589, 25)
        Me.lblCustCity.TabIndex = 6
        Me.lblCustCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDate
        '
        Me.lblDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDate.Location = New System.Drawing.Point(12, 5)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(150, 25)
        Me.lblDate.TabIndex = 2
        Me.lblDate.Text = "DATE"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DGV_Accounts
        '
        Me.DGV_Accounts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Accounts.Location = New System.Drawing.Point(261, 118)
        Me.DGV_Accounts.Name = "DGV_Accounts"
        Me.DGV_Accounts.RowHeadersWidth = 51
        Me.DGV_Accounts.Size = New System.Drawing.Size(240, 150)
        Me.DGV_Accounts.TabIndex = 24
        '
        'lblAmount
        '
        Me.lblAmount.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAmount.Location = New System.Drawing.Point(629, 5)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(170, 25)
        Me.lblAmount.TabIndex = 6
        Me.lblAmount.Text = "AMOUNT"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNo
        '
        Me.lblNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNo.Location = New System.Drawing.Point(162, 5)
        Me.lblNo.Name = "lblNo"
        Me.lblNo.Size = New System.Drawing.Size(150, 25)
        Me.lblNo.TabIndex = 3
        Me.lblNo.Text = "ORDER NO."
        Me.lblNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCity
        '
        Me.lblCity.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCity.Location = New System.Drawing.Point(427, 5)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(190, 25)
        Me.lblCity.TabIndex = 5
        Me.lblCity.Text = "CITY"
        Me.lblCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblName)
        Me.panelHeader.Controls.Add(Me.lblDays)
        Me.panelHeader.Controls.Add(Me.lblDate)
        Me.panelHeader.Controls.Add(Me.lblAmount)
        Me.panelHeader.Controls.Add(Me.lblNo)
        Me.panelHeader.Controls.Add(Me.lblCity)
        Me.panelHeader.Location = New System.Drawing.Point(4, 32)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(951, 37)
        Me.panelHeader.TabIndex = 18
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(12, 94)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(240, 150)
        Me.DGV.TabIndex = 17
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1083, 30)
        Me.lblTitle.TabIndex = 16
        Me.lblTitle.Text = "ORDER IMPORT"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelSelectperiod
        '
        Me.panelSelectperiod.BackColor = System.Drawing.Color.Linen
        Me.panelSelectperiod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSelectperiod.Controls.Add(Me.DateTimePicker2)
        Me.panelSelectperiod.Controls.Add(Me.DateTimePicker1)
        Me.panelSelectperiod.Controls.Add(Me.txtDateTo)
        Me.panelSelectperiod.Controls.Add(Me.txtDateFrom)
        Me.panelSelectperiod.Controls.Add(Me.btnCancel)
        Me.panelSelectperiod.Controls.Add(Me.btnAccept)
        Me.panelSelectperiod.Controls.Add(Me.Label24)
        Me.panelSelectperiod.Controls.Add(Me.Label23)
        Me.panelSelectperiod.Controls.Add(Me.Label18)
        Me.panelSelectperiod.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSelectperiod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSelectperiod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSelectperiod.Location = New System.Drawing.Point(313, 234)
        Me.panelSelectperiod.Name = "panelSelectperiod"
        Me.panelSelectperiod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSelectperiod.Size = New System.Drawing.Size(457, 133)
        Me.panelSelectperiod.TabIndex = 26
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker2.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(415, 46)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(17, 26)
        Me.DateTimePicker2.TabIndex = 40
        Me.DateTimePicker2.TabStop = False
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker1.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(203, 46)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(17, 26)
        Me.DateTimePicker1.TabIndex = 39
        Me.DateTimePicker1.TabStop = False
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.Linen
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.Blue
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(288, 46)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(121, 27)
        Me.txtDateTo.TabIndex = 1
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.Linen
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(80, 46)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(117, 27)
        Me.txtDateFrom.TabIndex = 0
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Blue
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label24.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(0, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(455, 28)
        Me.Label24.TabIndex = 19
        Me.Label24.Text = "SELECT PERIOD"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(237, 46)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(54, 22)
        Me.Label23.TabIndex = 18
        Me.Label23.Text = "To :"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(6, 45)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(76, 22)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "From :"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnCancel.BorderRadius = 20
        Me.btnCancel.BorderSize = 0
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnCancel.Location = New System.Drawing.Point(247, 89)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(121, 33)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnAccept
        '
        Me.btnAccept.BackColor = System.Drawing.SystemColors.Control
        Me.btnAccept.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnAccept.BorderRadius = 20
        Me.btnAccept.BorderSize = 0
        Me.btnAccept.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAccept.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAccept.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAccept.ForeColor = System.Drawing.Color.Blue
        Me.btnAccept.Location = New System.Drawing.Point(87, 89)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAccept.Size = New System.Drawing.Size(121, 33)
        Me.btnAccept.TabIndex = 2
        Me.btnAccept.Text = "Accept"
        Me.btnAccept.UseVisualStyleBackColor = False
        '
        'btnDeleteMessage
        '
        Me.btnDeleteMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteMessage.BackColor = System.Drawing.Color.Gray
        Me.btnDeleteMessage.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnDeleteMessage.BorderRadius = 20
        Me.btnDeleteMessage.BorderSize = 0
        Me.btnDeleteMessage.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Blue
        Me.btnDeleteMessage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteMessage.Font = New System.Drawing.Font("Roboto", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteMessage.ForeColor = System.Drawing.Color.White
        Me.btnDeleteMessage.Location = New System.Drawing.Point(715, 47)
        Me.btnDeleteMessage.Name = "btnDeleteMessage"
        Me.btnDeleteMessage.Size = New System.Drawing.Size(225, 31)
        Me.btnDeleteMessage.TabIndex = 9
        Me.btnDeleteMessage.Text = "DELETE MESSAGE"
        Me.btnDeleteMessage.UseVisualStyleBackColor = False
        '
        'btnClearMessage
        '
        Me.btnClearMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearMessage.BackColor = System.Drawing.Color.Gray
        Me.btnClearMessage.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnClearMessage.BorderRadius = 20
        Me.btnClearMessage.BorderSize = 0
        Me.btnClearMessage.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Blue
        Me.btnClearMessage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClearMessage.Font = New System.Drawing.Font("Roboto", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearMessage.ForeColor = System.Drawing.Color.White
        Me.btnClearMessage.Location = New System.Drawing.Point(715, 13)
        Me.btnClearMessage.Name = "btnClearMessage"
        Me.btnClearMessage.Size = New System.Drawing.Size(225, 31)
        Me.btnClearMessage.TabIndex = 8
        Me.btnClearMessage.Text = "CLEAR MESSAGE"
        Me.btnClearMessage.UseVisualStyleBackColor = False
        '
        'btnDownloadOrder
        '
        Me.btnDownloadOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDownloadOrder.BackColor = System.Drawing.Color.Gray
        Me.btnDownloadOrder.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnDownloadOrder.BorderRadius = 20
        Me.btnDownloadOrder.BorderSize = 0
        Me.btnDownloadOrder.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Blue
        Me.btnDownloadOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDownloadOrder.Font = New System.Drawing.Font("Roboto", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDownloadOrder.ForeColor = System.Drawing.Color.White
        Me.btnDownloadOrder.Location = New System.Drawing.Point(714, 7)
        Me.btnDownloadOrder.Name = "btnDownloadOrder"
        Me.btnDownloadOrder.Size = New System.Drawing.Size(225, 31)
        Me.btnDownloadOrder.TabIndex = 7
        Me.btnDownloadOrder.Text = "DOWNLOAD (Ctrl+S)"
        Me.btnDownloadOrder.UseVisualStyleBackColor = False
        '
        'SaleImportForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1083, 600)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelItem)
        Me.Controls.Add(Me.panelSelectperiod)
        Me.Controls.Add(Me.panelAmount)
        Me.Controls.Add(Me.panelMessage)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelHeaderAccounts)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.DGV_Accounts)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "SaleImportForm"
        Me.panelItem.ResumeLayout(False)
        CType(Me.DGV_ITEM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelAmount.ResumeLayout(False)
        Me.panelAmount.PerformLayout()
        Me.panelMessage.ResumeLayout(False)
        Me.panelHeaderAccounts.ResumeLayout(False)
        Me.panelFooter.ResumeLayout(False)
        CType(Me.DGV_Accounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSelectperiod.ResumeLayout(False)
        Me.panelSelectperiod.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
