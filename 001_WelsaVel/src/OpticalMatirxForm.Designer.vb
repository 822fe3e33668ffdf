Partial Class OpticalMatirxForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.BtnRange = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.btnOrderQuit = New System.Windows.Forms.Button()
        Me.btnOrderExcel = New System.Windows.Forms.Button()
        Me.btnOrderView = New System.Windows.Forms.Button()
        Me.btnOrderPrint = New System.Windows.Forms.Button()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblHedName = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblHoriHead = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblV1 = New System.Windows.Forms.Label()
        Me.lblV2 = New System.Windows.Forms.Label()
        Me.panelRates = New System.Windows.Forms.Panel()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.lblStore = New System.Windows.Forms.Label()
        Me.lblCompbination = New System.Windows.Forms.Label()
        Me.panelImport = New System.Windows.Forms.Panel()
        Me.btnImpQuit = New System.Windows.Forms.Button()
        Me.btnImpSheet = New System.Windows.Forms.Button()
        Me.txtSheet = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.panelPowerRange = New System.Windows.Forms.Panel()
        Me.btnPowerSaveNo = New System.Windows.Forms.Button()
        Me.btnPowerSaveYes = New System.Windows.Forms.Button()
        Me.txtAddTo = New System.Windows.Forms.TextBox()
        Me.txtCylTo = New System.Windows.Forms.TextBox()
        Me.txtAddFrom = New System.Windows.Forms.TextBox()
        Me.txtCylFrom = New System.Windows.Forms.TextBox()
        Me.txtAxisTo = New System.Windows.Forms.TextBox()
        Me.txtSphTo = New System.Windows.Forms.TextBox()
        Me.TxtEyeBoth = New System.Windows.Forms.TextBox()
        Me.txtAxisFrom = New System.Windows.Forms.TextBox()
        Me.txtSphFrom = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFooter.SuspendLayout()
        Me.panelRates.SuspendLayout()
        Me.panelImport.SuspendLayout()
        Me.panelPowerRange.SuspendLayout()
        Me.SuspendLayout()
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToResizeColumns = False
        Me.DGV.AllowUserToResizeRows = False
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV.Location = New System.Drawing.Point(55, 49)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(338, 209)
        Me.DGV.TabIndex = 0
        '
        'panelFooter
        '
        Me.panelFooter.Controls.Add(Me.BtnRange)
        Me.panelFooter.Controls.Add(Me.btnImport)
        Me.panelFooter.Controls.Add(Me.LinkLabel1)
        Me.panelFooter.Controls.Add(Me.btnEmail)
        Me.panelFooter.Controls.Add(Me.btnOrderQuit)
        Me.panelFooter.Controls.Add(Me.btnOrderExcel)
        Me.panelFooter.Controls.Add(Me.btnOrderView)
        Me.panelFooter.Controls.Add(Me.btnOrderPrint)
        Me.panelFooter.Controls.Add(Me.lblAmount)
        Me.panelFooter.Controls.Add(Me.lblRate)
        Me.panelFooter.Controls.Add(Me.lblQty)
        Me.panelFooter.Controls.Add(Me.lblName)
        Me.panelFooter.Controls.Add(Me.Label3)
        Me.panelFooter.Controls.Add(Me.Label2)
        Me.panelFooter.Controls.Add(Me.lblHedName)
        Me.panelFooter.Location = New System.Drawing.Point(0, 336)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1024, 68)
        Me.panelFooter.TabIndex = 1
        '
        'BtnRange
        '
        Me.BtnRange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnRange.BackColor = System.Drawing.Color.White
        Me.BtnRange.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnRange.ForeColor = System.Drawing.Color.Navy
        Me.BtnRange.Location = New System.Drawing.Point(467, 34)
        Me.BtnRange.Name = "BtnRange"
        Me.BtnRange.Size = New System.Drawing.Size(84, 30)
        Me.BtnRange.TabIndex = 24
        Me.BtnRange.Text = "&Range"
        Me.BtnRange.UseVisualStyleBackColor = False
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.BackColor = System.Drawing.Color.White
        Me.btnImport.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.ForeColor = System.Drawing.Color.Navy
        Me.btnImport.Location = New System.Drawing.Point(556, 34)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(84, 30)
        Me.btnImport.TabIndex = 23
        Me.btnImport.Text = "&Import"
        Me.btnImport.UseVisualStyleBackColor = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(167, 5)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(83, 23)
        Me.LinkLabel1.TabIndex = 21
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Pair"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnEmail
        '
        Me.btnEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEmail.BackColor = System.Drawing.Color.White
        Me.btnEmail.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ForeColor = System.Drawing.Color.Navy
        Me.btnEmail.Location = New System.Drawing.Point(867, 34)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(73, 30)
        Me.btnEmail.TabIndex = 20
        Me.btnEmail.Text = "&e&Mail"
        Me.btnEmail.UseVisualStyleBackColor = False
        '
        'btnOrderQuit
        '
        Me.btnOrderQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOrderQuit.BackColor = System.Drawing.Color.White
        Me.btnOrderQuit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderQuit.ForeColor = System.Drawing.Color.Navy
        Me.btnOrderQuit.Location = New System.Drawing.Point(942, 34)
        Me.btnOrderQuit.Name = "btnOrderQuit"
        Me.btnOrderQuit.Size = New System.Drawing.Size(73, 30)
        Me.btnOrderQuit.TabIndex = 19
        Me.btnOrderQuit.Text = "&Quit"
        Me.btnOrderQuit.UseVisualStyleBackColor = False
        '
        'btnOrderExcel
        '
        Me.btnOrderExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOrderExcel.BackColor = System.Drawing.Color.White
        Me.btnOrderExcel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderExcel.ForeColor = System.Drawing.Color.Navy
        Me.btnOrderExcel.Location = New System.Drawing.Point(792, 34)
        Me.btnOrderExcel.Name = "btnOrderExcel"
        Me.btnOrderExcel.Size = New System.Drawing.Size(73, 30)
        Me.btnOrderExcel.TabIndex = 18
        Me.btnOrderExcel.Text = "&Excel"
        Me.btnOrderExcel.UseVisualStyleBackColor = False
        '
        'btnOrderView
        '
        Me.btnOrderView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOrderView.BackColor = System.Drawing.Color.White
        Me.btnOrderView.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderView.ForeColor = System.Drawing.Color.Navy
        Me.btnOrderView.Location = New System.Drawing.Point(717, 34)
        Me.btnOrderView.Name = "btnOrderView"
        Me.btnOrderView.Size = New System.Drawing.Size(73, 30)
        Me.btnOrderView.TabIndex = 17
        Me.btnOrderView.Text = "&View"
        Me.btnOrderView.UseVisualStyleBackColor = False
        '
        'btnOrderPrint
        '
        Me.btnOrderPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOrderPrint.BackColor = System.Drawing.Color.White
        Me.btnOrderPrint.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderPrint.ForeColor = System.Drawing.Color.Navy
        Me.btnOrderPrint.Location = New System.Drawing.Point(642, 34)
        Me.btnOrderPrint.Name = "btnOrderPrint"
        Me.btnOrderPrint.Size = New System.Drawing.Size(73, 30)
        Me.btnOrderPrint.TabIndex = 16
        Me.btnOrderPrint.Text = "&Print"
        Me.btnOrderPrint.UseVisualStyleBackColor = False
        '
        'lblAmount
        '
        Me.lblAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAmount.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.ForeColor = System.Drawing.Color.Blue
        Me.lblAmount.Location = New System.Drawing.Point(336, 41)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(105, 23)
        Me.lblAmount.TabIndex = 7
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRate
        '
        Me.lblRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRate.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRate.ForeColor = System.Drawing.Color.Blue
        Me.lblRate.Location = New System.Drawing.Point(250, 41)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(86, 23)
        Me.lblRate.TabIndex = 6
        Me.lblRate.Text = "0.00"
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQty
        '
        Me.lblQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQty.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.ForeColor = System.Drawing.Color.Blue
        Me.lblQty.Location = New System.Drawing.Point(167, 41)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(83, 23)
        Me.lblQty.TabIndex = 5
        Me.lblQty.Text = "0"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblName
        '
        Me.lblName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblName.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.Blue
        Me.lblName.Location = New System.Drawing.Point(6, 41)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(161, 23)
        Me.lblName.TabIndex = 4
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(336, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 23)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Amount"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(250, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 23)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Rate"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHedName
        '
        Me.lblHedName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedName.Location = New System.Drawing.Point(6, 5)
        Me.lblHedName.Name = "lblHedName"
        Me.lblHedName.Size = New System.Drawing.Size(161, 23)
        Me.lblHedName.TabIndex = 0
        Me.lblHedName.Text = "Product Name"
        Me.lblHedName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.Red
        Me.lblInfo.Location = New System.Drawing.Point(0, 33)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(1015, 34)
        Me.lblInfo.TabIndex = 22
        Me.lblInfo.Text = "Amount"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'lblHoriHead
        '
        Me.lblHoriHead.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHoriHead.ForeColor = System.Drawing.Color.Blue
        Me.lblHoriHead.Location = New System.Drawing.Point(569, 33)
        Me.lblHoriHead.Name = "lblHoriHead"
        Me.lblHoriHead.Size = New System.Drawing.Size(94, 23)
        Me.lblHoriHead.TabIndex = 7
        Me.lblHoriHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1024, 31)
        Me.lblTitle.TabIndex = 7
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblV1
        '
        Me.lblV1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblV1.ForeColor = System.Drawing.Color.Blue
        Me.lblV1.Location = New System.Drawing.Point(0, 310)
        Me.lblV1.Name = "lblV1"
        Me.lblV1.Size = New System.Drawing.Size(50, 23)
        Me.lblV1.TabIndex = 7
        Me.lblV1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblV2
        '
        Me.lblV2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblV2.ForeColor = System.Drawing.Color.Blue
        Me.lblV2.Location = New System.Drawing.Point(56, 310)
        Me.lblV2.Name = "lblV2"
        Me.lblV2.Size = New System.Drawing.Size(50, 23)
        Me.lblV2.TabIndex = 7
        Me.lblV2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelRates
        '
        Me.panelRates.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRates.Controls.Add(Me.txtRate)
        Me.panelRates.Controls.Add(Me.Label4)
        Me.panelRates.Location = New System.Drawing.Point(442, 121)
        Me.panelRates.Name = "panelRates"
        Me.panelRates.Size = New System.Drawing.Size(156, 81)
        Me.panelRates.TabIndex = 8
        '
        'txtRate
        '
        Me.txtRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRate.ForeColor = System.Drawing.Color.Blue
        Me.txtRate.Location = New System.Drawing.Point(18, 37)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(119, 30)
        Me.txtRate.TabIndex = 3
        Me.txtRate.Text = "0.00"
        Me.txtRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Blue
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(154, 23)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "RATE"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(473, 219)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(141, 73)
        Me.panelShadow.TabIndex = 9
        '
        'lblStore
        '
        Me.lblStore.BackColor = System.Drawing.Color.Blue
        Me.lblStore.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStore.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStore.Location = New System.Drawing.Point(503, 0)
        Me.lblStore.Name = "lblStore"
        Me.lblStore.Size = New System.Drawing.Size(424, 31)
        Me.lblStore.TabIndex = 10
        Me.lblStore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompbination
        '
        Me.lblCompbination.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompbination.ForeColor = System.Drawing.Color.Purple
        Me.lblCompbination.Location = New System.Drawing.Point(821, 211)
        Me.lblCompbination.Name = "lblCompbination"
        Me.lblCompbination.Size = New System.Drawing.Size(94, 81)
        Me.lblCompbination.TabIndex = 11
        Me.lblCompbination.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelImport
        '
        Me.panelImport.BackColor = System.Drawing.Color.LightCyan
        Me.panelImport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelImport.Controls.Add(Me.btnImpQuit)
        Me.panelImport.Controls.Add(Me.btnImpSheet)
        Me.panelImport.Controls.Add(Me.txtSheet)
        Me.panelImport.Controls.Add(Me.Label9)
        Me.panelImport.Controls.Add(Me.Label7)
        Me.panelImport.Location = New System.Drawing.Point(99, 118)
        Me.panelImport.Name = "panelImport"
        Me.panelImport.Size = New System.Drawing.Size(511, 170)
        Me.panelImport.TabIndex = 13
        '
        'btnImpQuit
        '
        Me.btnImpQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImpQuit.BackColor = System.Drawing.Color.White
        Me.btnImpQuit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpQuit.ForeColor = System.Drawing.Color.Navy
        Me.btnImpQuit.Location = New System.Drawing.Point(277, 103)
        Me.btnImpQuit.Name = "btnImpQuit"
        Me.btnImpQuit.Size = New System.Drawing.Size(84, 30)
        Me.btnImpQuit.TabIndex = 25
        Me.btnImpQuit.Text = "&Cancel"
        Me.btnImpQuit.UseVisualStyleBackColor = False
        '
        'btnImpSheet
        '
        Me.btnImpSheet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImpSheet.BackColor = System.Drawing.Color.White
        Me.btnImpSheet.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpSheet.ForeColor = System.Drawing.Color.Navy
        Me.btnImpSheet.Location = New System.Drawing.Point(148, 103)
        Me.btnImpSheet.Name = "btnImpSheet"
        Me.btnImpSheet.Size = New System.Drawing.Size(84, 30)
        Me.btnImpSheet.TabIndex = 24
        Me.btnImpSheet.Text = "&Import"
        Me.btnImpSheet.UseVisualStyleBackColor = False
        '
        'txtSheet
        '
        Me.txtSheet.BackColor = System.Drawing.Color.LightCyan
        Me.txtSheet.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSheet.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSheet.ForeColor = System.Drawing.Color.Blue
        Me.txtSheet.Location = New System.Drawing.Point(188, 55)
        Me.txtSheet.Name = "txtSheet"
        Me.txtSheet.ReadOnly = True
        Me.txtSheet.Size = New System.Drawing.Size(305, 30)
        Me.txtSheet.TabIndex = 2
        Me.txtSheet.Text = "EXCEL"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(22, 53)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(166, 24)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "SHEET NAME :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Blue
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(509, 29)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "IMPORT"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelPowerRange
        '
        Me.panelPowerRange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPowerRange.Controls.Add(Me.btnPowerSaveNo)
        Me.panelPowerRange.Controls.Add(Me.btnPowerSaveYes)
        Me.panelPowerRange.Controls.Add(Me.txtAddTo)
        Me.panelPowerRange.Controls.Add(Me.txtCylTo)
        Me.panelPowerRange.Controls.Add(Me.txtAddFrom)
        Me.panelPowerRange.Controls.Add(Me.txtCylFrom)
        Me.panelPowerRange.Controls.Add(Me.txtAxisTo)
        Me.panelPowerRange.Controls.Add(Me.txtSphTo)
        Me.panelPowerRange.Controls.Add(Me.TxtEyeBoth)
        Me.panelPowerRange.Controls.Add(Me.txtAxisFrom)
        Me.panelPowerRange.Controls.Add(Me.txtSphFrom)
        Me.panelPowerRange.Controls.Add(Me.Label71)
        Me.panelPowerRange.Controls.Add(Me.Label42)
        Me.panelPowerRange.Controls.Add(Me.Label38)
        Me.panelPowerRange.Controls.Add(Me.Label41)
        Me.panelPowerRange.Controls.Add(Me.Label35)
        Me.panelPowerRange.Controls.Add(Me.Label37)
        Me.panelPowerRange.Location = New System.Drawing.Point(350, 52)
        Me.panelPowerRange.Name = "panelPowerRange"
        Me.panelPowerRange.Size = New System.Drawing.Size(324, 286)
        Me.panelPowerRange.TabIndex = 14
        Me.panelPowerRange.Visible = False
        '
        'btnPowerSaveNo
        '
        Me.btnPowerSaveNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPowerSaveNo.BackColor = System.Drawing.Color.White
        Me.btnPowerSaveNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPowerSaveNo.ForeColor = System.Drawing.Color.Blue
        Me.btnPowerSaveNo.Location = New System.Drawing.Point(169, 234)
        Me.btnPowerSaveNo.Name = "btnPowerSaveNo"
        Me.btnPowerSaveNo.Size = New System.Drawing.Size(89, 32)
        Me.btnPowerSaveNo.TabIndex = 12
        Me.btnPowerSaveNo.Text = "No"
        Me.btnPowerSaveNo.UseVisualStyleBackColor = False
        '
        'btnPowerSaveYes
        '
        Me.btnPowerSaveYes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPowerSaveYes.BackColor = System.Drawing.Color.White
        Me.btnPowerSaveYes.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPowerSaveYes.ForeColor = System.Drawing.Color.Blue
        Me.btnPowerSaveYes.Location = New System.Drawing.Point(64, 234)
        Me.btnPowerSaveYes.Name = "btnPowerSaveYes"
        Me.btnPowerSaveYes.Size = New System.Drawing.Size(89, 32)
        Me.btnPowerSaveYes.TabIndex = 11
        Me.btnPowerSaveYes.Text = "Yes"
        Me.btnPowerSaveYes.UseVisualStyleBackColor = False
        '
        'txtAddTo
        '
        Me.txtAddTo.AcceptsReturn = True
        Me.txtAddTo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAddTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAddTo.Location = New System.Drawing.Point(216, 160)
        Me.txtAddTo.MaxLength = 0
        Me.txtAddTo.Name = "txtAddTo"
        Me.txtAddTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddTo.Size = New System.Drawing.Size(92, 27)
        Me.txtAddTo.TabIndex = 9
        '
        'txtCylTo
        '
        Me.txtCylTo.AcceptsReturn = True
        Me.txtCylTo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCylTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCylTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCylTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCylTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCylTo.Location = New System.Drawing.Point(216, 82)
        Me.txtCylTo.MaxLength = 0
        Me.txtCylTo.Name = "txtCylTo"
        Me.txtCylTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCylTo.Size = New System.Drawing.Size(92, 27)
        Me.txtCylTo.TabIndex = 5
        '
        'txtAddFrom
        '
        Me.txtAddFrom.AcceptsReturn = True
        Me.txtAddFrom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAddFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddFrom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAddFrom.Location = New System.Drawing.Point(92, 160)
        Me.txtAddFrom.MaxLength = 0
        Me.txtAddFrom.Name = "txtAddFrom"
        Me.txtAddFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddFrom.Size = New System.Drawing.Size(106, 27)
        Me.txtAddFrom.TabIndex = 8
        '
        'txtCylFrom
        '
        Me.txtCylFrom.AcceptsReturn = True
        Me.txtCylFrom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCylFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCylFrom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCylFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCylFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCylFrom.Location = New System.Drawing.Point(92, 82)
        Me.txtCylFrom.MaxLength = 0
        Me.txtCylFrom.Name = "txtCylFrom"
        Me.txtCylFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCylFrom.Size = New System.Drawing.Size(106, 27)
        Me.txtCylFrom.TabIndex = 4
        '
        'txtAxisTo
        '
        Me.txtAxisTo.AcceptsReturn = True
        Me.txtAxisTo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAxisTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAxisTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAxisTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAxisTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAxisTo.Location = New System.Drawing.Point(216, 122)
        Me.txtAxisTo.MaxLength = 0
        Me.txtAxisTo.Name = "txtAxisTo"
        Me.txtAxisTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAxisTo.Size = New System.Drawing.Size(92, 27)
        Me.txtAxisTo.TabIndex = 7
        '
        'txtSphTo
        '
        Me.txtSphTo.AcceptsReturn = True
        Me.txtSphTo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtSphTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSphTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSphTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSphTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSphTo.Location = New System.Drawing.Point(216, 44)
        Me.txtSphTo.MaxLength = 0
        Me.txtSphTo.Name = "txtSphTo"
        Me.txtSphTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSphTo.Size = New System.Drawing.Size(92, 27)
        Me.txtSphTo.TabIndex = 3
        '
        'TxtEyeBoth
        '
        Me.TxtEyeBoth.AcceptsReturn = True
        Me.TxtEyeBoth.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtEyeBoth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtEyeBoth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtEyeBoth.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEyeBoth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtEyeBoth.Location = New System.Drawing.Point(92, 195)
        Me.TxtEyeBoth.MaxLength = 0
        Me.TxtEyeBoth.Name = "TxtEyeBoth"
        Me.TxtEyeBoth.ReadOnly = True
        Me.TxtEyeBoth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtEyeBoth.Size = New System.Drawing.Size(216, 27)
        Me.TxtEyeBoth.TabIndex = 10
        Me.TxtEyeBoth.Text = "BOTH"
        '
        'txtAxisFrom
        '
        Me.txtAxisFrom.AcceptsReturn = True
        Me.txtAxisFrom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAxisFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAxisFrom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAxisFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAxisFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAxisFrom.Location = New System.Drawing.Point(92, 122)
        Me.txtAxisFrom.MaxLength = 0
        Me.txtAxisFrom.Name = "txtAxisFrom"
        Me.txtAxisFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAxisFrom.Size = New System.Drawing.Size(106, 27)
        Me.txtAxisFrom.TabIndex = 6
        '
        'txtSphFrom
        '
        Me.txtSphFrom.AcceptsReturn = True
        Me.txtSphFrom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtSphFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSphFrom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSphFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSphFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSphFrom.Location = New System.Drawing.Point(92, 44)
        Me.txtSphFrom.MaxLength = 0
        Me.txtSphFrom.Name = "txtSphFrom"
        Me.txtSphFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSphFrom.Size = New System.Drawing.Size(106, 27)
        Me.txtSphFrom.TabIndex = 2
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label71.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label71.Location = New System.Drawing.Point(14, 195)
        Me.Label71.Name = "Label71"
        Me.Label71.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label71.Size = New System.Drawing.Size(82, 22)
        Me.Label71.TabIndex = 77
        Me.Label71.Text = "Eye  :"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.Location = New System.Drawing.Point(14, 160)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label42.Size = New System.Drawing.Size(82, 22)
        Me.Label42.TabIndex = 77
        Me.Label42.Text = "ADD. :"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(14, 82)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(82, 22)
        Me.Label38.TabIndex = 77
        Me.Label38.Text = "CYL. :"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Location = New System.Drawing.Point(14, 122)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label41.Size = New System.Drawing.Size(82, 22)
        Me.Label41.TabIndex = 77
        Me.Label41.Text = "AXIS :"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label35.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.White
        Me.Label35.Location = New System.Drawing.Point(0, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(322, 31)
        Me.Label35.TabIndex = 75
        Me.Label35.Text = "RANGE"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(14, 44)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(82, 22)
        Me.Label37.TabIndex = 77
        Me.Label37.Text = "SPH. :"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OpticalMatirxForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1024, 478)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelPowerRange)
        Me.Controls.Add(Me.panelImport)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblCompbination)
        Me.Controls.Add(Me.lblStore)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelRates)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblV2)
        Me.Controls.Add(Me.lblV1)
        Me.Controls.Add(Me.lblHoriHead)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.panelFooter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "OpticalMatirxForm"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFooter.ResumeLayout(False)
        Me.panelRates.ResumeLayout(False)
        Me.panelRates.PerformLayout()
        Me.panelImport.ResumeLayout(False)
        Me.panelImport.PerformLayout()
        Me.panelPowerRange.ResumeLayout(False)
        Me.panelPowerRange.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
