Partial Class SalePurchaseRegisterPrintForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtPartyReport = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtRoutReport = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtAreaRerpot = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.panelControlReport = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.btnExport = New System.Windows.Forms.Button
        Me.txtType = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtTinNo = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMrReport = New System.Windows.Forms.TextBox
        Me.txtCityReport = New System.Windows.Forms.TextBox
        Me.txtVoucher = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtNumberTo = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtNumberFrom = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtSeries = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtLedger = New System.Windows.Forms.TextBox
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.btnCancelReort = New System.Windows.Forms.Button
        Me.btnPreviewReport = New System.Windows.Forms.Button
        Me.btnPrintReport = New System.Windows.Forms.Button
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.btnEmail = New System.Windows.Forms.Button
        Me.panelControlReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(34, 290)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(153, 23)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "Station     :"
        '
        'txtPartyReport
        '
        Me.txtPartyReport.BackColor = System.Drawing.Color.LightCyan
        Me.txtPartyReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPartyReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPartyReport.ForeColor = System.Drawing.Color.Navy
        Me.txtPartyReport.Location = New System.Drawing.Point(193, 260)
        Me.txtPartyReport.Name = "txtPartyReport"
        Me.txtPartyReport.ReadOnly = True
        Me.txtPartyReport.Size = New System.Drawing.Size(117, 22)
        Me.txtPartyReport.TabIndex = 9
        Me.txtPartyReport.Text = "ALL"
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(34, 260)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(153, 23)
        Me.Label37.TabIndex = 32
        Me.Label37.Text = "Party       :"
        '
        'txtRoutReport
        '
        Me.txtRoutReport.BackColor = System.Drawing.Color.LightCyan
        Me.txtRoutReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRoutReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoutReport.ForeColor = System.Drawing.Color.Navy
        Me.txtRoutReport.Location = New System.Drawing.Point(192, 350)
        Me.txtRoutReport.Name = "txtRoutReport"
        Me.txtRoutReport.ReadOnly = True
        Me.txtRoutReport.Size = New System.Drawing.Size(117, 22)
        Me.txtRoutReport.TabIndex = 12
        Me.txtRoutReport.Text = "ALL"
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(33, 350)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(153, 23)
        Me.Label44.TabIndex = 31
        Me.Label44.Text = "Rout        :"
        '
        'txtAreaRerpot
        '
        Me.txtAreaRerpot.BackColor = System.Drawing.Color.LightCyan
        Me.txtAreaRerpot.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAreaRerpot.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAreaRerpot.ForeColor = System.Drawing.Color.Navy
        Me.txtAreaRerpot.Location = New System.Drawing.Point(193, 320)
        Me.txtAreaRerpot.Name = "txtAreaRerpot"
        Me.txtAreaRerpot.ReadOnly = True
        Me.txtAreaRerpot.Size = New System.Drawing.Size(117, 22)
        Me.txtAreaRerpot.TabIndex = 11
        Me.txtAreaRerpot.Text = "ALL"
        '
        'Label49
        '
        Me.Label49.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(34, 320)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(153, 23)
        Me.Label49.TabIndex = 30
        Me.Label49.Text = "Area        :"
        '
        'panelControlReport
        '
        Me.panelControlReport.BackColor = System.Drawing.Color.LightCyan
        Me.panelControlReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelControlReport.Controls.Add(Me.Label6)
        Me.panelControlReport.Controls.Add(Me.txtStatus)
        Me.panelControlReport.Controls.Add(Me.btnEmail)
        Me.panelControlReport.Controls.Add(Me.btnExport)
        Me.panelControlReport.Controls.Add(Me.txtType)
        Me.panelControlReport.Controls.Add(Me.Label3)
        Me.panelControlReport.Controls.Add(Me.Label4)
        Me.panelControlReport.Controls.Add(Me.txtTinNo)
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
        Me.panelControlReport.Controls.Add(Me.txtVoucher)
        Me.panelControlReport.Controls.Add(Me.Label2)
        Me.panelControlReport.Controls.Add(Me.Label5)
        Me.panelControlReport.Controls.Add(Me.txtNumberTo)
        Me.panelControlReport.Controls.Add(Me.Label10)
        Me.panelControlReport.Controls.Add(Me.txtNumberFrom)
        Me.panelControlReport.Controls.Add(Me.Label11)
        Me.panelControlReport.Controls.Add(Me.txtSeries)
        Me.panelControlReport.Controls.Add(Me.Label12)
        Me.panelControlReport.Controls.Add(Me.txtLedger)
        Me.panelControlReport.Controls.Add(Me.txtDateTo)
        Me.panelControlReport.Controls.Add(Me.Label13)
        Me.panelControlReport.Controls.Add(Me.txtDateFrom)
        Me.panelControlReport.Controls.Add(Me.Label14)
        Me.panelControlReport.Controls.Add(Me.lblTitle)
        Me.panelControlReport.Controls.Add(Me.btnCancelReort)
        Me.panelControlReport.Controls.Add(Me.btnPreviewReport)
        Me.panelControlReport.Controls.Add(Me.btnPrintReport)
        Me.panelControlReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelControlReport.Location = New System.Drawing.Point(0, 0)
        Me.panelControlReport.Name = "panelControlReport"
        Me.panelControlReport.Size = New System.Drawing.Size(550, 500)
        Me.panelControlReport.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(33, 408)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(153, 23)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "Cash/Cr     :"
        '
        'txtStatus
        '
        Me.txtStatus.BackColor = System.Drawing.Color.LightCyan
        Me.txtStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.ForeColor = System.Drawing.Color.Navy
        Me.txtStatus.Location = New System.Drawing.Point(192, 408)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(117, 22)
        Me.txtStatus.TabIndex = 14
        Me.txtStatus.Text = "ALL"
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.Color.White
        Me.btnExport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.Color.Blue
        Me.btnExport.Location = New System.Drawing.Point(231, 450)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(86, 33)
        Me.btnExport.TabIndex = 17
        Me.btnExport.Text = "&Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'txtType
        '
        Me.txtType.BackColor = System.Drawing.Color.LightCyan
        Me.txtType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType.ForeColor = System.Drawing.Color.Navy
        Me.txtType.Location = New System.Drawing.Point(192, 108)
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(301, 22)
        Me.txtType.TabIndex = 4
        Me.txtType.Text = "LOCAL"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(33, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(163, 23)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Type        :"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(33, 139)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(153, 23)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "Tin No.     :"
        '
        'txtTinNo
        '
        Me.txtTinNo.BackColor = System.Drawing.Color.LightCyan
        Me.txtTinNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTinNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTinNo.ForeColor = System.Drawing.Color.Navy
        Me.txtTinNo.Location = New System.Drawing.Point(192, 139)
        Me.txtTinNo.Name = "txtTinNo"
        Me.txtTinNo.ReadOnly = True
        Me.txtTinNo.Size = New System.Drawing.Size(243, 22)
        Me.txtTinNo.TabIndex = 5
        Me.txtTinNo.Text = "BOTH"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(34, 380)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 23)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Sal.Man     :"
        '
        'txtMrReport
        '
        Me.txtMrReport.BackColor = System.Drawing.Color.LightCyan
        Me.txtMrReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMrReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMrReport.ForeColor = System.Drawing.Color.Navy
        Me.txtMrReport.Location = New System.Drawing.Point(193, 380)
        Me.txtMrReport.Name = "txtMrReport"
        Me.txtMrReport.ReadOnly = True
        Me.txtMrReport.Size = New System.Drawing.Size(117, 22)
        Me.txtMrReport.TabIndex = 13
        Me.txtMrReport.Text = "ALL"
        '
        'txtCityReport
        '
        Me.txtCityReport.BackColor = System.Drawing.Color.LightCyan
        Me.txtCityReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCityReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCityReport.ForeColor = System.Drawing.Color.Navy
        Me.txtCityReport.Location = New System.Drawing.Point(193, 290)
        Me.txtCityReport.Name = "txtCityReport"
        Me.txtCityReport.ReadOnly = True
        Me.txtCityReport.Size = New System.Drawing.Size(117, 22)
        Me.txtCityReport.TabIndex = 10
        Me.txtCityReport.Text = "ALL"
        '
        'txtVoucher
        '
        Me.txtVoucher.BackColor = System.Drawing.Color.LightCyan
        Me.txtVoucher.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVoucher.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVoucher.ForeColor = System.Drawing.Color.Navy
        Me.txtVoucher.Location = New System.Drawing.Point(192, 200)
        Me.txtVoucher.Name = "txtVoucher"
        Me.txtVoucher.ReadOnly = True
        Me.txtVoucher.Size = New System.Drawing.Size(128, 22)
        Me.txtVoucher.TabIndex = 7
        Me.txtVoucher.Text = "BOTH"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(33, 200)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 23)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Voucher From:"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(317, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 23)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "To :"
        '
        'txtNumberTo
        '
        Me.txtNumberTo.BackColor = System.Drawing.Color.LightCyan
        Me.txtNumberTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumberTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberTo.ForeColor = System.Drawing.Color.Navy
        Me.txtNumberTo.Location = New System.Drawing.Point(369, 78)
        Me.txtNumberTo.Name = "txtNumberTo"
        Me.txtNumberTo.Size = New System.Drawing.Size(113, 22)
        Me.txtNumberTo.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(33, 78)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 23)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Number From :"
        '
        'txtNumberFrom
        '
        Me.txtNumberFrom.BackColor = System.Drawing.Color.LightCyan
        Me.txtNumberFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNumberFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtNumberFrom.Location = New System.Drawing.Point(192, 78)
        Me.txtNumberFrom.Name = "txtNumberFrom"
        Me.txtNumberFrom.Size = New System.Drawing.Size(113, 22)
        Me.txtNumberFrom.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(33, 170)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(153, 23)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Ledger      :"
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.LightCyan
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSeries.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeries.ForeColor = System.Drawing.Color.Navy
        Me.txtSeries.Location = New System.Drawing.Point(192, 230)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.ReadOnly = True
        Me.txtSeries.Size = New System.Drawing.Size(128, 22)
        Me.txtSeries.TabIndex = 8
        Me.txtSeries.Text = "ALL"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(33, 230)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(153, 23)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "Series      :"
        '
        'txtLedger
        '
        Me.txtLedger.BackColor = System.Drawing.Color.LightCyan
        Me.txtLedger.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLedger.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLedger.ForeColor = System.Drawing.Color.Navy
        Me.txtLedger.Location = New System.Drawing.Point(192, 170)
        Me.txtLedger.Name = "txtLedger"
        Me.txtLedger.ReadOnly = True
        Me.txtLedger.Size = New System.Drawing.Size(290, 22)
        Me.txtLedger.TabIndex = 6
        Me.txtLedger.Text = "ALL"
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.LightCyan
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.Navy
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(379, 48)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(114, 22)
        Me.txtDateTo.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(317, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 23)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "To :"
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.LightCyan
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(192, 48)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(114, 22)
        Me.txtDateFrom.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(33, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(153, 23)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Report From :"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(548, 32)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "Controls"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancelReort
        '
        Me.btnCancelReort.BackColor = System.Drawing.Color.White
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelReort.Location = New System.Drawing.Point(419, 450)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(86, 33)
        Me.btnCancelReort.TabIndex = 19
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = False
        '
        'btnPreviewReport
        '
        Me.btnPreviewReport.BackColor = System.Drawing.Color.White
        Me.btnPreviewReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPreviewReport.Location = New System.Drawing.Point(43, 450)
        Me.btnPreviewReport.Name = "btnPreviewReport"
        Me.btnPreviewReport.Size = New System.Drawing.Size(86, 33)
        Me.btnPreviewReport.TabIndex = 15
        Me.btnPreviewReport.Text = "&View"
        Me.btnPreviewReport.UseVisualStyleBackColor = False
        '
        'btnPrintReport
        '
        Me.btnPrintReport.BackColor = System.Drawing.Color.White
        Me.btnPrintReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintReport.Location = New System.Drawing.Point(137, 450)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(86, 33)
        Me.btnPrintReport.TabIndex = 16
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = False
        '
        'btnEmail
        '
        Me.btnEmail.BackColor = System.Drawing.Color.White
        Me.btnEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ForeColor = System.Drawing.Color.Blue
        Me.btnEmail.Location = New System.Drawing.Point(325, 450)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(86, 33)
        Me.btnEmail.TabIndex = 18
        Me.btnEmail.Text = "e-&Mail"
        Me.btnEmail.UseVisualStyleBackColor = False
        '
        'SalePurchaseRegisterPrintForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(550, 500)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelControlReport)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "SalePurchaseRegisterPrintForm"
        Me.Text = "SalePurchaseRegisterPrintForm"
        Me.panelControlReport.ResumeLayout(False)
        Me.panelControlReport.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtPartyReport As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtRoutReport As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
End Class
