Partial Class GSTdetailsForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAmountHead = New System.Windows.Forms.Label()
        Me.lblUnitHead = New System.Windows.Forms.Label()
        Me.lblHedMarStat = New System.Windows.Forms.Label()
        Me.txtTaxable = New System.Windows.Forms.TextBox()
        Me.lblHedDOB = New System.Windows.Forms.Label()
        Me.lblTaxableHead = New System.Windows.Forms.Label()
        Me.panelDGV = New System.Windows.Forms.Panel()
        Me.txtCgst = New System.Windows.Forms.TextBox()
        Me.txtSgst = New System.Windows.Forms.TextBox()
        Me.txtAccount = New System.Windows.Forms.TextBox()
        Me.txtTaxType = New System.Windows.Forms.TextBox()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.txtUnit = New System.Windows.Forms.TextBox()
        Me.txtTax = New System.Windows.Forms.TextBox()
        Me.txtHsnSac = New System.Windows.Forms.TextBox()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblQtyHead = New System.Windows.Forms.Label()
        Me.lblNetAmount = New System.Windows.Forms.Label()
        Me.lblHsnSacHead = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.txtPartyAmount = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtTotalCgst = New System.Windows.Forms.Label()
        Me.lblTotalSgst = New System.Windows.Forms.Label()
        Me.lblTotalTaxable = New System.Windows.Forms.Label()
        Me.lblTotalAmount = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblContact = New System.Windows.Forms.Label()
        Me.lblHedCountry = New System.Windows.Forms.Label()
        Me.lblAdd = New System.Windows.Forms.Label()
        Me.lblHedState = New System.Windows.Forms.Label()
        Me.lblTotalQty = New System.Windows.Forms.Label()
        Me.lblPartyName = New System.Windows.Forms.Label()
        Me.lblHedStatus = New System.Windows.Forms.Label()
        Me.lblHedAdd2 = New System.Windows.Forms.Label()
        Me.lblHedAdd1 = New System.Windows.Forms.Label()
        Me.lblHsnTypeHead = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblAccountHead = New System.Windows.Forms.Label()
        Me.lblCgstHead = New System.Windows.Forms.Label()
        Me.lblSgstHead = New System.Windows.Forms.Label()
        Me.lblGstPerHead = New System.Windows.Forms.Label()
        Me.panelTaxable = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelUnit = New System.Windows.Forms.Panel()
        Me.panelTaxType = New System.Windows.Forms.Panel()
        Me.panelQty = New System.Windows.Forms.Panel()
        Me.panelGstPer = New System.Windows.Forms.Panel()
        Me.panelAmount = New System.Windows.Forms.Panel()
        Me.panelTop = New System.Windows.Forms.Panel()
        Me.txtInvDate = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtInvNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEntryNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtType = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.panelSgst = New System.Windows.Forms.Panel()
        Me.panelCgst = New System.Windows.Forms.Panel()
        Me.panelHsn = New System.Windows.Forms.Panel()
        Me.panelDGV.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFooter.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        Me.panelTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAmountHead
        '
        Me.lblAmountHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmountHead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblAmountHead.Location = New System.Drawing.Point(586, 4)
        Me.lblAmountHead.Name = "lblAmountHead"
        Me.lblAmountHead.Size = New System.Drawing.Size(127, 18)
        Me.lblAmountHead.TabIndex = 6
        Me.lblAmountHead.Text = "AMOUNT"
        Me.lblAmountHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUnitHead
        '
        Me.lblUnitHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitHead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblUnitHead.Location = New System.Drawing.Point(536, 4)
        Me.lblUnitHead.Name = "lblUnitHead"
        Me.lblUnitHead.Size = New System.Drawing.Size(50, 18)
        Me.lblUnitHead.TabIndex = 5
        Me.lblUnitHead.Text = "UNIT"
        Me.lblUnitHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedMarStat
        '
        Me.lblHedMarStat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHedMarStat.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedMarStat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedMarStat.Location = New System.Drawing.Point(576, 70)
        Me.lblHedMarStat.Name = "lblHedMarStat"
        Me.lblHedMarStat.Size = New System.Drawing.Size(209, 26)
        Me.lblHedMarStat.TabIndex = 64
        Me.lblHedMarStat.Text = "Party Bill Amount:"
        Me.lblHedMarStat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTaxable
        '
        Me.txtTaxable.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTaxable.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxable.ForeColor = System.Drawing.Color.Purple
        Me.txtTaxable.Location = New System.Drawing.Point(713, 2)
        Me.txtTaxable.Name = "txtTaxable"
        Me.txtTaxable.Size = New System.Drawing.Size(123, 22)
        Me.txtTaxable.TabIndex = 7
        Me.txtTaxable.Text = "0.00"
        Me.txtTaxable.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHedDOB
        '
        Me.lblHedDOB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHedDOB.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedDOB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedDOB.Location = New System.Drawing.Point(642, 43)
        Me.lblHedDOB.Name = "lblHedDOB"
        Me.lblHedDOB.Size = New System.Drawing.Size(143, 24)
        Me.lblHedDOB.TabIndex = 63
        Me.lblHedDOB.Text = "Net Amount :"
        Me.lblHedDOB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTaxableHead
        '
        Me.lblTaxableHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxableHead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTaxableHead.Location = New System.Drawing.Point(713, 4)
        Me.lblTaxableHead.Name = "lblTaxableHead"
        Me.lblTaxableHead.Size = New System.Drawing.Size(123, 18)
        Me.lblTaxableHead.TabIndex = 4
        Me.lblTaxableHead.Text = "TAXABLE"
        Me.lblTaxableHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelDGV
        '
        Me.panelDGV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDGV.Controls.Add(Me.txtCgst)
        Me.panelDGV.Controls.Add(Me.txtSgst)
        Me.panelDGV.Controls.Add(Me.txtAccount)
        Me.panelDGV.Controls.Add(Me.txtTaxType)
        Me.panelDGV.Controls.Add(Me.txtQty)
        Me.panelDGV.Controls.Add(Me.txtTaxable)
        Me.panelDGV.Controls.Add(Me.txtUnit)
        Me.panelDGV.Controls.Add(Me.txtTax)
        Me.panelDGV.Controls.Add(Me.txtHsnSac)
        Me.panelDGV.Controls.Add(Me.txtAmount)
        Me.panelDGV.Controls.Add(Me.DGV)
        Me.panelDGV.Location = New System.Drawing.Point(4, 107)
        Me.panelDGV.Name = "panelDGV"
        Me.panelDGV.Size = New System.Drawing.Size(1011, 92)
        Me.panelDGV.TabIndex = 25
        '
        'txtCgst
        '
        Me.txtCgst.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCgst.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCgst.ForeColor = System.Drawing.Color.Purple
        Me.txtCgst.Location = New System.Drawing.Point(918, 3)
        Me.txtCgst.Name = "txtCgst"
        Me.txtCgst.Size = New System.Drawing.Size(82, 22)
        Me.txtCgst.TabIndex = 9
        Me.txtCgst.Text = "0.00"
        Me.txtCgst.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSgst
        '
        Me.txtSgst.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSgst.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSgst.ForeColor = System.Drawing.Color.Purple
        Me.txtSgst.Location = New System.Drawing.Point(836, 3)
        Me.txtSgst.Name = "txtSgst"
        Me.txtSgst.Size = New System.Drawing.Size(82, 22)
        Me.txtSgst.TabIndex = 8
        Me.txtSgst.Text = "0.00"
        Me.txtSgst.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAccount
        '
        Me.txtAccount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAccount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccount.ForeColor = System.Drawing.Color.Purple
        Me.txtAccount.Location = New System.Drawing.Point(5, 2)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.ReadOnly = True
        Me.txtAccount.Size = New System.Drawing.Size(179, 22)
        Me.txtAccount.TabIndex = 0
        Me.txtAccount.Text = "001"
        '
        'txtTaxType
        '
        Me.txtTaxType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTaxType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxType.ForeColor = System.Drawing.Color.Purple
        Me.txtTaxType.Location = New System.Drawing.Point(293, 3)
        Me.txtTaxType.Name = "txtTaxType"
        Me.txtTaxType.ReadOnly = True
        Me.txtTaxType.Size = New System.Drawing.Size(101, 22)
        Me.txtTaxType.TabIndex = 2
        Me.txtTaxType.Text = "Taxable"
        '
        'txtQty
        '
        Me.txtQty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtQty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQty.ForeColor = System.Drawing.Color.Purple
        Me.txtQty.Location = New System.Drawing.Point(460, 2)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(76, 22)
        Me.txtQty.TabIndex = 4
        Me.txtQty.Text = "0.00"
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtUnit
        '
        Me.txtUnit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUnit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnit.ForeColor = System.Drawing.Color.Purple
        Me.txtUnit.Location = New System.Drawing.Point(536, 2)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(50, 22)
        Me.txtUnit.TabIndex = 5
        '
        'txtTax
        '
        Me.txtTax.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTax.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTax.ForeColor = System.Drawing.Color.Purple
        Me.txtTax.Location = New System.Drawing.Point(394, 2)
        Me.txtTax.Name = "txtTax"
        Me.txtTax.ReadOnly = True
        Me.txtTax.Size = New System.Drawing.Size(66, 22)
        Me.txtTax.TabIndex = 3
        Me.txtTax.Text = "0.00"
        Me.txtTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHsnSac
        '
        Me.txtHsnSac.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHsnSac.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHsnSac.ForeColor = System.Drawing.Color.Purple
        Me.txtHsnSac.Location = New System.Drawing.Point(189, 2)
        Me.txtHsnSac.Name = "txtHsnSac"
        Me.txtHsnSac.ReadOnly = True
        Me.txtHsnSac.Size = New System.Drawing.Size(134, 22)
        Me.txtHsnSac.TabIndex = 1
        Me.txtHsnSac.Text = "001"
        '
        'txtAmount
        '
        Me.txtAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.ForeColor = System.Drawing.Color.Purple
        Me.txtAmount.Location = New System.Drawing.Point(586, 2)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(127, 22)
        Me.txtAmount.TabIndex = 6
        Me.txtAmount.Text = "0.00"
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(11, 26)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(240, 50)
        Me.DGV.TabIndex = 0
        '
        'lblQtyHead
        '
        Me.lblQtyHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtyHead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblQtyHead.Location = New System.Drawing.Point(460, 4)
        Me.lblQtyHead.Name = "lblQtyHead"
        Me.lblQtyHead.Size = New System.Drawing.Size(76, 18)
        Me.lblQtyHead.TabIndex = 3
        Me.lblQtyHead.Text = "QTY"
        Me.lblQtyHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNetAmount
        '
        Me.lblNetAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNetAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetAmount.ForeColor = System.Drawing.Color.Blue
        Me.lblNetAmount.Location = New System.Drawing.Point(787, 45)
        Me.lblNetAmount.Name = "lblNetAmount"
        Me.lblNetAmount.Size = New System.Drawing.Size(214, 24)
        Me.lblNetAmount.TabIndex = 0
        Me.lblNetAmount.Text = "0.00"
        Me.lblNetAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHsnSacHead
        '
        Me.lblHsnSacHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHsnSacHead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHsnSacHead.Location = New System.Drawing.Point(189, 4)
        Me.lblHsnSacHead.Name = "lblHsnSacHead"
        Me.lblHsnSacHead.Size = New System.Drawing.Size(134, 18)
        Me.lblHsnSacHead.TabIndex = 0
        Me.lblHsnSacHead.Text = "HSN/SAC"
        Me.lblHsnSacHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.txtPartyAmount)
        Me.panelFooter.Controls.Add(Me.Panel1)
        Me.panelFooter.Controls.Add(Me.txtTotalCgst)
        Me.panelFooter.Controls.Add(Me.lblTotalSgst)
        Me.panelFooter.Controls.Add(Me.lblTotalTaxable)
        Me.panelFooter.Controls.Add(Me.lblTotalAmount)
        Me.panelFooter.Controls.Add(Me.lblNetAmount)
        Me.panelFooter.Controls.Add(Me.lblHedMarStat)
        Me.panelFooter.Controls.Add(Me.lblHedDOB)
        Me.panelFooter.Controls.Add(Me.lblPhone)
        Me.panelFooter.Controls.Add(Me.lblContact)
        Me.panelFooter.Controls.Add(Me.lblHedCountry)
        Me.panelFooter.Controls.Add(Me.lblAdd)
        Me.panelFooter.Controls.Add(Me.lblHedState)
        Me.panelFooter.Controls.Add(Me.lblTotalQty)
        Me.panelFooter.Controls.Add(Me.lblPartyName)
        Me.panelFooter.Controls.Add(Me.lblHedStatus)
        Me.panelFooter.Controls.Add(Me.lblHedAdd2)
        Me.panelFooter.Controls.Add(Me.lblHedAdd1)
        Me.panelFooter.Location = New System.Drawing.Point(5, 343)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1010, 150)
        Me.panelFooter.TabIndex = 24
        '
        'txtPartyAmount
        '
        Me.txtPartyAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPartyAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPartyAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPartyAmount.ForeColor = System.Drawing.Color.Purple
        Me.txtPartyAmount.Location = New System.Drawing.Point(787, 73)
        Me.txtPartyAmount.Name = "txtPartyAmount"
        Me.txtPartyAmount.Size = New System.Drawing.Size(208, 22)
        Me.txtPartyAmount.TabIndex = 82
        Me.txtPartyAmount.Text = "0.00"
        Me.txtPartyAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Panel1.Location = New System.Drawing.Point(-1, 34)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel1.Size = New System.Drawing.Size(1009, 1)
        Me.Panel1.TabIndex = 81
        Me.Panel1.Text = "Frame10"
        '
        'txtTotalCgst
        '
        Me.txtTotalCgst.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalCgst.ForeColor = System.Drawing.Color.Blue
        Me.txtTotalCgst.Location = New System.Drawing.Point(918, 6)
        Me.txtTotalCgst.Name = "txtTotalCgst"
        Me.txtTotalCgst.Size = New System.Drawing.Size(82, 24)
        Me.txtTotalCgst.TabIndex = 80
        Me.txtTotalCgst.Text = "0.00"
        Me.txtTotalCgst.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalSgst
        '
        Me.lblTotalSgst.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSgst.ForeColor = System.Drawing.Color.Blue
        Me.lblTotalSgst.Location = New System.Drawing.Point(836, 6)
        Me.lblTotalSgst.Name = "lblTotalSgst"
        Me.lblTotalSgst.Size = New System.Drawing.Size(82, 24)
        Me.lblTotalSgst.TabIndex = 79
        Me.lblTotalSgst.Text = "0.00"
        Me.lblTotalSgst.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalTaxable
        '
        Me.lblTotalTaxable.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalTaxable.ForeColor = System.Drawing.Color.Blue
        Me.lblTotalTaxable.Location = New System.Drawing.Point(713, 6)
        Me.lblTotalTaxable.Name = "lblTotalTaxable"
        Me.lblTotalTaxable.Size = New System.Drawing.Size(123, 24)
        Me.lblTotalTaxable.TabIndex = 78
        Me.lblTotalTaxable.Text = "0.00"
        Me.lblTotalTaxable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalAmount
        '
        Me.lblTotalAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalAmount.ForeColor = System.Drawing.Color.Blue
        Me.lblTotalAmount.Location = New System.Drawing.Point(586, 6)
        Me.lblTotalAmount.Name = "lblTotalAmount"
        Me.lblTotalAmount.Size = New System.Drawing.Size(127, 24)
        Me.lblTotalAmount.TabIndex = 77
        Me.lblTotalAmount.Text = "0.00"
        Me.lblTotalAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPhone
        '
        Me.lblPhone.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.ForeColor = System.Drawing.Color.Blue
        Me.lblPhone.Location = New System.Drawing.Point(153, 119)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(447, 24)
        Me.lblPhone.TabIndex = 59
        Me.lblPhone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblContact
        '
        Me.lblContact.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContact.ForeColor = System.Drawing.Color.Blue
        Me.lblContact.Location = New System.Drawing.Point(153, 92)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(447, 24)
        Me.lblContact.TabIndex = 58
        Me.lblContact.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedCountry
        '
        Me.lblHedCountry.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedCountry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedCountry.Location = New System.Drawing.Point(9, 119)
        Me.lblHedCountry.Name = "lblHedCountry"
        Me.lblHedCountry.Size = New System.Drawing.Size(142, 24)
        Me.lblHedCountry.TabIndex = 68
        Me.lblHedCountry.Text = "Phone      :"
        Me.lblHedCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAdd
        '
        Me.lblAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd.ForeColor = System.Drawing.Color.Blue
        Me.lblAdd.Location = New System.Drawing.Point(153, 65)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.Size = New System.Drawing.Size(447, 24)
        Me.lblAdd.TabIndex = 57
        Me.lblAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedState
        '
        Me.lblHedState.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedState.Location = New System.Drawing.Point(9, 92)
        Me.lblHedState.Name = "lblHedState"
        Me.lblHedState.Size = New System.Drawing.Size(142, 24)
        Me.lblHedState.TabIndex = 67
        Me.lblHedState.Text = "Contact    :"
        Me.lblHedState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalQty
        '
        Me.lblTotalQty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalQty.ForeColor = System.Drawing.Color.Blue
        Me.lblTotalQty.Location = New System.Drawing.Point(460, 6)
        Me.lblTotalQty.Name = "lblTotalQty"
        Me.lblTotalQty.Size = New System.Drawing.Size(76, 24)
        Me.lblTotalQty.TabIndex = 56
        Me.lblTotalQty.Text = "0.00"
        Me.lblTotalQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPartyName
        '
        Me.lblPartyName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyName.ForeColor = System.Drawing.Color.Blue
        Me.lblPartyName.Location = New System.Drawing.Point(153, 38)
        Me.lblPartyName.Name = "lblPartyName"
        Me.lblPartyName.Size = New System.Drawing.Size(447, 24)
        Me.lblPartyName.TabIndex = 56
        Me.lblPartyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedStatus
        '
        Me.lblHedStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedStatus.Location = New System.Drawing.Point(486, 116)
        Me.lblHedStatus.Name = "lblHedStatus"
        Me.lblHedStatus.Size = New System.Drawing.Size(120, 26)
        Me.lblHedStatus.TabIndex = 66
        Me.lblHedStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedAdd2
        '
        Me.lblHedAdd2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedAdd2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedAdd2.Location = New System.Drawing.Point(9, 65)
        Me.lblHedAdd2.Name = "lblHedAdd2"
        Me.lblHedAdd2.Size = New System.Drawing.Size(142, 24)
        Me.lblHedAdd2.TabIndex = 62
        Me.lblHedAdd2.Text = "Address    :"
        Me.lblHedAdd2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedAdd1
        '
        Me.lblHedAdd1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedAdd1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedAdd1.Location = New System.Drawing.Point(9, 38)
        Me.lblHedAdd1.Name = "lblHedAdd1"
        Me.lblHedAdd1.Size = New System.Drawing.Size(142, 24)
        Me.lblHedAdd1.TabIndex = 61
        Me.lblHedAdd1.Text = "Party Name :"
        Me.lblHedAdd1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHsnTypeHead
        '
        Me.lblHsnTypeHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHsnTypeHead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHsnTypeHead.Location = New System.Drawing.Point(293, 4)
        Me.lblHsnTypeHead.Name = "lblHsnTypeHead"
        Me.lblHsnTypeHead.Size = New System.Drawing.Size(101, 18)
        Me.lblHsnTypeHead.TabIndex = 1
        Me.lblHsnTypeHead.Text = "TAX TYPE"
        Me.lblHsnTypeHead.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblAccountHead)
        Me.panelHeader.Controls.Add(Me.lblCgstHead)
        Me.panelHeader.Controls.Add(Me.lblSgstHead)
        Me.panelHeader.Controls.Add(Me.lblAmountHead)
        Me.panelHeader.Controls.Add(Me.lblUnitHead)
        Me.panelHeader.Controls.Add(Me.lblTaxableHead)
        Me.panelHeader.Controls.Add(Me.lblQtyHead)
        Me.panelHeader.Controls.Add(Me.lblGstPerHead)
        Me.panelHeader.Controls.Add(Me.lblHsnTypeHead)
        Me.panelHeader.Controls.Add(Me.lblHsnSacHead)
        Me.panelHeader.Location = New System.Drawing.Point(4, 79)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1011, 29)
        Me.panelHeader.TabIndex = 23
        '
        'lblAccountHead
        '
        Me.lblAccountHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccountHead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblAccountHead.Location = New System.Drawing.Point(6, 4)
        Me.lblAccountHead.Name = "lblAccountHead"
        Me.lblAccountHead.Size = New System.Drawing.Size(180, 18)
        Me.lblAccountHead.TabIndex = 9
        Me.lblAccountHead.Text = "ACCOUNT"
        Me.lblAccountHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCgstHead
        '
        Me.lblCgstHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCgstHead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblCgstHead.Location = New System.Drawing.Point(918, 4)
        Me.lblCgstHead.Name = "lblCgstHead"
        Me.lblCgstHead.Size = New System.Drawing.Size(82, 18)
        Me.lblCgstHead.TabIndex = 8
        Me.lblCgstHead.Text = "C-GST"
        Me.lblCgstHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSgstHead
        '
        Me.lblSgstHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSgstHead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSgstHead.Location = New System.Drawing.Point(836, 4)
        Me.lblSgstHead.Name = "lblSgstHead"
        Me.lblSgstHead.Size = New System.Drawing.Size(82, 18)
        Me.lblSgstHead.TabIndex = 7
        Me.lblSgstHead.Text = "S-GST"
        Me.lblSgstHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGstPerHead
        '
        Me.lblGstPerHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGstPerHead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblGstPerHead.Location = New System.Drawing.Point(394, 4)
        Me.lblGstPerHead.Name = "lblGstPerHead"
        Me.lblGstPerHead.Size = New System.Drawing.Size(66, 18)
        Me.lblGstPerHead.TabIndex = 2
        Me.lblGstPerHead.Text = "GST %"
        Me.lblGstPerHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelTaxable
        '
        Me.panelTaxable.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelTaxable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTaxable.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelTaxable.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelTaxable.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelTaxable.Location = New System.Drawing.Point(713, 79)
        Me.panelTaxable.Name = "panelTaxable"
        Me.panelTaxable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelTaxable.Size = New System.Drawing.Size(1, 267)
        Me.panelTaxable.TabIndex = 26
        Me.panelTaxable.Text = "Frame10"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Purple
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1015, 28)
        Me.lblTitle.TabIndex = 22
        Me.lblTitle.Text = "GST DETAILS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelUnit
        '
        Me.panelUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelUnit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelUnit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelUnit.Location = New System.Drawing.Point(536, 79)
        Me.panelUnit.Name = "panelUnit"
        Me.panelUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelUnit.Size = New System.Drawing.Size(1, 267)
        Me.panelUnit.TabIndex = 30
        Me.panelUnit.Text = "Frame10"
        '
        'panelTaxType
        '
        Me.panelTaxType.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelTaxType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTaxType.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelTaxType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelTaxType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelTaxType.Location = New System.Drawing.Point(293, 79)
        Me.panelTaxType.Name = "panelTaxType"
        Me.panelTaxType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelTaxType.Size = New System.Drawing.Size(1, 267)
        Me.panelTaxType.TabIndex = 27
        Me.panelTaxType.Text = "Frame10"
        '
        'panelQty
        '
        Me.panelQty.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelQty.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelQty.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelQty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelQty.Location = New System.Drawing.Point(460, 79)
        Me.panelQty.Name = "panelQty"
        Me.panelQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelQty.Size = New System.Drawing.Size(1, 267)
        Me.panelQty.TabIndex = 29
        Me.panelQty.Text = "Frame10"
        '
        'panelGstPer
        '
        Me.panelGstPer.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelGstPer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelGstPer.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelGstPer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelGstPer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelGstPer.Location = New System.Drawing.Point(394, 79)
        Me.panelGstPer.Name = "panelGstPer"
        Me.panelGstPer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelGstPer.Size = New System.Drawing.Size(1, 267)
        Me.panelGstPer.TabIndex = 28
        Me.panelGstPer.Text = "Frame10"
        '
        'panelAmount
        '
        Me.panelAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelAmount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelAmount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelAmount.Location = New System.Drawing.Point(586, 79)
        Me.panelAmount.Name = "panelAmount"
        Me.panelAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelAmount.Size = New System.Drawing.Size(1, 267)
        Me.panelAmount.TabIndex = 31
        Me.panelAmount.Text = "Frame10"
        '
        'panelTop
        '
        Me.panelTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTop.Controls.Add(Me.txtInvDate)
        Me.panelTop.Controls.Add(Me.Label3)
        Me.panelTop.Controls.Add(Me.txtInvNo)
        Me.panelTop.Controls.Add(Me.Label2)
        Me.panelTop.Controls.Add(Me.txtEntryNo)
        Me.panelTop.Controls.Add(Me.Label1)
        Me.panelTop.Controls.Add(Me.txtType)
        Me.panelTop.Controls.Add(Me.Label7)
        Me.panelTop.Location = New System.Drawing.Point(2, 31)
        Me.panelTop.Name = "panelTop"
        Me.panelTop.Size = New System.Drawing.Size(1016, 46)
        Me.panelTop.TabIndex = 32
        '
        'txtInvDate
        '
        Me.txtInvDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInvDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvDate.ForeColor = System.Drawing.Color.Purple
        Me.txtInvDate.Location = New System.Drawing.Point(894, 9)
        Me.txtInvDate.Name = "txtInvDate"
        Me.txtInvDate.Size = New System.Drawing.Size(113, 22)
        Me.txtInvDate.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(773, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 18)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Inv. Date :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtInvNo
        '
        Me.txtInvNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInvNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvNo.ForeColor = System.Drawing.Color.Purple
        Me.txtInvNo.Location = New System.Drawing.Point(673, 9)
        Me.txtInvNo.Name = "txtInvNo"
        Me.txtInvNo.Size = New System.Drawing.Size(94, 22)
        Me.txtInvNo.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(561, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 18)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Inv. No. :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEntryNo
        '
        Me.txtEntryNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryNo.ForeColor = System.Drawing.Color.Purple
        Me.txtEntryNo.Location = New System.Drawing.Point(369, 9)
        Me.txtEntryNo.Name = "txtEntryNo"
        Me.txtEntryNo.Size = New System.Drawing.Size(94, 22)
        Me.txtEntryNo.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(248, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 18)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Entry No. :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtType
        '
        Me.txtType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType.ForeColor = System.Drawing.Color.Purple
        Me.txtType.Location = New System.Drawing.Point(71, 11)
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(94, 22)
        Me.txtType.TabIndex = 0
        Me.txtType.Text = "LOCAL"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(6, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 18)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Type :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelSgst
        '
        Me.panelSgst.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelSgst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSgst.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSgst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSgst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSgst.Location = New System.Drawing.Point(836, 79)
        Me.panelSgst.Name = "panelSgst"
        Me.panelSgst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSgst.Size = New System.Drawing.Size(1, 267)
        Me.panelSgst.TabIndex = 33
        Me.panelSgst.Text = "Frame10"
        '
        'panelCgst
        '
        Me.panelCgst.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelCgst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCgst.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCgst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelCgst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelCgst.Location = New System.Drawing.Point(918, 79)
        Me.panelCgst.Name = "panelCgst"
        Me.panelCgst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCgst.Size = New System.Drawing.Size(1, 267)
        Me.panelCgst.TabIndex = 34
        Me.panelCgst.Text = "Frame10"
        '
        'panelHsn
        '
        Me.panelHsn.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelHsn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHsn.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelHsn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelHsn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelHsn.Location = New System.Drawing.Point(197, 80)
        Me.panelHsn.Name = "panelHsn"
        Me.panelHsn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelHsn.Size = New System.Drawing.Size(1, 267)
        Me.panelHsn.TabIndex = 35
        Me.panelHsn.Text = "Frame10"
        '
        'GSTdetailsForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1015, 513)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelHsn)
        Me.Controls.Add(Me.panelCgst)
        Me.Controls.Add(Me.panelSgst)
        Me.Controls.Add(Me.panelTaxable)
        Me.Controls.Add(Me.panelUnit)
        Me.Controls.Add(Me.panelTaxType)
        Me.Controls.Add(Me.panelQty)
        Me.Controls.Add(Me.panelGstPer)
        Me.Controls.Add(Me.panelAmount)
        Me.Controls.Add(Me.panelTop)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelDGV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "GSTdetailsForm"
        Me.panelDGV.ResumeLayout(False)
        Me.panelDGV.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFooter.ResumeLayout(False)
        Me.panelFooter.PerformLayout()
        Me.panelHeader.ResumeLayout(False)
        Me.panelTop.ResumeLayout(False)
        Me.panelTop.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
