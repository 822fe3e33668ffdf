' Defines a borderless MDI child form whose panel shows a report's filters as read-only fields:
' report for, others, with item, group, area, rout and operator. Two masked date boxes take a from
' and to date, and buttons offer view, print, export, e-mail and cancel. Private fields hold the
' date range, the filters, a data table with its current row, running totals and print page
' counters. Public fields let the opening code set the report type, series and code lists before a
' report is made. The constructor builds the controls, sets the MDI parent and then shows
' mainform.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DailyMrReportForm
    Inherits System.Windows.Forms.Form

#Region "Class Variables"
    ''' <summary>
    ''' Starts False, like every Boolean field, until the dates are checked and it is set.
    ''' </summary>
    Dim dateValidated As Boolean
    Dim repDateFrom As Date
    Dim repDateTo As Date
    Dim repArea As String
    Dim repRout As String
    Dim repOperator As String
    ''' <summary>
    ''' Both start as Nothing, so code that reads the table or row before filling it gets a null
    ''' reference.
    ''' </summary>
    Dim repDt As DataTable
    Dim repDr As DataRow
    Dim rowPerPage As Integer ' Print Purpose
    Dim curPage As Integer ' Print Purpose
    Dim curRow As Double ' Print and Display Purpose 
    ''' <summary>
    ''' The totals and subtotals below all start at zero, so a report that never resets them keeps
    ''' adding onto the amounts from an earlier run.
    ''' </summary>
    Dim totCash As Double
    Dim totCr As Double
    Dim subCash As Double
    Dim subCr As Double
    Dim repTotal As Double
    Dim totRecord As Double
    Dim mePrint As String
#End Region
#Region "Main Form Load and Close"
    <System.Diagnostics.DebuggerNonUserCode()> _
    Sub New()
        InitializeComponent()
        ' The form opens as an MDI child of MainMdi, so MainMdi must already be an MDI container
        ' here; setting MdiParent to any other form throws an ArgumentException.
        Me.MdiParent = MainMdi
        ' mainform is shown every time this form is constructed, right after the MDI parent is
        ' set.
        mainform.Show()
    End Sub
#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' InitializeComponent never assigns components, so it stays Nothing and this check is
        ' required. Managed parts are released only when Disposing is True, not from the
        ' finalizer.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whatever the value of Disposing, so the base form does its own cleanup on both
        ' paths.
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
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.txtGroup = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.txtOperator = New System.Windows.Forms.TextBox()
        Me.txtReportFor = New System.Windows.Forms.TextBox()
        Me.txtRout = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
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
        Me.panelControlReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelControlReport
        '
        Me.panelControlReport.BackColor = System.Drawing.Color.NavajoWhite
        Me.panelControlReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelControlReport.Controls.Add(Me.btnEmail)
        Me.panelControlReport.Controls.Add(Me.txtGroup)
        Me.panelControlReport.Controls.Add(Me.Label3)
        Me.panelControlReport.Controls.Add(Me.btnExport)
        Me.panelControlReport.Controls.Add(Me.txtOperator)
        Me.panelControlReport.Controls.Add(Me.txtReportFor)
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
        Me.panelControlReport.Size = New System.Drawing.Size(530, 420)
        Me.panelControlReport.TabIndex = 90
        '
        'btnEmail
        '
        Me.btnEmail.BackColor = System.Drawing.Color.White
        Me.btnEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ForeColor = System.Drawing.Color.Blue
        Me.btnEmail.Location = New System.Drawing.Point(311, 365)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(94, 33)
        Me.btnEmail.TabIndex = 12
        Me.btnEmail.Text = "E-&Mail"
        Me.btnEmail.UseVisualStyleBackColor = False
        '
        'txtGroup
        '
        Me.txtGroup.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtGroup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGroup.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroup.ForeColor = System.Drawing.Color.Navy
        Me.txtGroup.Location = New System.Drawing.Point(192, 195)
        Me.txtGroup.Name = "txtGroup"
        Me.txtGroup.ReadOnly = True
        Me.txtGroup.Size = New System.Drawing.Size(128, 22)
        Me.txtGroup.TabIndex = 5
        Me.txtGroup.Text = "ALL"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(33, 195)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(153, 23)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Group       :"
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.Color.White
        Me.btnExport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.Color.Blue
        Me.btnExport.Location = New System.Drawing.Point(217, 365)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(94, 33)
        Me.btnExport.TabIndex = 11
        Me.btnExport.Text = "&Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'txtOperator
        '
        Me.txtOperator.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtOperator.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOperator.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOperator.ForeColor = System.Drawing.Color.Navy
        Me.txtOperator.Location = New System.Drawing.Point(192, 301)
        Me.txtOperator.Name = "txtOperator"
        Me.txtOperator.ReadOnly = True
        Me.txtOperator.Size = New System.Drawing.Size(128, 22)
        Me.txtOperator.TabIndex = 8
        Me.txtOperator.Text = "ALL"
        '
        'txtReportFor
        '
        Me.txtReportFor.BackColor = System.Drawing.Color.NavajoWhite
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
        Me.txtRout.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtRout.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRout.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRout.ForeColor = System.Drawing.Color.Navy
        Me.txtRout.Location = New System.Drawing.Point(192, 264)
        Me.txtRout.Name = "txtRout"
        Me.txtRout.ReadOnly = True
        Me.txtRout.Size = New System.Drawing.Size(128, 22)
        Me.txtRout.TabIndex = 7
        Me.txtRout.Text = "ALL"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(33, 264)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(153, 23)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Rout        :"
        '
        'txtArea
        '
        Me.txtArea.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtArea.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtArea.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArea.ForeColor = System.Drawing.Color.Navy
        Me.txtArea.Location = New System.Drawing.Point(192, 227)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.ReadOnly = True
        Me.txtArea.Size = New System.Drawing.Size(128, 22)
        Me.txtArea.TabIndex = 6
        Me.txtArea.Text = "ALL"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(33, 227)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 23)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Area        :"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(32, 301)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 23)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Operator    :"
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
        Me.txtOther.BackColor = System.Drawing.Color.NavajoWhite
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
        Me.txtItem.BackColor = System.Drawing.Color.NavajoWhite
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
        Me.txtDateTo.BackColor = System.Drawing.Color.NavajoWhite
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
        Me.txtDateFrom.BackColor = System.Drawing.Color.NavajoWhite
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
        Me.lblTitle.Size = New System.Drawing.Size(528, 29)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "Controls"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancelReort
        '
        Me.btnCancelReort.BackColor = System.Drawing.Color.White
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelReort.Location = New System.Drawing.Point(405, 365)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(94, 33)
        Me.btnCancelReort.TabIndex = 13
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = False
        '
        'btnPreviewReport
        '
        Me.btnPreviewReport.BackColor = System.Drawing.Color.White
        Me.btnPreviewReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPreviewReport.Location = New System.Drawing.Point(29, 365)
        Me.btnPreviewReport.Name = "btnPreviewReport"
        Me.btnPreviewReport.Size = New System.Drawing.Size(94, 33)
        Me.btnPreviewReport.TabIndex = 9
        Me.btnPreviewReport.Text = "&View"
        Me.btnPreviewReport.UseVisualStyleBackColor = False
        '
        'btnPrintReport
        '
        Me.btnPrintReport.BackColor = System.Drawing.Color.White
        Me.btnPrintReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintReport.Location = New System.Drawing.Point(123, 365)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(94, 33)
        Me.btnPrintReport.TabIndex = 10
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = False
        '
        'DailyMrReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.NavajoWhite
        Me.ClientSize = New System.Drawing.Size(530, 420)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelControlReport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "DailyMrReportForm"
        Me.panelControlReport.ResumeLayout(False)
        Me.panelControlReport.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' WithEvents lets handlers tied with Handles attach to each control once InitializeComponent
    ''' assigns it.
    ''' </summary>
    Friend WithEvents panelControlReport As System.Windows.Forms.Panel
    Friend WithEvents txtRout As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtArea As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtReportFor As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtOther As System.Windows.Forms.TextBox
    Friend WithEvents txtItem As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnCancelReort As System.Windows.Forms.Button
    Friend WithEvents btnPreviewReport As System.Windows.Forms.Button
    Friend WithEvents btnPrintReport As System.Windows.Forms.Button
    ''' <summary>
    ''' PrintDocument1 is a component, not a control, so it is created but never added to the panel.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents txtOperator As System.Windows.Forms.TextBox
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents txtGroup As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnEmail As System.Windows.Forms.Button

#Region "Variables For Query"
    ''' <summary>
    ''' These are public so the code that opens this form can set the report type, series and the
    ''' group, area, rout and operator lists before a report is produced.
    ''' </summary>
    Public myReportType, mySeries, myMrId, myMrName, myMrCity, myGroupCodeList, myAreaCodeList, myRoutCodeList,
        myOperatorList As String
    ''' <summary>
    ''' Unlike the other public fields this one is a Double, so a caller must set it as a number,
    ''' not as text.
    ''' </summary>
    Public myUserId As Double
#End Region
End Class
