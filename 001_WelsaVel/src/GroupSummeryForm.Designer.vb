Partial Class GroupSummeryForm
    Inherits System.Windows.Forms.Form

    Public WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents pbExcel As System.Windows.Forms.PictureBox
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents panelShadow As System.Windows.Forms.Panel
    Friend WithEvents panelFooterLeft As System.Windows.Forms.Panel
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents lblUnderGroup As System.Windows.Forms.Label
    Public WithEvents lblDiffGroup As System.Windows.Forms.Label
    Public WithEvents lblNetProfitLossHed As System.Windows.Forms.Label
    Friend WithEvents panelDebit As System.Windows.Forms.Panel
    Friend WithEvents panelCredit As System.Windows.Forms.Panel
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents panelPrintControl As System.Windows.Forms.Panel
    Friend WithEvents btnExcel As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Public WithEvents txtBalance As System.Windows.Forms.TextBox
    Public WithEvents txtPrintClosing As System.Windows.Forms.TextBox
    Public WithEvents txtPrintTrans As System.Windows.Forms.TextBox
    Public WithEvents txtPrintOpening As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnCancelPrint As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Public WithEvents txtPrintFormat As System.Windows.Forms.TextBox
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents lblCompPhone As System.Windows.Forms.Label
    Public WithEvents lblCompanyAdd As System.Windows.Forms.Label
    Public WithEvents lblCompanyName As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents DGV_Trial As System.Windows.Forms.DataGridView
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Friend WithEvents panelHeaderLine As System.Windows.Forms.Panel
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Public WithEvents lblCredit As System.Windows.Forms.Label
    Public WithEvents lblDebit As System.Windows.Forms.Label
    Public WithEvents lblNetProfitLossAmt As System.Windows.Forms.Label
    Friend WithEvents panelBack As System.Windows.Forms.Panel
    Friend WithEvents panelSearch As System.Windows.Forms.Panel
    Friend WithEvents pbPDF As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents panelFooterRight As System.Windows.Forms.Panel
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblDiffVert = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDebitTotal = New System.Windows.Forms.Label()
        Me.lblCreditTotal = New System.Windows.Forms.Label()
        Me.btnMonthly = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnLedger = New System.Windows.Forms.Button()
        Me.panelSelectPeriod = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblUpto = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.pbExcel = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelFooterLeft = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblUnderGroup = New System.Windows.Forms.Label()
        Me.lblDiffGroup = New System.Windows.Forms.Label()
        Me.lblNetProfitLossHed = New System.Windows.Forms.Label()
        Me.panelDebit = New System.Windows.Forms.Panel()
        Me.panelCredit = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.panelPrintControl = New System.Windows.Forms.Panel()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.txtBalance = New System.Windows.Forms.TextBox()
        Me.txtPrintClosing = New System.Windows.Forms.TextBox()
        Me.txtPrintTrans = New System.Windows.Forms.TextBox()
        Me.txtPrintOpening = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnCancelPrint = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.txtPrintFormat = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblCompPhone = New System.Windows.Forms.Label()
        Me.lblCompanyAdd = New System.Windows.Forms.Label()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.DGV_Trial = New System.Windows.Forms.DataGridView()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.panelHeaderLine = New System.Windows.Forms.Panel()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblCredit = New System.Windows.Forms.Label()
        Me.lblDebit = New System.Windows.Forms.Label()
        Me.lblNetProfitLossAmt = New System.Windows.Forms.Label()
        Me.panelBack = New System.Windows.Forms.Panel()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.pbPDF = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.panelFooterRight = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.panelFooterTotals = New System.Windows.Forms.Panel()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.lblBott = New System.Windows.Forms.Label()
        Me.lblTop = New System.Windows.Forms.Label()
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Trial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPDF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSelectPeriod.SuspendLayout()
        Me.panelShadow.SuspendLayout()
        Me.panelFooterLeft.SuspendLayout()
        Me.panelDebit.SuspendLayout()
        Me.panelCredit.SuspendLayout()
        Me.panelPrintControl.SuspendLayout()
        Me.panelMain.SuspendLayout()
        Me.panelHeaderLine.SuspendLayout()
        Me.panelBack.SuspendLayout()
        Me.panelSearch.SuspendLayout()
        Me.panelFooterRight.SuspendLayout()
        Me.panelFooterTotals.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(110, 20)
        Me.lblTitle.Text = "Group Summary"
        '
        'lblCompanyName
        '
        Me.lblCompanyName.Location = New System.Drawing.Point(126, 8)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(110, 20)
        Me.lblCompanyName.Text = "lblCompanyName"
        '
        'lblCompanyAdd
        '
        Me.lblCompanyAdd.Location = New System.Drawing.Point(244, 8)
        Me.lblCompanyAdd.Name = "lblCompanyAdd"
        Me.lblCompanyAdd.Size = New System.Drawing.Size(110, 20)
        Me.lblCompanyAdd.Text = "lblCompanyAdd"
        '
        'lblCompPhone
        '
        Me.lblCompPhone.Location = New System.Drawing.Point(362, 8)
        Me.lblCompPhone.Name = "lblCompPhone"
        Me.lblCompPhone.Size = New System.Drawing.Size(110, 20)
        Me.lblCompPhone.Text = "lblCompPhone"
        '
        'pbExcel
        '
        Me.pbExcel.Location = New System.Drawing.Point(480, 8)
        Me.pbExcel.Name = "pbExcel"
        Me.pbExcel.Size = New System.Drawing.Size(28, 28)
        Me.pbExcel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbExcel.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Location = New System.Drawing.Point(516, 8)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(28, 28)
        Me.pbPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPrint.TabStop = False
        '
        'pbPDF
        '
        Me.pbPDF.Location = New System.Drawing.Point(552, 8)
        Me.pbPDF.Name = "pbPDF"
        Me.pbPDF.Size = New System.Drawing.Size(28, 28)
        Me.pbPDF.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPDF.TabStop = False
        '
        'lblUpto
        '
        Me.lblUpto.Location = New System.Drawing.Point(588, 8)
        Me.lblUpto.Name = "lblUpto"
        Me.lblUpto.Size = New System.Drawing.Size(110, 20)
        Me.lblUpto.Text = "lblUpto"
        '
        'panelDebit
        '
        Me.panelDebit.Location = New System.Drawing.Point(8, 8)
        Me.panelDebit.Name = "panelDebit"
        Me.panelDebit.Size = New System.Drawing.Size(2, 22)
        '
        'panelCredit
        '
        Me.panelCredit.Location = New System.Drawing.Point(18, 8)
        Me.panelCredit.Name = "panelCredit"
        Me.panelCredit.Size = New System.Drawing.Size(2, 22)
        '
        'lblDebit
        '
        Me.lblDebit.Location = New System.Drawing.Point(28, 8)
        Me.lblDebit.Name = "lblDebit"
        Me.lblDebit.Size = New System.Drawing.Size(110, 20)
        Me.lblDebit.Text = "Debit"
        '
        'lblCredit
        '
        Me.lblCredit.Location = New System.Drawing.Point(146, 8)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.Size = New System.Drawing.Size(110, 20)
        Me.lblCredit.Text = "Credit"
        '
        'lblNetProfitLossHed
        '
        Me.lblNetProfitLossHed.Location = New System.Drawing.Point(264, 8)
        Me.lblNetProfitLossHed.Name = "lblNetProfitLossHed"
        Me.lblNetProfitLossHed.Size = New System.Drawing.Size(110, 20)
        Me.lblNetProfitLossHed.Text = "Net Profit/Loss"
        '
        'DGV
        '
        Me.DGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(600, 300)
        Me.DGV.TabIndex = 0
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.BackgroundColor = System.Drawing.Color.White
        Me.DGV.ColumnHeadersVisible = False
        Me.DGV.RowHeadersVisible = False
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'DGV_Trial
        '
        Me.DGV_Trial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_Trial.Name = "DGV_Trial"
        Me.DGV_Trial.Size = New System.Drawing.Size(600, 300)
        Me.DGV_Trial.TabIndex = 1
        Me.DGV_Trial.AllowUserToAddRows = False
        Me.DGV_Trial.AllowUserToDeleteRows = False
        Me.DGV_Trial.BackgroundColor = System.Drawing.Color.White
        Me.DGV_Trial.ColumnHeadersVisible = False
        Me.DGV_Trial.RowHeadersVisible = False
        Me.DGV_Trial.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.Text = "Total"
        '
        'lblDebitTotal
        '
        Me.lblDebitTotal.Location = New System.Drawing.Point(126, 8)
        Me.lblDebitTotal.Name = "lblDebitTotal"
        Me.lblDebitTotal.Size = New System.Drawing.Size(110, 20)
        Me.lblDebitTotal.Text = "lblDebitTotal"
        '
        'lblCreditTotal
        '
        Me.lblCreditTotal.Location = New System.Drawing.Point(244, 8)
        Me.lblCreditTotal.Name = "lblCreditTotal"
        Me.lblCreditTotal.Size = New System.Drawing.Size(110, 20)
        Me.lblCreditTotal.Text = "lblCreditTotal"
        '
        'lblDiffVert
        '
        Me.lblDiffVert.Location = New System.Drawing.Point(362, 8)
        Me.lblDiffVert.Name = "lblDiffVert"
        Me.lblDiffVert.Size = New System.Drawing.Size(110, 20)
        Me.lblDiffVert.Text = "lblDiffVert"
        '
        'lblNetProfitLossAmt
        '
        Me.lblNetProfitLossAmt.Location = New System.Drawing.Point(480, 8)
        Me.lblNetProfitLossAmt.Name = "lblNetProfitLossAmt"
        Me.lblNetProfitLossAmt.Size = New System.Drawing.Size(110, 20)
        Me.lblNetProfitLossAmt.Text = "lblNetProfitLossAmt"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 20)
        Me.Label3.Text = "Label3"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(126, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 20)
        Me.Label5.Text = "Label5"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(244, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 20)
        Me.Label6.Text = "Label6"
        '
        'lblUnderGroup
        '
        Me.lblUnderGroup.Location = New System.Drawing.Point(362, 8)
        Me.lblUnderGroup.Name = "lblUnderGroup"
        Me.lblUnderGroup.Size = New System.Drawing.Size(110, 20)
        Me.lblUnderGroup.Text = "lblUnderGroup"
        '
        'lblDiffGroup
        '
        Me.lblDiffGroup.Location = New System.Drawing.Point(480, 8)
        Me.lblDiffGroup.Name = "lblDiffGroup"
        Me.lblDiffGroup.Size = New System.Drawing.Size(110, 20)
        Me.lblDiffGroup.Text = "lblDiffGroup"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(110, 20)
        Me.Label11.Text = "Label11"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(126, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(110, 20)
        Me.Label12.Text = "Label12"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(244, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(110, 20)
        Me.Label13.Text = "Label13"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(362, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(110, 20)
        Me.Label14.Text = "Label14"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(480, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(110, 20)
        Me.Label15.Text = "Label15"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(598, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(110, 20)
        Me.Label16.Text = "Label16"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(716, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(110, 20)
        Me.Label17.Text = "Label17"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 36)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(110, 20)
        Me.Label19.Text = "Label19"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.Text = "Search"
        '
        'lblSearch
        '
        Me.lblSearch.Location = New System.Drawing.Point(126, 8)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(110, 20)
        Me.lblSearch.Text = ""
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(110, 20)
        Me.Label18.Text = "Select Period"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(126, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(110, 20)
        Me.Label23.Text = "From"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(244, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(110, 20)
        Me.Label24.Text = "To"
        '
        'txtDateFrom
        '
        Me.txtDateFrom.Location = New System.Drawing.Point(362, 8)
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(90, 22)
        Me.txtDateFrom.TabIndex = 2
        Me.txtDateFrom.Mask = "00/00/0000"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(460, 8)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(18, 22)
        Me.DateTimePicker1.TabIndex = 3
        '
        'txtDateTo
        '
        Me.txtDateTo.Location = New System.Drawing.Point(486, 8)
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(90, 22)
        Me.txtDateTo.TabIndex = 4
        Me.txtDateTo.Mask = "00/00/0000"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(584, 8)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(18, 22)
        Me.DateTimePicker2.TabIndex = 5
        '
        'btnMonthly
        '
        Me.btnMonthly.Location = New System.Drawing.Point(610, 8)
        Me.btnMonthly.Name = "btnMonthly"
        Me.btnMonthly.Size = New System.Drawing.Size(80, 26)
        Me.btnMonthly.TabIndex = 6
        Me.btnMonthly.Text = "Monthly"
        Me.btnMonthly.UseVisualStyleBackColor = True
        '
        'btnLedger
        '
        Me.btnLedger.Location = New System.Drawing.Point(698, 8)
        Me.btnLedger.Name = "btnLedger"
        Me.btnLedger.Size = New System.Drawing.Size(80, 26)
        Me.btnLedger.TabIndex = 7
        Me.btnLedger.Text = "Ledger"
        Me.btnLedger.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(786, 8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnCancelPrint
        '
        Me.btnCancelPrint.Location = New System.Drawing.Point(8, 8)
        Me.btnCancelPrint.Name = "btnCancelPrint"
        Me.btnCancelPrint.Size = New System.Drawing.Size(80, 26)
        Me.btnCancelPrint.TabIndex = 9
        Me.btnCancelPrint.Text = "Cancel"
        Me.btnCancelPrint.UseVisualStyleBackColor = True
        '
        'btnView
        '
        Me.btnView.Location = New System.Drawing.Point(96, 8)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(80, 26)
        Me.btnView.TabIndex = 10
        Me.btnView.Text = "View"
        Me.btnView.UseVisualStyleBackColor = True
        '
        'btnExcel
        '
        Me.btnExcel.Location = New System.Drawing.Point(184, 8)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(80, 26)
        Me.btnExcel.TabIndex = 11
        Me.btnExcel.Text = "Excel"
        Me.btnExcel.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(272, 8)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 26)
        Me.btnPrint.TabIndex = 12
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'lblTop
        '
        Me.lblTop.Location = New System.Drawing.Point(360, 8)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.Size = New System.Drawing.Size(110, 20)
        Me.lblTop.Text = "lblTop"
        '
        'lblBott
        '
        Me.lblBott.Location = New System.Drawing.Point(478, 8)
        Me.lblBott.Name = "lblBott"
        Me.lblBott.Size = New System.Drawing.Size(110, 20)
        Me.lblBott.Text = "lblBott"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(596, 8)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(110, 20)
        Me.Label30.Text = "Label30"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(714, 8)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(110, 20)
        Me.Label31.Text = "Label31"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 20)
        Me.Label4.Text = "Label4"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(126, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 20)
        Me.Label7.Text = "Label7"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(244, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(110, 20)
        Me.Label8.Text = "Label8"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(362, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(110, 20)
        Me.Label9.Text = "Label9"
        '
        'txtPrintFormat
        '
        Me.txtPrintFormat.Location = New System.Drawing.Point(480, 36)
        Me.txtPrintFormat.Name = "txtPrintFormat"
        Me.txtPrintFormat.Size = New System.Drawing.Size(110, 22)
        Me.txtPrintFormat.TabIndex = 13
        '
        'txtBalance
        '
        Me.txtBalance.Location = New System.Drawing.Point(598, 36)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.Size = New System.Drawing.Size(110, 22)
        Me.txtBalance.TabIndex = 14
        '
        'txtPrintClosing
        '
        Me.txtPrintClosing.Location = New System.Drawing.Point(716, 36)
        Me.txtPrintClosing.Name = "txtPrintClosing"
        Me.txtPrintClosing.Size = New System.Drawing.Size(110, 22)
        Me.txtPrintClosing.TabIndex = 15
        '
        'txtPrintTrans
        '
        Me.txtPrintTrans.Location = New System.Drawing.Point(8, 66)
        Me.txtPrintTrans.Name = "txtPrintTrans"
        Me.txtPrintTrans.Size = New System.Drawing.Size(110, 22)
        Me.txtPrintTrans.TabIndex = 16
        '
        'txtPrintOpening
        '
        Me.txtPrintOpening.Location = New System.Drawing.Point(126, 66)
        Me.txtPrintOpening.Name = "txtPrintOpening"
        Me.txtPrintOpening.Size = New System.Drawing.Size(110, 22)
        Me.txtPrintOpening.TabIndex = 17
        '
        'panelShadow
        '
        Me.panelShadow.Location = New System.Drawing.Point(8, 8)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(300, 120)
        Me.panelShadow.Visible = False
        '
        'panelSelectPeriod
        '
        Me.panelSelectPeriod.Location = New System.Drawing.Point(316, 8)
        Me.panelSelectPeriod.Name = "panelSelectPeriod"
        Me.panelSelectPeriod.Size = New System.Drawing.Size(420, 120)
        Me.panelSelectPeriod.Visible = False
        Me.panelSelectPeriod.Controls.Add(Me.btnCancel)
        Me.panelSelectPeriod.Controls.Add(Me.btnLedger)
        Me.panelSelectPeriod.Controls.Add(Me.btnMonthly)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker2)
        Me.panelSelectPeriod.Controls.Add(Me.txtDateTo)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker1)
        Me.panelSelectPeriod.Controls.Add(Me.txtDateFrom)
        Me.panelSelectPeriod.Controls.Add(Me.Label24)
        Me.panelSelectPeriod.Controls.Add(Me.Label23)
        Me.panelSelectPeriod.Controls.Add(Me.Label18)
        '
        'panelFooterLeft
        '
        Me.panelFooterLeft.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelFooterLeft.Name = "panelFooterLeft"
        Me.panelFooterLeft.Size = New System.Drawing.Size(300, 30)
        Me.panelFooterLeft.Visible = False
        Me.panelFooterLeft.Controls.Add(Me.lblDiffGroup)
        Me.panelFooterLeft.Controls.Add(Me.lblUnderGroup)
        Me.panelFooterLeft.Controls.Add(Me.Label6)
        Me.panelFooterLeft.Controls.Add(Me.Label5)
        Me.panelFooterLeft.Controls.Add(Me.Label3)
        '
        'panelPrintControl
        '
        Me.panelPrintControl.Location = New System.Drawing.Point(8, 156)
        Me.panelPrintControl.Name = "panelPrintControl"
        Me.panelPrintControl.Size = New System.Drawing.Size(600, 140)
        Me.panelPrintControl.Visible = False
        Me.panelPrintControl.Controls.Add(Me.txtPrintOpening)
        Me.panelPrintControl.Controls.Add(Me.txtPrintTrans)
        Me.panelPrintControl.Controls.Add(Me.txtPrintClosing)
        Me.panelPrintControl.Controls.Add(Me.txtBalance)
        Me.panelPrintControl.Controls.Add(Me.txtPrintFormat)
        Me.panelPrintControl.Controls.Add(Me.Label9)
        Me.panelPrintControl.Controls.Add(Me.Label8)
        Me.panelPrintControl.Controls.Add(Me.Label7)
        Me.panelPrintControl.Controls.Add(Me.Label4)
        Me.panelPrintControl.Controls.Add(Me.Label31)
        Me.panelPrintControl.Controls.Add(Me.Label30)
        Me.panelPrintControl.Controls.Add(Me.lblBott)
        Me.panelPrintControl.Controls.Add(Me.lblTop)
        Me.panelPrintControl.Controls.Add(Me.btnPrint)
        Me.panelPrintControl.Controls.Add(Me.btnExcel)
        Me.panelPrintControl.Controls.Add(Me.btnView)
        Me.panelPrintControl.Controls.Add(Me.btnCancelPrint)
        '
        'panelMain
        '
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(300, 120)
        Me.panelMain.Controls.Add(Me.DGV)
        Me.panelMain.Controls.Add(Me.DGV_Trial)
        '
        'panelHeaderLine
        '
        Me.panelHeaderLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelHeaderLine.Name = "panelHeaderLine"
        Me.panelHeaderLine.Size = New System.Drawing.Size(300, 26)
        Me.panelHeaderLine.Controls.Add(Me.lblNetProfitLossHed)
        Me.panelHeaderLine.Controls.Add(Me.lblCredit)
        Me.panelHeaderLine.Controls.Add(Me.lblDebit)
        Me.panelHeaderLine.Controls.Add(Me.panelCredit)
        Me.panelHeaderLine.Controls.Add(Me.panelDebit)
        '
        'panelBack
        '
        Me.panelBack.Name = "panelBack"
        Me.panelBack.Size = New System.Drawing.Size(300, 70)
        Me.panelBack.Controls.Add(Me.lblUpto)
        Me.panelBack.Controls.Add(Me.pbPDF)
        Me.panelBack.Controls.Add(Me.pbPrint)
        Me.panelBack.Controls.Add(Me.pbExcel)
        Me.panelBack.Controls.Add(Me.lblCompPhone)
        Me.panelBack.Controls.Add(Me.lblCompanyAdd)
        Me.panelBack.Controls.Add(Me.lblCompanyName)
        Me.panelBack.Controls.Add(Me.lblTitle)
        '
        'panelSearch
        '
        Me.panelSearch.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(300, 26)
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Controls.Add(Me.Label2)
        '
        'panelFooterRight
        '
        Me.panelFooterRight.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelFooterRight.Name = "panelFooterRight"
        Me.panelFooterRight.Size = New System.Drawing.Size(300, 30)
        Me.panelFooterRight.Visible = False
        Me.panelFooterRight.Controls.Add(Me.Label19)
        Me.panelFooterRight.Controls.Add(Me.Label17)
        Me.panelFooterRight.Controls.Add(Me.Label16)
        Me.panelFooterRight.Controls.Add(Me.Label15)
        Me.panelFooterRight.Controls.Add(Me.Label14)
        Me.panelFooterRight.Controls.Add(Me.Label13)
        Me.panelFooterRight.Controls.Add(Me.Label12)
        Me.panelFooterRight.Controls.Add(Me.Label11)
        '
        'panelFooterTotals
        '
        Me.panelFooterTotals.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelFooterTotals.Name = "panelFooterTotals"
        Me.panelFooterTotals.Size = New System.Drawing.Size(300, 30)
        Me.panelFooterTotals.Controls.Add(Me.lblNetProfitLossAmt)
        Me.panelFooterTotals.Controls.Add(Me.lblDiffVert)
        Me.panelFooterTotals.Controls.Add(Me.lblCreditTotal)
        Me.panelFooterTotals.Controls.Add(Me.lblDebitTotal)
        Me.panelFooterTotals.Controls.Add(Me.Label1)
        '
        'GroupSummeryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.panelPrintControl)
        Me.Controls.Add(Me.panelSelectPeriod)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelMain)
        Me.Controls.Add(Me.panelFooterLeft)
        Me.Controls.Add(Me.panelHeaderLine)
        Me.Controls.Add(Me.panelBack)
        Me.Controls.Add(Me.panelSearch)
        Me.Controls.Add(Me.panelFooterRight)
        Me.Controls.Add(Me.panelFooterTotals)
        Me.KeyPreview = True
        Me.Name = "GroupSummeryForm"
        Me.Text = "Group Summary"
        CType(Me.pbExcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Trial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPDF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFooterTotals.ResumeLayout(False)
        Me.panelFooterTotals.PerformLayout()
        Me.panelFooterRight.ResumeLayout(False)
        Me.panelFooterRight.PerformLayout()
        Me.panelSearch.ResumeLayout(False)
        Me.panelSearch.PerformLayout()
        Me.panelBack.ResumeLayout(False)
        Me.panelBack.PerformLayout()
        Me.panelHeaderLine.ResumeLayout(False)
        Me.panelHeaderLine.PerformLayout()
        Me.panelMain.ResumeLayout(False)
        Me.panelMain.PerformLayout()
        Me.panelPrintControl.ResumeLayout(False)
        Me.panelPrintControl.PerformLayout()
        Me.panelCredit.ResumeLayout(False)
        Me.panelDebit.ResumeLayout(False)
        Me.panelFooterLeft.ResumeLayout(False)
        Me.panelFooterLeft.PerformLayout()
        Me.panelShadow.ResumeLayout(False)
        Me.panelSelectPeriod.ResumeLayout(False)
        Me.panelSelectPeriod.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
