Partial Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.grpTranDetail = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblOpening = New System.Windows.Forms.Label()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.lblTotalPurchase = New System.Windows.Forms.Label()
        Me.lblTotalSale = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpLedgerDetail = New System.Windows.Forms.Panel()
        Me.lblChDate = New System.Windows.Forms.Label()
        Me.lblDeal = New System.Windows.Forms.Label()
        Me.lblNRate = New System.Windows.Forms.Label()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.lblConv = New System.Windows.Forms.Label()
        Me.lblCost = New System.Windows.Forms.Label()
        Me.lblBatch = New System.Windows.Forms.Label()
        Me.lblMRP = New System.Windows.Forms.Label()
        Me.lblChallan = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.panelPrintControl = New System.Windows.Forms.Panel()
        Me.txtOthers = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnView = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.txtPrintBatch = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.frmBalance = New System.Windows.Forms.Panel()
        Me.frmREmark = New System.Windows.Forms.Panel()
        Me.frmBillNo = New System.Windows.Forms.Panel()
        Me.frmCredit = New System.Windows.Forms.Panel()
        Me.frmDebit = New System.Windows.Forms.Panel()
        Me.lblPeriod = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblHedBalance = New System.Windows.Forms.Label()
        Me.lblHedCredit = New System.Windows.Forms.Label()
        Me.lblHedDate = New System.Windows.Forms.Label()
        Me.lblHedNo = New System.Windows.Forms.Label()
        Me.panelHeaderDetail = New System.Windows.Forms.Panel()
        Me.LblHedCity = New System.Windows.Forms.Label()
        Me.lblHedName = New System.Windows.Forms.Label()
        Me.lblHedType = New System.Windows.Forms.Label()
        Me.lblHedDebit = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelTools = New System.Windows.Forms.Panel()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.lblStore = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblComp = New System.Windows.Forms.Label()
        Me.frmType = New System.Windows.Forms.Panel()
        Me.panelFilter = New System.Windows.Forms.Panel()
        Me.txtFiltCashCredit = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtFiltMr = New System.Windows.Forms.TextBox()
        Me.txtFiltCity = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtFiltParty = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.btnFiltAccept = New System.Windows.Forms.Button()
        Me.txtFiltRout = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtFiltNoTo = New System.Windows.Forms.TextBox()
        Me.btnFiltCancel = New System.Windows.Forms.Button()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtFiltNoFrom = New System.Windows.Forms.TextBox()
        Me.txtFiltArea = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtFiltDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtFiltDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.frmCity = New System.Windows.Forms.Panel()
        Me.PbExcel = New System.Windows.Forms.PictureBox()
        Me.grpTranDetail.SuspendLayout()
        Me.grpLedgerDetail.SuspendLayout()
        Me.panelPrintControl.SuspendLayout()
        Me.panelHeaderDetail.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelTools.SuspendLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFilter.SuspendLayout()
        CType(Me.PbExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(4, 62)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(118, 21)
        Me.Label21.TabIndex = 22
        Me.Label21.Text = "Sale-S/R  :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(4, 89)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(118, 21)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Balance   :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(4, 35)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(118, 21)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "Purch-P/R :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpTranDetail
        '
        Me.grpTranDetail.Controls.Add(Me.Label1)
        Me.grpTranDetail.Controls.Add(Me.lblOpening)
        Me.grpTranDetail.Controls.Add(Me.Label21)
        Me.grpTranDetail.Controls.Add(Me.Label11)
        Me.grpTranDetail.Controls.Add(Me.Label19)
        Me.grpTranDetail.Controls.Add(Me.lblBalance)
        Me.grpTranDetail.Controls.Add(Me.lblTotalPurchase)
        Me.grpTranDetail.Controls.Add(Me.lblTotalSale)
        Me.grpTranDetail.Location = New System.Drawing.Point(634, 458)
        Me.grpTranDetail.Name = "grpTranDetail"
        Me.grpTranDetail.Size = New System.Drawing.Size(367, 132)
        Me.grpTranDetail.TabIndex = 69
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(4, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(118, 21)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Opening   :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOpening
        '
        Me.lblOpening.BackColor = System.Drawing.Color.Transparent
        Me.lblOpening.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOpening.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpening.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOpening.Location = New System.Drawing.Point(122, 8)
        Me.lblOpening.Name = "lblOpening"
        Me.lblOpening.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOpening.Size = New System.Drawing.Size(242, 21)
        Me.lblOpening.TabIndex = 28
        Me.lblOpening.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBalance
        '
        Me.lblBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBalance.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBalance.Location = New System.Drawing.Point(122, 89)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBalance.Size = New System.Drawing.Size(242, 21)
        Me.lblBalance.TabIndex = 23
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalPurchase
        '
        Me.lblTotalPurchase.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalPurchase.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalPurchase.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalPurchase.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTotalPurchase.Location = New System.Drawing.Point(122, 35)
        Me.lblTotalPurchase.Name = "lblTotalPurchase"
        Me.lblTotalPurchase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalPurchase.Size = New System.Drawing.Size(242, 21)
        Me.lblTotalPurchase.TabIndex = 25
        Me.lblTotalPurchase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalSale
        '
        Me.lblTotalSale.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalSale.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalSale.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSale.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTotalSale.Location = New System.Drawing.Point(122, 62)
        Me.lblTotalSale.Name = "lblTotalSale"
        Me.lblTotalSale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalSale.Size = New System.Drawing.Size(242, 21)
        Me.lblTotalSale.TabIndex = 26
        Me.lblTotalSale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolTip1
        '
        '
        'grpLedgerDetail
        '
        Me.grpLedgerDetail.Controls.Add(Me.lblChDate)
        Me.grpLedgerDetail.Controls.Add(Me.lblDeal)
        Me.grpLedgerDetail.Controls.Add(Me.lblNRate)
        Me.grpLedgerDetail.Controls.Add(Me.lblRate)
        Me.grpLedgerDetail.Controls.Add(Me.lblConv)
        Me.grpLedgerDetail.Controls.Add(Me.lblCost)
        Me.grpLedgerDetail.Controls.Add(Me.lblBatch)
        Me.grpLedgerDetail.Controls.Add(Me.lblMRP)
        Me.grpLedgerDetail.Controls.Add(Me.lblChallan)
        Me.grpLedgerDetail.Controls.Add(Me.Label27)
        Me.grpLedgerDetail.Controls.Add(Me.Label20)
        Me.grpLedgerDetail.Controls.Add(Me.Label23)
        Me.grpLedgerDetail.Controls.Add(Me.Label25)
        Me.grpLedgerDetail.Controls.Add(Me.Label17)
        Me.grpLedgerDetail.Controls.Add(Me.Label15)
        Me.grpLedgerDetail.Controls.Add(Me.Label2)
        Me.grpLedgerDetail.Controls.Add(Me.Label4)
        Me.grpLedgerDetail.Controls.Add(Me.Label5)
        Me.grpLedgerDetail.Location = New System.Drawing.Point(5, 458)
        Me.grpLedgerDetail.Name = "grpLedgerDetail"
        Me.grpLedgerDetail.Size = New System.Drawing.Size(614, 132)
        Me.grpLedgerDetail.TabIndex = 68
        '
        'lblChDate
        '
        Me.lblChDate.BackColor = System.Drawing.Color.Transparent
        Me.lblChDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChDate.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChDate.ForeColor = System.Drawing.Color.Blue
        Me.lblChDate.Location = New System.Drawing.Point(422, 30)
        Me.lblChDate.Name = "lblChDate"
        Me.lblChDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChDate.Size = New System.Drawing.Size(186, 21)
        Me.lblChDate.TabIndex = 48
        Me.lblChDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDeal
        '
        Me.lblDeal.BackColor = System.Drawing.Color.Transparent
        Me.lblDeal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDeal.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeal.ForeColor = System.Drawing.Color.Blue
        Me.lblDeal.Location = New System.Drawing.Point(140, 105)
        Me.lblDeal.Name = "lblDeal"
        Me.lblDeal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDeal.Size = New System.Drawing.Size(186, 21)
        Me.lblDeal.TabIndex = 46
        Me.lblDeal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNRate
        '
        Me.lblNRate.BackColor = System.Drawing.Color.Transparent
        Me.lblNRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNRate.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNRate.ForeColor = System.Drawing.Color.Blue
        Me.lblNRate.Location = New System.Drawing.Point(422, 55)
        Me.lblNRate.Name = "lblNRate"
        Me.lblNRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNRate.Size = New System.Drawing.Size(186, 21)
        Me.lblNRate.TabIndex = 44
        Me.lblNRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRate
        '
        Me.lblRate.BackColor = System.Drawing.Color.Transparent
        Me.lblRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRate.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRate.ForeColor = System.Drawing.Color.Blue
        Me.lblRate.Location = New System.Drawing.Point(140, 55)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRate.Size = New System.Drawing.Size(186, 21)
        Me.lblRate.TabIndex = 42
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblConv
        '
        Me.lblConv.BackColor = System.Drawing.Color.Transparent
        Me.lblConv.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConv.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConv.ForeColor = System.Drawing.Color.Blue
        Me.lblConv.Location = New System.Drawing.Point(422, 105)
        Me.lblConv.Name = "lblConv"
        Me.lblConv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConv.Size = New System.Drawing.Size(186, 21)
        Me.lblConv.TabIndex = 40
        Me.lblConv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCost
        '
        Me.lblCost.BackColor = System.Drawing.Color.Transparent
        Me.lblCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCost.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCost.ForeColor = System.Drawing.Color.Blue
        Me.lblCost.Location = New System.Drawing.Point(422, 80)
        Me.lblCost.Name = "lblCost"
        Me.lblCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCost.Size = New System.Drawing.Size(186, 21)
        Me.lblCost.TabIndex = 38
        Me.lblCost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBatch
        '
        Me.lblBatch.BackColor = System.Drawing.Color.Transparent
        Me.lblBatch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBatch.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatch.ForeColor = System.Drawing.Color.Blue
        Me.lblBatch.Location = New System.Drawing.Point(140, 5)
        Me.lblBatch.Name = "lblBatch"
        Me.lblBatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBatch.Size = New System.Drawing.Size(468, 21)
        Me.lblBatch.TabIndex = 36
        Me.lblBatch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMRP
        '
        Me.lblMRP.BackColor = System.Drawing.Color.Transparent
        Me.lblMRP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMRP.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMRP.ForeColor = System.Drawing.Color.Blue
        Me.lblMRP.Location = New System.Drawing.Point(140, 80)
        Me.lblMRP.Name = "lblMRP"
        Me.lblMRP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMRP.Size = New System.Drawing.Size(186, 21)
        Me.lblMRP.TabIndex = 32
        Me.lblMRP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblChallan
        '
        Me.lblChallan.BackColor = System.Drawing.Color.Transparent
        Me.lblChallan.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChallan.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChallan.ForeColor = System.Drawing.Color.Blue
        Me.lblChallan.Location = New System.Drawing.Point(140, 30)
        Me.lblChallan.Name = "lblChallan"
        Me.lblChallan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChallan.Size = New System.Drawing.Size(186, 21)
        Me.lblChallan.TabIndex = 33
        Me.lblChallan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(343, 30)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(85, 21)
        Me.Label27.TabIndex = 47
        Me.Label27.Text = "Date  :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(7, 105)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(130, 21)
        Me.Label20.TabIndex = 45
        Me.Label20.Text = "Deal       :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(343, 55)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(85, 21)
        Me.Label23.TabIndex = 43
        Me.Label23.Text = "N.Rate:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(7, 55)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(130, 21)
        Me.Label25.TabIndex = 41
        Me.Label25.Text = "Rate       :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(343, 105)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(85, 21)
        Me.Label17.TabIndex = 39
        Me.Label17.Text = "Conv. :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(343, 80)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(85, 21)
        Me.Label15.TabIndex = 37
        Me.Label15.Text = "Cost  :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(7, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(130, 21)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "Batch No.  :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(7, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(130, 21)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Challan No.:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(7, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(130, 21)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "M.R.P.     :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelPrintControl
        '
        Me.panelPrintControl.BackColor = System.Drawing.Color.LemonChiffon
        Me.panelPrintControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrintControl.Controls.Add(Me.txtOthers)
        Me.panelPrintControl.Controls.Add(Me.Label12)
        Me.panelPrintControl.Controls.Add(Me.txtValue)
        Me.panelPrintControl.Controls.Add(Me.Label8)
        Me.panelPrintControl.Controls.Add(Me.txtQty)
        Me.panelPrintControl.Controls.Add(Me.Label6)
        Me.panelPrintControl.Controls.Add(Me.txtAddress)
        Me.panelPrintControl.Controls.Add(Me.Label3)
        Me.panelPrintControl.Controls.Add(Me.btnView)
        Me.panelPrintControl.Controls.Add(Me.btnCancel)
        Me.panelPrintControl.Controls.Add(Me.btnEmail)
        Me.panelPrintControl.Controls.Add(Me.btnExport)
        Me.panelPrintControl.Controls.Add(Me.btnPrint)
        Me.panelPrintControl.Controls.Add(Me.txtPrintBatch)
        Me.panelPrintControl.Controls.Add(Me.Label31)
        Me.panelPrintControl.Controls.Add(Me.Label29)
        Me.panelPrintControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrintControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrintControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelPrintControl.Location = New System.Drawing.Point(267, 175)
        Me.panelPrintControl.Name = "panelPrintControl"
        Me.panelPrintControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrintControl.Size = New System.Drawing.Size(516, 263)
        Me.panelPrintControl.TabIndex = 64
        '
        'txtOthers
        '
        Me.txtOthers.AcceptsReturn = True
        Me.txtOthers.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtOthers.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOthers.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOthers.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOthers.ForeColor = System.Drawing.Color.Blue
        Me.txtOthers.Location = New System.Drawing.Point(275, 169)
        Me.txtOthers.MaxLength = 0
        Me.txtOthers.Name = "txtOthers"
        Me.txtOthers.ReadOnly = True
        Me.txtOthers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOthers.Size = New System.Drawing.Size(142, 30)
        Me.txtOthers.TabIndex = 4
        Me.txtOthers.Text = "YES"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(96, 169)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(179, 24)
        Me.Label12.TabIndex = 53
        Me.Label12.Text = "Others      :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtValue
        '
        Me.txtValue.AcceptsReturn = True
        Me.txtValue.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValue.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue.ForeColor = System.Drawing.Color.Blue
        Me.txtValue.Location = New System.Drawing.Point(276, 137)
        Me.txtValue.MaxLength = 0
        Me.txtValue.Name = "txtValue"
        Me.txtValue.ReadOnly = True
        Me.txtValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValue.Size = New System.Drawing.Size(142, 30)
        Me.txtValue.TabIndex = 3
        Me.txtValue.Text = "YES"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(96, 137)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(179, 24)
        Me.Label8.TabIndex = 51
        Me.Label8.Text = "Value       :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtQty
        '
        Me.txtQty.AcceptsReturn = True
        Me.txtQty.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtQty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtQty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQty.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQty.ForeColor = System.Drawing.Color.Blue
        Me.txtQty.Location = New System.Drawing.Point(276, 105)
        Me.txtQty.MaxLength = 0
        Me.txtQty.Name = "txtQty"
        Me.txtQty.ReadOnly = True
        Me.txtQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQty.Size = New System.Drawing.Size(142, 30)
        Me.txtQty.TabIndex = 2
        Me.txtQty.Text = "YES"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(96, 105)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(179, 24)
        Me.Label6.TabIndex = 49
        Me.Label6.Text = "Qty.+ Free  :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAddress
        '
        Me.txtAddress.AcceptsReturn = True
        Me.txtAddress.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtAddress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddress.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress.ForeColor = System.Drawing.Color.Blue
        Me.txtAddress.Location = New System.Drawing.Point(276, 73)
        Me.txtAddress.MaxLength = 0
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.ReadOnly = True
        Me.txtAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddress.Size = New System.Drawing.Size(142, 30)
        Me.txtAddress.TabIndex = 1
        Me.txtAddress.Text = "NO"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(96, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(179, 24)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Ledger Add. :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Blue
        Me.btnView.Location = New System.Drawing.Point(17, 214)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(96, 31)
        Me.btnView.TabIndex = 5
        Me.btnView.Text = "&View"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.White
        Me.btnCancel.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnCancel.Location = New System.Drawing.Point(401, 214)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 31)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnEmail
        '
        Me.btnEmail.BackColor = System.Drawing.Color.White
        Me.btnEmail.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ForeColor = System.Drawing.Color.Blue
        Me.btnEmail.Location = New System.Drawing.Point(305, 214)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(96, 31)
        Me.btnEmail.TabIndex = 8
        Me.btnEmail.Text = "e-&Mail"
        Me.btnEmail.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.Color.White
        Me.btnExport.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.Color.Blue
        Me.btnExport.Location = New System.Drawing.Point(209, 214)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(96, 31)
        Me.btnExport.TabIndex = 7
        Me.btnExport.Text = "&Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.White
        Me.btnPrint.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnPrint.Location = New System.Drawing.Point(113, 214)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(96, 31)
        Me.btnPrint.TabIndex = 6
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'txtPrintBatch
        '
        Me.txtPrintBatch.AcceptsReturn = True
        Me.txtPrintBatch.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtPrintBatch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintBatch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintBatch.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintBatch.ForeColor = System.Drawing.Color.Blue
        Me.txtPrintBatch.Location = New System.Drawing.Point(276, 41)
        Me.txtPrintBatch.MaxLength = 0
        Me.txtPrintBatch.Name = "txtPrintBatch"
        Me.txtPrintBatch.ReadOnly = True
        Me.txtPrintBatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintBatch.Size = New System.Drawing.Size(142, 30)
        Me.txtPrintBatch.TabIndex = 0
        Me.txtPrintBatch.Text = "YES"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Blue
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label31.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(0, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(514, 22)
        Me.Label31.TabIndex = 39
        Me.Label31.Text = "PRINT CONTROLS"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Blue
        Me.Label29.Location = New System.Drawing.Point(96, 41)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(179, 24)
        Me.Label29.TabIndex = 35
        Me.Label29.Text = "Print Batch :"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmBalance
        '
        Me.frmBalance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmBalance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmBalance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmBalance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmBalance.Location = New System.Drawing.Point(833, 101)
        Me.frmBalance.Name = "frmBalance"
        Me.frmBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmBalance.Size = New System.Drawing.Size(1, 329)
        Me.frmBalance.TabIndex = 63
        '
        'frmREmark
        '
        Me.frmREmark.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmREmark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmREmark.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmREmark.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmREmark.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmREmark.Location = New System.Drawing.Point(285, 102)
        Me.frmREmark.Name = "frmREmark"
        Me.frmREmark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmREmark.Size = New System.Drawing.Size(1, 328)
        Me.frmREmark.TabIndex = 62
        '
        'frmBillNo
        '
        Me.frmBillNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmBillNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmBillNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmBillNo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmBillNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmBillNo.Location = New System.Drawing.Point(111, 101)
        Me.frmBillNo.Name = "frmBillNo"
        Me.frmBillNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmBillNo.Size = New System.Drawing.Size(1, 329)
        Me.frmBillNo.TabIndex = 61
        '
        'frmCredit
        '
        Me.frmCredit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmCredit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmCredit.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmCredit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmCredit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmCredit.Location = New System.Drawing.Point(679, 101)
        Me.frmCredit.Name = "frmCredit"
        Me.frmCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmCredit.Size = New System.Drawing.Size(1, 329)
        Me.frmCredit.TabIndex = 60
        '
        'frmDebit
        '
        Me.frmDebit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmDebit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmDebit.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmDebit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmDebit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmDebit.Location = New System.Drawing.Point(584, 102)
        Me.frmDebit.Name = "frmDebit"
        Me.frmDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmDebit.Size = New System.Drawing.Size(1, 328)
        Me.frmDebit.TabIndex = 59
        '
        'lblPeriod
        '
        Me.lblPeriod.BackColor = System.Drawing.Color.Transparent
        Me.lblPeriod.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPeriod.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriod.ForeColor = System.Drawing.Color.Blue
        Me.lblPeriod.Location = New System.Drawing.Point(113, 38)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPeriod.Size = New System.Drawing.Size(433, 25)
        Me.lblPeriod.TabIndex = 58
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(1, 38)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(106, 25)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "Period :"
        '
        'lblHedBalance
        '
        Me.lblHedBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblHedBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedBalance.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedBalance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedBalance.Location = New System.Drawing.Point(877, 3)
        Me.lblHedBalance.Name = "lblHedBalance"
        Me.lblHedBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedBalance.Size = New System.Drawing.Size(131, 22)
        Me.lblHedBalance.TabIndex = 54
        Me.lblHedBalance.Text = "Balance"
        Me.lblHedBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHedCredit
        '
        Me.lblHedCredit.BackColor = System.Drawing.Color.Transparent
        Me.lblHedCredit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedCredit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedCredit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedCredit.Location = New System.Drawing.Point(746, 3)
        Me.lblHedCredit.Name = "lblHedCredit"
        Me.lblHedCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedCredit.Size = New System.Drawing.Size(131, 22)
        Me.lblHedCredit.TabIndex = 53
        Me.lblHedCredit.Text = "Issue"
        Me.lblHedCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHedDate
        '
        Me.lblHedDate.BackColor = System.Drawing.Color.Transparent
        Me.lblHedDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedDate.Location = New System.Drawing.Point(17, 3)
        Me.lblHedDate.Name = "lblHedDate"
        Me.lblHedDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedDate.Size = New System.Drawing.Size(96, 22)
        Me.lblHedDate.TabIndex = 52
        Me.lblHedDate.Text = "Date"
        Me.lblHedDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHedNo
        '
        Me.lblHedNo.BackColor = System.Drawing.Color.Transparent
        Me.lblHedNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedNo.Location = New System.Drawing.Point(113, 3)
        Me.lblHedNo.Name = "lblHedNo"
        Me.lblHedNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedNo.Size = New System.Drawing.Size(167, 22)
        Me.lblHedNo.TabIndex = 2
        Me.lblHedNo.Text = "Bill No"
        Me.lblHedNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelHeaderDetail
        '
        Me.panelHeaderDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeaderDetail.Controls.Add(Me.LblHedCity)
        Me.panelHeaderDetail.Controls.Add(Me.lblHedNo)
        Me.panelHeaderDetail.Controls.Add(Me.lblHedName)
        Me.panelHeaderDetail.Controls.Add(Me.lblHedType)
        Me.panelHeaderDetail.Controls.Add(Me.lblHedDebit)
        Me.panelHeaderDetail.Controls.Add(Me.lblHedCredit)
        Me.panelHeaderDetail.Controls.Add(Me.lblHedDate)
        Me.panelHeaderDetail.Controls.Add(Me.lblHedBalance)
        Me.panelHeaderDetail.Location = New System.Drawing.Point(-8, 100)
        Me.panelHeaderDetail.Name = "panelHeaderDetail"
        Me.panelHeaderDetail.Size = New System.Drawing.Size(1035, 31)
        Me.panelHeaderDetail.TabIndex = 65
        '
        'LblHedCity
        '
        Me.LblHedCity.BackColor = System.Drawing.Color.Transparent
        Me.LblHedCity.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblHedCity.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHedCity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblHedCity.Location = New System.Drawing.Point(411, 3)
        Me.LblHedCity.Name = "LblHedCity"
        Me.LblHedCity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblHedCity.Size = New System.Drawing.Size(117, 22)
        Me.LblHedCity.TabIndex = 55
        Me.LblHedCity.Text = "City"
        Me.LblHedCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedName
        '
        Me.lblHedName.BackColor = System.Drawing.Color.Transparent
        Me.lblHedName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedName.Location = New System.Drawing.Point(280, 3)
        Me.lblHedName.Name = "lblHedName"
        Me.lblHedName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedName.Size = New System.Drawing.Size(136, 22)
        Me.lblHedName.TabIndex = 3
        Me.lblHedName.Text = "Party Name"
        Me.lblHedName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedType
        '
        Me.lblHedType.BackColor = System.Drawing.Color.Transparent
        Me.lblHedType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedType.Location = New System.Drawing.Point(528, 3)
        Me.lblHedType.Name = "lblHedType"
        Me.lblHedType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedType.Size = New System.Drawing.Size(54, 22)
        Me.lblHedType.TabIndex = 4
        Me.lblHedType.Text = "Type"
        Me.lblHedType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHedDebit
        '
        Me.lblHedDebit.BackColor = System.Drawing.Color.Transparent
        Me.lblHedDebit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedDebit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedDebit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedDebit.Location = New System.Drawing.Point(615, 3)
        Me.lblHedDebit.Name = "lblHedDebit"
        Me.lblHedDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedDebit.Size = New System.Drawing.Size(131, 22)
        Me.lblHedDebit.TabIndex = 4
        Me.lblHedDebit.Text = "Recieve"
        Me.lblHedDebit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(14, 145)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(967, 150)
        Me.DGV.TabIndex = 67
        '
        'panelTools
        '
        Me.panelTools.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTools.Controls.Add(Me.PbExcel)
        Me.panelTools.Controls.Add(Me.lblSearch)
        Me.panelTools.Controls.Add(Me.lblCount)
        Me.panelTools.Controls.Add(Me.Label7)
        Me.panelTools.Controls.Add(Me.Label10)
        Me.panelTools.Controls.Add(Me.pbPrint)
        Me.panelTools.Location = New System.Drawing.Point(-7, 420)
        Me.panelTools.Name = "panelTools"
        Me.panelTools.Size = New System.Drawing.Size(1046, 34)
        Me.panelTools.TabIndex = 66
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.Blue
        Me.lblSearch.Location = New System.Drawing.Point(227, 6)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(286, 17)
        Me.lblSearch.TabIndex = 69
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.Maroon
        Me.lblCount.Location = New System.Drawing.Point(538, 8)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCount.Size = New System.Drawing.Size(78, 17)
        Me.lblCount.TabIndex = 72
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(513, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(139, 17)
        Me.Label7.TabIndex = 71
        Me.Label7.Text = ">"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Purple
        Me.Label10.Location = New System.Drawing.Point(18, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(213, 17)
        Me.Label10.TabIndex = 70
        Me.Label10.Text = "Find Text Anywhere:<"
        '
        'pbPrint
        '
        Me.pbPrint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPrint.Image = My.Resources.Resources.print_icon
        Me.pbPrint.Location = New System.Drawing.Point(970, 1)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(39, 28)
        Me.pbPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPrint.TabIndex = 68
        Me.pbPrint.TabStop = False
        '
        'lblStore
        '
        Me.lblStore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStore.BackColor = System.Drawing.Color.Transparent
        Me.lblStore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStore.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStore.ForeColor = System.Drawing.Color.Blue
        Me.lblStore.Location = New System.Drawing.Point(573, 38)
        Me.lblStore.Name = "lblStore"
        Me.lblStore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStore.Size = New System.Drawing.Size(433, 25)
        Me.lblStore.TabIndex = 71
        Me.lblStore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelShadow.Location = New System.Drawing.Point(267, 245)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(477, 125)
        Me.panelShadow.TabIndex = 72
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(1010, 32)
        Me.lblTitle.TabIndex = 73
        Me.lblTitle.Text = "Name   :"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblComp
        '
        Me.lblComp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblComp.BackColor = System.Drawing.Color.Blue
        Me.lblComp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComp.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblComp.Location = New System.Drawing.Point(517, 0)
        Me.lblComp.Name = "lblComp"
        Me.lblComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComp.Size = New System.Drawing.Size(433, 32)
        Me.lblComp.TabIndex = 71
        Me.lblComp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmType
        '
        Me.frmType.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmType.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmType.Location = New System.Drawing.Point(505, 103)
        Me.frmType.Name = "frmType"
        Me.frmType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmType.Size = New System.Drawing.Size(1, 328)
        Me.frmType.TabIndex = 74
        '
        'panelFilter
        '
        Me.panelFilter.BackColor = System.Drawing.Color.AntiqueWhite
        Me.panelFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFilter.Controls.Add(Me.txtFiltCashCredit)
        Me.panelFilter.Controls.Add(Me.Label53)
        Me.panelFilter.Controls.Add(Me.Label38)
        Me.panelFilter.Controls.Add(Me.txtFiltMr)
        Me.panelFilter.Controls.Add(Me.txtFiltCity)
        Me.panelFilter.Controls.Add(Me.Label39)
        Me.panelFilter.Controls.Add(Me.txtFiltParty)
        Me.panelFilter.Controls.Add(Me.Label40)
        Me.panelFilter.Controls.Add(Me.btnFiltAccept)
        Me.panelFilter.Controls.Add(Me.txtFiltRout)
        Me.panelFilter.Controls.Add(Me.Label41)
        Me.panelFilter.Controls.Add(Me.Label42)
        Me.panelFilter.Controls.Add(Me.txtFiltNoTo)
        Me.panelFilter.Controls.Add(Me.btnFiltCancel)
        Me.panelFilter.Controls.Add(Me.Label43)
        Me.panelFilter.Controls.Add(Me.txtFiltNoFrom)
        Me.panelFilter.Controls.Add(Me.txtFiltArea)
        Me.panelFilter.Controls.Add(Me.Label45)
        Me.panelFilter.Controls.Add(Me.txtFiltDateTo)
        Me.panelFilter.Controls.Add(Me.Label46)
        Me.panelFilter.Controls.Add(Me.txtFiltDateFrom)
        Me.panelFilter.Controls.Add(Me.Label47)
        Me.panelFilter.Controls.Add(Me.Label48)
        Me.panelFilter.Location = New System.Drawing.Point(63, 76)
        Me.panelFilter.Name = "panelFilter"
        Me.panelFilter.Size = New System.Drawing.Size(475, 326)
        Me.panelFilter.TabIndex = 93
        '
        'txtFiltCashCredit
        '
        Me.txtFiltCashCredit.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltCashCredit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltCashCredit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltCashCredit.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltCashCredit.Location = New System.Drawing.Point(167, 101)
        Me.txtFiltCashCredit.Name = "txtFiltCashCredit"
        Me.txtFiltCashCredit.ReadOnly = True
        Me.txtFiltCashCredit.Size = New System.Drawing.Size(128, 27)
        Me.txtFiltCashCredit.TabIndex = 4
        Me.txtFiltCashCredit.Text = "Both"
        '
        'Label53
        '
        Me.Label53.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(8, 101)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(153, 23)
        Me.Label53.TabIndex = 24
        Me.Label53.Text = "Cash/Credit :"
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(8, 256)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(153, 23)
        Me.Label38.TabIndex = 22
        Me.Label38.Text = "Sal.Man     :"
        '
        'txtFiltMr
        '
        Me.txtFiltMr.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltMr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltMr.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltMr.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltMr.Location = New System.Drawing.Point(167, 256)
        Me.txtFiltMr.Name = "txtFiltMr"
        Me.txtFiltMr.ReadOnly = True
        Me.txtFiltMr.Size = New System.Drawing.Size(117, 27)
        Me.txtFiltMr.TabIndex = 9
        Me.txtFiltMr.Text = "All"
        '
        'txtFiltCity
        '
        Me.txtFiltCity.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltCity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltCity.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltCity.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltCity.Location = New System.Drawing.Point(167, 161)
        Me.txtFiltCity.Name = "txtFiltCity"
        Me.txtFiltCity.ReadOnly = True
        Me.txtFiltCity.Size = New System.Drawing.Size(117, 27)
        Me.txtFiltCity.TabIndex = 6
        Me.txtFiltCity.Text = "All"
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(8, 161)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(153, 23)
        Me.Label39.TabIndex = 21
        Me.Label39.Text = "Station     :"
        '
        'txtFiltParty
        '
        Me.txtFiltParty.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltParty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltParty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltParty.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltParty.Location = New System.Drawing.Point(167, 130)
        Me.txtFiltParty.Name = "txtFiltParty"
        Me.txtFiltParty.ReadOnly = True
        Me.txtFiltParty.Size = New System.Drawing.Size(117, 27)
        Me.txtFiltParty.TabIndex = 5
        Me.txtFiltParty.Text = "All"
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(8, 130)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(153, 23)
        Me.Label40.TabIndex = 19
        Me.Label40.Text = "Party       :"
        '
        'btnFiltAccept
        '
        Me.btnFiltAccept.BackColor = System.Drawing.Color.White
        Me.btnFiltAccept.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFiltAccept.ForeColor = System.Drawing.Color.Blue
        Me.btnFiltAccept.Location = New System.Drawing.Point(128, 288)
        Me.btnFiltAccept.Name = "btnFiltAccept"
        Me.btnFiltAccept.Size = New System.Drawing.Size(96, 31)
        Me.btnFiltAccept.TabIndex = 5
        Me.btnFiltAccept.Text = "&Accept"
        Me.btnFiltAccept.UseVisualStyleBackColor = False
        '
        'txtFiltRout
        '
        Me.txtFiltRout.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltRout.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltRout.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltRout.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltRout.Location = New System.Drawing.Point(166, 223)
        Me.txtFiltRout.Name = "txtFiltRout"
        Me.txtFiltRout.ReadOnly = True
        Me.txtFiltRout.Size = New System.Drawing.Size(117, 27)
        Me.txtFiltRout.TabIndex = 8
        Me.txtFiltRout.Text = "All"
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(7, 223)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(153, 23)
        Me.Label41.TabIndex = 17
        Me.Label41.Text = "Rout        :"
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(292, 71)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(54, 23)
        Me.Label42.TabIndex = 16
        Me.Label42.Text = "To :"
        '
        'txtFiltNoTo
        '
        Me.txtFiltNoTo.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltNoTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltNoTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltNoTo.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltNoTo.Location = New System.Drawing.Point(344, 71)
        Me.txtFiltNoTo.Name = "txtFiltNoTo"
        Me.txtFiltNoTo.Size = New System.Drawing.Size(113, 27)
        Me.txtFiltNoTo.TabIndex = 3
        '
        'btnFiltCancel
        '
        Me.btnFiltCancel.BackColor = System.Drawing.Color.White
        Me.btnFiltCancel.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFiltCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnFiltCancel.Location = New System.Drawing.Point(249, 288)
        Me.btnFiltCancel.Name = "btnFiltCancel"
        Me.btnFiltCancel.Size = New System.Drawing.Size(96, 31)
        Me.btnFiltCancel.TabIndex = 6
        Me.btnFiltCancel.Text = "&Cancel"
        Me.btnFiltCancel.UseVisualStyleBackColor = False
        '
        'Label43
        '
        Me.Label43.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(8, 71)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(153, 23)
        Me.Label43.TabIndex = 13
        Me.Label43.Text = "Number From :"
        '
        'txtFiltNoFrom
        '
        Me.txtFiltNoFrom.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltNoFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltNoFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltNoFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltNoFrom.Location = New System.Drawing.Point(167, 71)
        Me.txtFiltNoFrom.Name = "txtFiltNoFrom"
        Me.txtFiltNoFrom.Size = New System.Drawing.Size(113, 27)
        Me.txtFiltNoFrom.TabIndex = 2
        '
        'txtFiltArea
        '
        Me.txtFiltArea.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltArea.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltArea.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltArea.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltArea.Location = New System.Drawing.Point(167, 192)
        Me.txtFiltArea.Name = "txtFiltArea"
        Me.txtFiltArea.ReadOnly = True
        Me.txtFiltArea.Size = New System.Drawing.Size(117, 27)
        Me.txtFiltArea.TabIndex = 7
        Me.txtFiltArea.Text = "All"
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(8, 192)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(153, 23)
        Me.Label45.TabIndex = 11
        Me.Label45.Text = "Area        :"
        '
        'txtFiltDateTo
        '
        Me.txtFiltDateTo.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltDateTo.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtFiltDateTo.Location = New System.Drawing.Point(354, 40)
        Me.txtFiltDateTo.Mask = "00-00-0000"
        Me.txtFiltDateTo.Name = "txtFiltDateTo"
        Me.txtFiltDateTo.Size = New System.Drawing.Size(114, 27)
        Me.txtFiltDateTo.TabIndex = 1
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(292, 40)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(54, 23)
        Me.Label46.TabIndex = 7
        Me.Label46.Text = "To :"
        '
        'txtFiltDateFrom
        '
        Me.txtFiltDateFrom.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltDateFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtFiltDateFrom.Location = New System.Drawing.Point(167, 40)
        Me.txtFiltDateFrom.Mask = "00-00-0000"
        Me.txtFiltDateFrom.Name = "txtFiltDateFrom"
        Me.txtFiltDateFrom.Size = New System.Drawing.Size(114, 27)
        Me.txtFiltDateFrom.TabIndex = 0
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(8, 40)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(163, 23)
        Me.Label47.TabIndex = 5
        Me.Label47.Text = "Date From   :"
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label48.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.White
        Me.Label48.Location = New System.Drawing.Point(0, -1)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(474, 32)
        Me.Label48.TabIndex = 4
        Me.Label48.Text = "FILTERS"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmCity
        '
        Me.frmCity.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmCity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmCity.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmCity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmCity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmCity.Location = New System.Drawing.Point(505, 143)
        Me.frmCity.Name = "frmCity"
        Me.frmCity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmCity.Size = New System.Drawing.Size(1, 329)
        Me.frmCity.TabIndex = 94
        '
        'PbExcel
        '
        Me.PbExcel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PbExcel.Image = My.Resources.Resources.excel_icon
        Me.PbExcel.Location = New System.Drawing.Point(921, 2)
        Me.PbExcel.Name = "PbExcel"
        Me.PbExcel.Size = New System.Drawing.Size(39, 28)
        Me.PbExcel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PbExcel.TabIndex = 73
        Me.PbExcel.TabStop = False
        '
        'SingleItemLedgerForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(1010, 614)
        Me.Controls.Add(Me.panelFilter)
        Me.Controls.Add(Me.panelPrintControl)
        Me.Controls.Add(Me.frmCity)
        Me.Controls.Add(Me.frmType)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.lblComp)
        Me.Controls.Add(Me.lblStore)
        Me.Controls.Add(Me.grpTranDetail)
        Me.Controls.Add(Me.grpLedgerDetail)
        Me.Controls.Add(Me.frmBalance)
        Me.Controls.Add(Me.frmREmark)
        Me.Controls.Add(Me.frmBillNo)
        Me.Controls.Add(Me.frmCredit)
        Me.Controls.Add(Me.frmDebit)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.panelTools)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelHeaderDetail)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "SingleItemLedgerForm"
        Me.grpTranDetail.ResumeLayout(False)
        Me.grpLedgerDetail.ResumeLayout(False)
        Me.panelPrintControl.ResumeLayout(False)
        Me.panelPrintControl.PerformLayout()
        Me.panelHeaderDetail.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelTools.ResumeLayout(False)
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFilter.ResumeLayout(False)
        Me.panelFilter.PerformLayout()
        CType(Me.PbExcel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
