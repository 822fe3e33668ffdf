' Designer-generated report-parameter form: a white panel fills the borderless window and holds
' one editable date box, read-only filter and option boxes, and Preview, Print and Cancel buttons
' beside an unconfigured PrintDocument. The constructor must run InitializeComponent before the
' form is attached to MainMdi and mainform is shown. Public fields hold a series and code-list
' strings that callers may set. Private fields hold report dates, filter values, a DataTable and
' row, paging counters and running totals.
Imports System.Runtime.InteropServices.Marshal
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports CaldaTro


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Docked Fill at the same 540x470 as the client area. With no border or control box on the
    ''' form, the panel's controls are the window's whole surface.
    ''' </summary>
    Friend WithEvents panelControlReport As System.Windows.Forms.Panel
    Friend WithEvents txtMr As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' The filter boxes are ReadOnly and start as "ALL", so their values change only through code,
    ''' not typing.
    ''' </summary>
    Friend WithEvents txtLedger As System.Windows.Forms.TextBox
    Friend WithEvents txtRout As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtArea As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtAcGroup As System.Windows.Forms.TextBox
    Friend WithEvents txtStation As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    ''' <summary>
    ''' The only editable input; the mask takes two digits, two digits, then four digits.
    ''' </summary>
    Friend WithEvents txtDateFrom As System.Windows.Forms.MaskedTextBox
    ''' <summary>
    ''' Captions the date box as "Create After:".
    ''' </summary>
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' Docked Top inside the panel, so its width is 540 minus 1 pixel per side for the panel's
    ''' FixedSingle border, giving 538.
    ''' </summary>
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnCancelReort As System.Windows.Forms.Button
    ''' <summary>
    ''' Tab order runs from the date box at 0, through the boxes 1 to 9, to Preview 10, Print 11 and
    ''' Cancel 12. The ampersands give Alt+V, Alt+P and Alt+C.
    ''' </summary>
    Friend WithEvents btnPreviewReport As System.Windows.Forms.Button
    Friend WithEvents btnPrintReport As System.Windows.Forms.Button
    ''' <summary>
    ''' InitializeComponent sets no properties on this document.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents txtReportType As TextBox
    Friend WithEvents Label2 As Label
    ''' <summary>
    ''' Unlike the filter boxes, the option boxes start as "AC.GROUP", "SIMPLE LIST" and "NO".
    ''' </summary>
    Friend WithEvents txtIndexOn As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtTin As TextBox
    Friend WithEvents lblTin As Label

    ''' <summary>
    ''' No initializers, so each string is Nothing until a caller assigns it.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As String
    Public mySeries As String
    Public myMrCodeList As String
    Public myAreaCodeList As String
    Public myRoutCodeList As String
    Public myPartyCodeList As String
    Public myStationCodeList As String
    Public myAcGroupCodeList As String

#Region "Coman Declarations"
    Private repDateFrom As Date
    Private repDateTo As Date
    Private repLed As String
    Private repAcGroup As String
    Private repCity As String
    Private repMr As String
    Private repArea As String
    Private repRout As String
    Private repOperator As String
    Private repDt As DataTable
    Private repDr As DataRow
    ''' <summary>
    ''' Integer and Double counters start at 0 by default.
    ''' </summary>
    Private rowPerPage As Integer
    Private curPage As Integer
    Private curRow As Double
    Private totCash As Double
    Private totCr As Double
    Private subCash As Double
    Private subCr As Double
    Private repTotal As Double
    Private totRecord As Double
    Private mePrint As String

    Private totQty As Double
    ''' <summary>
    ''' Both are set to 0 explicitly, which matches the Double default.
    ''' </summary>
    Private totalg As Double = 0
    Private totall As Double = 0

#End Region

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Setting MdiParent makes this an MDI child of MainMdi; WinForms throws if that form is
        ' not an MDI container, so this form cannot be constructed on its own.
        MdiParent = MainMdi
        ' Every construction of this form also shows mainform, even if this form is never
        ' displayed.
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' InitializeComponent never assigns components, so this branch runs only if a
            ' component is later added to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form is still disposed when components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelControlReport = New System.Windows.Forms.Panel()
        Me.txtIndexOn = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtReportType = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtMr = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtLedger = New System.Windows.Forms.TextBox()
        Me.txtRout = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtAcGroup = New System.Windows.Forms.TextBox()
        Me.txtStation = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnCancelReort = New System.Windows.Forms.Button()
        Me.btnPreviewReport = New System.Windows.Forms.Button()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.lblTin = New System.Windows.Forms.Label()
        Me.txtTin = New System.Windows.Forms.TextBox()
        Me.panelControlReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelControlReport
        '
        Me.panelControlReport.BackColor = System.Drawing.Color.White
        Me.panelControlReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelControlReport.Controls.Add(Me.txtTin)
        Me.panelControlReport.Controls.Add(Me.lblTin)
        Me.panelControlReport.Controls.Add(Me.txtIndexOn)
        Me.panelControlReport.Controls.Add(Me.Label4)
        Me.panelControlReport.Controls.Add(Me.txtReportType)
        Me.panelControlReport.Controls.Add(Me.Label2)
        Me.panelControlReport.Controls.Add(Me.txtMr)
        Me.panelControlReport.Controls.Add(Me.Label3)
        Me.panelControlReport.Controls.Add(Me.txtLedger)
        Me.panelControlReport.Controls.Add(Me.txtRout)
        Me.panelControlReport.Controls.Add(Me.Label15)
        Me.panelControlReport.Controls.Add(Me.txtArea)
        Me.panelControlReport.Controls.Add(Me.Label1)
        Me.panelControlReport.Controls.Add(Me.Label5)
        Me.panelControlReport.Controls.Add(Me.Label10)
        Me.panelControlReport.Controls.Add(Me.txtAcGroup)
        Me.panelControlReport.Controls.Add(Me.txtStation)
        Me.panelControlReport.Controls.Add(Me.Label12)
        Me.panelControlReport.Controls.Add(Me.txtDateFrom)
        Me.panelControlReport.Controls.Add(Me.Label14)
        Me.panelControlReport.Controls.Add(Me.lblTitle)
        Me.panelControlReport.Controls.Add(Me.btnCancelReort)
        Me.panelControlReport.Controls.Add(Me.btnPreviewReport)
        Me.panelControlReport.Controls.Add(Me.btnPrintReport)
        Me.panelControlReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelControlReport.Location = New System.Drawing.Point(0, 0)
        Me.panelControlReport.Name = "panelControlReport"
        Me.panelControlReport.Size = New System.Drawing.Size(540, 470)
        Me.panelControlReport.TabIndex = 92
        '
        'txtIndexOn
        '
        Me.txtIndexOn.BackColor = System.Drawing.Color.White
        Me.txtIndexOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIndexOn.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndexOn.ForeColor = System.Drawing.Color.Blue
        Me.txtIndexOn.Location = New System.Drawing.Point(238, 348)
        Me.txtIndexOn.Name = "txtIndexOn"
        Me.txtIndexOn.ReadOnly = True
        Me.txtIndexOn.Size = New System.Drawing.Size(128, 22)
        Me.txtIndexOn.TabIndex = 8
        Me.txtIndexOn.Text = "AC.GROUP"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(79, 348)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(153, 23)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Index On    :"
        '
        'txtReportType
        '
        Me.txtReportType.BackColor = System.Drawing.Color.White
        Me.txtReportType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReportType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportType.ForeColor = System.Drawing.Color.Blue
        Me.txtReportType.Location = New System.Drawing.Point(238, 310)
        Me.txtReportType.Name = "txtReportType"
        Me.txtReportType.ReadOnly = True
        Me.txtReportType.Size = New System.Drawing.Size(265, 22)
        Me.txtReportType.TabIndex = 7
        Me.txtReportType.Text = "SIMPLE LIST"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(79, 310)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 23)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Report Type :"
        '
        'txtMr
        '
        Me.txtMr.BackColor = System.Drawing.Color.White
        Me.txtMr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMr.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMr.ForeColor = System.Drawing.Color.Blue
        Me.txtMr.Location = New System.Drawing.Point(238, 196)
        Me.txtMr.Name = "txtMr"
        Me.txtMr.ReadOnly = True
        Me.txtMr.Size = New System.Drawing.Size(128, 22)
        Me.txtMr.TabIndex = 4
        Me.txtMr.Text = "ALL"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(79, 196)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(153, 23)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Sal.Man     :"
        '
        'txtLedger
        '
        Me.txtLedger.BackColor = System.Drawing.Color.White
        Me.txtLedger.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLedger.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLedger.ForeColor = System.Drawing.Color.Blue
        Me.txtLedger.Location = New System.Drawing.Point(238, 86)
        Me.txtLedger.Name = "txtLedger"
        Me.txtLedger.ReadOnly = True
        Me.txtLedger.Size = New System.Drawing.Size(128, 22)
        Me.txtLedger.TabIndex = 1
        Me.txtLedger.Text = "ALL"
        '
        'txtRout
        '
        Me.txtRout.BackColor = System.Drawing.Color.White
        Me.txtRout.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRout.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRout.ForeColor = System.Drawing.Color.Blue
        Me.txtRout.Location = New System.Drawing.Point(238, 272)
        Me.txtRout.Name = "txtRout"
        Me.txtRout.ReadOnly = True
        Me.txtRout.Size = New System.Drawing.Size(128, 22)
        Me.txtRout.TabIndex = 6
        Me.txtRout.Text = "ALL"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(79, 272)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(153, 23)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Rout        :"
        '
        'txtArea
        '
        Me.txtArea.BackColor = System.Drawing.Color.White
        Me.txtArea.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtArea.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArea.ForeColor = System.Drawing.Color.Blue
        Me.txtArea.Location = New System.Drawing.Point(238, 235)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.ReadOnly = True
        Me.txtArea.Size = New System.Drawing.Size(128, 22)
        Me.txtArea.TabIndex = 5
        Me.txtArea.Text = "ALL"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(79, 235)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 23)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Area        :"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(79, 86)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(153, 23)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Ledger      :"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(79, 123)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 23)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Ac.Group    :"
        '
        'txtAcGroup
        '
        Me.txtAcGroup.BackColor = System.Drawing.Color.White
        Me.txtAcGroup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAcGroup.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAcGroup.ForeColor = System.Drawing.Color.Blue
        Me.txtAcGroup.Location = New System.Drawing.Point(238, 123)
        Me.txtAcGroup.Name = "txtAcGroup"
        Me.txtAcGroup.ReadOnly = True
        Me.txtAcGroup.Size = New System.Drawing.Size(128, 22)
        Me.txtAcGroup.TabIndex = 2
        Me.txtAcGroup.Text = "ALL"
        '
        'txtStation
        '
        Me.txtStation.BackColor = System.Drawing.Color.White
        Me.txtStation.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStation.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStation.ForeColor = System.Drawing.Color.Blue
        Me.txtStation.Location = New System.Drawing.Point(238, 160)
        Me.txtStation.Name = "txtStation"
        Me.txtStation.ReadOnly = True
        Me.txtStation.Size = New System.Drawing.Size(128, 22)
        Me.txtStation.TabIndex = 3
        Me.txtStation.Text = "ALL"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(79, 160)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(153, 23)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "Station     :"
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.White
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(238, 49)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(128, 22)
        Me.txtDateFrom.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(79, 49)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(153, 23)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Create After:"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(538, 29)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "Controls"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancelReort
        '
        Me.btnCancelReort.BackColor = System.Drawing.Color.White
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelReort.Location = New System.Drawing.Point(355, 421)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(110, 33)
        Me.btnCancelReort.TabIndex = 12
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = False
        '
        'btnPreviewReport
        '
        Me.btnPreviewReport.BackColor = System.Drawing.Color.White
        Me.btnPreviewReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPreviewReport.Location = New System.Drawing.Point(73, 421)
        Me.btnPreviewReport.Name = "btnPreviewReport"
        Me.btnPreviewReport.Size = New System.Drawing.Size(110, 33)
        Me.btnPreviewReport.TabIndex = 10
        Me.btnPreviewReport.Text = "Pre&View"
        Me.btnPreviewReport.UseVisualStyleBackColor = False
        '
        'btnPrintReport
        '
        Me.btnPrintReport.BackColor = System.Drawing.Color.White
        Me.btnPrintReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintReport.Location = New System.Drawing.Point(214, 421)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(110, 33)
        Me.btnPrintReport.TabIndex = 11
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = False
        '
        'PrintDocument1
        '
        '
        'lblTin
        '
        Me.lblTin.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTin.ForeColor = System.Drawing.Color.Black
        Me.lblTin.Location = New System.Drawing.Point(79, 383)
        Me.lblTin.Name = "lblTin"
        Me.lblTin.Size = New System.Drawing.Size(153, 23)
        Me.lblTin.TabIndex = 27
        Me.lblTin.Text = "TIN No.     :"
        '
        'txtTin
        '
        Me.txtTin.BackColor = System.Drawing.Color.White
        Me.txtTin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTin.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTin.ForeColor = System.Drawing.Color.Blue
        Me.txtTin.Location = New System.Drawing.Point(238, 383)
        Me.txtTin.Name = "txtTin"
        Me.txtTin.ReadOnly = True
        Me.txtTin.Size = New System.Drawing.Size(265, 22)
        Me.txtTin.TabIndex = 9
        Me.txtTin.Text = "NO"
        '
        'DailyListReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(540, 470)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelControlReport)
        Me.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Blue
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "DailyListReportForm"
        Me.panelControlReport.ResumeLayout(False)
        Me.panelControlReport.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
