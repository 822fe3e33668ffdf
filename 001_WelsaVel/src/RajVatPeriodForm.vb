' Builds a borderless period-selection screen: three masked date boxes with the digit mask
' 00/00/0000, five text boxes, a Generate button, and a separate panel holding six action buttons.
' Construction runs InitializeComponent first and then makes the form an MDI child of MainMdi and
' shows mainform. The fields above hold state shared across the class's parts: period bounds,
' paging counters, running totals and data objects. Dispose releases the component container only
' on the managed path.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RajVatPeriodForm
    Inherits System.Windows.Forms.Form

    Public myForm As String
    Public myMonth As Integer
    Public myMonthF As Integer
    Public myMonthT As Integer
    Public myYearF As Integer
    Public myYearT As Integer
    Private ExcelFileName As String = String.Empty
    Public print As String = String.Empty
    ''' <summary>
    ''' Like curPage and curRow, this starts at 0 until assigned.
    ''' </summary>
    Private rowPerPage As Integer
    Private curPage As Integer
    Private curRow As Integer

    Private ds As DataSet
    Private repDr As DataRow
    ''' <summary>
    ''' Date fields default to Date.MinValue until assigned.
    ''' </summary>
    Private repDateFrom, repDateTo As Date
    Private repDa As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Unlike ds, repDr and repDa, which stay Nothing until assigned, these start as empty objects
    ''' when the form is created.
    ''' </summary>
    Private repDs As New DataSet
    Private repDt As New DataTable
    Private repDt_I As New DataTable
    Private repDt_II As New DataTable
    Private repDt_III As New DataTable
    ''' <summary>
    ''' Both totals start at 0 and are held as Double.
    ''' </summary>
    Private totA As Double = 0
    Private totT As Double = 0
    Private sdt As New DataTable
    Private part As String

    ''' <summary>
    ''' These page counts default to 0.
    ''' </summary>
    Private totalPage_Part_1 As Integer
    Private totalPage_Part_2 As Integer
    Private totalPage_Part_3 As Integer

    ''' <summary>
    ''' Under Just My Code the debugger steps over this constructor, including the two form calls
    ''' below.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Setting MdiParent makes this form an MDI child of MainMdi, which throws unless MainMdi
        ' is an MDI container. Reading My.Forms creates the default instance if none exists.
        MdiParent = My.Forms.MainMdi
        ' Show creates mainform's default instance if needed, and this runs each time this form is
        ' constructed.
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False on the finalizer path, and the managed components must not be touched
        ' there.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own handle and child controls are still
        ' released when Disposing is False.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtPlace = New System.Windows.Forms.TextBox()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.txtTin = New System.Windows.Forms.TextBox()
        Me.btnGenerate = New System.Windows.Forms.Button()
        Me.txtGoods = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtToD = New System.Windows.Forms.MaskedTextBox()
        Me.txtFromD = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblDTo = New System.Windows.Forms.Label()
        Me.lblDFrom = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnSMS = New System.Windows.Forms.Button()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnCancelReort = New System.Windows.Forms.Button()
        Me.btnPreviewReport = New System.Windows.Forms.Button()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.panelButton = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.panelButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.MistyRose
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtDate)
        Me.Panel1.Controls.Add(Me.txtPlace)
        Me.Panel1.Controls.Add(Me.txtStatus)
        Me.Panel1.Controls.Add(Me.txtTin)
        Me.Panel1.Controls.Add(Me.btnGenerate)
        Me.Panel1.Controls.Add(Me.txtGoods)
        Me.Panel1.Controls.Add(Me.txtName)
        Me.Panel1.Controls.Add(Me.txtToD)
        Me.Panel1.Controls.Add(Me.txtFromD)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.lblDTo)
        Me.Panel1.Controls.Add(Me.lblDFrom)
        Me.Panel1.Controls.Add(Me.lblTitle)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(613, 439)
        Me.Panel1.TabIndex = 0
        '
        'txtDate
        '
        Me.txtDate.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.ForeColor = System.Drawing.Color.Blue
        Me.txtDate.Location = New System.Drawing.Point(259, 284)
        Me.txtDate.Mask = "00/00/0000"
        Me.txtDate.Name = "txtDate"
        Me.txtDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtDate.Size = New System.Drawing.Size(158, 24)
        Me.txtDate.TabIndex = 7
        Me.txtDate.ValidatingType = GetType(Date)
        '
        'txtPlace
        '
        Me.txtPlace.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtPlace.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPlace.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlace.ForeColor = System.Drawing.Color.Blue
        Me.txtPlace.Location = New System.Drawing.Point(259, 251)
        Me.txtPlace.Name = "txtPlace"
        Me.txtPlace.Size = New System.Drawing.Size(280, 24)
        Me.txtPlace.TabIndex = 6
        '
        'txtStatus
        '
        Me.txtStatus.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStatus.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.ForeColor = System.Drawing.Color.Blue
        Me.txtStatus.Location = New System.Drawing.Point(259, 218)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(280, 24)
        Me.txtStatus.TabIndex = 5
        '
        'txtTin
        '
        Me.txtTin.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtTin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTin.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTin.ForeColor = System.Drawing.Color.Blue
        Me.txtTin.Location = New System.Drawing.Point(259, 119)
        Me.txtTin.Name = "txtTin"
        Me.txtTin.ReadOnly = True
        Me.txtTin.Size = New System.Drawing.Size(280, 24)
        Me.txtTin.TabIndex = 2
        Me.txtTin.Text = "WITH TIN ONLY"
        '
        'btnGenerate
        '
        Me.btnGenerate.BackColor = System.Drawing.Color.White
        Me.btnGenerate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGenerate.ForeColor = System.Drawing.Color.Blue
        Me.btnGenerate.Location = New System.Drawing.Point(165, 332)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(297, 33)
        Me.btnGenerate.TabIndex = 8
        Me.btnGenerate.Text = "&Generate Report"
        Me.btnGenerate.UseVisualStyleBackColor = False
        '
        'txtGoods
        '
        Me.txtGoods.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtGoods.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGoods.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGoods.ForeColor = System.Drawing.Color.Blue
        Me.txtGoods.Location = New System.Drawing.Point(259, 152)
        Me.txtGoods.Name = "txtGoods"
        Me.txtGoods.ReadOnly = True
        Me.txtGoods.Size = New System.Drawing.Size(280, 24)
        Me.txtGoods.TabIndex = 3
        Me.txtGoods.Text = "OTHER THEN CAPITAL"
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.ForeColor = System.Drawing.Color.Blue
        Me.txtName.Location = New System.Drawing.Point(259, 185)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(280, 24)
        Me.txtName.TabIndex = 4
        '
        'txtToD
        '
        Me.txtToD.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtToD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtToD.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToD.ForeColor = System.Drawing.Color.Blue
        Me.txtToD.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtToD.Location = New System.Drawing.Point(259, 86)
        Me.txtToD.Mask = "00/00/0000"
        Me.txtToD.Name = "txtToD"
        Me.txtToD.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtToD.Size = New System.Drawing.Size(158, 24)
        Me.txtToD.TabIndex = 1
        Me.txtToD.ValidatingType = GetType(Date)
        '
        'txtFromD
        '
        Me.txtFromD.BackColor = System.Drawing.Color.NavajoWhite
        Me.txtFromD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFromD.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFromD.ForeColor = System.Drawing.Color.Blue
        Me.txtFromD.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtFromD.Location = New System.Drawing.Point(259, 55)
        Me.txtFromD.Mask = "00/00/0000"
        Me.txtFromD.Name = "txtFromD"
        Me.txtFromD.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtFromD.Size = New System.Drawing.Size(158, 24)
        Me.txtFromD.TabIndex = 0
        Me.txtFromD.ValidatingType = GetType(Date)
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(19, 284)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(245, 25)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Date                :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(19, 218)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(245, 25)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Status              :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(19, 251)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(245, 25)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Place               :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(19, 185)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(245, 25)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Name                :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(19, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(245, 25)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Capital/Others/Both :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(19, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(245, 25)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Reg/Un-Reg/Both     :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDTo
        '
        Me.lblDTo.Location = New System.Drawing.Point(19, 86)
        Me.lblDTo.Name = "lblDTo"
        Me.lblDTo.Size = New System.Drawing.Size(245, 25)
        Me.lblDTo.TabIndex = 3
        Me.lblDTo.Text = "Date To             :"
        Me.lblDTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDFrom
        '
        Me.lblDFrom.Location = New System.Drawing.Point(19, 53)
        Me.lblDFrom.Name = "lblDFrom"
        Me.lblDFrom.Size = New System.Drawing.Size(245, 25)
        Me.lblDFrom.TabIndex = 2
        Me.lblDFrom.Text = "Date From           :"
        Me.lblDFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Yellow
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(611, 34)
        Me.lblTitle.TabIndex = 10
        Me.lblTitle.Text = "SELECT PERIOD"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSMS
        '
        Me.btnSMS.BackColor = System.Drawing.Color.White
        Me.btnSMS.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSMS.ForeColor = System.Drawing.Color.Blue
        Me.btnSMS.Location = New System.Drawing.Point(399, 10)
        Me.btnSMS.Name = "btnSMS"
        Me.btnSMS.Size = New System.Drawing.Size(86, 33)
        Me.btnSMS.TabIndex = 4
        Me.btnSMS.Text = "&SMS"
        Me.btnSMS.UseVisualStyleBackColor = False
        '
        'btnEmail
        '
        Me.btnEmail.BackColor = System.Drawing.Color.White
        Me.btnEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ForeColor = System.Drawing.Color.Blue
        Me.btnEmail.Location = New System.Drawing.Point(304, 10)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(86, 33)
        Me.btnEmail.TabIndex = 3
        Me.btnEmail.Text = "e-&Mail"
        Me.btnEmail.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.Color.White
        Me.btnExport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.Color.Blue
        Me.btnExport.Location = New System.Drawing.Point(209, 10)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(86, 33)
        Me.btnExport.TabIndex = 2
        Me.btnExport.Text = "&E-Ret."
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnCancelReort
        '
        Me.btnCancelReort.BackColor = System.Drawing.Color.White
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelReort.Location = New System.Drawing.Point(494, 10)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(86, 33)
        Me.btnCancelReort.TabIndex = 5
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = False
        '
        'btnPreviewReport
        '
        Me.btnPreviewReport.BackColor = System.Drawing.Color.White
        Me.btnPreviewReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPreviewReport.Location = New System.Drawing.Point(19, 10)
        Me.btnPreviewReport.Name = "btnPreviewReport"
        Me.btnPreviewReport.Size = New System.Drawing.Size(86, 33)
        Me.btnPreviewReport.TabIndex = 0
        Me.btnPreviewReport.Text = "&View"
        Me.btnPreviewReport.UseVisualStyleBackColor = False
        '
        'btnPrintReport
        '
        Me.btnPrintReport.BackColor = System.Drawing.Color.White
        Me.btnPrintReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintReport.Location = New System.Drawing.Point(114, 10)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(86, 33)
        Me.btnPrintReport.TabIndex = 1
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = False
        '
        'panelButton
        '
        Me.panelButton.BackColor = System.Drawing.Color.MistyRose
        Me.panelButton.Controls.Add(Me.btnSMS)
        Me.panelButton.Controls.Add(Me.btnEmail)
        Me.panelButton.Controls.Add(Me.btnPrintReport)
        Me.panelButton.Controls.Add(Me.btnExport)
        Me.panelButton.Controls.Add(Me.btnPreviewReport)
        Me.panelButton.Controls.Add(Me.btnCancelReort)
        Me.panelButton.Location = New System.Drawing.Point(8, 379)
        Me.panelButton.Name = "panelButton"
        Me.panelButton.Size = New System.Drawing.Size(598, 53)
        Me.panelButton.TabIndex = 1
        '
        'RajVatPeriodForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(613, 439)
        Me.Controls.Add(Me.panelButton)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Name = "RajVatPeriodForm"
        Me.Text = "RajVatPeriodForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.panelButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls, and assigning a new control to a
    ''' field moves its handlers with it.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblDTo As System.Windows.Forms.Label
    Friend WithEvents lblDFrom As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' ValidatingType Date lets the mask parse the entered text as a Date, and the space prompt
    ''' shows unfilled positions as blanks.
    ''' </summary>
    Friend WithEvents txtToD As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtFromD As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtPlace As System.Windows.Forms.TextBox
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Both boxes are read-only and keep their preset text.
    ''' </summary>
    Friend WithEvents txtTin As System.Windows.Forms.TextBox
    Friend WithEvents txtGoods As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These six buttons sit in panelButton, spaced 95 pixels apart.
    ''' </summary>
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnCancelReort As System.Windows.Forms.Button
    Friend WithEvents btnPreviewReport As System.Windows.Forms.Button
    Friend WithEvents btnPrintReport As System.Windows.Forms.Button
    Friend WithEvents btnSMS As System.Windows.Forms.Button
    ''' <summary>
    ''' Unlike the action buttons, btnGenerate sits in Panel1.
    ''' </summary>
    Friend WithEvents btnGenerate As System.Windows.Forms.Button
    Friend WithEvents panelButton As System.Windows.Forms.Panel
End Class
