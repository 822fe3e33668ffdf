Partial Class StockSalesAnalysisForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtMr = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.panelControlReport = New System.Windows.Forms.Panel()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtReportType = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtBatch = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtClsValue = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtIssuValue = New System.Windows.Forms.TextBox()
        Me.txtRecValue = New System.Windows.Forms.TextBox()
        Me.txtOpeValue = New System.Windows.Forms.TextBox()
        Me.txtItems = New System.Windows.Forms.TextBox()
        Me.txtNumberTo = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtNumberFrom = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtParty = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtRout = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.txtGodwon = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnCancelReort = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.TxtCategary = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.panelControlReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtMr
        '
        Me.txtMr.BackColor = System.Drawing.Color.SeaShell
        Me.txtMr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMr.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMr.ForeColor = System.Drawing.Color.Blue
        Me.txtMr.Location = New System.Drawing.Point(192, 446)
        Me.txtMr.Name = "txtMr"
        Me.txtMr.ReadOnly = True
        Me.txtMr.Size = New System.Drawing.Size(128, 22)
        Me.txtMr.TabIndex = 16
        Me.txtMr.Text = "ALL"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(32, 446)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(153, 23)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Sal.Man     :"
        '
        'panelControlReport
        '
        Me.panelControlReport.BackColor = System.Drawing.Color.SeaShell
        Me.panelControlReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelControlReport.Controls.Add(Me.btnEmail)
        Me.panelControlReport.Controls.Add(Me.btnExcel)
        Me.panelControlReport.Controls.Add(Me.btnPrintReport)
        Me.panelControlReport.Controls.Add(Me.Label11)
        Me.panelControlReport.Controls.Add(Me.txtReportType)
        Me.panelControlReport.Controls.Add(Me.Label9)
        Me.panelControlReport.Controls.Add(Me.txtBatch)
        Me.panelControlReport.Controls.Add(Me.Label19)
        Me.panelControlReport.Controls.Add(Me.Label18)
        Me.panelControlReport.Controls.Add(Me.Label17)
        Me.panelControlReport.Controls.Add(Me.Label6)
        Me.panelControlReport.Controls.Add(Me.txtClsValue)
        Me.panelControlReport.Controls.Add(Me.Label8)
        Me.panelControlReport.Controls.Add(Me.txtIssuValue)
        Me.panelControlReport.Controls.Add(Me.txtRecValue)
        Me.panelControlReport.Controls.Add(Me.txtOpeValue)
        Me.panelControlReport.Controls.Add(Me.txtItems)
        Me.panelControlReport.Controls.Add(Me.txtNumberTo)
        Me.panelControlReport.Controls.Add(Me.Label7)
        Me.panelControlReport.Controls.Add(Me.txtNumberFrom)
        Me.panelControlReport.Controls.Add(Me.txtCity)
        Me.panelControlReport.Controls.Add(Me.Label2)
        Me.panelControlReport.Controls.Add(Me.txtParty)
        Me.panelControlReport.Controls.Add(Me.Label4)
        Me.panelControlReport.Controls.Add(Me.txtMr)
        Me.panelControlReport.Controls.Add(Me.Label3)
        Me.panelControlReport.Controls.Add(Me.txtRout)
        Me.panelControlReport.Controls.Add(Me.Label15)
        Me.panelControlReport.Controls.Add(Me.txtArea)
        Me.panelControlReport.Controls.Add(Me.Label1)
        Me.panelControlReport.Controls.Add(Me.Label5)
        Me.panelControlReport.Controls.Add(Me.Label10)
        Me.panelControlReport.Controls.Add(Me.TxtCategary)
        Me.panelControlReport.Controls.Add(Me.txtCompany)
        Me.panelControlReport.Controls.Add(Me.txtGodwon)
        Me.panelControlReport.Controls.Add(Me.Label12)
        Me.panelControlReport.Controls.Add(Me.txtDateTo)
        Me.panelControlReport.Controls.Add(Me.Label16)
        Me.panelControlReport.Controls.Add(Me.Label13)
        Me.panelControlReport.Controls.Add(Me.txtDateFrom)
        Me.panelControlReport.Controls.Add(Me.Label14)
        Me.panelControlReport.Controls.Add(Me.lblTitle)
        Me.panelControlReport.Controls.Add(Me.btnCancelReort)
        Me.panelControlReport.Controls.Add(Me.btnView)
        Me.panelControlReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelControlReport.Location = New System.Drawing.Point(0, 0)
        Me.panelControlReport.Name = "panelControlReport"
        Me.panelControlReport.Size = New System.Drawing.Size(616, 596)
        Me.panelControlReport.TabIndex = 0
        '
        'btnEmail
        '
        Me.btnEmail.BackColor = System.Drawing.Color.White
        Me.btnEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ForeColor = System.Drawing.Color.Blue
        Me.btnEmail.Location = New System.Drawing.Point(367, 546)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(110, 33)
        Me.btnEmail.TabIndex = 22
        Me.btnEmail.Text = "e-&Mail"
        Me.btnEmail.UseVisualStyleBackColor = False
        '
        'btnExcel
        '
        Me.btnExcel.BackColor = System.Drawing.Color.White
        Me.btnExcel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcel.ForeColor = System.Drawing.Color.Blue
        Me.btnExcel.Location = New System.Drawing.Point(252, 546)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(110, 33)
        Me.btnExcel.TabIndex = 21
        Me.btnExcel.Text = "&Excel"
        Me.btnExcel.UseVisualStyleBackColor = False
        '
        'btnPrintReport
        '
        Me.btnPrintReport.BackColor = System.Drawing.Color.White
        Me.btnPrintReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintReport.Location = New System.Drawing.Point(137, 546)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(110, 33)
        Me.btnPrintReport.TabIndex = 20
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(32, 115)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(153, 23)
        Me.Label11.TabIndex = 61
        Me.Label11.Text = "Report Type :"
        '
        'txtReportType
        '
        Me.txtReportType.BackColor = System.Drawing.Color.SeaShell
        Me.txtReportType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReportType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportType.ForeColor = System.Drawing.Color.Blue
        Me.txtReportType.Location = New System.Drawing.Point(192, 115)
        Me.txtReportType.Name = "txtReportType"
        Me.txtReportType.ReadOnly = True
        Me.txtReportType.Size = New System.Drawing.Size(301, 22)
        Me.txtReportType.TabIndex = 4
        Me.txtReportType.Text = "Qty Only"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(32, 247)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(153, 23)
        Me.Label9.TabIndex = 59
        Me.Label9.Text = "Size Wise   :"
        '
        'txtBatch
        '
        Me.txtBatch.BackColor = System.Drawing.Color.SeaShell
        Me.txtBatch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBatch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBatch.ForeColor = System.Drawing.Color.Blue
        Me.txtBatch.Location = New System.Drawing.Point(192, 247)
        Me.txtBatch.Name = "txtBatch"
        Me.txtBatch.ReadOnly = True
        Me.txtBatch.Size = New System.Drawing.Size(113, 22)
        Me.txtBatch.TabIndex = 10
        Me.txtBatch.Text = "NO"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(366, 181)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 23)
        Me.Label19.TabIndex = 57
        Me.Label19.Text = "Cls:"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(32, 181)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(153, 23)
        Me.Label18.TabIndex = 57
        Me.Label18.Text = "Issu. Value :"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(368, 148)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(56, 23)
        Me.Label17.TabIndex = 57
        Me.Label17.Text = "Rec:"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(32, 148)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(153, 23)
        Me.Label6.TabIndex = 57
        Me.Label6.Text = "Open. Value :"
        '
        'txtClsValue
        '
        Me.txtClsValue.BackColor = System.Drawing.Color.SeaShell
        Me.txtClsValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtClsValue.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClsValue.ForeColor = System.Drawing.Color.Blue
        Me.txtClsValue.Location = New System.Drawing.Point(428, 181)
        Me.txtClsValue.Name = "txtClsValue"
        Me.txtClsValue.ReadOnly = True
        Me.txtClsValue.Size = New System.Drawing.Size(114, 22)
        Me.txtClsValue.TabIndex = 8
        Me.txtClsValue.Text = "A-Rate"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(32, 214)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(153, 23)
        Me.Label8.TabIndex = 57
        Me.Label8.Text = "Items       :"
        '
        'txtIssuValue
        '
        Me.txtIssuValue.BackColor = System.Drawing.Color.SeaShell
        Me.txtIssuValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIssuValue.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIssuValue.ForeColor = System.Drawing.Color.Blue
        Me.txtIssuValue.Location = New System.Drawing.Point(192, 181)
        Me.txtIssuValue.Name = "txtIssuValue"
        Me.txtIssuValue.ReadOnly = True
        Me.txtIssuValue.Size = New System.Drawing.Size(114, 22)
        Me.txtIssuValue.TabIndex = 7
        Me.txtIssuValue.Text = "Tran.Rate"
        '
        'txtRecValue
        '
        Me.txtRecValue.BackColor = System.Drawing.Color.SeaShell
        Me.txtRecValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRecValue.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRecValue.ForeColor = System.Drawing.Color.Blue
        Me.txtRecValue.Location = New System.Drawing.Point(430, 148)
        Me.txtRecValue.Name = "txtRecValue"
        Me.txtRecValue.ReadOnly = True
        Me.txtRecValue.Size = New System.Drawing.Size(114, 22)
        Me.txtRecValue.TabIndex = 6
        Me.txtRecValue.Text = "Tran.Rate"
        '
        'txtOpeValue
        '
        Me.txtOpeValue.BackColor = System.Drawing.Color.SeaShell
        Me.txtOpeValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOpeValue.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpeValue.ForeColor = System.Drawing.Color.Blue
        Me.txtOpeValue.Location = New System.Drawing.Point(192, 148)
        Me.txtOpeValue.Name = "txtOpeValue"
        Me.txtOpeValue.ReadOnly = True
        Me.txtOpeValue.Size = New System.Drawing.Size(114, 22)
        Me.txtOpeValue.TabIndex = 5
        Me.txtOpeValue.Text = "A-Rate"
        '
        'txtItems
        '
        Me.txtItems.BackColor = System.Drawing.Color.SeaShell
        Me.txtItems.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItems.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItems.ForeColor = System.Drawing.Color.Blue
        Me.txtItems.Location = New System.Drawing.Point(192, 214)
        Me.txtItems.Name = "txtItems"
        Me.txtItems.ReadOnly = True
        Me.txtItems.Size = New System.Drawing.Size(301, 22)
        Me.txtItems.TabIndex = 9
        Me.txtItems.Text = "ALL"
        '
        'txtNumberTo
        '
        Me.txtNumberTo.BackColor = System.Drawing.Color.SeaShell
        Me.txtNumberTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumberTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberTo.ForeColor = System.Drawing.Color.Navy
        Me.txtNumberTo.Location = New System.Drawing.Point(430, 82)
        Me.txtNumberTo.Name = "txtNumberTo"
        Me.txtNumberTo.Size = New System.Drawing.Size(162, 22)
        Me.txtNumberTo.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(32, 82)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(153, 23)
        Me.Label7.TabIndex = 54
        Me.Label7.Text = "Number From :"
        '
        'txtNumberFrom
        '
        Me.txtNumberFrom.BackColor = System.Drawing.Color.SeaShell
        Me.txtNumberFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumberFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtNumberFrom.Location = New System.Drawing.Point(192, 82)
        Me.txtNumberFrom.Name = "txtNumberFrom"
        Me.txtNumberFrom.Size = New System.Drawing.Size(162, 22)
        Me.txtNumberFrom.TabIndex = 2
        '
        'txtCity
        '
        Me.txtCity.BackColor = System.Drawing.Color.SeaShell
        Me.txtCity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCity.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.ForeColor = System.Drawing.Color.Blue
        Me.txtCity.Location = New System.Drawing.Point(192, 413)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.ReadOnly = True
        Me.txtCity.Size = New System.Drawing.Size(128, 22)
        Me.txtCity.TabIndex = 15
        Me.txtCity.Text = "ALL"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(32, 413)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 23)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "Station     :"
        '
        'txtParty
        '
        Me.txtParty.BackColor = System.Drawing.Color.SeaShell
        Me.txtParty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtParty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParty.ForeColor = System.Drawing.Color.Blue
        Me.txtParty.Location = New System.Drawing.Point(192, 380)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.ReadOnly = True
        Me.txtParty.Size = New System.Drawing.Size(128, 22)
        Me.txtParty.TabIndex = 14
        Me.txtParty.Text = "ALL"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(32, 380)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(153, 23)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Party       :"
        '
        'txtRout
        '
        Me.txtRout.BackColor = System.Drawing.Color.SeaShell
        Me.txtRout.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRout.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRout.ForeColor = System.Drawing.Color.Blue
        Me.txtRout.Location = New System.Drawing.Point(192, 512)
        Me.txtRout.Name = "txtRout"
        Me.txtRout.ReadOnly = True
        Me.txtRout.Size = New System.Drawing.Size(128, 22)
        Me.txtRout.TabIndex = 18
        Me.txtRout.Text = "ALL"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(32, 512)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(153, 23)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Rout        :"
        '
        'txtArea
        '
        Me.txtArea.BackColor = System.Drawing.Color.SeaShell
        Me.txtArea.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtArea.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArea.ForeColor = System.Drawing.Color.Blue
        Me.txtArea.Location = New System.Drawing.Point(192, 479)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.ReadOnly = True
        Me.txtArea.Size = New System.Drawing.Size(128, 22)
        Me.txtArea.TabIndex = 17
        Me.txtArea.Text = "ALL"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 479)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 23)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Area        :"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(32, 280)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 23)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Company     :"
        '
        'txtCompany
        '
        Me.txtCompany.BackColor = System.Drawing.Color.SeaShell
        Me.txtCompany.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCompany.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompany.ForeColor = System.Drawing.Color.Blue
        Me.txtCompany.Location = New System.Drawing.Point(192, 280)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.ReadOnly = True
        Me.txtCompany.Size = New System.Drawing.Size(113, 22)
        Me.txtCompany.TabIndex = 11
        Me.txtCompany.Text = "ALL"
        '
        'txtGodwon
        '
        Me.txtGodwon.BackColor = System.Drawing.Color.SeaShell
        Me.txtGodwon.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGodwon.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGodwon.ForeColor = System.Drawing.Color.Blue
        Me.txtGodwon.Location = New System.Drawing.Point(192, 347)
        Me.txtGodwon.Name = "txtGodwon"
        Me.txtGodwon.ReadOnly = True
        Me.txtGodwon.Size = New System.Drawing.Size(128, 22)
        Me.txtGodwon.TabIndex = 13
        Me.txtGodwon.Text = "ALL"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(32, 347)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(153, 23)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "Godwon      :"
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.SeaShell
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.Blue
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(430, 49)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(114, 22)
        Me.txtDateTo.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(368, 82)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(54, 23)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "To :"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(368, 49)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 23)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "To :"
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.SeaShell
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(192, 49)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(114, 22)
        Me.txtDateFrom.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(32, 49)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(153, 23)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Report From :"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(614, 29)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "STOCK AND SALES ANALYSIS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancelReort
        '
        Me.btnCancelReort.BackColor = System.Drawing.Color.White
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelReort.Location = New System.Drawing.Point(482, 546)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(110, 33)
        Me.btnCancelReort.TabIndex = 23
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = False
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Blue
        Me.btnView.Location = New System.Drawing.Point(22, 546)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(110, 33)
        Me.btnView.TabIndex = 19
        Me.btnView.Text = "&View"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'TxtCategary
        '
        Me.TxtCategary.BackColor = System.Drawing.Color.SeaShell
        Me.TxtCategary.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtCategary.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCategary.ForeColor = System.Drawing.Color.Blue
        Me.TxtCategary.Location = New System.Drawing.Point(192, 312)
        Me.TxtCategary.Name = "TxtCategary"
        Me.TxtCategary.ReadOnly = True
        Me.TxtCategary.Size = New System.Drawing.Size(113, 22)
        Me.TxtCategary.TabIndex = 12
        Me.TxtCategary.Text = "ALL"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(32, 312)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(153, 23)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Categary    :"
        '
        'StockSalesAnalysisForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.OldLace
        Me.ClientSize = New System.Drawing.Size(616, 596)
        Me.Controls.Add(Me.panelControlReport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "StockSalesAnalysisForm"
        Me.Text = "StockSalesAnalysisForm"
        Me.panelControlReport.ResumeLayout(False)
        Me.panelControlReport.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
