Partial Class bricksModifyForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtRemark = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtRemarkCond = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtMrReport = New System.Windows.Forms.TextBox()
        Me.txtCityReport = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtPartyReport = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtRoutReport = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.cmbGraphStyle = New System.Windows.Forms.ComboBox()
        Me.txtAreaRerpot = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtTotalReport = New System.Windows.Forms.TextBox()
        Me.txtOrderReport = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtCashCreditReport = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNumberTo = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtNumberFrom = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.panelWait = New System.Windows.Forms.Panel()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.lblFilling = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.lblOutPut = New System.Windows.Forms.Label()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.lblTotBkOut = New System.Windows.Forms.Label()
        Me.lblTotBkFill = New System.Windows.Forms.Label()
        Me.lblTotPcs = New System.Windows.Forms.Label()
        Me.lblTotOut = New System.Windows.Forms.Label()
        Me.lblTotFill = New System.Windows.Forms.Label()
        Me.lblTotKhanjar = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.lblKhanjar = New System.Windows.Forms.Label()
        Me.lblBkOut = New System.Windows.Forms.Label()
        Me.lblBkFill = New System.Windows.Forms.Label()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblPcs = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.panelSelectperiod = New System.Windows.Forms.Panel()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnAccept = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtItemsReport = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.panelControlReport = New System.Windows.Forms.Panel()
        Me.txtFormatReport = New System.Windows.Forms.TextBox()
        Me.txtRepDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtRepDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnExportReport = New System.Windows.Forms.Button()
        Me.btnCancelReort = New System.Windows.Forms.Button()
        Me.btnPreviewReport = New System.Windows.Forms.Button()
        Me.panelFilling = New System.Windows.Forms.Panel()
        Me.panelDate = New System.Windows.Forms.Panel()
        Me.panelName = New System.Windows.Forms.Panel()
        Me.panelOutput = New System.Windows.Forms.Panel()
        Me.panelPcs = New System.Windows.Forms.Panel()
        Me.panelBkFill = New System.Windows.Forms.Panel()
        Me.panelBkOut = New System.Windows.Forms.Panel()
        Me.panelKhanjar = New System.Windows.Forms.Panel()
        Me.panelFillPcs1 = New System.Windows.Forms.Panel()
        Me.panelFillPcs2 = New System.Windows.Forms.Panel()
        Me.lblFillPcs1 = New System.Windows.Forms.Label()
        Me.lblFillPcs2 = New System.Windows.Forms.Label()
        Me.lblTotF1 = New System.Windows.Forms.Label()
        Me.lblTotF2 = New System.Windows.Forms.Label()
        Me.pbExcel = New System.Windows.Forms.PictureBox()
        Me.panelWait.SuspendLayout()
        Me.panelSearch.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        Me.panelSelectperiod.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelControlReport.SuspendLayout()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtRemark
        '
        Me.txtRemark.BackColor = System.Drawing.Color.Honeydew
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark.ForeColor = System.Drawing.Color.Navy
        Me.txtRemark.Location = New System.Drawing.Point(282, 398)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(175, 22)
        Me.txtRemark.TabIndex = 15
        '
        'Label58
        '
        Me.Label58.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(10, 398)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(153, 23)
        Me.Label58.TabIndex = 36
        Me.Label58.Text = "In Remark   :"
        '
        'txtRemarkCond
        '
        Me.txtRemarkCond.BackColor = System.Drawing.Color.Honeydew
        Me.txtRemarkCond.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemarkCond.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemarkCond.ForeColor = System.Drawing.Color.Navy
        Me.txtRemarkCond.Location = New System.Drawing.Point(168, 398)
        Me.txtRemarkCond.Name = "txtRemarkCond"
        Me.txtRemarkCond.ReadOnly = True
        Me.txtRemarkCond.Size = New System.Drawing.Size(107, 22)
        Me.txtRemarkCond.TabIndex = 14
        Me.txtRemarkCond.Text = "Not Req."
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 370)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 23)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Sal.Man     :"
        '
        'txtMrReport
        '
        Me.txtMrReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtMrReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMrReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMrReport.ForeColor = System.Drawing.Color.Navy
        Me.txtMrReport.Location = New System.Drawing.Point(168, 370)
        Me.txtMrReport.Name = "txtMrReport"
        Me.txtMrReport.ReadOnly = True
        Me.txtMrReport.Size = New System.Drawing.Size(117, 22)
        Me.txtMrReport.TabIndex = 13
        Me.txtMrReport.Text = "All"
        '
        'txtCityReport
        '
        Me.txtCityReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtCityReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCityReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCityReport.ForeColor = System.Drawing.Color.Navy
        Me.txtCityReport.Location = New System.Drawing.Point(168, 280)
        Me.txtCityReport.Name = "txtCityReport"
        Me.txtCityReport.ReadOnly = True
        Me.txtCityReport.Size = New System.Drawing.Size(117, 22)
        Me.txtCityReport.TabIndex = 10
        Me.txtCityReport.Text = "All"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(9, 280)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(153, 23)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "Station     :"
        '
        'txtPartyReport
        '
        Me.txtPartyReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtPartyReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPartyReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPartyReport.ForeColor = System.Drawing.Color.Navy
        Me.txtPartyReport.Location = New System.Drawing.Point(168, 250)
        Me.txtPartyReport.Name = "txtPartyReport"
        Me.txtPartyReport.ReadOnly = True
        Me.txtPartyReport.Size = New System.Drawing.Size(117, 22)
        Me.txtPartyReport.TabIndex = 9
        Me.txtPartyReport.Text = "All"
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(9, 250)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(153, 23)
        Me.Label37.TabIndex = 32
        Me.Label37.Text = "Party       :"
        '
        'txtRoutReport
        '
        Me.txtRoutReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtRoutReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRoutReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoutReport.ForeColor = System.Drawing.Color.Navy
        Me.txtRoutReport.Location = New System.Drawing.Point(167, 340)
        Me.txtRoutReport.Name = "txtRoutReport"
        Me.txtRoutReport.ReadOnly = True
        Me.txtRoutReport.Size = New System.Drawing.Size(117, 22)
        Me.txtRoutReport.TabIndex = 12
        Me.txtRoutReport.Text = "All"
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(8, 340)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(153, 23)
        Me.Label44.TabIndex = 31
        Me.Label44.Text = "Rout        :"
        '
        'cmbGraphStyle
        '
        Me.cmbGraphStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGraphStyle.Font = New System.Drawing.Font("Arial Rounded MT Bold", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGraphStyle.FormattingEnabled = True
        Me.cmbGraphStyle.Items.AddRange(New Object() {"2D", "3D"})
        Me.cmbGraphStyle.Location = New System.Drawing.Point(113, 389)
        Me.cmbGraphStyle.Name = "cmbGraphStyle"
        Me.cmbGraphStyle.Size = New System.Drawing.Size(41, 20)
        Me.cmbGraphStyle.TabIndex = 97
        '
        'txtAreaRerpot
        '
        Me.txtAreaRerpot.BackColor = System.Drawing.Color.Honeydew
        Me.txtAreaRerpot.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAreaRerpot.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAreaRerpot.ForeColor = System.Drawing.Color.Navy
        Me.txtAreaRerpot.Location = New System.Drawing.Point(168, 310)
        Me.txtAreaRerpot.Name = "txtAreaRerpot"
        Me.txtAreaRerpot.ReadOnly = True
        Me.txtAreaRerpot.Size = New System.Drawing.Size(117, 22)
        Me.txtAreaRerpot.TabIndex = 11
        Me.txtAreaRerpot.Text = "All"
        '
        'Label49
        '
        Me.Label49.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(9, 310)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(153, 23)
        Me.Label49.TabIndex = 30
        Me.Label49.Text = "Area        :"
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(8, 220)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(153, 23)
        Me.Label20.TabIndex = 24
        Me.Label20.Text = "Order Total :"
        '
        'txtTotalReport
        '
        Me.txtTotalReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtTotalReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalReport.ForeColor = System.Drawing.Color.Navy
        Me.txtTotalReport.Location = New System.Drawing.Point(167, 220)
        Me.txtTotalReport.Name = "txtTotalReport"
        Me.txtTotalReport.ReadOnly = True
        Me.txtTotalReport.Size = New System.Drawing.Size(128, 22)
        Me.txtTotalReport.TabIndex = 8
        Me.txtTotalReport.Text = "No"
        '
        'txtOrderReport
        '
        Me.txtOrderReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtOrderReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOrderReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderReport.ForeColor = System.Drawing.Color.Navy
        Me.txtOrderReport.Location = New System.Drawing.Point(167, 190)
        Me.txtOrderReport.Name = "txtOrderReport"
        Me.txtOrderReport.ReadOnly = True
        Me.txtOrderReport.Size = New System.Drawing.Size(128, 22)
        Me.txtOrderReport.TabIndex = 7
        Me.txtOrderReport.Text = "Date"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 190)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(153, 23)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "Order By    :"
        '
        'txtCashCreditReport
        '
        Me.txtCashCreditReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtCashCreditReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCashCreditReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCashCreditReport.ForeColor = System.Drawing.Color.Navy
        Me.txtCashCreditReport.Location = New System.Drawing.Point(167, 130)
        Me.txtCashCreditReport.Name = "txtCashCreditReport"
        Me.txtCashCreditReport.ReadOnly = True
        Me.txtCashCreditReport.Size = New System.Drawing.Size(128, 22)
        Me.txtCashCreditReport.TabIndex = 5
        Me.txtCashCreditReport.Text = "Both"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 130)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 23)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Cash/Credit :"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(292, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 23)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "To :"
        '
        'txtNumberTo
        '
        Me.txtNumberTo.BackColor = System.Drawing.Color.Honeydew
        Me.txtNumberTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumberTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberTo.ForeColor = System.Drawing.Color.Navy
        Me.txtNumberTo.Location = New System.Drawing.Point(344, 70)
        Me.txtNumberTo.Name = "txtNumberTo"
        Me.txtNumberTo.Size = New System.Drawing.Size(113, 22)
        Me.txtNumberTo.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(8, 70)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 23)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Number From :"
        '
        'txtNumberFrom
        '
        Me.txtNumberFrom.BackColor = System.Drawing.Color.Honeydew
        Me.txtNumberFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumberFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtNumberFrom.Location = New System.Drawing.Point(167, 70)
        Me.txtNumberFrom.Name = "txtNumberFrom"
        Me.txtNumberFrom.Size = New System.Drawing.Size(113, 22)
        Me.txtNumberFrom.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 100)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(153, 23)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Report Type :"
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.Lime
        Me.Label50.Location = New System.Drawing.Point(0, 31)
        Me.Label50.Name = "Label50"
        Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label50.Size = New System.Drawing.Size(197, 47)
        Me.Label50.TabIndex = 19
        Me.Label50.Text = "Loading Transaction"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Lime
        Me.Label51.Location = New System.Drawing.Point(0, 6)
        Me.Label51.Name = "Label51"
        Me.Label51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label51.Size = New System.Drawing.Size(197, 27)
        Me.Label51.TabIndex = 18
        Me.Label51.Text = "Please Relax"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panelWait
        '
        Me.panelWait.BackColor = System.Drawing.Color.Green
        Me.panelWait.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelWait.Controls.Add(Me.Label50)
        Me.panelWait.Controls.Add(Me.Label51)
        Me.panelWait.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelWait.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelWait.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelWait.Location = New System.Drawing.Point(498, 307)
        Me.panelWait.Name = "panelWait"
        Me.panelWait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelWait.Size = New System.Drawing.Size(198, 84)
        Me.panelWait.TabIndex = 114
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelShadow.Location = New System.Drawing.Point(1120, 83)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(473, 372)
        Me.panelShadow.TabIndex = 110
        Me.panelShadow.Text = "Frame6"
        '
        'btnPrintReport
        '
        Me.btnPrintReport.BackColor = System.Drawing.Color.White
        Me.btnPrintReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintReport.Location = New System.Drawing.Point(125, 432)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(110, 33)
        Me.btnPrintReport.TabIndex = 17
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = False
        '
        'lblFilling
        '
        Me.lblFilling.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilling.Location = New System.Drawing.Point(419, 6)
        Me.lblFilling.Name = "lblFilling"
        Me.lblFilling.Size = New System.Drawing.Size(117, 23)
        Me.lblFilling.TabIndex = 19
        Me.lblFilling.Text = "FILLING"
        Me.lblFilling.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(331, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(17, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "]"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(43, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(139, 17)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Find No.   :["
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSearch.Location = New System.Drawing.Point(190, 5)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(137, 17)
        Me.lblSearch.TabIndex = 5
        Me.lblSearch.Text = "Search"
        '
        'lblOutPut
        '
        Me.lblOutPut.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutPut.Location = New System.Drawing.Point(755, 6)
        Me.lblOutPut.Name = "lblOutPut"
        Me.lblOutPut.Size = New System.Drawing.Size(98, 23)
        Me.lblOutPut.TabIndex = 18
        Me.lblOutPut.Text = "OUTPUT"
        Me.lblOutPut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelSearch
        '
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.pbExcel)
        Me.panelSearch.Controls.Add(Me.lblTotF2)
        Me.panelSearch.Controls.Add(Me.lblTotF1)
        Me.panelSearch.Controls.Add(Me.lblTotBkOut)
        Me.panelSearch.Controls.Add(Me.lblTotBkFill)
        Me.panelSearch.Controls.Add(Me.lblTotPcs)
        Me.panelSearch.Controls.Add(Me.lblTotOut)
        Me.panelSearch.Controls.Add(Me.lblTotFill)
        Me.panelSearch.Controls.Add(Me.lblTotKhanjar)
        Me.panelSearch.Controls.Add(Me.Label4)
        Me.panelSearch.Controls.Add(Me.Label3)
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Location = New System.Drawing.Point(46, 557)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(1062, 85)
        Me.panelSearch.TabIndex = 101
        '
        'lblTotBkOut
        '
        Me.lblTotBkOut.BackColor = System.Drawing.Color.Transparent
        Me.lblTotBkOut.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotBkOut.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotBkOut.ForeColor = System.Drawing.Color.Blue
        Me.lblTotBkOut.Location = New System.Drawing.Point(849, 3)
        Me.lblTotBkOut.Name = "lblTotBkOut"
        Me.lblTotBkOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotBkOut.Size = New System.Drawing.Size(137, 17)
        Me.lblTotBkOut.TabIndex = 60
        Me.lblTotBkOut.Text = "0.00"
        Me.lblTotBkOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotBkFill
        '
        Me.lblTotBkFill.BackColor = System.Drawing.Color.Transparent
        Me.lblTotBkFill.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotBkFill.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotBkFill.ForeColor = System.Drawing.Color.Blue
        Me.lblTotBkFill.Location = New System.Drawing.Point(805, 20)
        Me.lblTotBkFill.Name = "lblTotBkFill"
        Me.lblTotBkFill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotBkFill.Size = New System.Drawing.Size(137, 17)
        Me.lblTotBkFill.TabIndex = 59
        Me.lblTotBkFill.Text = "0.00"
        Me.lblTotBkFill.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotPcs
        '
        Me.lblTotPcs.BackColor = System.Drawing.Color.Transparent
        Me.lblTotPcs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotPcs.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotPcs.ForeColor = System.Drawing.Color.Blue
        Me.lblTotPcs.Location = New System.Drawing.Point(690, 3)
        Me.lblTotPcs.Name = "lblTotPcs"
        Me.lblTotPcs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotPcs.Size = New System.Drawing.Size(137, 17)
        Me.lblTotPcs.TabIndex = 58
        Me.lblTotPcs.Text = "0.00"
        Me.lblTotPcs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotOut
        '
        Me.lblTotOut.BackColor = System.Drawing.Color.Transparent
        Me.lblTotOut.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotOut.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotOut.ForeColor = System.Drawing.Color.Blue
        Me.lblTotOut.Location = New System.Drawing.Point(634, 20)
        Me.lblTotOut.Name = "lblTotOut"
        Me.lblTotOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotOut.Size = New System.Drawing.Size(137, 17)
        Me.lblTotOut.TabIndex = 57
        Me.lblTotOut.Text = "0.00"
        Me.lblTotOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotFill
        '
        Me.lblTotFill.BackColor = System.Drawing.Color.Transparent
        Me.lblTotFill.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotFill.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotFill.ForeColor = System.Drawing.Color.Blue
        Me.lblTotFill.Location = New System.Drawing.Point(478, 3)
        Me.lblTotFill.Name = "lblTotFill"
        Me.lblTotFill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotFill.Size = New System.Drawing.Size(137, 17)
        Me.lblTotFill.TabIndex = 56
        Me.lblTotFill.Text = "0.00"
        Me.lblTotFill.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotKhanjar
        '
        Me.lblTotKhanjar.BackColor = System.Drawing.Color.Transparent
        Me.lblTotKhanjar.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotKhanjar.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotKhanjar.ForeColor = System.Drawing.Color.Blue
        Me.lblTotKhanjar.Location = New System.Drawing.Point(948, 20)
        Me.lblTotKhanjar.Name = "lblTotKhanjar"
        Me.lblTotKhanjar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotKhanjar.Size = New System.Drawing.Size(109, 17)
        Me.lblTotKhanjar.TabIndex = 55
        Me.lblTotKhanjar.Text = "0.00"
        Me.lblTotKhanjar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblFillPcs2)
        Me.panelHeader.Controls.Add(Me.lblFillPcs1)
        Me.panelHeader.Controls.Add(Me.lblItemName)
        Me.panelHeader.Controls.Add(Me.lblKhanjar)
        Me.panelHeader.Controls.Add(Me.lblBkOut)
        Me.panelHeader.Controls.Add(Me.lblBkFill)
        Me.panelHeader.Controls.Add(Me.lblFilling)
        Me.panelHeader.Controls.Add(Me.lblOutPut)
        Me.panelHeader.Controls.Add(Me.lblNumber)
        Me.panelHeader.Controls.Add(Me.lblDate)
        Me.panelHeader.Controls.Add(Me.lblPcs)
        Me.panelHeader.Location = New System.Drawing.Point(7, 36)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1153, 40)
        Me.panelHeader.TabIndex = 102
        '
        'lblItemName
        '
        Me.lblItemName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.Location = New System.Drawing.Point(269, 6)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(177, 23)
        Me.lblItemName.TabIndex = 19
        Me.lblItemName.Text = "ITEM NAME"
        '
        'lblKhanjar
        '
        Me.lblKhanjar.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKhanjar.Location = New System.Drawing.Point(1057, 6)
        Me.lblKhanjar.Name = "lblKhanjar"
        Me.lblKhanjar.Size = New System.Drawing.Size(94, 23)
        Me.lblKhanjar.TabIndex = 23
        Me.lblKhanjar.Text = "KHANJAR"
        Me.lblKhanjar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBkOut
        '
        Me.lblBkOut.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBkOut.Location = New System.Drawing.Point(984, 6)
        Me.lblBkOut.Name = "lblBkOut"
        Me.lblBkOut.Size = New System.Drawing.Size(81, 23)
        Me.lblBkOut.TabIndex = 22
        Me.lblBkOut.Text = "BK.OUT"
        Me.lblBkOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBkFill
        '
        Me.lblBkFill.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBkFill.Location = New System.Drawing.Point(896, 6)
        Me.lblBkFill.Name = "lblBkFill"
        Me.lblBkFill.Size = New System.Drawing.Size(91, 23)
        Me.lblBkFill.TabIndex = 21
        Me.lblBkFill.Text = "BK.FILL"
        Me.lblBkFill.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNumber
        '
        Me.lblNumber.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumber.Location = New System.Drawing.Point(21, 6)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(144, 23)
        Me.lblNumber.TabIndex = 16
        Me.lblNumber.Text = "NUMBER"
        Me.lblNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDate
        '
        Me.lblDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(158, 6)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(122, 23)
        Me.lblDate.TabIndex = 17
        Me.lblDate.Text = "DATE"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPcs
        '
        Me.lblPcs.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPcs.Location = New System.Drawing.Point(831, 6)
        Me.lblPcs.Name = "lblPcs"
        Me.lblPcs.Size = New System.Drawing.Size(68, 23)
        Me.lblPcs.TabIndex = 20
        Me.lblPcs.Text = "PCS"
        Me.lblPcs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker2.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(415, 50)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(17, 22)
        Me.DateTimePicker2.TabIndex = 40
        Me.DateTimePicker2.TabStop = False
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker1.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(187, 50)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(17, 22)
        Me.DateTimePicker1.TabIndex = 39
        Me.DateTimePicker1.TabStop = False
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(288, 46)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(121, 29)
        Me.txtDateTo.TabIndex = 1
        '
        'panelSelectperiod
        '
        Me.panelSelectperiod.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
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
        Me.panelSelectperiod.Location = New System.Drawing.Point(91, 330)
        Me.panelSelectperiod.Name = "panelSelectperiod"
        Me.panelSelectperiod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSelectperiod.Size = New System.Drawing.Size(457, 133)
        Me.panelSelectperiod.TabIndex = 99
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(64, 46)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(117, 29)
        Me.txtDateFrom.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCancel.Location = New System.Drawing.Point(255, 89)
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
        Me.btnAccept.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAccept.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAccept.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnAccept.Location = New System.Drawing.Point(79, 89)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAccept.Size = New System.Drawing.Size(121, 33)
        Me.btnAccept.TabIndex = 2
        Me.btnAccept.Text = "Accept"
        Me.btnAccept.UseVisualStyleBackColor = False
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Blue
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Yellow
        Me.Label24.Location = New System.Drawing.Point(0, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(455, 23)
        Me.Label24.TabIndex = 19
        Me.Label24.Text = "SELECT PERIOD"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(248, 48)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(49, 25)
        Me.Label23.TabIndex = 18
        Me.Label23.Text = "To :"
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
        Me.Label18.Size = New System.Drawing.Size(73, 25)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "From :"
        '
        'DGV
        '
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToOrderColumns = True
        Me.DGV.AllowUserToResizeColumns = False
        Me.DGV.AllowUserToResizeRows = False
        Me.DGV.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(66, 88)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(387, 83)
        Me.DGV.TabIndex = 100
        Me.DGV.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(1172, 31)
        Me.lblTitle.TabIndex = 98
        Me.lblTitle.Text = "BRICKS MODIFY"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemsReport
        '
        Me.txtItemsReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtItemsReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemsReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemsReport.ForeColor = System.Drawing.Color.Navy
        Me.txtItemsReport.Location = New System.Drawing.Point(167, 160)
        Me.txtItemsReport.Name = "txtItemsReport"
        Me.txtItemsReport.ReadOnly = True
        Me.txtItemsReport.Size = New System.Drawing.Size(128, 22)
        Me.txtItemsReport.TabIndex = 6
        Me.txtItemsReport.Text = "No"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 160)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(153, 23)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "With Item   :"
        '
        'panelControlReport
        '
        Me.panelControlReport.BackColor = System.Drawing.Color.Honeydew
        Me.panelControlReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelControlReport.Controls.Add(Me.txtRemark)
        Me.panelControlReport.Controls.Add(Me.Label58)
        Me.panelControlReport.Controls.Add(Me.txtRemarkCond)
        Me.panelControlReport.Controls.Add(Me.Label1)
        Me.panelControlReport.Controls.Add(Me.txtMrReport)
        Me.panelControlReport.Controls.Add(Me.txtCityReport)
        Me.panelControlReport.Controls.Add(Me.Label15)
        Me.panelControlReport.Controls.Add(Me.txtPartyReport)
        Me.panelControlReport.Controls.Add(Me.Label37)
        Me.panelControlReport.Controls.Add(Me.txtRoutReport)
        Me.panelControlReport.Controls.Add(Me.Label44)
        Me.panelControlReport.Controls.Add(Me.txtAreaRerpot)
        Me.panelControlReport.Controls.Add(Me.Label49)
        Me.panelControlReport.Controls.Add(Me.Label20)
        Me.panelControlReport.Controls.Add(Me.txtTotalReport)
        Me.panelControlReport.Controls.Add(Me.Label19)
        Me.panelControlReport.Controls.Add(Me.txtOrderReport)
        Me.panelControlReport.Controls.Add(Me.txtCashCreditReport)
        Me.panelControlReport.Controls.Add(Me.Label2)
        Me.panelControlReport.Controls.Add(Me.Label5)
        Me.panelControlReport.Controls.Add(Me.txtNumberTo)
        Me.panelControlReport.Controls.Add(Me.Label10)
        Me.panelControlReport.Controls.Add(Me.txtNumberFrom)
        Me.panelControlReport.Controls.Add(Me.Label11)
        Me.panelControlReport.Controls.Add(Me.txtItemsReport)
        Me.panelControlReport.Controls.Add(Me.Label12)
        Me.panelControlReport.Controls.Add(Me.txtFormatReport)
        Me.panelControlReport.Controls.Add(Me.txtRepDateTo)
        Me.panelControlReport.Controls.Add(Me.Label13)
        Me.panelControlReport.Controls.Add(Me.txtRepDateFrom)
        Me.panelControlReport.Controls.Add(Me.Label14)
        Me.panelControlReport.Controls.Add(Me.Label16)
        Me.panelControlReport.Controls.Add(Me.btnExportReport)
        Me.panelControlReport.Controls.Add(Me.btnCancelReort)
        Me.panelControlReport.Controls.Add(Me.btnPreviewReport)
        Me.panelControlReport.Controls.Add(Me.btnPrintReport)
        Me.panelControlReport.Location = New System.Drawing.Point(1141, 116)
        Me.panelControlReport.Name = "panelControlReport"
        Me.panelControlReport.Size = New System.Drawing.Size(475, 476)
        Me.panelControlReport.TabIndex = 109
        '
        'txtFormatReport
        '
        Me.txtFormatReport.BackColor = System.Drawing.Color.Honeydew
        Me.txtFormatReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormatReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormatReport.ForeColor = System.Drawing.Color.Navy
        Me.txtFormatReport.Location = New System.Drawing.Point(167, 100)
        Me.txtFormatReport.Name = "txtFormatReport"
        Me.txtFormatReport.ReadOnly = True
        Me.txtFormatReport.Size = New System.Drawing.Size(290, 22)
        Me.txtFormatReport.TabIndex = 4
        Me.txtFormatReport.Text = "Summary"
        '
        'txtRepDateTo
        '
        Me.txtRepDateTo.BackColor = System.Drawing.Color.Honeydew
        Me.txtRepDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRepDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRepDateTo.ForeColor = System.Drawing.Color.Navy
        Me.txtRepDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtRepDateTo.Location = New System.Drawing.Point(354, 40)
        Me.txtRepDateTo.Mask = "00-00-0000"
        Me.txtRepDateTo.Name = "txtRepDateTo"
        Me.txtRepDateTo.Size = New System.Drawing.Size(114, 22)
        Me.txtRepDateTo.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(292, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 23)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "To :"
        '
        'txtRepDateFrom
        '
        Me.txtRepDateFrom.BackColor = System.Drawing.Color.Honeydew
        Me.txtRepDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRepDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRepDateFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtRepDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtRepDateFrom.Location = New System.Drawing.Point(167, 40)
        Me.txtRepDateFrom.Mask = "00-00-0000"
        Me.txtRepDateFrom.Name = "txtRepDateFrom"
        Me.txtRepDateFrom.Size = New System.Drawing.Size(114, 22)
        Me.txtRepDateFrom.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(153, 23)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Report From :"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label16.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(0, -1)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(474, 32)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "REPORT CONTROLS"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnExportReport
        '
        Me.btnExportReport.BackColor = System.Drawing.Color.White
        Me.btnExportReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportReport.ForeColor = System.Drawing.Color.Blue
        Me.btnExportReport.Location = New System.Drawing.Point(237, 432)
        Me.btnExportReport.Name = "btnExportReport"
        Me.btnExportReport.Size = New System.Drawing.Size(110, 33)
        Me.btnExportReport.TabIndex = 18
        Me.btnExportReport.Text = "&Export"
        Me.btnExportReport.UseVisualStyleBackColor = False
        '
        'btnCancelReort
        '
        Me.btnCancelReort.BackColor = System.Drawing.Color.White
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelReort.Location = New System.Drawing.Point(349, 432)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(110, 33)
        Me.btnCancelReort.TabIndex = 19
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = False
        '
        'btnPreviewReport
        '
        Me.btnPreviewReport.BackColor = System.Drawing.Color.White
        Me.btnPreviewReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPreviewReport.Location = New System.Drawing.Point(13, 432)
        Me.btnPreviewReport.Name = "btnPreviewReport"
        Me.btnPreviewReport.Size = New System.Drawing.Size(110, 33)
        Me.btnPreviewReport.TabIndex = 16
        Me.btnPreviewReport.Text = "Pre&View"
        Me.btnPreviewReport.UseVisualStyleBackColor = False
        '
        'panelFilling
        '
        Me.panelFilling.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelFilling.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFilling.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelFilling.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelFilling.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelFilling.Location = New System.Drawing.Point(626, 45)
        Me.panelFilling.Name = "panelFilling"
        Me.panelFilling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFilling.Size = New System.Drawing.Size(1, 389)
        Me.panelFilling.TabIndex = 108
        '
        'panelDate
        '
        Me.panelDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelDate.Location = New System.Drawing.Point(297, 45)
        Me.panelDate.Name = "panelDate"
        Me.panelDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDate.Size = New System.Drawing.Size(1, 389)
        Me.panelDate.TabIndex = 107
        '
        'panelName
        '
        Me.panelName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelName.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelName.Location = New System.Drawing.Point(409, 44)
        Me.panelName.Name = "panelName"
        Me.panelName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelName.Size = New System.Drawing.Size(1, 390)
        Me.panelName.TabIndex = 106
        '
        'panelOutput
        '
        Me.panelOutput.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelOutput.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelOutput.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelOutput.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelOutput.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelOutput.Location = New System.Drawing.Point(783, 45)
        Me.panelOutput.Name = "panelOutput"
        Me.panelOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelOutput.Size = New System.Drawing.Size(1, 389)
        Me.panelOutput.TabIndex = 105
        '
        'panelPcs
        '
        Me.panelPcs.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelPcs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPcs.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPcs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPcs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelPcs.Location = New System.Drawing.Point(901, 45)
        Me.panelPcs.Name = "panelPcs"
        Me.panelPcs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPcs.Size = New System.Drawing.Size(1, 389)
        Me.panelPcs.TabIndex = 104
        '
        'panelBkFill
        '
        Me.panelBkFill.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelBkFill.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBkFill.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelBkFill.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelBkFill.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelBkFill.Location = New System.Drawing.Point(1067, 49)
        Me.panelBkFill.Name = "panelBkFill"
        Me.panelBkFill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelBkFill.Size = New System.Drawing.Size(1, 389)
        Me.panelBkFill.TabIndex = 117
        '
        'panelBkOut
        '
        Me.panelBkOut.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelBkOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBkOut.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelBkOut.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelBkOut.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelBkOut.Location = New System.Drawing.Point(1089, 51)
        Me.panelBkOut.Name = "panelBkOut"
        Me.panelBkOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelBkOut.Size = New System.Drawing.Size(1, 389)
        Me.panelBkOut.TabIndex = 118
        '
        'panelKhanjar
        '
        Me.panelKhanjar.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelKhanjar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelKhanjar.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelKhanjar.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelKhanjar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelKhanjar.Location = New System.Drawing.Point(1109, 50)
        Me.panelKhanjar.Name = "panelKhanjar"
        Me.panelKhanjar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelKhanjar.Size = New System.Drawing.Size(1, 389)
        Me.panelKhanjar.TabIndex = 119
        '
        'panelFillPcs1
        '
        Me.panelFillPcs1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelFillPcs1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFillPcs1.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelFillPcs1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelFillPcs1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelFillPcs1.Location = New System.Drawing.Point(661, 45)
        Me.panelFillPcs1.Name = "panelFillPcs1"
        Me.panelFillPcs1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFillPcs1.Size = New System.Drawing.Size(1, 389)
        Me.panelFillPcs1.TabIndex = 120
        '
        'panelFillPcs2
        '
        Me.panelFillPcs2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelFillPcs2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFillPcs2.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelFillPcs2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelFillPcs2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelFillPcs2.Location = New System.Drawing.Point(702, 88)
        Me.panelFillPcs2.Name = "panelFillPcs2"
        Me.panelFillPcs2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFillPcs2.Size = New System.Drawing.Size(1, 389)
        Me.panelFillPcs2.TabIndex = 121
        '
        'lblFillPcs1
        '
        Me.lblFillPcs1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFillPcs1.Location = New System.Drawing.Point(544, 7)
        Me.lblFillPcs1.Name = "lblFillPcs1"
        Me.lblFillPcs1.Size = New System.Drawing.Size(68, 23)
        Me.lblFillPcs1.TabIndex = 24
        Me.lblFillPcs1.Text = "F1"
        Me.lblFillPcs1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFillPcs2
        '
        Me.lblFillPcs2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFillPcs2.Location = New System.Drawing.Point(618, 8)
        Me.lblFillPcs2.Name = "lblFillPcs2"
        Me.lblFillPcs2.Size = New System.Drawing.Size(68, 23)
        Me.lblFillPcs2.TabIndex = 25
        Me.lblFillPcs2.Text = "F2"
        Me.lblFillPcs2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotF1
        '
        Me.lblTotF1.BackColor = System.Drawing.Color.Transparent
        Me.lblTotF1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotF1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotF1.ForeColor = System.Drawing.Color.Blue
        Me.lblTotF1.Location = New System.Drawing.Point(594, 20)
        Me.lblTotF1.Name = "lblTotF1"
        Me.lblTotF1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotF1.Size = New System.Drawing.Size(68, 17)
        Me.lblTotF1.TabIndex = 61
        Me.lblTotF1.Text = "0.00"
        Me.lblTotF1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotF2
        '
        Me.lblTotF2.BackColor = System.Drawing.Color.Transparent
        Me.lblTotF2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotF2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotF2.ForeColor = System.Drawing.Color.Blue
        Me.lblTotF2.Location = New System.Drawing.Point(634, 3)
        Me.lblTotF2.Name = "lblTotF2"
        Me.lblTotF2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotF2.Size = New System.Drawing.Size(68, 17)
        Me.lblTotF2.TabIndex = 62
        Me.lblTotF2.Text = "0.00"
        Me.lblTotF2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbExcel
        '
        Me.pbExcel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbExcel.Image = My.Resources.Resources.excel_icon
        Me.pbExcel.Location = New System.Drawing.Point(1020, 55)
        Me.pbExcel.Name = "pbExcel"
        Me.pbExcel.Size = New System.Drawing.Size(35, 25)
        Me.pbExcel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbExcel.TabIndex = 63
        Me.pbExcel.TabStop = False
        '
        'bricksModifyForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(1172, 685)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelFillPcs2)
        Me.Controls.Add(Me.panelFillPcs1)
        Me.Controls.Add(Me.panelKhanjar)
        Me.Controls.Add(Me.panelBkOut)
        Me.Controls.Add(Me.panelBkFill)
        Me.Controls.Add(Me.panelControlReport)
        Me.Controls.Add(Me.cmbGraphStyle)
        Me.Controls.Add(Me.panelWait)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelSearch)
        Me.Controls.Add(Me.panelSelectperiod)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelFilling)
        Me.Controls.Add(Me.panelDate)
        Me.Controls.Add(Me.panelName)
        Me.Controls.Add(Me.panelOutput)
        Me.Controls.Add(Me.panelPcs)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.DGV)
        Me.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Name = "bricksModifyForm"
        Me.panelWait.ResumeLayout(False)
        Me.panelSearch.ResumeLayout(False)
        Me.panelHeader.ResumeLayout(False)
        Me.panelSelectperiod.ResumeLayout(False)
        Me.panelSelectperiod.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelControlReport.ResumeLayout(False)
        Me.panelControlReport.PerformLayout()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
