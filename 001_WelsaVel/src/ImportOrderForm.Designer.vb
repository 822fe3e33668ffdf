<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportOrderForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label
        Me.DGV = New System.Windows.Forms.DataGridView
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblNo = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.lblCity = New System.Windows.Forms.Label
        Me.lblAmount = New System.Windows.Forms.Label
        Me.lblDays = New System.Windows.Forms.Label
        Me.panelHeader = New System.Windows.Forms.Panel
        Me.panelFooter = New System.Windows.Forms.Panel
        Me.lblMr = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnDeleteMessage = New System.Windows.Forms.Button
        Me.btnClearMessage = New System.Windows.Forms.Button
        Me.btnDownloadOrder = New System.Windows.Forms.Button
        Me.lblCustCity = New System.Windows.Forms.Label
        Me.lblCustAddress = New System.Windows.Forms.Label
        Me.panelShadow = New System.Windows.Forms.Panel
        Me.panelMessage = New System.Windows.Forms.Panel
        Me.lblMsg2 = New System.Windows.Forms.Label
        Me.lblMsg1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.panelItem = New System.Windows.Forms.Panel
        Me.lblItemProperName = New System.Windows.Forms.Label
        Me.lblItemQtyHed = New System.Windows.Forms.Label
        Me.lblItemAmountHed = New System.Windows.Forms.Label
        Me.lblItemDiscHed = New System.Windows.Forms.Label
        Me.lblItemNameHed = New System.Windows.Forms.Label
        Me.lblPriceHed = New System.Windows.Forms.Label
        Me.DGV_ITEM = New System.Windows.Forms.DataGridView
        Me.panelHeaderAccounts = New System.Windows.Forms.Panel
        Me.lblMsgDate = New System.Windows.Forms.Label
        Me.lblGAmount = New System.Windows.Forms.Label
        Me.lblCustName = New System.Windows.Forms.Label
        Me.lblAcCity = New System.Windows.Forms.Label
        Me.DGV_Accounts = New System.Windows.Forms.DataGridView
        Me.panelAmount = New System.Windows.Forms.Panel
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        Me.panelMessage.SuspendLayout()
        Me.panelItem.SuspendLayout()
        CType(Me.DGV_ITEM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeaderAccounts.SuspendLayout()
        CType(Me.DGV_Accounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelAmount.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(955, 30)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "ORDER IMPORT"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(12, 91)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(240, 150)
        Me.DGV.TabIndex = 1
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
        'lblDays
        '
        Me.lblDays.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDays.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDays.Location = New System.Drawing.Point(805, 5)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.Size = New System.Drawing.Size(141, 25)
        Me.lblDays.TabIndex = 7
        Me.lblDays.Text = "ADVANCE"
        Me.lblDays.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.panelHeader.Location = New System.Drawing.Point(4, 29)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(951, 37)
        Me.panelHeader.TabIndex = 8
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.lblMr)
        Me.panelFooter.Controls.Add(Me.Label3)
        Me.panelFooter.Controls.Add(Me.Label2)
        Me.panelFooter.Controls.Add(Me.Label1)
        Me.panelFooter.Controls.Add(Me.btnDeleteMessage)
        Me.panelFooter.Controls.Add(Me.btnClearMessage)
        Me.panelFooter.Controls.Add(Me.btnDownloadOrder)
        Me.panelFooter.Controls.Add(Me.lblCustCity)
        Me.panelFooter.Controls.Add(Me.lblCustAddress)
        Me.panelFooter.Location = New System.Drawing.Point(2, 397)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(951, 96)
        Me.panelFooter.TabIndex = 9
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
        'btnDeleteMessage
        '
        Me.btnDeleteMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteMessage.BackColor = System.Drawing.Color.White
        Me.btnDeleteMessage.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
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
        Me.btnClearMessage.BackColor = System.Drawing.Color.White
        Me.btnClearMessage.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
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
        Me.btnDownloadOrder.BackColor = System.Drawing.Color.White
        Me.btnDownloadOrder.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDownloadOrder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDownloadOrder.Location = New System.Drawing.Point(714, 7)
        Me.btnDownloadOrder.Name = "btnDownloadOrder"
        Me.btnDownloadOrder.Size = New System.Drawing.Size(225, 31)
        Me.btnDownloadOrder.TabIndex = 7
        Me.btnDownloadOrder.Text = "DOWNLOAD ORDER"
        Me.btnDownloadOrder.UseVisualStyleBackColor = False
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
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.Gray
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(482, 177)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(260, 123)
        Me.panelShadow.TabIndex = 10
        '
        'panelMessage
        '
        Me.panelMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMessage.Controls.Add(Me.lblMsg2)
        Me.panelMessage.Controls.Add(Me.lblMsg1)
        Me.panelMessage.Controls.Add(Me.Label7)
        Me.panelMessage.Location = New System.Drawing.Point(463, 202)
        Me.panelMessage.Name = "panelMessage"
        Me.panelMessage.Size = New System.Drawing.Size(260, 113)
        Me.panelMessage.TabIndex = 11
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
        'panelItem
        '
        Me.panelItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelItem.Controls.Add(Me.lblItemProperName)
        Me.panelItem.Controls.Add(Me.lblItemQtyHed)
        Me.panelItem.Controls.Add(Me.lblItemAmountHed)
        Me.panelItem.Controls.Add(Me.lblItemDiscHed)
        Me.panelItem.Controls.Add(Me.lblItemNameHed)
        Me.panelItem.Controls.Add(Me.lblPriceHed)
        Me.panelItem.Controls.Add(Me.DGV_ITEM)
        Me.panelItem.Location = New System.Drawing.Point(12, 276)
        Me.panelItem.Name = "panelItem"
        Me.panelItem.Size = New System.Drawing.Size(930, 123)
        Me.panelItem.TabIndex = 12
        '
        'lblItemProperName
        '
        Me.lblItemProperName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblItemProperName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemProperName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemProperName.Location = New System.Drawing.Point(4, 90)
        Me.lblItemProperName.Name = "lblItemProperName"
        Me.lblItemProperName.Size = New System.Drawing.Size(914, 25)
        Me.lblItemProperName.TabIndex = 15
        Me.lblItemProperName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemQtyHed
        '
        Me.lblItemQtyHed.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemQtyHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemQtyHed.Location = New System.Drawing.Point(324, 6)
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
        Me.lblItemAmountHed.Location = New System.Drawing.Point(742, 6)
        Me.lblItemAmountHed.Name = "lblItemAmountHed"
        Me.lblItemAmountHed.Size = New System.Drawing.Size(176, 25)
        Me.lblItemAmountHed.TabIndex = 13
        Me.lblItemAmountHed.Text = "AMOUNT"
        Me.lblItemAmountHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemDiscHed
        '
        Me.lblItemDiscHed.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemDiscHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblItemDiscHed.Location = New System.Drawing.Point(621, 6)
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
        Me.lblItemNameHed.Location = New System.Drawing.Point(10, 6)
        Me.lblItemNameHed.Name = "lblItemNameHed"
        Me.lblItemNameHed.Size = New System.Drawing.Size(314, 25)
        Me.lblItemNameHed.TabIndex = 9
        Me.lblItemNameHed.Text = "PRODUCT NAME"
        Me.lblItemNameHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPriceHed
        '
        Me.lblPriceHed.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPriceHed.Location = New System.Drawing.Point(445, 6)
        Me.lblPriceHed.Name = "lblPriceHed"
        Me.lblPriceHed.Size = New System.Drawing.Size(176, 25)
        Me.lblPriceHed.TabIndex = 11
        Me.lblPriceHed.Text = "PRICE"
        Me.lblPriceHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DGV_ITEM
        '
        Me.DGV_ITEM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_ITEM.Location = New System.Drawing.Point(10, 40)
        Me.DGV_ITEM.Name = "DGV_ITEM"
        Me.DGV_ITEM.Size = New System.Drawing.Size(908, 43)
        Me.DGV_ITEM.TabIndex = 2
        '
        'panelHeaderAccounts
        '
        Me.panelHeaderAccounts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeaderAccounts.Controls.Add(Me.lblMsgDate)
        Me.panelHeaderAccounts.Controls.Add(Me.lblGAmount)
        Me.panelHeaderAccounts.Controls.Add(Me.lblCustName)
        Me.panelHeaderAccounts.Controls.Add(Me.lblAcCity)
        Me.panelHeaderAccounts.Location = New System.Drawing.Point(2, 72)
        Me.panelHeaderAccounts.Name = "panelHeaderAccounts"
        Me.panelHeaderAccounts.Size = New System.Drawing.Size(951, 37)
        Me.panelHeaderAccounts.TabIndex = 13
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
        'DGV_Accounts
        '
        Me.DGV_Accounts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Accounts.Location = New System.Drawing.Point(261, 115)
        Me.DGV_Accounts.Name = "DGV_Accounts"
        Me.DGV_Accounts.Size = New System.Drawing.Size(240, 150)
        Me.DGV_Accounts.TabIndex = 14
        '
        'panelAmount
        '
        Me.panelAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAmount.Controls.Add(Me.txtAmount)
        Me.panelAmount.Controls.Add(Me.Label5)
        Me.panelAmount.Location = New System.Drawing.Point(561, 115)
        Me.panelAmount.Name = "panelAmount"
        Me.panelAmount.Size = New System.Drawing.Size(388, 56)
        Me.panelAmount.TabIndex = 15
        '
        'txtAmount
        '
        Me.txtAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.ForeColor = System.Drawing.Color.Blue
        Me.txtAmount.Location = New System.Drawing.Point(128, 15)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(241, 22)
        Me.txtAmount.TabIndex = 7
        Me.txtAmount.Text = "0.00"
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'ImportOrderForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.MintCream
        Me.ClientSize = New System.Drawing.Size(955, 493)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelAmount)
        Me.Controls.Add(Me.panelItem)
        Me.Controls.Add(Me.panelMessage)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.DGV_Accounts)
        Me.Controls.Add(Me.panelHeaderAccounts)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ImportOrderForm"
        Me.Text = "ImportOrderForm"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        Me.panelFooter.ResumeLayout(False)
        Me.panelMessage.ResumeLayout(False)
        Me.panelItem.ResumeLayout(False)
        CType(Me.DGV_ITEM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeaderAccounts.ResumeLayout(False)
        CType(Me.DGV_Accounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelAmount.ResumeLayout(False)
        Me.panelAmount.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblNo As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblDays As System.Windows.Forms.Label
    Friend WithEvents panelHeader As System.Windows.Forms.Panel
    Friend WithEvents panelFooter As System.Windows.Forms.Panel
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Friend WithEvents panelMessage As System.Windows.Forms.Panel
    Friend WithEvents lblMsg2 As System.Windows.Forms.Label
    Friend WithEvents lblMsg1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents panelItem As System.Windows.Forms.Panel
    Friend WithEvents lblItemNameHed As System.Windows.Forms.Label
    Friend WithEvents lblPriceHed As System.Windows.Forms.Label
    Friend WithEvents DGV_ITEM As System.Windows.Forms.DataGridView
    Friend WithEvents lblItemQtyHed As System.Windows.Forms.Label
    Friend WithEvents lblItemAmountHed As System.Windows.Forms.Label
    Friend WithEvents lblItemDiscHed As System.Windows.Forms.Label
    Friend WithEvents lblCustCity As System.Windows.Forms.Label
    Friend WithEvents lblCustAddress As System.Windows.Forms.Label
    Friend WithEvents lblItemProperName As System.Windows.Forms.Label
    Friend WithEvents btnDownloadOrder As System.Windows.Forms.Button
    Friend WithEvents panelHeaderAccounts As System.Windows.Forms.Panel
    Friend WithEvents lblMsgDate As System.Windows.Forms.Label
    Friend WithEvents lblGAmount As System.Windows.Forms.Label
    Friend WithEvents lblCustName As System.Windows.Forms.Label
    Friend WithEvents lblAcCity As System.Windows.Forms.Label
    Friend WithEvents DGV_Accounts As System.Windows.Forms.DataGridView
    Friend WithEvents btnClearMessage As System.Windows.Forms.Button
    Friend WithEvents btnDeleteMessage As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblMr As System.Windows.Forms.Label
    Friend WithEvents panelAmount As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
End Class
