<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReporSearchFormatForm
    Inherits System.Windows.Forms.Form

    'Requred by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelHeading = New System.Windows.Forms.Panel()
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.PanelSalesBook = New System.Windows.Forms.Panel()
        Me.PanelButton = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnAccept = New System.Windows.Forms.Button()
        Me.PanelWithSelected = New System.Windows.Forms.Panel()
        Me.txtPrintBeginTo = New System.Windows.Forms.TextBox()
        Me.txtPrintBeginFrom = New System.Windows.Forms.TextBox()
        Me.txtSelectedParty = New System.Windows.Forms.TextBox()
        Me.txtRoute = New System.Windows.Forms.TextBox()
        Me.txtMR = New System.Windows.Forms.TextBox()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me.txtSelectedStation = New System.Windows.Forms.TextBox()
        Me.txtItemCode = New System.Windows.Forms.TextBox()
        Me.txtSelectedComapny = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSetItemCode = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblSelectedParty = New System.Windows.Forms.Label()
        Me.lblSelectedMR = New System.Windows.Forms.Label()
        Me.lblSelectedRoute = New System.Windows.Forms.Label()
        Me.lblSelectedArea = New System.Windows.Forms.Label()
        Me.lblSelectedStation = New System.Windows.Forms.Label()
        Me.lblSelectedCompany = New System.Windows.Forms.Label()
        Me.PanelWithChallan = New System.Windows.Forms.Panel()
        Me.txtWithChallan = New System.Windows.Forms.TextBox()
        Me.lblWithChallan = New System.Windows.Forms.Label()
        Me.PanelReportDetail = New System.Windows.Forms.Panel()
        Me.txtReportDetail = New System.Windows.Forms.TextBox()
        Me.lblReportDetail = New System.Windows.Forms.Label()
        Me.PanelDateFromTo = New System.Windows.Forms.Panel()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.lblDateFrom = New System.Windows.Forms.Label()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.PanelHeading.SuspendLayout()
        Me.PanelSalesBook.SuspendLayout()
        Me.PanelButton.SuspendLayout()
        Me.PanelWithSelected.SuspendLayout()
        Me.PanelWithChallan.SuspendLayout()
        Me.PanelReportDetail.SuspendLayout()
        Me.PanelDateFromTo.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelHeading
        '
        Me.PanelHeading.BackColor = System.Drawing.Color.DarkSlateGray
        Me.PanelHeading.Controls.Add(Me.lblHeading)
        Me.PanelHeading.Location = New System.Drawing.Point(-1, 1)
        Me.PanelHeading.Name = "PanelHeading"
        Me.PanelHeading.Size = New System.Drawing.Size(550, 33)
        Me.PanelHeading.TabIndex = 0
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblHeading.Location = New System.Drawing.Point(10, 8)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(125, 17)
        Me.lblHeading.TabIndex = 1
        Me.lblHeading.Text = "Report Search"
        '
        'PanelSalesBook
        '
        Me.PanelSalesBook.Controls.Add(Me.PanelButton)
        Me.PanelSalesBook.Controls.Add(Me.PanelWithSelected)
        Me.PanelSalesBook.Controls.Add(Me.PanelWithChallan)
        Me.PanelSalesBook.Controls.Add(Me.PanelReportDetail)
        Me.PanelSalesBook.Controls.Add(Me.PanelDateFromTo)
        Me.PanelSalesBook.Location = New System.Drawing.Point(12, 40)
        Me.PanelSalesBook.Name = "PanelSalesBook"
        Me.PanelSalesBook.Size = New System.Drawing.Size(527, 388)
        Me.PanelSalesBook.TabIndex = 1
        '
        'PanelButton
        '
        Me.PanelButton.Controls.Add(Me.btnCancel)
        Me.PanelButton.Controls.Add(Me.btnAccept)
        Me.PanelButton.Location = New System.Drawing.Point(105, 320)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(328, 46)
        Me.PanelButton.TabIndex = 7
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(46, 7)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 31)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnAccept
        '
        Me.btnAccept.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAccept.Location = New System.Drawing.Point(184, 7)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(86, 31)
        Me.btnAccept.TabIndex = 0
        Me.btnAccept.Text = "&Accept"
        Me.btnAccept.UseVisualStyleBackColor = True
        '
        'PanelWithSelected
        '
        Me.PanelWithSelected.Controls.Add(Me.txtPrintBeginTo)
        Me.PanelWithSelected.Controls.Add(Me.txtPrintBeginFrom)
        Me.PanelWithSelected.Controls.Add(Me.txtSelectedParty)
        Me.PanelWithSelected.Controls.Add(Me.txtRoute)
        Me.PanelWithSelected.Controls.Add(Me.txtMR)
        Me.PanelWithSelected.Controls.Add(Me.txtArea)
        Me.PanelWithSelected.Controls.Add(Me.txtSelectedStation)
        Me.PanelWithSelected.Controls.Add(Me.txtItemCode)
        Me.PanelWithSelected.Controls.Add(Me.txtSelectedComapny)
        Me.PanelWithSelected.Controls.Add(Me.Label1)
        Me.PanelWithSelected.Controls.Add(Me.lblSetItemCode)
        Me.PanelWithSelected.Controls.Add(Me.Label6)
        Me.PanelWithSelected.Controls.Add(Me.lblSelectedParty)
        Me.PanelWithSelected.Controls.Add(Me.lblSelectedMR)
        Me.PanelWithSelected.Controls.Add(Me.lblSelectedRoute)
        Me.PanelWithSelected.Controls.Add(Me.lblSelectedArea)
        Me.PanelWithSelected.Controls.Add(Me.lblSelectedStation)
        Me.PanelWithSelected.Controls.Add(Me.lblSelectedCompany)
        Me.PanelWithSelected.Location = New System.Drawing.Point(14, 99)
        Me.PanelWithSelected.Name = "PanelWithSelected"
        Me.PanelWithSelected.Size = New System.Drawing.Size(501, 210)
        Me.PanelWithSelected.TabIndex = 6
        '
        'txtPrintBeginTo
        '
        Me.txtPrintBeginTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintBeginTo.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintBeginTo.Location = New System.Drawing.Point(386, 180)
        Me.txtPrintBeginTo.Name = "txtPrintBeginTo"
        Me.txtPrintBeginTo.ReadOnly = True
        Me.txtPrintBeginTo.Size = New System.Drawing.Size(57, 19)
        Me.txtPrintBeginTo.TabIndex = 48
        Me.txtPrintBeginTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrintBeginFrom
        '
        Me.txtPrintBeginFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintBeginFrom.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintBeginFrom.Location = New System.Drawing.Point(386, 158)
        Me.txtPrintBeginFrom.Name = "txtPrintBeginFrom"
        Me.txtPrintBeginFrom.ReadOnly = True
        Me.txtPrintBeginFrom.Size = New System.Drawing.Size(57, 19)
        Me.txtPrintBeginFrom.TabIndex = 47
        Me.txtPrintBeginFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSelectedParty
        '
        Me.txtSelectedParty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSelectedParty.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSelectedParty.Location = New System.Drawing.Point(386, 136)
        Me.txtSelectedParty.Name = "txtSelectedParty"
        Me.txtSelectedParty.ReadOnly = True
        Me.txtSelectedParty.Size = New System.Drawing.Size(57, 19)
        Me.txtSelectedParty.TabIndex = 46
        '
        'txtRoute
        '
        Me.txtRoute.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRoute.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoute.Location = New System.Drawing.Point(386, 114)
        Me.txtRoute.Name = "txtRoute"
        Me.txtRoute.ReadOnly = True
        Me.txtRoute.Size = New System.Drawing.Size(57, 19)
        Me.txtRoute.TabIndex = 45
        '
        'txtMR
        '
        Me.txtMR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMR.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMR.Location = New System.Drawing.Point(386, 92)
        Me.txtMR.Name = "txtMR"
        Me.txtMR.ReadOnly = True
        Me.txtMR.Size = New System.Drawing.Size(57, 19)
        Me.txtMR.TabIndex = 44
        '
        'txtArea
        '
        Me.txtArea.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtArea.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArea.Location = New System.Drawing.Point(386, 70)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.ReadOnly = True
        Me.txtArea.Size = New System.Drawing.Size(57, 19)
        Me.txtArea.TabIndex = 43
        '
        'txtSelectedStation
        '
        Me.txtSelectedStation.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSelectedStation.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSelectedStation.Location = New System.Drawing.Point(386, 48)
        Me.txtSelectedStation.Name = "txtSelectedStation"
        Me.txtSelectedStation.ReadOnly = True
        Me.txtSelectedStation.Size = New System.Drawing.Size(57, 19)
        Me.txtSelectedStation.TabIndex = 42
        '
        'txtItemCode
        '
        Me.txtItemCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemCode.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemCode.Location = New System.Drawing.Point(386, 26)
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.ReadOnly = True
        Me.txtItemCode.Size = New System.Drawing.Size(57, 19)
        Me.txtItemCode.TabIndex = 41
        '
        'txtSelectedComapny
        '
        Me.txtSelectedComapny.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSelectedComapny.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSelectedComapny.Location = New System.Drawing.Point(386, 4)
        Me.txtSelectedComapny.Name = "txtSelectedComapny"
        Me.txtSelectedComapny.ReadOnly = True
        Me.txtSelectedComapny.Size = New System.Drawing.Size(57, 19)
        Me.txtSelectedComapny.TabIndex = 40
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(93, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(279, 17)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Ends Page                 :  "
        '
        'lblSetItemCode
        '
        Me.lblSetItemCode.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetItemCode.Location = New System.Drawing.Point(12, 26)
        Me.lblSetItemCode.Name = "lblSetItemCode"
        Me.lblSetItemCode.Size = New System.Drawing.Size(366, 17)
        Me.lblSetItemCode.TabIndex = 7
        Me.lblSetItemCode.Text = "Set Item Code                     :"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 164)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(366, 17)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Printing Begins From              :  "
        '
        'lblSelectedParty
        '
        Me.lblSelectedParty.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedParty.Location = New System.Drawing.Point(12, 141)
        Me.lblSelectedParty.Name = "lblSelectedParty"
        Me.lblSelectedParty.Size = New System.Drawing.Size(366, 17)
        Me.lblSelectedParty.TabIndex = 5
        Me.lblSelectedParty.Text = "Selected Party                    :"
        '
        'lblSelectedMR
        '
        Me.lblSelectedMR.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedMR.Location = New System.Drawing.Point(12, 95)
        Me.lblSelectedMR.Name = "lblSelectedMR"
        Me.lblSelectedMR.Size = New System.Drawing.Size(366, 17)
        Me.lblSelectedMR.TabIndex = 4
        Me.lblSelectedMR.Text = "Selected M. R.                    :"
        '
        'lblSelectedRoute
        '
        Me.lblSelectedRoute.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedRoute.Location = New System.Drawing.Point(12, 118)
        Me.lblSelectedRoute.Name = "lblSelectedRoute"
        Me.lblSelectedRoute.Size = New System.Drawing.Size(366, 17)
        Me.lblSelectedRoute.TabIndex = 3
        Me.lblSelectedRoute.Text = "Selected Route                    :"
        '
        'lblSelectedArea
        '
        Me.lblSelectedArea.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedArea.Location = New System.Drawing.Point(12, 72)
        Me.lblSelectedArea.Name = "lblSelectedArea"
        Me.lblSelectedArea.Size = New System.Drawing.Size(366, 17)
        Me.lblSelectedArea.TabIndex = 2
        Me.lblSelectedArea.Text = "Selected Area                     :"
        '
        'lblSelectedStation
        '
        Me.lblSelectedStation.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedStation.Location = New System.Drawing.Point(12, 49)
        Me.lblSelectedStation.Name = "lblSelectedStation"
        Me.lblSelectedStation.Size = New System.Drawing.Size(366, 17)
        Me.lblSelectedStation.TabIndex = 1
        Me.lblSelectedStation.Text = "Selected Station                  :"
        '
        'lblSelectedCompany
        '
        Me.lblSelectedCompany.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedCompany.Location = New System.Drawing.Point(12, 3)
        Me.lblSelectedCompany.Name = "lblSelectedCompany"
        Me.lblSelectedCompany.Size = New System.Drawing.Size(366, 17)
        Me.lblSelectedCompany.TabIndex = 0
        Me.lblSelectedCompany.Text = "Selected Company                  :"
        '
        'PanelWithChallan
        '
        Me.PanelWithChallan.Controls.Add(Me.txtWithChallan)
        Me.PanelWithChallan.Controls.Add(Me.lblWithChallan)
        Me.PanelWithChallan.Location = New System.Drawing.Point(14, 73)
        Me.PanelWithChallan.Name = "PanelWithChallan"
        Me.PanelWithChallan.Size = New System.Drawing.Size(501, 24)
        Me.PanelWithChallan.TabIndex = 5
        '
        'txtWithChallan
        '
        Me.txtWithChallan.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtWithChallan.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWithChallan.Location = New System.Drawing.Point(386, 3)
        Me.txtWithChallan.Name = "txtWithChallan"
        Me.txtWithChallan.ReadOnly = True
        Me.txtWithChallan.Size = New System.Drawing.Size(57, 19)
        Me.txtWithChallan.TabIndex = 40
        '
        'lblWithChallan
        '
        Me.lblWithChallan.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWithChallan.Location = New System.Drawing.Point(13, 2)
        Me.lblWithChallan.Name = "lblWithChallan"
        Me.lblWithChallan.Size = New System.Drawing.Size(366, 17)
        Me.lblWithChallan.TabIndex = 2
        Me.lblWithChallan.Text = "With Challan                      :"
        '
        'PanelReportDetail
        '
        Me.PanelReportDetail.Controls.Add(Me.txtReportDetail)
        Me.PanelReportDetail.Controls.Add(Me.lblReportDetail)
        Me.PanelReportDetail.Location = New System.Drawing.Point(14, 46)
        Me.PanelReportDetail.Name = "PanelReportDetail"
        Me.PanelReportDetail.Size = New System.Drawing.Size(501, 25)
        Me.PanelReportDetail.TabIndex = 4
        '
        'txtReportDetail
        '
        Me.txtReportDetail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReportDetail.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportDetail.Location = New System.Drawing.Point(386, 4)
        Me.txtReportDetail.Name = "txtReportDetail"
        Me.txtReportDetail.ReadOnly = True
        Me.txtReportDetail.Size = New System.Drawing.Size(99, 19)
        Me.txtReportDetail.TabIndex = 40
        '
        'lblReportDetail
        '
        Me.lblReportDetail.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportDetail.Location = New System.Drawing.Point(12, 3)
        Me.lblReportDetail.Name = "lblReportDetail"
        Me.lblReportDetail.Size = New System.Drawing.Size(366, 17)
        Me.lblReportDetail.TabIndex = 0
        Me.lblReportDetail.Text = "Report Detail                     :"
        '
        'PanelDateFromTo
        '
        Me.PanelDateFromTo.Controls.Add(Me.dtpTo)
        Me.PanelDateFromTo.Controls.Add(Me.txtDateTo)
        Me.PanelDateFromTo.Controls.Add(Me.dtpFrom)
        Me.PanelDateFromTo.Controls.Add(Me.txtDateFrom)
        Me.PanelDateFromTo.Controls.Add(Me.lblDateFrom)
        Me.PanelDateFromTo.Controls.Add(Me.lblDateTo)
        Me.PanelDateFromTo.Location = New System.Drawing.Point(14, 10)
        Me.PanelDateFromTo.Name = "PanelDateFromTo"
        Me.PanelDateFromTo.Size = New System.Drawing.Size(501, 34)
        Me.PanelDateFromTo.TabIndex = 3
        '
        'dtpTo
        '
        Me.dtpTo.CustomFormat = "dd-MM-yyyy"
        Me.dtpTo.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dtpTo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(472, 6)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(17, 22)
        Me.dtpTo.TabIndex = 42
        Me.dtpTo.TabStop = False
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDateTo.Location = New System.Drawing.Point(354, 4)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(112, 24)
        Me.txtDateTo.TabIndex = 41
        '
        'dtpFrom
        '
        Me.dtpFrom.CustomFormat = "dd-MM-yyyy"
        Me.dtpFrom.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dtpFrom.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(233, 6)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(17, 22)
        Me.dtpFrom.TabIndex = 40
        Me.dtpFrom.TabStop = False
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDateFrom.Location = New System.Drawing.Point(115, 4)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(112, 24)
        Me.txtDateFrom.TabIndex = 39
        '
        'lblDateFrom
        '
        Me.lblDateFrom.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateFrom.Location = New System.Drawing.Point(9, 5)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(108, 23)
        Me.lblDateFrom.TabIndex = 0
        Me.lblDateFrom.Text = "Date From:"
        '
        'lblDateTo
        '
        Me.lblDateTo.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateTo.Location = New System.Drawing.Point(258, 5)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(88, 23)
        Me.lblDateTo.TabIndex = 1
        Me.lblDateTo.Text = "Date To:"
        '
        'ReporSearchFormatForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(550, 453)
        Me.Controls.Add(Me.PanelSalesBook)
        Me.Controls.Add(Me.PanelHeading)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ReporSearchFormatForm"
        Me.PanelHeading.ResumeLayout(False)
        Me.PanelHeading.PerformLayout()
        Me.PanelSalesBook.ResumeLayout(False)
        Me.PanelButton.ResumeLayout(False)
        Me.PanelWithSelected.ResumeLayout(False)
        Me.PanelWithSelected.PerformLayout()
        Me.PanelWithChallan.ResumeLayout(False)
        Me.PanelWithChallan.PerformLayout()
        Me.PanelReportDetail.ResumeLayout(False)
        Me.PanelReportDetail.PerformLayout()
        Me.PanelDateFromTo.ResumeLayout(False)
        Me.PanelDateFromTo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelHeading As Panel
    Friend WithEvents lblHeading As Label
    Friend WithEvents PanelSalesBook As Panel
    Friend WithEvents lblWithChallan As Label
    Friend WithEvents lblDateTo As Label
    Friend WithEvents lblDateFrom As Label
    Friend WithEvents PanelDateFromTo As Panel
    Friend WithEvents dtpTo As DateTimePicker
    Friend WithEvents txtDateTo As MaskedTextBox
    Friend WithEvents dtpFrom As DateTimePicker
    Friend WithEvents txtDateFrom As MaskedTextBox
    Friend WithEvents PanelReportDetail As Panel
    Friend WithEvents lblReportDetail As Label
    Friend WithEvents PanelWithSelected As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents lblSetItemCode As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblSelectedParty As Label
    Friend WithEvents lblSelectedMR As Label
    Friend WithEvents lblSelectedRoute As Label
    Friend WithEvents lblSelectedArea As Label
    Friend WithEvents lblSelectedStation As Label
    Friend WithEvents lblSelectedCompany As Label
    Friend WithEvents PanelWithChallan As Panel
    Friend WithEvents txtPrintBeginTo As TextBox
    Friend WithEvents txtPrintBeginFrom As TextBox
    Friend WithEvents txtSelectedParty As TextBox
    Friend WithEvents txtRoute As TextBox
    Friend WithEvents txtMR As TextBox
    Friend WithEvents txtArea As TextBox
    Friend WithEvents txtSelectedStation As TextBox
    Friend WithEvents txtItemCode As TextBox
    Friend WithEvents txtSelectedComapny As TextBox
    Friend WithEvents txtWithChallan As TextBox
    Friend WithEvents txtReportDetail As TextBox
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnAccept As Button
    Friend WithEvents PanelButton As Panel
End Class
