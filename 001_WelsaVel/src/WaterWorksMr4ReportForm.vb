' Collects the settings for an MR-4 report: a month range, a divisor, a multiplier and a fixed DOT
' MATRIX report type, with buttons to view, print, export to Excel, e-mail or cancel. The
' constructor builds the controls, attaches the form to MainMdi as an MDI child and shows
' mainform. On load the form takes a fixed size and is centred inside the main area. Entering the
' report-type, divisor or multiplier field turns it white on blue.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class WaterWorksMr4ReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This is the only field of this form that is Public, and it starts as an empty string rather
    ''' than Nothing.
    ''' </summary>
    Public print As String = String.Empty
    Dim lenOfNo As Integer, pos As Integer, poe As Integer, noString As String = String.Empty, noStringPrint As String = String.Empty, lng As Integer
    Dim countBill As Double, countItem As Double, countQty As Double
    Dim headLength As Integer = 0
    Dim dtHead As DataTable
    Dim totcashSale As Double
    Dim totcashReturn As Double
    Dim totcashTotal As Double
    Dim totcreditSale As Double
    Dim totcreditReturn As Double
    Dim totcreditTotal As Double
    Dim repDt As DataTable
    Dim curRow As Integer
    Dim curPage As Integer
    Dim ExcelFilename As String
    Dim RowPerPage As Double
    Dim waterchg As Double
    Dim fix As Double
    Dim out As Double
    Dim mrent As Double
    Dim total As Double
    Dim deposit As Double
    Dim rebet As Double
    Dim outst As Double
    Dim cnt As Double
    Dim DCNT As Double

    ''' <summary>
    ''' InitializeComponent has to run first, because the fields declared WithEvents below are
    ''' Nothing until then.
    ''' </summary>
    Sub New()
        InitializeComponent()
        ' The form joins MainMdi as an MDI child here, but the constructor does not show the form
        ' itself.
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base class still disposes even if the components container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtFormatReport = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnCancelReort = New System.Windows.Forms.Button()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.panelControlReport = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtMultiBy = New System.Windows.Forms.TextBox()
        Me.txtDevidedBy = New System.Windows.Forms.TextBox()
        Me.btnPreviewReport = New System.Windows.Forms.Button()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TxtMonthFrom = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtMonthTo = New System.Windows.Forms.TextBox()
        Me.panelControlReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(53, 107)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(153, 23)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Report Type :"
        '
        'txtFormatReport
        '
        Me.txtFormatReport.BackColor = System.Drawing.Color.LightCyan
        Me.txtFormatReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormatReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormatReport.ForeColor = System.Drawing.Color.Navy
        Me.txtFormatReport.Location = New System.Drawing.Point(212, 107)
        Me.txtFormatReport.Name = "txtFormatReport"
        Me.txtFormatReport.ReadOnly = True
        Me.txtFormatReport.Size = New System.Drawing.Size(290, 27)
        Me.txtFormatReport.TabIndex = 2
        Me.txtFormatReport.Text = "DOT MATRIX"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(583, 32)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "MR-4 REPORT"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancelReort
        '
        Me.btnCancelReort.BackColor = System.Drawing.Color.White
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelReort.Location = New System.Drawing.Point(442, 188)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(93, 33)
        Me.btnCancelReort.TabIndex = 10
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = False
        '
        'btnEmail
        '
        Me.btnEmail.BackColor = System.Drawing.Color.White
        Me.btnEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ForeColor = System.Drawing.Color.Blue
        Me.btnEmail.Location = New System.Drawing.Point(341, 188)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(93, 33)
        Me.btnEmail.TabIndex = 9
        Me.btnEmail.Text = "e-&Mail"
        Me.btnEmail.UseVisualStyleBackColor = False
        '
        'btnExcel
        '
        Me.btnExcel.BackColor = System.Drawing.Color.White
        Me.btnExcel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcel.ForeColor = System.Drawing.Color.Blue
        Me.btnExcel.Location = New System.Drawing.Point(240, 188)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(93, 33)
        Me.btnExcel.TabIndex = 8
        Me.btnExcel.Text = "&Excel"
        Me.btnExcel.UseVisualStyleBackColor = False
        '
        'panelControlReport
        '
        Me.panelControlReport.BackColor = System.Drawing.Color.LightCyan
        Me.panelControlReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelControlReport.Controls.Add(Me.Label10)
        Me.panelControlReport.Controls.Add(Me.TxtMonthFrom)
        Me.panelControlReport.Controls.Add(Me.Label12)
        Me.panelControlReport.Controls.Add(Me.TxtMonthTo)
        Me.panelControlReport.Controls.Add(Me.Label7)
        Me.panelControlReport.Controls.Add(Me.Label8)
        Me.panelControlReport.Controls.Add(Me.txtMultiBy)
        Me.panelControlReport.Controls.Add(Me.txtDevidedBy)
        Me.panelControlReport.Controls.Add(Me.Label11)
        Me.panelControlReport.Controls.Add(Me.txtFormatReport)
        Me.panelControlReport.Controls.Add(Me.lblTitle)
        Me.panelControlReport.Controls.Add(Me.btnCancelReort)
        Me.panelControlReport.Controls.Add(Me.btnPreviewReport)
        Me.panelControlReport.Controls.Add(Me.btnEmail)
        Me.panelControlReport.Controls.Add(Me.btnExcel)
        Me.panelControlReport.Controls.Add(Me.btnPrintReport)
        Me.panelControlReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelControlReport.Location = New System.Drawing.Point(0, 0)
        Me.panelControlReport.Name = "panelControlReport"
        Me.panelControlReport.Size = New System.Drawing.Size(585, 244)
        Me.panelControlReport.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(305, 150)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(153, 23)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Multiply By :"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(40, 151)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(153, 23)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Devided By  :"
        '
        'txtMultiBy
        '
        Me.txtMultiBy.BackColor = System.Drawing.Color.LightCyan
        Me.txtMultiBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMultiBy.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMultiBy.ForeColor = System.Drawing.Color.Blue
        Me.txtMultiBy.Location = New System.Drawing.Point(462, 150)
        Me.txtMultiBy.Name = "txtMultiBy"
        Me.txtMultiBy.Size = New System.Drawing.Size(80, 27)
        Me.txtMultiBy.TabIndex = 5
        Me.txtMultiBy.Text = "1"
        '
        'txtDevidedBy
        '
        Me.txtDevidedBy.BackColor = System.Drawing.Color.LightCyan
        Me.txtDevidedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDevidedBy.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDevidedBy.ForeColor = System.Drawing.Color.Blue
        Me.txtDevidedBy.Location = New System.Drawing.Point(197, 151)
        Me.txtDevidedBy.Name = "txtDevidedBy"
        Me.txtDevidedBy.Size = New System.Drawing.Size(80, 27)
        Me.txtDevidedBy.TabIndex = 3
        Me.txtDevidedBy.Text = "1"
        '
        'btnPreviewReport
        '
        Me.btnPreviewReport.BackColor = System.Drawing.Color.White
        Me.btnPreviewReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPreviewReport.Location = New System.Drawing.Point(38, 188)
        Me.btnPreviewReport.Name = "btnPreviewReport"
        Me.btnPreviewReport.Size = New System.Drawing.Size(93, 33)
        Me.btnPreviewReport.TabIndex = 6
        Me.btnPreviewReport.Text = "&View"
        Me.btnPreviewReport.UseVisualStyleBackColor = False
        '
        'btnPrintReport
        '
        Me.btnPrintReport.BackColor = System.Drawing.Color.White
        Me.btnPrintReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintReport.Location = New System.Drawing.Point(139, 188)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(93, 33)
        Me.btnPrintReport.TabIndex = 7
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(50, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(186, 23)
        Me.Label10.TabIndex = 38
        Me.Label10.Text = "Month From :"
        '
        'TxtMonthFrom
        '
        Me.TxtMonthFrom.BackColor = System.Drawing.Color.LightCyan
        Me.TxtMonthFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtMonthFrom.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMonthFrom.ForeColor = System.Drawing.Color.Blue
        Me.TxtMonthFrom.Location = New System.Drawing.Point(238, 56)
        Me.TxtMonthFrom.Name = "TxtMonthFrom"
        Me.TxtMonthFrom.Size = New System.Drawing.Size(99, 23)
        Me.TxtMonthFrom.TabIndex = 0
        Me.TxtMonthFrom.Text = "April"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(366, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 23)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "To:"
        '
        'TxtMonthTo
        '
        Me.TxtMonthTo.BackColor = System.Drawing.Color.LightCyan
        Me.TxtMonthTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtMonthTo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMonthTo.ForeColor = System.Drawing.Color.Blue
        Me.TxtMonthTo.Location = New System.Drawing.Point(423, 56)
        Me.TxtMonthTo.Name = "TxtMonthTo"
        Me.TxtMonthTo.Size = New System.Drawing.Size(110, 23)
        Me.TxtMonthTo.TabIndex = 1
        Me.TxtMonthTo.Text = "May"
        '
        'WaterWorksMr4ReportForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(585, 244)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelControlReport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "WaterWorksMr4ReportForm"
        Me.panelControlReport.ResumeLayout(False)
        Me.panelControlReport.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind to these controls, so the Enter highlighting
    ''' depends on these declarations.
    ''' </summary>
    Friend WithEvents Label11 As Label
    Friend WithEvents txtFormatReport As TextBox
    Friend WithEvents lblTitle As Label
    Friend WithEvents btnCancelReort As Button
    Friend WithEvents btnEmail As Button
    Friend WithEvents btnExcel As Button
    Friend WithEvents panelControlReport As Panel
    Friend WithEvents btnPreviewReport As Button
    Friend WithEvents btnPrintReport As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents txtMultiBy As TextBox
    Friend WithEvents txtDevidedBy As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents TxtMonthFrom As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents TxtMonthTo As TextBox

    Private Sub WaterWorksMr4ReportForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        unloadframe()
        ' These values replace the designer size on every load.
        Me.Width = 585
        Me.Height = 245
        ' The / operator gives a Double, which is rounded to even when stored in Left. With
        ' mainwidth 1024, (1024 - 585) / 2 = 219.5 becomes 220. A main area smaller than the form
        ' gives a negative offset.
        Me.Left = (mainwidth - Me.Width) / 2
        ' Vertical centring uses mainheight2, not a height paired with mainwidth. For example,
        ' with mainheight2 645, (645 - 245) / 2 gives a Top of 200.
        Me.Top = (mainheight2 - Me.Height) / 2
    End Sub
    ''' <summary>
    ''' sender is an Object, so ForeColor and BackColor are resolved late-bound. Any control added
    ''' to Handles must expose both properties or this fails at run time.
    ''' </summary>
    Private Sub txtFormatReport_Enter(sender As System.Object, e As System.EventArgs) Handles txtFormatReport.Enter, txtDevidedBy.Enter, txtMultiBy.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

End Class
