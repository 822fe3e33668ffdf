' Windows Forms designer half of a report options form. It declares the controls and lays them out
' as a docked title bar over a fill panel, and it holds the report's parameter, paging and total
' fields. The constructor builds the controls first, then attaches the form to MainMdi as an MDI
' child and shows mainform. The option boxes form one labelled column with rows 32 pixels apart,
' from Report For at y 30 down to Operator at y 254. The five action buttons sit in a row beneath
' them at y 311.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports Utility
Imports CaldaTro
Imports System.Data.OleDb
Imports priratia.WavesWhatsApp
Imports System.ComponentModel


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DoctorReportForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Docked to Fill under lblTitle. Because lblTitle is added to Controls after this panel, the
    ''' title docks first and the panel gets the rest of the height: 417 - 32 = 385 pixels.
    ''' </summary>
    Friend WithEvents panelStatement As System.Windows.Forms.Panel
    ''' <summary>
    ''' These option boxes are read-only, so their values, which start at NO, BOTH, SUMMARY and ALL,
    ''' can change only from code.
    ''' </summary>
    Friend WithEvents txtOther As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Despite its name, this label's text is "Other :", and it sits at y 158 on the same row as
    ''' txtOther.
    ''' </summary>
    Friend WithEvents lblDoctPat As System.Windows.Forms.Label
    ''' <summary>
    ''' Starts at BOTH and shares row y 94 with the "Cash/Credit :" label.
    ''' </summary>
    Friend WithEvents txtCashCreditReport As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' Starts at SUMMARY and shares row y 222 with the "Report Type :" label.
    ''' </summary>
    Friend WithEvents txtFormatReport As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Both date boxes use the mask 00-00-0000, which takes two, two and four digits, so the text
    ''' still has to be parsed before it can be used as a Date.
    ''' </summary>
    Friend WithEvents txtDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' The From box at x 211 and the To box at x 388 share row y 62, with the "To :" label at x 336
    ''' between them.
    ''' </summary>
    Friend WithEvents txtDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Starts at NO and shares row y 126 with the "Challan :" label.
    ''' </summary>
    Friend WithEvents txtChallan As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' At 291 pixels this box is more than twice as wide as the other option boxes, which are 113
    ''' or 114. It has TabIndex 0, so it comes first in the panel's tab order.
    ''' </summary>
    Friend WithEvents txtReportFor As System.Windows.Forms.TextBox
    Friend WithEvents lblReportFor As System.Windows.Forms.Label
    Friend WithEvents txtOperator As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The five buttons are each 94 wide and start 101 apart, at x 28, 129, 230, 331 and 432, which
    ''' leaves 7-pixel gaps. Their TabIndex values 9 to 13 follow that left-to-right order: View,
    ''' Print, Export, E-Mail, btnCancelReort.
    ''' </summary>
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnCancelReort As System.Windows.Forms.Button
    Friend WithEvents btnPreviewReport As System.Windows.Forms.Button
    Friend WithEvents btnPrintReport As System.Windows.Forms.Button
    ''' <summary>
    ''' Starts at NO and shares row y 190 with the "With Item :" label.
    ''' </summary>
    Friend WithEvents txtItem As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label

    ''' <summary>
    ''' These fields are public and have no initializer, so each string and dtDoctPat stays Nothing
    ''' until it is assigned.
    ''' </summary>
    Public myReportFor As String
    Public myReportType As String
    Public myDoctPatList As String
    Public mySeries As String
    Public myStore As String
    Public myOperatorList As String
    Public myGroupCode As String
    Public myItemCodeList As String
    Public dtDoctPat As DataTable

    Private ExcelFilename As String = String.Empty
    ''' <summary>
    ''' Date fields hold Date.MinValue until they are set.
    ''' </summary>
    Private repDateFrom As Date
    Private repDateTo As Date

    Private repNoFrom As String
    Private repNoTo As String
    Private repNoFromTo As String
    Private repStatus As String
    Private repChallan As String
    Private repFormat As String
    Private repDoctPat As String

    ''' <summary>
    ''' Integer paging fields start at 0.
    ''' </summary>
    Private rowPerPage As Integer
    Private curRow As Integer
    Private curPage As Integer
    Private TotalPage As Integer
    Private repDs As DataSet
    Private repDt As DataTable
    Private repDa As OleDbDataAdapter
    Private repDr As DataRow
    ''' <summary>
    ''' Double fields default to 0, the same value that tq, tf and tqf are given explicitly below.
    ''' </summary>
    Private totCash As Double
    Private totCr As Double
    Private subCash As Double
    Private subCr As Double
    Private repTotal As Double
    Private totRecord As Double
    Private mePrint As String
    Private nameField As String
    Private cityField As String
    Private totQty As Double
    Private tq As Double = 0
    Private tf As Double = 0
    Private tqf As Double = 0


    ''' <summary>
    ''' MainMdi must already be an MDI container here, because setting MdiParent to a form that is
    ''' not one throws.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False when called from the finalizer, and managed components must not be
        ' touched then.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed whether or not components exists.
        MyBase.Dispose(Disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelStatement = New System.Windows.Forms.Panel()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnCancelReort = New System.Windows.Forms.Button()
        Me.btnPreviewReport = New System.Windows.Forms.Button()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.txtItem = New System.Windows.Forms.TextBox()
        Me.txtOther = New System.Windows.Forms.TextBox()
        Me.txtFormatReport = New System.Windows.Forms.TextBox()
        Me.txtReportFor = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtOperator = New System.Windows.Forms.TextBox()
        Me.lblDoctPat = New System.Windows.Forms.Label()
        Me.lblReportFor = New System.Windows.Forms.Label()
        Me.txtChallan = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCashCreditReport = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelStatement.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelStatement
        '
        Me.panelStatement.BackColor = System.Drawing.Color.Transparent
        Me.panelStatement.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelStatement.Controls.Add(Me.btnEmail)
        Me.panelStatement.Controls.Add(Me.btnExport)
        Me.panelStatement.Controls.Add(Me.btnCancelReort)
        Me.panelStatement.Controls.Add(Me.btnPreviewReport)
        Me.panelStatement.Controls.Add(Me.btnPrintReport)
        Me.panelStatement.Controls.Add(Me.txtItem)
        Me.panelStatement.Controls.Add(Me.txtOther)
        Me.panelStatement.Controls.Add(Me.txtFormatReport)
        Me.panelStatement.Controls.Add(Me.txtReportFor)
        Me.panelStatement.Controls.Add(Me.Label11)
        Me.panelStatement.Controls.Add(Me.Label4)
        Me.panelStatement.Controls.Add(Me.txtOperator)
        Me.panelStatement.Controls.Add(Me.lblDoctPat)
        Me.panelStatement.Controls.Add(Me.lblReportFor)
        Me.panelStatement.Controls.Add(Me.txtChallan)
        Me.panelStatement.Controls.Add(Me.Label3)
        Me.panelStatement.Controls.Add(Me.Label1)
        Me.panelStatement.Controls.Add(Me.txtCashCreditReport)
        Me.panelStatement.Controls.Add(Me.Label2)
        Me.panelStatement.Controls.Add(Me.txtDateTo)
        Me.panelStatement.Controls.Add(Me.Label13)
        Me.panelStatement.Controls.Add(Me.txtDateFrom)
        Me.panelStatement.Controls.Add(Me.Label14)
        Me.panelStatement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelStatement.Location = New System.Drawing.Point(0, 32)
        Me.panelStatement.Name = "panelStatement"
        Me.panelStatement.Size = New System.Drawing.Size(556, 385)
        Me.panelStatement.TabIndex = 90
        '
        'btnEmail
        '
        Me.btnEmail.BackColor = System.Drawing.Color.White
        Me.btnEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ForeColor = System.Drawing.Color.Blue
        Me.btnEmail.Location = New System.Drawing.Point(331, 311)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(94, 33)
        Me.btnEmail.TabIndex = 12
        Me.btnEmail.Text = "E-&Mail"
        Me.btnEmail.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.Color.White
        Me.btnExport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.Color.Blue
        Me.btnExport.Location = New System.Drawing.Point(230, 311)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(94, 33)
        Me.btnExport.TabIndex = 11
        Me.btnExport.Text = "&Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnCancelReort
        '
        Me.btnCancelReort.BackColor = System.Drawing.Color.White
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelReort.Location = New System.Drawing.Point(432, 311)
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
        Me.btnPreviewReport.Location = New System.Drawing.Point(28, 311)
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
        Me.btnPrintReport.Location = New System.Drawing.Point(129, 311)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(94, 33)
        Me.btnPrintReport.TabIndex = 10
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = False
        '
        'txtItem
        '
        Me.txtItem.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtItem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItem.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItem.ForeColor = System.Drawing.Color.Blue
        Me.txtItem.Location = New System.Drawing.Point(211, 190)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.ReadOnly = True
        Me.txtItem.Size = New System.Drawing.Size(114, 22)
        Me.txtItem.TabIndex = 6
        Me.txtItem.Text = "NO"
        '
        'txtOther
        '
        Me.txtOther.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtOther.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOther.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOther.ForeColor = System.Drawing.Color.Blue
        Me.txtOther.Location = New System.Drawing.Point(211, 158)
        Me.txtOther.Name = "txtOther"
        Me.txtOther.ReadOnly = True
        Me.txtOther.Size = New System.Drawing.Size(114, 22)
        Me.txtOther.TabIndex = 5
        Me.txtOther.Text = "NO"
        '
        'txtFormatReport
        '
        Me.txtFormatReport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFormatReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormatReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormatReport.ForeColor = System.Drawing.Color.Blue
        Me.txtFormatReport.Location = New System.Drawing.Point(211, 222)
        Me.txtFormatReport.Name = "txtFormatReport"
        Me.txtFormatReport.ReadOnly = True
        Me.txtFormatReport.Size = New System.Drawing.Size(113, 22)
        Me.txtFormatReport.TabIndex = 7
        Me.txtFormatReport.Text = "SUMMARY"
        '
        'txtReportFor
        '
        Me.txtReportFor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtReportFor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReportFor.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportFor.ForeColor = System.Drawing.Color.Blue
        Me.txtReportFor.Location = New System.Drawing.Point(210, 30)
        Me.txtReportFor.Name = "txtReportFor"
        Me.txtReportFor.ReadOnly = True
        Me.txtReportFor.Size = New System.Drawing.Size(291, 22)
        Me.txtReportFor.TabIndex = 0
        Me.txtReportFor.Text = "SALE - S/R - S/W"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(52, 222)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(153, 23)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Report Type :"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(52, 190)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(153, 23)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "With Item   :"
        '
        'txtOperator
        '
        Me.txtOperator.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtOperator.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOperator.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOperator.ForeColor = System.Drawing.Color.Blue
        Me.txtOperator.Location = New System.Drawing.Point(210, 254)
        Me.txtOperator.Name = "txtOperator"
        Me.txtOperator.ReadOnly = True
        Me.txtOperator.Size = New System.Drawing.Size(113, 22)
        Me.txtOperator.TabIndex = 8
        Me.txtOperator.Text = "ALL"
        '
        'lblDoctPat
        '
        Me.lblDoctPat.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDoctPat.Location = New System.Drawing.Point(52, 158)
        Me.lblDoctPat.Name = "lblDoctPat"
        Me.lblDoctPat.Size = New System.Drawing.Size(153, 23)
        Me.lblDoctPat.TabIndex = 19
        Me.lblDoctPat.Text = "Other       :"
        '
        'lblReportFor
        '
        Me.lblReportFor.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportFor.Location = New System.Drawing.Point(52, 30)
        Me.lblReportFor.Name = "lblReportFor"
        Me.lblReportFor.Size = New System.Drawing.Size(153, 23)
        Me.lblReportFor.TabIndex = 25
        Me.lblReportFor.Text = "Report For  :"
        '
        'txtChallan
        '
        Me.txtChallan.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtChallan.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtChallan.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChallan.ForeColor = System.Drawing.Color.Blue
        Me.txtChallan.Location = New System.Drawing.Point(211, 126)
        Me.txtChallan.Name = "txtChallan"
        Me.txtChallan.ReadOnly = True
        Me.txtChallan.Size = New System.Drawing.Size(113, 22)
        Me.txtChallan.TabIndex = 4
        Me.txtChallan.Text = "NO"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(52, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(153, 23)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Challan     :"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(52, 254)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 23)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Operator    :"
        '
        'txtCashCreditReport
        '
        Me.txtCashCreditReport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCashCreditReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCashCreditReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCashCreditReport.ForeColor = System.Drawing.Color.Blue
        Me.txtCashCreditReport.Location = New System.Drawing.Point(210, 94)
        Me.txtCashCreditReport.Name = "txtCashCreditReport"
        Me.txtCashCreditReport.ReadOnly = True
        Me.txtCashCreditReport.Size = New System.Drawing.Size(113, 22)
        Me.txtCashCreditReport.TabIndex = 3
        Me.txtCashCreditReport.Text = "BOTH"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(52, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 23)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Cash/Credit :"
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.Blue
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(388, 62)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(114, 22)
        Me.txtDateTo.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(336, 62)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 23)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "To :"
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(211, 62)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(114, 22)
        Me.txtDateFrom.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(52, 62)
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
        Me.lblTitle.Size = New System.Drawing.Size(556, 32)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "Controls"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DoctorReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(556, 417)
        Me.Controls.Add(Me.panelStatement)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "DoctorReportForm"
        Me.Text = "DoctorReportForm"
        Me.panelStatement.ResumeLayout(False)
        Me.panelStatement.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


End Class
