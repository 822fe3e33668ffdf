Partial Class WineStoreParchaForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.LblRateGreaterMrp = New System.Windows.Forms.Label()
        Me.LblGroup = New System.Windows.Forms.Label()
        Me.LblRateLessMrp = New System.Windows.Forms.Label()
        Me.LblAllItems = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkRate = New System.Windows.Forms.CheckBox()
        Me.chkMRP = New System.Windows.Forms.CheckBox()
        Me.chkPrate = New System.Windows.Forms.CheckBox()
        Me.btnRate = New System.Windows.Forms.Button()
        Me.lblTotalamount = New System.Windows.Forms.Label()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.btnOrderQuit = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblHedName = New System.Windows.Forms.Label()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblReceipt = New System.Windows.Forms.Label()
        Me.lblOpening = New System.Windows.Forms.Label()
        Me.lblAmountTotalH = New System.Windows.Forms.Label()
        Me.lblAmountH = New System.Windows.Forms.Label()
        Me.lblRateH = New System.Windows.Forms.Label()
        Me.lblSale = New System.Windows.Forms.Label()
        Me.lblClosing = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblEntryNo = New System.Windows.Forms.Label()
        Me.panelPrint = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.btnPreviewReport = New System.Windows.Forms.Button()
        Me.btnCancelReort = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.LblRateEqualMrp = New System.Windows.Forms.Label()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFooter.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        Me.panelPrint.SuspendLayout()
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
        Me.lblTitle.Size = New System.Drawing.Size(1277, 31)
        Me.lblTitle.TabIndex = 10
        Me.lblTitle.Text = "PARCHA"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblName
        '
        Me.lblName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.Blue
        Me.lblName.Location = New System.Drawing.Point(6, 41)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(754, 23)
        Me.lblName.TabIndex = 4
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(55, 103)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(338, 209)
        Me.DGV.TabIndex = 8
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.LblRateEqualMrp)
        Me.panelFooter.Controls.Add(Me.LblRateGreaterMrp)
        Me.panelFooter.Controls.Add(Me.LblGroup)
        Me.panelFooter.Controls.Add(Me.LblRateLessMrp)
        Me.panelFooter.Controls.Add(Me.LblAllItems)
        Me.panelFooter.Controls.Add(Me.Panel1)
        Me.panelFooter.Controls.Add(Me.btnRate)
        Me.panelFooter.Controls.Add(Me.lblTotalamount)
        Me.panelFooter.Controls.Add(Me.btnEmail)
        Me.panelFooter.Controls.Add(Me.btnOrderQuit)
        Me.panelFooter.Controls.Add(Me.btnSave)
        Me.panelFooter.Controls.Add(Me.lblName)
        Me.panelFooter.Controls.Add(Me.lblHedName)
        Me.panelFooter.Location = New System.Drawing.Point(0, 390)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1000, 68)
        Me.panelFooter.TabIndex = 9
        '
        'LblRateGreaterMrp
        '
        Me.LblRateGreaterMrp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblRateGreaterMrp.BackColor = System.Drawing.Color.Gainsboro
        Me.LblRateGreaterMrp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblRateGreaterMrp.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRateGreaterMrp.Location = New System.Drawing.Point(336, 2)
        Me.LblRateGreaterMrp.Name = "LblRateGreaterMrp"
        Me.LblRateGreaterMrp.Size = New System.Drawing.Size(108, 23)
        Me.LblRateGreaterMrp.TabIndex = 27
        Me.LblRateGreaterMrp.Text = "RATE>MRP"
        Me.LblRateGreaterMrp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblGroup
        '
        Me.LblGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblGroup.BackColor = System.Drawing.Color.Gainsboro
        Me.LblGroup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblGroup.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblGroup.Location = New System.Drawing.Point(33, 2)
        Me.LblGroup.Name = "LblGroup"
        Me.LblGroup.Size = New System.Drawing.Size(175, 23)
        Me.LblGroup.TabIndex = 26
        Me.LblGroup.Text = "F9-GROUP"
        Me.LblGroup.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblRateLessMrp
        '
        Me.LblRateLessMrp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblRateLessMrp.BackColor = System.Drawing.Color.Gainsboro
        Me.LblRateLessMrp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblRateLessMrp.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRateLessMrp.Location = New System.Drawing.Point(218, 2)
        Me.LblRateLessMrp.Name = "LblRateLessMrp"
        Me.LblRateLessMrp.Size = New System.Drawing.Size(108, 23)
        Me.LblRateLessMrp.TabIndex = 25
        Me.LblRateLessMrp.Text = "RATE<MRP"
        Me.LblRateLessMrp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblAllItems
        '
        Me.LblAllItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblAllItems.BackColor = System.Drawing.Color.LawnGreen
        Me.LblAllItems.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblAllItems.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAllItems.Location = New System.Drawing.Point(566, 2)
        Me.LblAllItems.Name = "LblAllItems"
        Me.LblAllItems.Size = New System.Drawing.Size(73, 23)
        Me.LblAllItems.TabIndex = 24
        Me.LblAllItems.Text = "ALL"
        Me.LblAllItems.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.chkRate)
        Me.Panel1.Controls.Add(Me.chkMRP)
        Me.Panel1.Controls.Add(Me.chkPrate)
        Me.Panel1.Location = New System.Drawing.Point(648, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(350, 28)
        Me.Panel1.TabIndex = 23
        Me.Panel1.Visible = False
        '
        'chkRate
        '
        Me.chkRate.AutoSize = True
        Me.chkRate.Checked = True
        Me.chkRate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRate.Location = New System.Drawing.Point(242, 7)
        Me.chkRate.Name = "chkRate"
        Me.chkRate.Size = New System.Drawing.Size(101, 17)
        Me.chkRate.TabIndex = 2
        Me.chkRate.Text = "Save Sale Rate"
        Me.chkRate.UseVisualStyleBackColor = True
        '
        'chkMRP
        '
        Me.chkMRP.AutoSize = True
        Me.chkMRP.Location = New System.Drawing.Point(144, 6)
        Me.chkMRP.Name = "chkMRP"
        Me.chkMRP.Size = New System.Drawing.Size(87, 17)
        Me.chkMRP.TabIndex = 1
        Me.chkMRP.Text = "Save M.R.P."
        Me.chkMRP.UseVisualStyleBackColor = True
        '
        'chkPrate
        '
        Me.chkPrate.AutoSize = True
        Me.chkPrate.Location = New System.Drawing.Point(7, 6)
        Me.chkPrate.Name = "chkPrate"
        Me.chkPrate.Size = New System.Drawing.Size(125, 17)
        Me.chkPrate.TabIndex = 0
        Me.chkPrate.Text = "Save Purchase Rate"
        Me.chkPrate.UseVisualStyleBackColor = True
        '
        'btnRate
        '
        Me.btnRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRate.BackColor = System.Drawing.Color.White
        Me.btnRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRate.ForeColor = System.Drawing.Color.Navy
        Me.btnRate.Location = New System.Drawing.Point(683, 34)
        Me.btnRate.Name = "btnRate"
        Me.btnRate.Size = New System.Drawing.Size(73, 30)
        Me.btnRate.TabIndex = 22
        Me.btnRate.Text = "&Rate"
        Me.btnRate.UseVisualStyleBackColor = False
        '
        'lblTotalamount
        '
        Me.lblTotalamount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalamount.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalamount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTotalamount.Location = New System.Drawing.Point(731, 1)
        Me.lblTotalamount.Name = "lblTotalamount"
        Me.lblTotalamount.Size = New System.Drawing.Size(267, 23)
        Me.lblTotalamount.TabIndex = 21
        Me.lblTotalamount.Text = "0.00"
        Me.lblTotalamount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnEmail
        '
        Me.btnEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEmail.BackColor = System.Drawing.Color.White
        Me.btnEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ForeColor = System.Drawing.Color.Navy
        Me.btnEmail.Location = New System.Drawing.Point(837, 34)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(73, 30)
        Me.btnEmail.TabIndex = 20
        Me.btnEmail.Text = "&Bill"
        Me.btnEmail.UseVisualStyleBackColor = False
        '
        'btnOrderQuit
        '
        Me.btnOrderQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOrderQuit.BackColor = System.Drawing.Color.White
        Me.btnOrderQuit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderQuit.ForeColor = System.Drawing.Color.Navy
        Me.btnOrderQuit.Location = New System.Drawing.Point(914, 34)
        Me.btnOrderQuit.Name = "btnOrderQuit"
        Me.btnOrderQuit.Size = New System.Drawing.Size(73, 30)
        Me.btnOrderQuit.TabIndex = 19
        Me.btnOrderQuit.Text = "&Quit"
        Me.btnOrderQuit.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Navy
        Me.btnSave.Location = New System.Drawing.Point(760, 34)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(73, 30)
        Me.btnSave.TabIndex = 18
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'lblHedName
        '
        Me.lblHedName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedName.Location = New System.Drawing.Point(6, 5)
        Me.lblHedName.Name = "lblHedName"
        Me.lblHedName.Size = New System.Drawing.Size(267, 23)
        Me.lblHedName.TabIndex = 0
        Me.lblHedName.Text = "Product Name"
        Me.lblHedName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDateFrom
        '
        Me.txtDateFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDateFrom.BackColor = System.Drawing.Color.White
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(1143, 5)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(121, 22)
        Me.txtDateFrom.TabIndex = 11
        Me.txtDateFrom.ValidatingType = GetType(Date)
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Blue
        Me.Label1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(962, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 31)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "ENTRY DATE :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblReceipt)
        Me.panelHeader.Controls.Add(Me.lblOpening)
        Me.panelHeader.Controls.Add(Me.lblAmountTotalH)
        Me.panelHeader.Controls.Add(Me.lblAmountH)
        Me.panelHeader.Controls.Add(Me.lblRateH)
        Me.panelHeader.Controls.Add(Me.lblSale)
        Me.panelHeader.Controls.Add(Me.lblClosing)
        Me.panelHeader.Controls.Add(Me.lblTotal)
        Me.panelHeader.Location = New System.Drawing.Point(4, 34)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1273, 40)
        Me.panelHeader.TabIndex = 13
        '
        'lblReceipt
        '
        Me.lblReceipt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceipt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblReceipt.Location = New System.Drawing.Point(315, 2)
        Me.lblReceipt.Name = "lblReceipt"
        Me.lblReceipt.Size = New System.Drawing.Size(140, 34)
        Me.lblReceipt.TabIndex = 10
        Me.lblReceipt.Text = "Receipt"
        Me.lblReceipt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOpening
        '
        Me.lblOpening.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpening.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblOpening.Location = New System.Drawing.Point(172, 2)
        Me.lblOpening.Name = "lblOpening"
        Me.lblOpening.Size = New System.Drawing.Size(140, 34)
        Me.lblOpening.TabIndex = 9
        Me.lblOpening.Text = "Opening"
        Me.lblOpening.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAmountTotalH
        '
        Me.lblAmountTotalH.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmountTotalH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblAmountTotalH.Location = New System.Drawing.Point(1183, 2)
        Me.lblAmountTotalH.Name = "lblAmountTotalH"
        Me.lblAmountTotalH.Size = New System.Drawing.Size(80, 34)
        Me.lblAmountTotalH.TabIndex = 8
        Me.lblAmountTotalH.Text = "Amount"
        Me.lblAmountTotalH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmountH
        '
        Me.lblAmountH.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmountH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblAmountH.Location = New System.Drawing.Point(1030, 2)
        Me.lblAmountH.Name = "lblAmountH"
        Me.lblAmountH.Size = New System.Drawing.Size(150, 34)
        Me.lblAmountH.TabIndex = 7
        Me.lblAmountH.Text = "Amount"
        Me.lblAmountH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRateH
        '
        Me.lblRateH.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRateH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRateH.Location = New System.Drawing.Point(887, 2)
        Me.lblRateH.Name = "lblRateH"
        Me.lblRateH.Size = New System.Drawing.Size(140, 34)
        Me.lblRateH.TabIndex = 6
        Me.lblRateH.Text = "Rate"
        Me.lblRateH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSale
        '
        Me.lblSale.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSale.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSale.Location = New System.Drawing.Point(744, 2)
        Me.lblSale.Name = "lblSale"
        Me.lblSale.Size = New System.Drawing.Size(140, 34)
        Me.lblSale.TabIndex = 5
        Me.lblSale.Text = "Sale"
        Me.lblSale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClosing
        '
        Me.lblClosing.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClosing.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblClosing.Location = New System.Drawing.Point(601, 2)
        Me.lblClosing.Name = "lblClosing"
        Me.lblClosing.Size = New System.Drawing.Size(140, 34)
        Me.lblClosing.TabIndex = 4
        Me.lblClosing.Text = "Closing"
        Me.lblClosing.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTotal.Location = New System.Drawing.Point(458, 2)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(140, 34)
        Me.lblTotal.TabIndex = 3
        Me.lblTotal.Text = "Total"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Blue
        Me.Label2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Yellow
        Me.Label2.Location = New System.Drawing.Point(177, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(159, 31)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "ENTRY NO. :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEntryNo
        '
        Me.lblEntryNo.BackColor = System.Drawing.Color.Blue
        Me.lblEntryNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryNo.ForeColor = System.Drawing.Color.Yellow
        Me.lblEntryNo.Location = New System.Drawing.Point(342, 0)
        Me.lblEntryNo.Name = "lblEntryNo"
        Me.lblEntryNo.Size = New System.Drawing.Size(168, 31)
        Me.lblEntryNo.TabIndex = 15
        Me.lblEntryNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelPrint
        '
        Me.panelPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelPrint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.panelPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrint.Controls.Add(Me.Button1)
        Me.panelPrint.Controls.Add(Me.Label7)
        Me.panelPrint.Controls.Add(Me.btnExport)
        Me.panelPrint.Controls.Add(Me.btnPrintReport)
        Me.panelPrint.Controls.Add(Me.btnPreviewReport)
        Me.panelPrint.Controls.Add(Me.btnCancelReort)
        Me.panelPrint.Location = New System.Drawing.Point(358, 198)
        Me.panelPrint.Name = "panelPrint"
        Me.panelPrint.Size = New System.Drawing.Size(542, 100)
        Me.panelPrint.TabIndex = 97
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Blue
        Me.Button1.Location = New System.Drawing.Point(326, 49)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(94, 33)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "E-&Mail"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(540, 29)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "REPORT TO"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.Color.White
        Me.btnExport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.Color.Blue
        Me.btnExport.Location = New System.Drawing.Point(223, 49)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(94, 33)
        Me.btnExport.TabIndex = 12
        Me.btnExport.Text = "&Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnPrintReport
        '
        Me.btnPrintReport.BackColor = System.Drawing.Color.White
        Me.btnPrintReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintReport.Location = New System.Drawing.Point(120, 49)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(94, 33)
        Me.btnPrintReport.TabIndex = 11
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = False
        '
        'btnPreviewReport
        '
        Me.btnPreviewReport.BackColor = System.Drawing.Color.White
        Me.btnPreviewReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPreviewReport.Location = New System.Drawing.Point(17, 49)
        Me.btnPreviewReport.Name = "btnPreviewReport"
        Me.btnPreviewReport.Size = New System.Drawing.Size(94, 33)
        Me.btnPreviewReport.TabIndex = 10
        Me.btnPreviewReport.Text = "&View"
        Me.btnPreviewReport.UseVisualStyleBackColor = False
        '
        'btnCancelReort
        '
        Me.btnCancelReort.BackColor = System.Drawing.Color.White
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelReort.Location = New System.Drawing.Point(429, 49)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(94, 33)
        Me.btnCancelReort.TabIndex = 14
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = False
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(376, 214)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(543, 100)
        Me.panelShadow.TabIndex = 98
        '
        'LblRateEqualMrp
        '
        Me.LblRateEqualMrp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblRateEqualMrp.BackColor = System.Drawing.Color.Gainsboro
        Me.LblRateEqualMrp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblRateEqualMrp.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRateEqualMrp.Location = New System.Drawing.Point(454, 2)
        Me.LblRateEqualMrp.Name = "LblRateEqualMrp"
        Me.LblRateEqualMrp.Size = New System.Drawing.Size(108, 23)
        Me.LblRateEqualMrp.TabIndex = 28
        Me.LblRateEqualMrp.Text = "RATE=MRP"
        Me.LblRateEqualMrp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'WineStoreParchaForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1277, 512)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelPrint)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.lblEntryNo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDateFrom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.panelFooter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "WineStoreParchaForm"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFooter.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.panelHeader.ResumeLayout(False)
        Me.panelPrint.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
