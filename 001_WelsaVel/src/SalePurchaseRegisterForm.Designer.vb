Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.lblMonthly = New System.Windows.Forms.Label()
        Me.lblCredit = New System.Windows.Forms.Label()
        Me.lblDebit = New System.Windows.Forms.Label()
        Me.lblMonth = New System.Windows.Forms.Label()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabComputation = New System.Windows.Forms.TabPage()
        Me.PanelFooter = New System.Windows.Forms.Panel()
        Me.BtnSeries = New WelsaVel.WavesButton()
        Me.Button1 = New WelsaVel.WavesButton()
        Me.panelInfo7 = New System.Windows.Forms.Panel()
        Me.panelInfo6 = New System.Windows.Forms.Panel()
        Me.panelInfo5 = New System.Windows.Forms.Panel()
        Me.panelInfo4 = New System.Windows.Forms.Panel()
        Me.panelInfo3 = New System.Windows.Forms.Panel()
        Me.panelInfo2 = New System.Windows.Forms.Panel()
        Me.panelInfo1 = New System.Windows.Forms.Panel()
        Me.panelName = New System.Windows.Forms.Panel()
        Me.panelTaxValue = New System.Windows.Forms.Panel()
        Me.panelNValue = New System.Windows.Forms.Panel()
        Me.panelRTax = New System.Windows.Forms.Panel()
        Me.panelRvalue = New System.Windows.Forms.Panel()
        Me.panelAssValue = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblInfo7 = New System.Windows.Forms.Label()
        Me.lblInfo6 = New System.Windows.Forms.Label()
        Me.lblInfo5 = New System.Windows.Forms.Label()
        Me.lblInfo4 = New System.Windows.Forms.Label()
        Me.lblInfo3 = New System.Windows.Forms.Label()
        Me.lblInfo2 = New System.Windows.Forms.Label()
        Me.lblInfo1 = New System.Windows.Forms.Label()
        Me.lblAssVal = New System.Windows.Forms.Label()
        Me.lblNTaxVal = New System.Windows.Forms.Label()
        Me.lblNVal = New System.Windows.Forms.Label()
        Me.lblRTaxVal = New System.Windows.Forms.Label()
        Me.lblRAssVal = New System.Windows.Forms.Label()
        Me.lblTaxVal = New System.Windows.Forms.Label()
        Me.lblParticularsHed = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DGVN = New System.Windows.Forms.DataGridView()
        Me.tabReg = New System.Windows.Forms.TabPage()
        Me.panelMonthly = New System.Windows.Forms.Panel()
        Me.panelCredit = New System.Windows.Forms.Panel()
        Me.panelDebit = New System.Windows.Forms.Panel()
        Me.panelMonth = New System.Windows.Forms.Panel()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblTotMonth = New System.Windows.Forms.Label()
        Me.lblTotCredit = New System.Windows.Forms.Label()
        Me.lblTotDebit = New System.Windows.Forms.Label()
        Me.tabGraph = New System.Windows.Forms.TabPage()
        Me.cmbGraphStyle = New System.Windows.Forms.ComboBox()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.panelSelectPeriod = New System.Windows.Forms.Panel()
        Me.btnMonthly = New WelsaVel.WavesButton()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtDateToLed = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateFromLed = New System.Windows.Forms.MaskedTextBox()
        Me.btnCancel = New WelsaVel.WavesButton()
        Me.btnLedger = New WelsaVel.WavesButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelPrint = New System.Windows.Forms.Panel()
        Me.btnExcel = New WelsaVel.WavesButton()
        Me.btnPrint = New WelsaVel.WavesButton()
        Me.btnCan = New WelsaVel.WavesButton()
        Me.btnView = New WelsaVel.WavesButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.panelWait = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblComp = New System.Windows.Forms.Label()
        Me.panelExpotAll = New System.Windows.Forms.Panel()
        Me.btnExpotOnly = New WelsaVel.WavesButton()
        Me.btnExportCancel = New WelsaVel.WavesButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panelFormNo = New System.Windows.Forms.Panel()
        Me.txtFormNo = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.panelSelectLedger = New System.Windows.Forms.Panel()
        Me.DGVL = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.panelHeader.SuspendLayout()
        Me.panelMain.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabComputation.SuspendLayout()
        Me.PanelFooter.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.DGVN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabReg.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.tabGraph.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSelectPeriod.SuspendLayout()
        Me.panelPrint.SuspendLayout()
        Me.panelWait.SuspendLayout()
        Me.panelExpotAll.SuspendLayout()
        Me.panelFormNo.SuspendLayout()
        Me.panelSelectLedger.SuspendLayout()
        CType(Me.DGVL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1072, 32)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Register"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelHeader
        '
        Me.panelHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblBalance)
        Me.panelHeader.Controls.Add(Me.lblMonthly)
        Me.panelHeader.Controls.Add(Me.lblCredit)
        Me.panelHeader.Controls.Add(Me.lblDebit)
        Me.panelHeader.Controls.Add(Me.lblMonth)
        Me.panelHeader.Location = New System.Drawing.Point(-4, -3)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1003, 33)
        Me.panelHeader.TabIndex = 2
        '
        'lblBalance
        '
        Me.lblBalance.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance.Location = New System.Drawing.Point(766, 2)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(230, 26)
        Me.lblBalance.TabIndex = 4
        Me.lblBalance.Text = "BALANCE"
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMonthly
        '
        Me.lblMonthly.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonthly.Location = New System.Drawing.Point(568, 2)
        Me.lblMonthly.Name = "lblMonthly"
        Me.lblMonthly.Size = New System.Drawing.Size(198, 26)
        Me.lblMonthly.TabIndex = 3
        Me.lblMonthly.Text = "MONTHLY"
        Me.lblMonthly.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCredit
        '
        Me.lblCredit.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCredit.Location = New System.Drawing.Point(370, 2)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.Size = New System.Drawing.Size(198, 26)
        Me.lblCredit.TabIndex = 2
        Me.lblCredit.Text = "RETURN"
        Me.lblCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDebit
        '
        Me.lblDebit.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebit.Location = New System.Drawing.Point(172, 2)
        Me.lblDebit.Name = "lblDebit"
        Me.lblDebit.Size = New System.Drawing.Size(198, 26)
        Me.lblDebit.TabIndex = 1
        Me.lblDebit.Text = "DEBIT"
        Me.lblDebit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMonth
        '
        Me.lblMonth.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonth.Location = New System.Drawing.Point(7, 2)
        Me.lblMonth.Name = "lblMonth"
        Me.lblMonth.Size = New System.Drawing.Size(165, 26)
        Me.lblMonth.TabIndex = 0
        Me.lblMonth.Text = "MONTH"
        Me.lblMonth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelMain
        '
        Me.panelMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.TabControl1)
        Me.panelMain.Location = New System.Drawing.Point(1, 31)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(1071, 470)
        Me.panelMain.TabIndex = 3
        '
        'TabControl1
        '
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabComputation)
        Me.TabControl1.Controls.Add(Me.tabReg)
        Me.TabControl1.Controls.Add(Me.tabGraph)
        Me.TabControl1.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(-5, -4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1079, 473)
        Me.TabControl1.TabIndex = 5
        '
        'tabComputation
        '
        Me.tabComputation.Controls.Add(Me.PanelFooter)
        Me.tabComputation.Controls.Add(Me.panelInfo7)
        Me.tabComputation.Controls.Add(Me.panelInfo6)
        Me.tabComputation.Controls.Add(Me.panelInfo5)
        Me.tabComputation.Controls.Add(Me.panelInfo4)
        Me.tabComputation.Controls.Add(Me.panelInfo3)
        Me.tabComputation.Controls.Add(Me.panelInfo2)
        Me.tabComputation.Controls.Add(Me.panelInfo1)
        Me.tabComputation.Controls.Add(Me.panelName)
        Me.tabComputation.Controls.Add(Me.panelTaxValue)
        Me.tabComputation.Controls.Add(Me.panelNValue)
        Me.tabComputation.Controls.Add(Me.panelRTax)
        Me.tabComputation.Controls.Add(Me.panelRvalue)
        Me.tabComputation.Controls.Add(Me.panelAssValue)
        Me.tabComputation.Controls.Add(Me.Panel6)
        Me.tabComputation.Controls.Add(Me.Label6)
        Me.tabComputation.Controls.Add(Me.DGVN)
        Me.tabComputation.Location = New System.Drawing.Point(4, 4)
        Me.tabComputation.Name = "tabComputation"
        Me.tabComputation.Padding = New System.Windows.Forms.Padding(3)
        Me.tabComputation.Size = New System.Drawing.Size(1071, 438)
        Me.tabComputation.TabIndex = 2
        Me.tabComputation.Text = "COMPUTATION"
        Me.tabComputation.UseVisualStyleBackColor = True
        '
        'PanelFooter
        '
        Me.PanelFooter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelFooter.Controls.Add(Me.BtnSeries)
        Me.PanelFooter.Controls.Add(Me.Button1)
        Me.PanelFooter.Location = New System.Drawing.Point(0, 398)
        Me.PanelFooter.Name = "PanelFooter"
        Me.PanelFooter.Size = New System.Drawing.Size(1071, 39)
        Me.PanelFooter.TabIndex = 26
        '
        'BtnSeries
        '
        Me.BtnSeries.BackColor = System.Drawing.Color.DimGray
        Me.BtnSeries.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnSeries.BorderRadius = 20
        Me.BtnSeries.BorderSize = 0
        Me.BtnSeries.FlatAppearance.BorderSize = 0
        Me.BtnSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSeries.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSeries.ForeColor = System.Drawing.Color.White
        Me.BtnSeries.Location = New System.Drawing.Point(2, 1)
        Me.BtnSeries.Name = "BtnSeries"
        Me.BtnSeries.Size = New System.Drawing.Size(150, 35)
        Me.BtnSeries.TabIndex = 3
        Me.BtnSeries.Text = "Select Series"
        Me.BtnSeries.UseVisualStyleBackColor = False
        Me.BtnSeries.Visible = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.DimGray
        Me.Button1.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.Button1.BorderRadius = 20
        Me.Button1.BorderSize = 0
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Image = Global.WelsaVel.My.Resources.Resources.excel_icon
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(850, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button1.Size = New System.Drawing.Size(216, 32)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Export to &Excel"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'panelInfo7
        '
        Me.panelInfo7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelInfo7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelInfo7.Location = New System.Drawing.Point(584, 1)
        Me.panelInfo7.Name = "panelInfo7"
        Me.panelInfo7.Size = New System.Drawing.Size(1, 410)
        Me.panelInfo7.TabIndex = 25
        '
        'panelInfo6
        '
        Me.panelInfo6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelInfo6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelInfo6.Location = New System.Drawing.Point(571, 3)
        Me.panelInfo6.Name = "panelInfo6"
        Me.panelInfo6.Size = New System.Drawing.Size(1, 410)
        Me.panelInfo6.TabIndex = 24
        '
        'panelInfo5
        '
        Me.panelInfo5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelInfo5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelInfo5.Location = New System.Drawing.Point(561, 2)
        Me.panelInfo5.Name = "panelInfo5"
        Me.panelInfo5.Size = New System.Drawing.Size(1, 410)
        Me.panelInfo5.TabIndex = 23
        '
        'panelInfo4
        '
        Me.panelInfo4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelInfo4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelInfo4.Location = New System.Drawing.Point(552, 2)
        Me.panelInfo4.Name = "panelInfo4"
        Me.panelInfo4.Size = New System.Drawing.Size(1, 410)
        Me.panelInfo4.TabIndex = 22
        '
        'panelInfo3
        '
        Me.panelInfo3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelInfo3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelInfo3.Location = New System.Drawing.Point(543, 3)
        Me.panelInfo3.Name = "panelInfo3"
        Me.panelInfo3.Size = New System.Drawing.Size(1, 410)
        Me.panelInfo3.TabIndex = 21
        '
        'panelInfo2
        '
        Me.panelInfo2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelInfo2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelInfo2.Location = New System.Drawing.Point(526, 3)
        Me.panelInfo2.Name = "panelInfo2"
        Me.panelInfo2.Size = New System.Drawing.Size(1, 410)
        Me.panelInfo2.TabIndex = 20
        '
        'panelInfo1
        '
        Me.panelInfo1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelInfo1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelInfo1.Location = New System.Drawing.Point(535, 3)
        Me.panelInfo1.Name = "panelInfo1"
        Me.panelInfo1.Size = New System.Drawing.Size(1, 410)
        Me.panelInfo1.TabIndex = 19
        '
        'panelName
        '
        Me.panelName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelName.Location = New System.Drawing.Point(200, -1)
        Me.panelName.Name = "panelName"
        Me.panelName.Size = New System.Drawing.Size(1, 410)
        Me.panelName.TabIndex = 18
        '
        'panelTaxValue
        '
        Me.panelTaxValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelTaxValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTaxValue.Location = New System.Drawing.Point(498, 2)
        Me.panelTaxValue.Name = "panelTaxValue"
        Me.panelTaxValue.Size = New System.Drawing.Size(1, 410)
        Me.panelTaxValue.TabIndex = 17
        '
        'panelNValue
        '
        Me.panelNValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelNValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelNValue.Location = New System.Drawing.Point(911, -2)
        Me.panelNValue.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.panelNValue.Name = "panelNValue"
        Me.panelNValue.Size = New System.Drawing.Size(1, 411)
        Me.panelNValue.TabIndex = 15
        '
        'panelRTax
        '
        Me.panelRTax.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelRTax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRTax.Location = New System.Drawing.Point(776, -2)
        Me.panelRTax.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.panelRTax.Name = "panelRTax"
        Me.panelRTax.Size = New System.Drawing.Size(1, 411)
        Me.panelRTax.TabIndex = 14
        '
        'panelRvalue
        '
        Me.panelRvalue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelRvalue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRvalue.Location = New System.Drawing.Point(628, -2)
        Me.panelRvalue.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.panelRvalue.Name = "panelRvalue"
        Me.panelRvalue.Size = New System.Drawing.Size(1, 411)
        Me.panelRvalue.TabIndex = 13
        '
        'panelAssValue
        '
        Me.panelAssValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelAssValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAssValue.Location = New System.Drawing.Point(351, -1)
        Me.panelAssValue.Name = "panelAssValue"
        Me.panelAssValue.Size = New System.Drawing.Size(1, 410)
        Me.panelAssValue.TabIndex = 10
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.lblInfo7)
        Me.Panel6.Controls.Add(Me.lblInfo6)
        Me.Panel6.Controls.Add(Me.lblInfo5)
        Me.Panel6.Controls.Add(Me.lblInfo4)
        Me.Panel6.Controls.Add(Me.lblInfo3)
        Me.Panel6.Controls.Add(Me.lblInfo2)
        Me.Panel6.Controls.Add(Me.lblInfo1)
        Me.Panel6.Controls.Add(Me.lblAssVal)
        Me.Panel6.Controls.Add(Me.lblNTaxVal)
        Me.Panel6.Controls.Add(Me.lblNVal)
        Me.Panel6.Controls.Add(Me.lblRTaxVal)
        Me.Panel6.Controls.Add(Me.lblRAssVal)
        Me.Panel6.Controls.Add(Me.lblTaxVal)
        Me.Panel6.Controls.Add(Me.lblParticularsHed)
        Me.Panel6.Location = New System.Drawing.Point(-2, -3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1075, 49)
        Me.Panel6.TabIndex = 11
        '
        'lblInfo7
        '
        Me.lblInfo7.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo7.Location = New System.Drawing.Point(502, 4)
        Me.lblInfo7.Name = "lblInfo7"
        Me.lblInfo7.Size = New System.Drawing.Size(84, 41)
        Me.lblInfo7.TabIndex = 11
        Me.lblInfo7.Text = "info5"
        Me.lblInfo7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInfo6
        '
        Me.lblInfo6.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo6.Location = New System.Drawing.Point(494, 4)
        Me.lblInfo6.Name = "lblInfo6"
        Me.lblInfo6.Size = New System.Drawing.Size(84, 41)
        Me.lblInfo6.TabIndex = 10
        Me.lblInfo6.Text = "info6"
        Me.lblInfo6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInfo5
        '
        Me.lblInfo5.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo5.Location = New System.Drawing.Point(474, 4)
        Me.lblInfo5.Name = "lblInfo5"
        Me.lblInfo5.Size = New System.Drawing.Size(84, 41)
        Me.lblInfo5.TabIndex = 9
        Me.lblInfo5.Text = "info5"
        Me.lblInfo5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInfo4
        '
        Me.lblInfo4.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo4.Location = New System.Drawing.Point(474, 4)
        Me.lblInfo4.Name = "lblInfo4"
        Me.lblInfo4.Size = New System.Drawing.Size(84, 41)
        Me.lblInfo4.TabIndex = 8
        Me.lblInfo4.Text = "info4"
        Me.lblInfo4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInfo3
        '
        Me.lblInfo3.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo3.Location = New System.Drawing.Point(466, 4)
        Me.lblInfo3.Name = "lblInfo3"
        Me.lblInfo3.Size = New System.Drawing.Size(84, 41)
        Me.lblInfo3.TabIndex = 7
        Me.lblInfo3.Text = "info3"
        Me.lblInfo3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInfo2
        '
        Me.lblInfo2.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo2.Location = New System.Drawing.Point(458, 4)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.Size = New System.Drawing.Size(84, 41)
        Me.lblInfo2.TabIndex = 6
        Me.lblInfo2.Text = "info2"
        Me.lblInfo2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInfo1
        '
        Me.lblInfo1.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo1.Location = New System.Drawing.Point(424, 4)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.Size = New System.Drawing.Size(84, 41)
        Me.lblInfo1.TabIndex = 5
        Me.lblInfo1.Text = "info1"
        Me.lblInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAssVal
        '
        Me.lblAssVal.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssVal.Location = New System.Drawing.Point(172, 4)
        Me.lblAssVal.Name = "lblAssVal"
        Me.lblAssVal.Size = New System.Drawing.Size(153, 41)
        Me.lblAssVal.TabIndex = 1
        Me.lblAssVal.Text = "ASSESSABLE VALUE"
        Me.lblAssVal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNTaxVal
        '
        Me.lblNTaxVal.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNTaxVal.Location = New System.Drawing.Point(873, 4)
        Me.lblNTaxVal.Name = "lblNTaxVal"
        Me.lblNTaxVal.Size = New System.Drawing.Size(143, 41)
        Me.lblNTaxVal.TabIndex = 4
        Me.lblNTaxVal.Text = "NET TAX"
        Me.lblNTaxVal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNVal
        '
        Me.lblNVal.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNVal.Location = New System.Drawing.Point(739, 4)
        Me.lblNVal.Name = "lblNVal"
        Me.lblNVal.Size = New System.Drawing.Size(143, 41)
        Me.lblNVal.TabIndex = 4
        Me.lblNVal.Text = "NET VALUE"
        Me.lblNVal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRTaxVal
        '
        Me.lblRTaxVal.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRTaxVal.Location = New System.Drawing.Point(601, 4)
        Me.lblRTaxVal.Name = "lblRTaxVal"
        Me.lblRTaxVal.Size = New System.Drawing.Size(143, 41)
        Me.lblRTaxVal.TabIndex = 4
        Me.lblRTaxVal.Text = "TAX VALUE"
        Me.lblRTaxVal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRAssVal
        '
        Me.lblRAssVal.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRAssVal.Location = New System.Drawing.Point(458, 4)
        Me.lblRAssVal.Name = "lblRAssVal"
        Me.lblRAssVal.Size = New System.Drawing.Size(143, 41)
        Me.lblRAssVal.TabIndex = 3
        Me.lblRAssVal.Text = "RETURN VALUE"
        Me.lblRAssVal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxVal
        '
        Me.lblTaxVal.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxVal.Location = New System.Drawing.Point(315, 4)
        Me.lblTaxVal.Name = "lblTaxVal"
        Me.lblTaxVal.Size = New System.Drawing.Size(143, 41)
        Me.lblTaxVal.TabIndex = 2
        Me.lblTaxVal.Text = "TAX VALUE"
        Me.lblTaxVal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblParticularsHed
        '
        Me.lblParticularsHed.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParticularsHed.Location = New System.Drawing.Point(7, 4)
        Me.lblParticularsHed.Name = "lblParticularsHed"
        Me.lblParticularsHed.Size = New System.Drawing.Size(165, 41)
        Me.lblParticularsHed.TabIndex = 0
        Me.lblParticularsHed.Text = "PARTICULARS"
        Me.lblParticularsHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(203, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(198, 26)
        Me.Label6.TabIndex = 12
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DGVN
        '
        Me.DGVN.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVN.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVN.Location = New System.Drawing.Point(9, 51)
        Me.DGVN.Name = "DGVN"
        Me.DGVN.RowHeadersWidth = 51
        Me.DGVN.Size = New System.Drawing.Size(1058, 371)
        Me.DGVN.TabIndex = 9
        '
        'tabReg
        '
        Me.tabReg.BackColor = System.Drawing.Color.DarkOrange
        Me.tabReg.Controls.Add(Me.panelMonthly)
        Me.tabReg.Controls.Add(Me.panelCredit)
        Me.tabReg.Controls.Add(Me.panelDebit)
        Me.tabReg.Controls.Add(Me.panelMonth)
        Me.tabReg.Controls.Add(Me.panelHeader)
        Me.tabReg.Controls.Add(Me.DGV)
        Me.tabReg.Controls.Add(Me.Panel4)
        Me.tabReg.Location = New System.Drawing.Point(4, 4)
        Me.tabReg.Name = "tabReg"
        Me.tabReg.Size = New System.Drawing.Size(1071, 438)
        Me.tabReg.TabIndex = 0
        Me.tabReg.Text = "REGISTER"
        '
        'panelMonthly
        '
        Me.panelMonthly.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelMonthly.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMonthly.Location = New System.Drawing.Point(768, -2)
        Me.panelMonthly.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.panelMonthly.Name = "panelMonthly"
        Me.panelMonthly.Size = New System.Drawing.Size(1, 472)
        Me.panelMonthly.TabIndex = 8
        '
        'panelCredit
        '
        Me.panelCredit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelCredit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCredit.Location = New System.Drawing.Point(570, -2)
        Me.panelCredit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.panelCredit.Name = "panelCredit"
        Me.panelCredit.Size = New System.Drawing.Size(1, 472)
        Me.panelCredit.TabIndex = 7
        '
        'panelDebit
        '
        Me.panelDebit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelDebit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDebit.Location = New System.Drawing.Point(402, -2)
        Me.panelDebit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.panelDebit.Name = "panelDebit"
        Me.panelDebit.Size = New System.Drawing.Size(1, 472)
        Me.panelDebit.TabIndex = 6
        '
        'panelMonth
        '
        Me.panelMonth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.panelMonth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMonth.Location = New System.Drawing.Point(188, -1)
        Me.panelMonth.Name = "panelMonth"
        Me.panelMonth.Size = New System.Drawing.Size(1, 471)
        Me.panelMonth.TabIndex = 1
        '
        'DGV
        '
        Me.DGV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(7, 34)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(986, 307)
        Me.DGV.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.lblTotMonth)
        Me.Panel4.Controls.Add(Me.lblTotCredit)
        Me.Panel4.Controls.Add(Me.lblTotDebit)
        Me.Panel4.Location = New System.Drawing.Point(-5, 440)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1008, 29)
        Me.Panel4.TabIndex = 4
        '
        'lblTotMonth
        '
        Me.lblTotMonth.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotMonth.Location = New System.Drawing.Point(597, 0)
        Me.lblTotMonth.Name = "lblTotMonth"
        Me.lblTotMonth.Size = New System.Drawing.Size(198, 26)
        Me.lblTotMonth.TabIndex = 6
        Me.lblTotMonth.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotCredit
        '
        Me.lblTotCredit.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotCredit.Location = New System.Drawing.Point(399, 0)
        Me.lblTotCredit.Name = "lblTotCredit"
        Me.lblTotCredit.Size = New System.Drawing.Size(198, 26)
        Me.lblTotCredit.TabIndex = 5
        Me.lblTotCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotDebit
        '
        Me.lblTotDebit.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotDebit.Location = New System.Drawing.Point(201, 0)
        Me.lblTotDebit.Name = "lblTotDebit"
        Me.lblTotDebit.Size = New System.Drawing.Size(198, 26)
        Me.lblTotDebit.TabIndex = 4
        Me.lblTotDebit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tabGraph
        '
        Me.tabGraph.Controls.Add(Me.cmbGraphStyle)
        Me.tabGraph.Controls.Add(Me.Chart1)
        Me.tabGraph.Location = New System.Drawing.Point(4, 4)
        Me.tabGraph.Name = "tabGraph"
        Me.tabGraph.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGraph.Size = New System.Drawing.Size(1071, 438)
        Me.tabGraph.TabIndex = 1
        Me.tabGraph.Text = "GRAPH"
        Me.tabGraph.UseVisualStyleBackColor = True
        '
        'cmbGraphStyle
        '
        Me.cmbGraphStyle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbGraphStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGraphStyle.Font = New System.Drawing.Font("Arial Rounded MT Bold", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGraphStyle.FormattingEnabled = True
        Me.cmbGraphStyle.Items.AddRange(New Object() {"2D", "3D"})
        Me.cmbGraphStyle.Location = New System.Drawing.Point(7, 352)
        Me.cmbGraphStyle.Name = "cmbGraphStyle"
        Me.cmbGraphStyle.Size = New System.Drawing.Size(41, 24)
        Me.cmbGraphStyle.TabIndex = 2
        '
        'Chart1
        '
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart1.Location = New System.Drawing.Point(3, 3)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(1065, 432)
        Me.Chart1.TabIndex = 0
        Me.Chart1.Text = "Chart1"
        '
        'panelSelectPeriod
        '
        Me.panelSelectPeriod.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelSelectPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSelectPeriod.Controls.Add(Me.btnMonthly)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker2)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker1)
        Me.panelSelectPeriod.Controls.Add(Me.txtDateToLed)
        Me.panelSelectPeriod.Controls.Add(Me.txtDateFromLed)
        Me.panelSelectPeriod.Controls.Add(Me.btnCancel)
        Me.panelSelectPeriod.Controls.Add(Me.btnLedger)
        Me.panelSelectPeriod.Controls.Add(Me.Label18)
        Me.panelSelectPeriod.Controls.Add(Me.Label23)
        Me.panelSelectPeriod.Controls.Add(Me.Label24)
        Me.panelSelectPeriod.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSelectPeriod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSelectPeriod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSelectPeriod.Location = New System.Drawing.Point(257, 163)
        Me.panelSelectPeriod.Name = "panelSelectPeriod"
        Me.panelSelectPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSelectPeriod.Size = New System.Drawing.Size(472, 125)
        Me.panelSelectPeriod.TabIndex = 65
        '
        'btnMonthly
        '
        Me.btnMonthly.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnMonthly.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnMonthly.BorderRadius = 20
        Me.btnMonthly.BorderSize = 0
        Me.btnMonthly.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMonthly.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMonthly.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonthly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMonthly.Location = New System.Drawing.Point(179, 84)
        Me.btnMonthly.Name = "btnMonthly"
        Me.btnMonthly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnMonthly.Size = New System.Drawing.Size(105, 33)
        Me.btnMonthly.TabIndex = 3
        Me.btnMonthly.Text = "&Monthly"
        Me.btnMonthly.UseVisualStyleBackColor = False
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker2.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(439, 50)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(17, 26)
        Me.DateTimePicker2.TabIndex = 36
        Me.DateTimePicker2.TabStop = False
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker1.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(211, 50)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(17, 26)
        Me.DateTimePicker1.TabIndex = 35
        Me.DateTimePicker1.TabStop = False
        '
        'txtDateToLed
        '
        Me.txtDateToLed.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDateToLed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDateToLed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateToLed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDateToLed.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateToLed.Location = New System.Drawing.Point(312, 46)
        Me.txtDateToLed.Mask = "00/00/0000"
        Me.txtDateToLed.Name = "txtDateToLed"
        Me.txtDateToLed.Size = New System.Drawing.Size(121, 34)
        Me.txtDateToLed.TabIndex = 1
        Me.txtDateToLed.ValidatingType = GetType(Date)
        '
        'txtDateFromLed
        '
        Me.txtDateFromLed.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDateFromLed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDateFromLed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFromLed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDateFromLed.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFromLed.Location = New System.Drawing.Point(88, 46)
        Me.txtDateFromLed.Mask = "00/00/0000"
        Me.txtDateFromLed.Name = "txtDateFromLed"
        Me.txtDateFromLed.Size = New System.Drawing.Size(117, 34)
        Me.txtDateFromLed.TabIndex = 0
        Me.txtDateFromLed.ValidatingType = GetType(Date)
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCancel.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnCancel.BorderRadius = 20
        Me.btnCancel.BorderSize = 0
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(290, 84)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(113, 33)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnLedger
        '
        Me.btnLedger.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnLedger.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnLedger.BorderRadius = 20
        Me.btnLedger.BorderSize = 0
        Me.btnLedger.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLedger.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLedger.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLedger.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLedger.Location = New System.Drawing.Point(68, 84)
        Me.btnLedger.Name = "btnLedger"
        Me.btnLedger.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLedger.Size = New System.Drawing.Size(105, 33)
        Me.btnLedger.TabIndex = 2
        Me.btnLedger.Text = "&Ledger"
        Me.btnLedger.UseVisualStyleBackColor = False
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(8, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(80, 25)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "From :"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(250, 48)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(56, 25)
        Me.Label23.TabIndex = 19
        Me.Label23.Text = "To :"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Blue
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Yellow
        Me.Label24.Location = New System.Drawing.Point(-2, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(473, 27)
        Me.Label24.TabIndex = 18
        Me.Label24.Text = "SELECT PERIOD"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(271, 176)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(472, 125)
        Me.panelShadow.TabIndex = 66
        '
        'panelPrint
        '
        Me.panelPrint.BackColor = System.Drawing.Color.Honeydew
        Me.panelPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrint.Controls.Add(Me.btnExcel)
        Me.panelPrint.Controls.Add(Me.btnPrint)
        Me.panelPrint.Controls.Add(Me.btnCan)
        Me.panelPrint.Controls.Add(Me.btnView)
        Me.panelPrint.Controls.Add(Me.Label3)
        Me.panelPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelPrint.Location = New System.Drawing.Point(258, 274)
        Me.panelPrint.Name = "panelPrint"
        Me.panelPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrint.Size = New System.Drawing.Size(523, 125)
        Me.panelPrint.TabIndex = 67
        '
        'btnExcel
        '
        Me.btnExcel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnExcel.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnExcel.BorderRadius = 20
        Me.btnExcel.BorderSize = 0
        Me.btnExcel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExcel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExcel.Location = New System.Drawing.Point(263, 58)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExcel.Size = New System.Drawing.Size(105, 33)
        Me.btnExcel.TabIndex = 2
        Me.btnExcel.Text = "&Excel"
        Me.btnExcel.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnPrint.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnPrint.BorderRadius = 20
        Me.btnPrint.BorderSize = 0
        Me.btnPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrint.Location = New System.Drawing.Point(144, 58)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrint.Size = New System.Drawing.Size(105, 33)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'btnCan
        '
        Me.btnCan.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCan.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnCan.BorderRadius = 20
        Me.btnCan.BorderSize = 0
        Me.btnCan.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCan.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCan.Location = New System.Drawing.Point(382, 58)
        Me.btnCan.Name = "btnCan"
        Me.btnCan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCan.Size = New System.Drawing.Size(113, 33)
        Me.btnCan.TabIndex = 3
        Me.btnCan.Text = "&Cancel"
        Me.btnCan.UseVisualStyleBackColor = False
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnView.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnView.BorderRadius = 20
        Me.btnView.BorderSize = 0
        Me.btnView.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnView.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnView.Location = New System.Drawing.Point(25, 58)
        Me.btnView.Name = "btnView"
        Me.btnView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnView.Size = New System.Drawing.Size(105, 33)
        Me.btnView.TabIndex = 0
        Me.btnView.Text = "&View"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Blue
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Yellow
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(521, 27)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "REPORT TO"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panelWait
        '
        Me.panelWait.BackColor = System.Drawing.Color.Green
        Me.panelWait.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelWait.Controls.Add(Me.Label4)
        Me.panelWait.Controls.Add(Me.Label5)
        Me.panelWait.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelWait.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelWait.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelWait.Location = New System.Drawing.Point(749, 221)
        Me.panelWait.Name = "panelWait"
        Me.panelWait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelWait.Size = New System.Drawing.Size(198, 84)
        Me.panelWait.TabIndex = 69
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Lime
        Me.Label4.Location = New System.Drawing.Point(0, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(197, 27)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Loading"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Lime
        Me.Label5.Location = New System.Drawing.Point(0, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(197, 27)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Please Relax"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblComp
        '
        Me.lblComp.BackColor = System.Drawing.Color.Blue
        Me.lblComp.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblComp.Location = New System.Drawing.Point(505, 0)
        Me.lblComp.Name = "lblComp"
        Me.lblComp.Size = New System.Drawing.Size(495, 32)
        Me.lblComp.TabIndex = 70
        Me.lblComp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelExpotAll
        '
        Me.panelExpotAll.BackColor = System.Drawing.Color.Honeydew
        Me.panelExpotAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelExpotAll.Controls.Add(Me.btnExpotOnly)
        Me.panelExpotAll.Controls.Add(Me.btnExportCancel)
        Me.panelExpotAll.Controls.Add(Me.Label1)
        Me.panelExpotAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelExpotAll.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelExpotAll.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelExpotAll.Location = New System.Drawing.Point(239, 170)
        Me.panelExpotAll.Name = "panelExpotAll"
        Me.panelExpotAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelExpotAll.Size = New System.Drawing.Size(288, 180)
        Me.panelExpotAll.TabIndex = 71
        '
        'btnExpotOnly
        '
        Me.btnExpotOnly.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnExpotOnly.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnExpotOnly.BorderRadius = 20
        Me.btnExpotOnly.BorderSize = 0
        Me.btnExpotOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExpotOnly.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExpotOnly.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExpotOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExpotOnly.Location = New System.Drawing.Point(35, 59)
        Me.btnExpotOnly.Name = "btnExpotOnly"
        Me.btnExpotOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExpotOnly.Size = New System.Drawing.Size(216, 33)
        Me.btnExpotOnly.TabIndex = 2
        Me.btnExpotOnly.Text = "&Excel"
        Me.btnExpotOnly.UseVisualStyleBackColor = False
        '
        'btnExportCancel
        '
        Me.btnExportCancel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnExportCancel.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnExportCancel.BorderRadius = 20
        Me.btnExportCancel.BorderSize = 0
        Me.btnExportCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExportCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExportCancel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExportCancel.Location = New System.Drawing.Point(35, 113)
        Me.btnExportCancel.Name = "btnExportCancel"
        Me.btnExportCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExportCancel.Size = New System.Drawing.Size(216, 33)
        Me.btnExportCancel.TabIndex = 3
        Me.btnExportCancel.Text = "&Cancel"
        Me.btnExportCancel.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Blue
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Yellow
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(286, 27)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Export Option"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panelFormNo
        '
        Me.panelFormNo.BackColor = System.Drawing.Color.BurlyWood
        Me.panelFormNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFormNo.Controls.Add(Me.txtFormNo)
        Me.panelFormNo.Controls.Add(Me.Label65)
        Me.panelFormNo.Controls.Add(Me.Label57)
        Me.panelFormNo.Location = New System.Drawing.Point(321, 154)
        Me.panelFormNo.Name = "panelFormNo"
        Me.panelFormNo.Size = New System.Drawing.Size(501, 105)
        Me.panelFormNo.TabIndex = 79
        '
        'txtFormNo
        '
        Me.txtFormNo.AcceptsReturn = True
        Me.txtFormNo.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtFormNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFormNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFormNo.Location = New System.Drawing.Point(178, 49)
        Me.txtFormNo.MaxLength = 0
        Me.txtFormNo.Name = "txtFormNo"
        Me.txtFormNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormNo.Size = New System.Drawing.Size(298, 27)
        Me.txtFormNo.TabIndex = 3
        '
        'Label65
        '
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label65.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label65.Location = New System.Drawing.Point(41, 49)
        Me.Label65.Name = "Label65"
        Me.Label65.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label65.Size = New System.Drawing.Size(142, 22)
        Me.Label65.TabIndex = 95
        Me.Label65.Text = "Form No.  :"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label57.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label57.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.White
        Me.Label57.Location = New System.Drawing.Point(-1, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label57.Size = New System.Drawing.Size(726, 25)
        Me.Label57.TabIndex = 49
        Me.Label57.Text = "FORM DETAILS"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelSelectLedger
        '
        Me.panelSelectLedger.BackColor = System.Drawing.Color.Honeydew
        Me.panelSelectLedger.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSelectLedger.Controls.Add(Me.DGVL)
        Me.panelSelectLedger.Controls.Add(Me.Label2)
        Me.panelSelectLedger.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSelectLedger.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSelectLedger.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSelectLedger.Location = New System.Drawing.Point(392, 129)
        Me.panelSelectLedger.Name = "panelSelectLedger"
        Me.panelSelectLedger.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSelectLedger.Size = New System.Drawing.Size(555, 248)
        Me.panelSelectLedger.TabIndex = 80
        '
        'DGVL
        '
        Me.DGVL.BackgroundColor = System.Drawing.Color.Honeydew
        Me.DGVL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVL.Location = New System.Drawing.Point(10, 37)
        Me.DGVL.Name = "DGVL"
        Me.DGVL.RowHeadersWidth = 51
        Me.DGVL.Size = New System.Drawing.Size(530, 199)
        Me.DGVL.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Blue
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Yellow
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(553, 27)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "SELECT LEDGER"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SalePurchaseRegisterForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.DarkOrange
        Me.ClientSize = New System.Drawing.Size(1072, 497)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelSelectLedger)
        Me.Controls.Add(Me.panelFormNo)
        Me.Controls.Add(Me.panelExpotAll)
        Me.Controls.Add(Me.lblComp)
        Me.Controls.Add(Me.panelWait)
        Me.Controls.Add(Me.panelPrint)
        Me.Controls.Add(Me.panelSelectPeriod)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelMain)
        Me.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(7, 5, 7, 5)
        Me.Name = "SalePurchaseRegisterForm"
        Me.Text = "SalePurchaseRegisterForm"
        Me.panelHeader.ResumeLayout(False)
        Me.panelMain.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabComputation.ResumeLayout(False)
        Me.PanelFooter.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.DGVN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabReg.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.tabGraph.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSelectPeriod.ResumeLayout(False)
        Me.panelSelectPeriod.PerformLayout()
        Me.panelPrint.ResumeLayout(False)
        Me.panelWait.ResumeLayout(False)
        Me.panelExpotAll.ResumeLayout(False)
        Me.panelFormNo.ResumeLayout(False)
        Me.panelFormNo.PerformLayout()
        Me.panelSelectLedger.ResumeLayout(False)
        CType(Me.DGVL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
