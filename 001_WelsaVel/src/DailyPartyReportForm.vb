' Lays out a borderless report-filter form as one panel that fills the window. The panel holds a
' title bar, two masked date boxes, read-only filter boxes showing ALL or NO, an operator
' drop-down, an editable cash threshold, and View, Print, Export, E-Mail and Cancel buttons.
' Public string fields let the caller pass in the chosen filter codes and names before the form is
' used. Private fields hold the date range, a DataTable and DataRow, paging counters and running
' totals. Building an instance makes it an MDI child and calls mainform.Show().
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each public field starts as Nothing until a caller assigns it, so code that reads them has
    ''' to allow for Nothing as well as an empty string.
    ''' </summary>
    Public myReportType As String
    Public mySeries As String
    Public myMrCodeList As String
    Public myMrName As String
    Public myMrCity As String
    Public myAreaCodeList As String
    Public myRoutCodeList As String
    Public myPartyId As String
    Public myPartyName As String
    Public myPartyCity As String
    Public myGroupCodeList As String
    Public myItemCodeList As String

    Private ExcelFilename As String = String.Empty


    ''' <summary>
    ''' Progress(Of T) reports to the synchronization context that was current when it was built.
    ''' Create it on the UI thread if its handler touches controls.
    ''' </summary>
    Private myProgress As Progress(Of Integer)

    Private repDateFrom As Date
    Private repDateTo As Date

    Private repArea, repRout, repOperator As String
    Private repDt As DataTable
    Private repDr As DataRow

    Private rowPerPage, curPage As Integer
    ''' <summary>
    ''' curRow is a Double, unlike the Integer rowPerPage and curPage, so any comparison between
    ''' them widens the Integer to Double.
    ''' </summary>
    Private curRow, totCash, totCr, subCash, subCr, repTotal As Double
    Private totRecord As Double
    Private mePrint As String
    Private totQty As Double
    Private tq As Double = 0, tq1 As Double = 0, tq2 As Double = 0, tf As Double = 0, tqf As Double = 0

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Every instance becomes an MDI child of MainMdi when built. Windows Forms throws if that
        ' form is not an MDI container.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' InitializeComponent never assigns components, so it stays Nothing, and this check avoids
        ' a null dereference.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whatever the value of Disposing, so the form's own resources are
        ' released on both paths.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.panelControlReport = New System.Windows.Forms.Panel()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.txtOperator = New System.Windows.Forms.ComboBox()
        Me.txtMr = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtReportFor = New System.Windows.Forms.TextBox()
        Me.txtRout = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtOther = New System.Windows.Forms.TextBox()
        Me.txtItem = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnCancelReort = New System.Windows.Forms.Button()
        Me.btnPreviewReport = New System.Windows.Forms.Button()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCashAmount = New System.Windows.Forms.TextBox()
        Me.panelControlReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtArea
        '
        Me.txtArea.BackColor = System.Drawing.Color.PaleTurquoise
        Me.txtArea.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtArea.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArea.ForeColor = System.Drawing.Color.Navy
        Me.txtArea.Location = New System.Drawing.Point(192, 235)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.ReadOnly = True
        Me.txtArea.Size = New System.Drawing.Size(128, 22)
        Me.txtArea.TabIndex = 6
        Me.txtArea.Text = "ALL"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(33, 235)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 23)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Area        :"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(32, 309)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 23)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Operator    :"
        '
        'panelControlReport
        '
        Me.panelControlReport.BackColor = System.Drawing.Color.PaleTurquoise
        Me.panelControlReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelControlReport.Controls.Add(Me.btnEmail)
        Me.panelControlReport.Controls.Add(Me.btnExport)
        Me.panelControlReport.Controls.Add(Me.txtOperator)
        Me.panelControlReport.Controls.Add(Me.txtMr)
        Me.panelControlReport.Controls.Add(Me.Label3)
        Me.panelControlReport.Controls.Add(Me.txtReportFor)
        Me.panelControlReport.Controls.Add(Me.txtCashAmount)
        Me.panelControlReport.Controls.Add(Me.Label4)
        Me.panelControlReport.Controls.Add(Me.txtRout)
        Me.panelControlReport.Controls.Add(Me.Label15)
        Me.panelControlReport.Controls.Add(Me.txtArea)
        Me.panelControlReport.Controls.Add(Me.Label1)
        Me.panelControlReport.Controls.Add(Me.Label2)
        Me.panelControlReport.Controls.Add(Me.Label5)
        Me.panelControlReport.Controls.Add(Me.Label10)
        Me.panelControlReport.Controls.Add(Me.txtOther)
        Me.panelControlReport.Controls.Add(Me.txtItem)
        Me.panelControlReport.Controls.Add(Me.Label12)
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
        Me.panelControlReport.Size = New System.Drawing.Size(525, 446)
        Me.panelControlReport.TabIndex = 91
        '
        'btnEmail
        '
        Me.btnEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEmail.BackColor = System.Drawing.Color.White
        Me.btnEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ForeColor = System.Drawing.Color.Blue
        Me.btnEmail.Location = New System.Drawing.Point(312, 393)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(94, 33)
        Me.btnEmail.TabIndex = 13
        Me.btnEmail.Text = "E-&Mail"
        Me.btnEmail.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackColor = System.Drawing.Color.White
        Me.btnExport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.Color.Blue
        Me.btnExport.Location = New System.Drawing.Point(211, 393)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(94, 33)
        Me.btnExport.TabIndex = 12
        Me.btnExport.Text = "&Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'txtOperator
        '
        Me.txtOperator.BackColor = System.Drawing.Color.PaleTurquoise
        Me.txtOperator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtOperator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtOperator.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOperator.ForeColor = System.Drawing.Color.Navy
        Me.txtOperator.FormattingEnabled = True
        Me.txtOperator.Location = New System.Drawing.Point(191, 306)
        Me.txtOperator.Name = "txtOperator"
        Me.txtOperator.Size = New System.Drawing.Size(305, 30)
        Me.txtOperator.TabIndex = 8
        '
        'txtMr
        '
        Me.txtMr.BackColor = System.Drawing.Color.PaleTurquoise
        Me.txtMr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMr.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMr.ForeColor = System.Drawing.Color.Navy
        Me.txtMr.Location = New System.Drawing.Point(192, 196)
        Me.txtMr.Name = "txtMr"
        Me.txtMr.ReadOnly = True
        Me.txtMr.Size = New System.Drawing.Size(128, 22)
        Me.txtMr.TabIndex = 5
        Me.txtMr.Text = "ALL"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(33, 196)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(153, 23)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Sal.Man     :"
        '
        'txtReportFor
        '
        Me.txtReportFor.BackColor = System.Drawing.Color.PaleTurquoise
        Me.txtReportFor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReportFor.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportFor.ForeColor = System.Drawing.Color.Navy
        Me.txtReportFor.Location = New System.Drawing.Point(192, 86)
        Me.txtReportFor.Name = "txtReportFor"
        Me.txtReportFor.ReadOnly = True
        Me.txtReportFor.Size = New System.Drawing.Size(301, 22)
        Me.txtReportFor.TabIndex = 2
        Me.txtReportFor.Text = "SALE - S/R - S/W"
        '
        'txtRout
        '
        Me.txtRout.BackColor = System.Drawing.Color.PaleTurquoise
        Me.txtRout.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRout.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRout.ForeColor = System.Drawing.Color.Navy
        Me.txtRout.Location = New System.Drawing.Point(192, 272)
        Me.txtRout.Name = "txtRout"
        Me.txtRout.ReadOnly = True
        Me.txtRout.Size = New System.Drawing.Size(128, 22)
        Me.txtRout.TabIndex = 7
        Me.txtRout.Text = "ALL"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(33, 272)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(153, 23)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Rout        :"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(33, 86)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(163, 23)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Report For  :"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(33, 123)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 23)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Others      :"
        '
        'txtOther
        '
        Me.txtOther.BackColor = System.Drawing.Color.PaleTurquoise
        Me.txtOther.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOther.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOther.ForeColor = System.Drawing.Color.Navy
        Me.txtOther.Location = New System.Drawing.Point(192, 123)
        Me.txtOther.Name = "txtOther"
        Me.txtOther.ReadOnly = True
        Me.txtOther.Size = New System.Drawing.Size(113, 22)
        Me.txtOther.TabIndex = 3
        Me.txtOther.Text = "NO"
        '
        'txtItem
        '
        Me.txtItem.BackColor = System.Drawing.Color.PaleTurquoise
        Me.txtItem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItem.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItem.ForeColor = System.Drawing.Color.Navy
        Me.txtItem.Location = New System.Drawing.Point(192, 160)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.ReadOnly = True
        Me.txtItem.Size = New System.Drawing.Size(128, 22)
        Me.txtItem.TabIndex = 4
        Me.txtItem.Text = "NO"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(33, 160)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(153, 23)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "With Item   :"
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.PaleTurquoise
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.Navy
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(379, 49)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(114, 22)
        Me.txtDateTo.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(317, 49)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 23)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "To :"
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.PaleTurquoise
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.Navy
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
        Me.Label14.Location = New System.Drawing.Point(33, 49)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(163, 23)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Report From :"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(523, 29)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "Controls"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancelReort
        '
        Me.btnCancelReort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelReort.BackColor = System.Drawing.Color.White
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelReort.Location = New System.Drawing.Point(413, 393)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(94, 33)
        Me.btnCancelReort.TabIndex = 14
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = False
        '
        'btnPreviewReport
        '
        Me.btnPreviewReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPreviewReport.BackColor = System.Drawing.Color.White
        Me.btnPreviewReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPreviewReport.Location = New System.Drawing.Point(9, 393)
        Me.btnPreviewReport.Name = "btnPreviewReport"
        Me.btnPreviewReport.Size = New System.Drawing.Size(94, 33)
        Me.btnPreviewReport.TabIndex = 10
        Me.btnPreviewReport.Text = "&View"
        Me.btnPreviewReport.UseVisualStyleBackColor = False
        '
        'btnPrintReport
        '
        Me.btnPrintReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrintReport.BackColor = System.Drawing.Color.White
        Me.btnPrintReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintReport.Location = New System.Drawing.Point(110, 393)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(94, 33)
        Me.btnPrintReport.TabIndex = 11
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = False
        '
        'PrintDocument1
        '
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(33, 352)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(153, 23)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "CASH >=     :"
        '
        'txtCashAmount
        '
        Me.txtCashAmount.BackColor = System.Drawing.Color.PaleTurquoise
        Me.txtCashAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCashAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCashAmount.ForeColor = System.Drawing.Color.Navy
        Me.txtCashAmount.Location = New System.Drawing.Point(192, 352)
        Me.txtCashAmount.Name = "txtCashAmount"
        Me.txtCashAmount.Size = New System.Drawing.Size(179, 22)
        Me.txtCashAmount.TabIndex = 9
        Me.txtCashAmount.Text = "0.00"
        Me.txtCashAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DailyPartyReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.PaleTurquoise
        Me.ClientSize = New System.Drawing.Size(525, 446)
        Me.Controls.Add(Me.panelControlReport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "DailyPartyReportForm"
        Me.Text = "DailyPartyReportForm"
        Me.panelControlReport.ResumeLayout(False)
        Me.panelControlReport.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Declaring controls WithEvents lets Handles clauses bind to them, and assigning a new control
    ''' to one of these fields moves those handlers to it.
    ''' </summary>
    Friend WithEvents txtArea As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents panelControlReport As System.Windows.Forms.Panel
    Friend WithEvents txtReportFor As System.Windows.Forms.TextBox
    Friend WithEvents txtRout As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtOther As System.Windows.Forms.TextBox
    Friend WithEvents txtItem As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    ''' <summary>
    ''' Overwrite insert mode makes typed digits replace mask positions instead of shifting the
    ''' later ones along.
    ''' </summary>
    Friend WithEvents txtDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' The 00-00-0000 mask accepts only digits. It does not check that the entry is a real date.
    ''' </summary>
    Friend WithEvents txtDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    ''' <summary>
    ''' The five buttons are anchored bottom-left, so they stay a fixed distance above the panel's
    ''' bottom edge when the form is resized, while the other controls keep their top positions.
    ''' </summary>
    Friend WithEvents btnCancelReort As System.Windows.Forms.Button
    Friend WithEvents btnPreviewReport As System.Windows.Forms.Button
    Friend WithEvents btnPrintReport As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents txtMr As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite the txt prefix, this is a drop-down list that allows only listed items, and none are
    ''' added here.
    ''' </summary>
    Friend WithEvents txtOperator As System.Windows.Forms.ComboBox
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    ''' <summary>
    ''' Unlike the other filter boxes, this one is editable free text starting at "0.00", so it must
    ''' be parsed before use.
    ''' </summary>
    Friend WithEvents txtCashAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
