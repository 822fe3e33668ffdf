<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DailyDispatchSummaryReportForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelControlReport = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMrReport = New System.Windows.Forms.TextBox()
        Me.txtCityReport = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtPartyReport = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtRoutReport = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtAreaRerpot = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtTotalReport = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtOrderReport = New System.Windows.Forms.TextBox()
        Me.txtCashCreditReport = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNumberTo = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtNumberFrom = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtItemsReport = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtFormatReport = New System.Windows.Forms.TextBox()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnCancelReort = New System.Windows.Forms.Button()
        Me.btnPreviewReport = New System.Windows.Forms.Button()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.panelControlReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelControlReport
        '
        Me.panelControlReport.BackColor = System.Drawing.Color.Honeydew
        Me.panelControlReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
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
        Me.panelControlReport.Controls.Add(Me.txtDateTo)
        Me.panelControlReport.Controls.Add(Me.Label13)
        Me.panelControlReport.Controls.Add(Me.txtDateFrom)
        Me.panelControlReport.Controls.Add(Me.Label14)
        Me.panelControlReport.Controls.Add(Me.Label16)
        Me.panelControlReport.Controls.Add(Me.btnCancelReort)
        Me.panelControlReport.Controls.Add(Me.btnPreviewReport)
        Me.panelControlReport.Controls.Add(Me.btnPrintReport)
        Me.panelControlReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelControlReport.Location = New System.Drawing.Point(0, 0)
        Me.panelControlReport.Name = "panelControlReport"
        Me.panelControlReport.Size = New System.Drawing.Size(480, 450)
        Me.panelControlReport.TabIndex = 90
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
        Me.txtMrReport.TabIndex = 29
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
        Me.txtCityReport.TabIndex = 26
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
        Me.txtPartyReport.TabIndex = 25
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
        Me.txtRoutReport.TabIndex = 28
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
        Me.txtAreaRerpot.TabIndex = 27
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
        Me.txtTotalReport.TabIndex = 9
        Me.txtTotalReport.Text = "No"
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
        Me.txtOrderReport.TabIndex = 8
        Me.txtOrderReport.Text = "Date"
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
        Me.txtCashCreditReport.TabIndex = 7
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
        Me.txtFormatReport.TabIndex = 10
        Me.txtFormatReport.Text = "Summary"
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.Honeydew
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.Navy
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(354, 40)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(114, 22)
        Me.txtDateTo.TabIndex = 1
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
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.Honeydew
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(167, 40)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(114, 22)
        Me.txtDateFrom.TabIndex = 0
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
        Me.Label16.Text = "Controls"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancelReort
        '
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCancelReort.Location = New System.Drawing.Point(310, 403)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(110, 33)
        Me.btnCancelReort.TabIndex = 14
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = True
        '
        'btnPreviewReport
        '
        Me.btnPreviewReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewReport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPreviewReport.Location = New System.Drawing.Point(58, 403)
        Me.btnPreviewReport.Name = "btnPreviewReport"
        Me.btnPreviewReport.Size = New System.Drawing.Size(110, 33)
        Me.btnPreviewReport.TabIndex = 11
        Me.btnPreviewReport.Text = "Pre&View"
        Me.btnPreviewReport.UseVisualStyleBackColor = True
        '
        'btnPrintReport
        '
        Me.btnPrintReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPrintReport.Location = New System.Drawing.Point(184, 403)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(110, 33)
        Me.btnPrintReport.TabIndex = 12
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = True
        '
        'DailyDispatchSummaryReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Honeydew
        Me.ClientSize = New System.Drawing.Size(480, 450)
        Me.Controls.Add(Me.panelControlReport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "DailyDispatchSummaryReportForm"
        Me.Text = "DailyDayMonthBillwiseReportForm"
        Me.panelControlReport.ResumeLayout(False)
        Me.panelControlReport.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panelControlReport As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents txtMrReport As TextBox
    Friend WithEvents txtCityReport As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtPartyReport As TextBox
    Friend WithEvents Label37 As Label
    Friend WithEvents txtRoutReport As TextBox
    Friend WithEvents Label44 As Label
    Friend WithEvents txtAreaRerpot As TextBox
    Friend WithEvents Label49 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents txtTotalReport As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents txtOrderReport As TextBox
    Friend WithEvents txtCashCreditReport As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtNumberTo As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtNumberFrom As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txtItemsReport As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txtFormatReport As TextBox
    Friend WithEvents txtDateTo As MaskedTextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtDateFrom As MaskedTextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents btnCancelReort As Button
    Friend WithEvents btnPreviewReport As Button
    Friend WithEvents btnPrintReport As Button
End Class
