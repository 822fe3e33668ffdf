' A Windows Forms report screen, laid out for a fixed width, with a caption row of column headings
' above a grid and a footer holding a product name and a total. A RATE/M.R.P. pair sits at the top
' right, and a floating "REPORT TO" panel offers View, Print, Export, E-Mail and Cancel over a
' dark shadow panel. Public fields carry the load mode, voucher, invoice and date range, with
' page, row and progress state kept alongside.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class WineReportsForm
    Inherits System.Windows.Forms.Form

    Public meLoadAs As String
    Public myDataType As String
    Public meLoadFrom As Form
    Public meAsNewModify As String
    Public myVoucher As Double
    Public myInvoice As String = String.Empty
    Public myDateFrom As DateTime
    Public myDateTo As DateTime
    Dim mdt As New DataTable
    Dim repDr As DataGridViewRow

    Dim rowPerPage As Integer
    Public curPage As Integer
    Public curRow As Double

    Dim mePrint As String

    Dim ExcelReturnStatus As Boolean = True
    ''' <summary>
    ''' A Progress(Of T) posts reports to the synchronization context it was created on.
    ''' </summary>
    Dim myProgress As Progress(Of Integer)
    Dim myMaxCount As Progress(Of Integer)
    Dim MyProgressName As Progress(Of String)
    Dim ExcelFilename As String = String.Empty

    ''' <summary>
    ''' InitializeComponent must run first so every control exists. The form then becomes an MDI
    ''' child of MainMdi, which must be an MDI container or the assignment throws.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed components
            ' are not touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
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
        Me.lblReceipt = New System.Windows.Forms.Label()
        Me.lblOpening = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblAmountH = New System.Windows.Forms.Label()
        Me.lblRateH = New System.Windows.Forms.Label()
        Me.lblSale = New System.Windows.Forms.Label()
        Me.lblClosing = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblTotalamount = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblHedName = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.panelPrint = New System.Windows.Forms.Panel()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.btnPreviewReport = New System.Windows.Forms.Button()
        Me.btnCancelReort = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.DGVA = New System.Windows.Forms.DataGridView()
        Me.panelHeader.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFooter.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.panelPrint.SuspendLayout()
        CType(Me.DGVA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblReceipt
        '
        Me.lblReceipt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceipt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblReceipt.Location = New System.Drawing.Point(315, 2)
        Me.lblReceipt.Name = "lblReceipt"
        Me.lblReceipt.Size = New System.Drawing.Size(140, 34)
        Me.lblReceipt.TabIndex = 10
        Me.lblReceipt.Text = "Receipt"
        Me.lblReceipt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOpening
        '
        Me.lblOpening.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpening.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblOpening.Location = New System.Drawing.Point(172, 2)
        Me.lblOpening.Name = "lblOpening"
        Me.lblOpening.Size = New System.Drawing.Size(140, 34)
        Me.lblOpening.TabIndex = 9
        Me.lblOpening.Text = "Opening"
        Me.lblOpening.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(1183, 2)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 34)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Amount"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmountH
        '
        Me.lblAmountH.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmountH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblAmountH.Location = New System.Drawing.Point(1030, 2)
        Me.lblAmountH.Name = "lblAmountH"
        Me.lblAmountH.Size = New System.Drawing.Size(150, 34)
        Me.lblAmountH.TabIndex = 7
        Me.lblAmountH.Text = "Amount"
        Me.lblAmountH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRateH
        '
        Me.lblRateH.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRateH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRateH.Location = New System.Drawing.Point(887, 2)
        Me.lblRateH.Name = "lblRateH"
        Me.lblRateH.Size = New System.Drawing.Size(140, 34)
        Me.lblRateH.TabIndex = 6
        Me.lblRateH.Text = "Rate"
        Me.lblRateH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSale
        '
        Me.lblSale.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSale.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSale.Location = New System.Drawing.Point(744, 2)
        Me.lblSale.Name = "lblSale"
        Me.lblSale.Size = New System.Drawing.Size(140, 34)
        Me.lblSale.TabIndex = 5
        Me.lblSale.Text = "Sale"
        Me.lblSale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClosing
        '
        Me.lblClosing.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClosing.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblClosing.Location = New System.Drawing.Point(601, 2)
        Me.lblClosing.Name = "lblClosing"
        Me.lblClosing.Size = New System.Drawing.Size(140, 34)
        Me.lblClosing.TabIndex = 4
        Me.lblClosing.Text = "Closing"
        Me.lblClosing.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblReceipt)
        Me.panelHeader.Controls.Add(Me.lblOpening)
        Me.panelHeader.Controls.Add(Me.Label8)
        Me.panelHeader.Controls.Add(Me.lblAmountH)
        Me.panelHeader.Controls.Add(Me.lblRateH)
        Me.panelHeader.Controls.Add(Me.lblSale)
        Me.panelHeader.Controls.Add(Me.lblClosing)
        Me.panelHeader.Controls.Add(Me.lblTotal)
        Me.panelHeader.Location = New System.Drawing.Point(5, 80)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1273, 40)
        Me.panelHeader.TabIndex = 21
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTotal.Location = New System.Drawing.Point(458, 2)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(140, 34)
        Me.lblTotal.TabIndex = 3
        Me.lblTotal.Text = "Total"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(56, 149)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(338, 209)
        Me.DGV.TabIndex = 16
        '
        'lblTotalamount
        '
        Me.lblTotalamount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalamount.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalamount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTotalamount.Location = New System.Drawing.Point(731, 1)
        Me.lblTotalamount.Name = "lblTotalamount"
        Me.lblTotalamount.Size = New System.Drawing.Size(267, 23)
        Me.lblTotalamount.TabIndex = 21
        Me.lblTotalamount.Text = "0.00"
        Me.lblTotalamount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.lblTotalamount)
        Me.panelFooter.Controls.Add(Me.lblName)
        Me.panelFooter.Controls.Add(Me.lblHedName)
        Me.panelFooter.Location = New System.Drawing.Point(1, 436)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1000, 68)
        Me.panelFooter.TabIndex = 17
        '
        'lblName
        '
        Me.lblName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.Blue
        Me.lblName.Location = New System.Drawing.Point(6, 41)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(754, 23)
        Me.lblName.TabIndex = 4
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedName
        '
        Me.lblHedName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedName.Location = New System.Drawing.Point(6, 5)
        Me.lblHedName.Name = "lblHedName"
        Me.lblHedName.Size = New System.Drawing.Size(267, 23)
        Me.lblHedName.TabIndex = 0
        Me.lblHedName.Text = "Product Name"
        Me.lblHedName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1272, 31)
        Me.lblTitle.TabIndex = 18
        Me.lblTitle.Text = "PARCHA"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(1111, 26)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(158, 29)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(92, 9)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(58, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "M.R.P."
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(7, 9)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(54, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "RATE"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'panelPrint
        '
        Me.panelPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelPrint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.panelPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrint.Controls.Add(Me.btnEmail)
        Me.panelPrint.Controls.Add(Me.Label7)
        Me.panelPrint.Controls.Add(Me.btnExport)
        Me.panelPrint.Controls.Add(Me.btnPrintReport)
        Me.panelPrint.Controls.Add(Me.btnPreviewReport)
        Me.panelPrint.Controls.Add(Me.btnCancelReort)
        Me.panelPrint.Location = New System.Drawing.Point(458, 209)
        Me.panelPrint.Name = "panelPrint"
        Me.panelPrint.Size = New System.Drawing.Size(542, 100)
        Me.panelPrint.TabIndex = 95
        '
        'btnEmail
        '
        Me.btnEmail.BackColor = System.Drawing.Color.White
        Me.btnEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ForeColor = System.Drawing.Color.Blue
        Me.btnEmail.Location = New System.Drawing.Point(326, 49)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(94, 33)
        Me.btnEmail.TabIndex = 13
        Me.btnEmail.Text = "E-&Mail"
        Me.btnEmail.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(540, 29)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "REPORT TO"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.Color.White
        Me.btnExport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.Color.Blue
        Me.btnExport.Location = New System.Drawing.Point(223, 49)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(94, 33)
        Me.btnExport.TabIndex = 12
        Me.btnExport.Text = "&Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnPrintReport
        '
        Me.btnPrintReport.BackColor = System.Drawing.Color.White
        Me.btnPrintReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintReport.Location = New System.Drawing.Point(120, 49)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(94, 33)
        Me.btnPrintReport.TabIndex = 11
        Me.btnPrintReport.Text = "&Print"
        Me.btnPrintReport.UseVisualStyleBackColor = False
        '
        'btnPreviewReport
        '
        Me.btnPreviewReport.BackColor = System.Drawing.Color.White
        Me.btnPreviewReport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewReport.ForeColor = System.Drawing.Color.Blue
        Me.btnPreviewReport.Location = New System.Drawing.Point(17, 49)
        Me.btnPreviewReport.Name = "btnPreviewReport"
        Me.btnPreviewReport.Size = New System.Drawing.Size(94, 33)
        Me.btnPreviewReport.TabIndex = 10
        Me.btnPreviewReport.Text = "&View"
        Me.btnPreviewReport.UseVisualStyleBackColor = False
        '
        'btnCancelReort
        '
        Me.btnCancelReort.BackColor = System.Drawing.Color.White
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelReort.Location = New System.Drawing.Point(429, 49)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(94, 33)
        Me.btnCancelReort.TabIndex = 14
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = False
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(476, 225)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(543, 100)
        Me.panelShadow.TabIndex = 96
        '
        'DGVA
        '
        Me.DGVA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVA.Location = New System.Drawing.Point(467, 171)
        Me.DGVA.Name = "DGVA"
        Me.DGVA.Size = New System.Drawing.Size(338, 209)
        Me.DGVA.TabIndex = 97
        Me.DGVA.Visible = False
        '
        'WineReportsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1272, 551)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelPrint)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DGVA)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.DGV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "WineReportsForm"
        Me.panelHeader.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFooter.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.panelPrint.ResumeLayout(False)
        CType(Me.DGVA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblReceipt As Label
    Friend WithEvents lblOpening As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents lblAmountH As Label
    Friend WithEvents lblRateH As Label
    Friend WithEvents lblSale As Label
    Friend WithEvents lblClosing As Label
    ''' <summary>
    ''' The headings step 143 px apart (140 px wide plus a 3 px gap): Opening 172, Receipt 315,
    ''' Total 458, Closing 601, Sale 744, Rate 887, Amount 1030. The narrower right-aligned Label8
    ''' ends the row at 1183.
    ''' </summary>
    Friend WithEvents panelHeader As Panel
    Friend WithEvents lblTotal As Label
    Friend WithEvents DGV As DataGridView
    ''' <summary>
    ''' It is anchored top-right, so it stays at the footer's right edge if the footer widens.
    ''' </summary>
    Friend WithEvents lblTotalamount As Label
    Friend WithEvents panelFooter As Panel
    Friend WithEvents lblName As Label
    Friend WithEvents lblHedName As Label
    Friend WithEvents lblTitle As Label
    ''' <summary>
    ''' Both radio buttons share this group, so only one can be checked at a time. RATE is checked
    ''' at start.
    ''' </summary>
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents panelPrint As Panel
    Friend WithEvents btnEmail As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents btnExport As Button
    Friend WithEvents btnPrintReport As Button
    Friend WithEvents btnPreviewReport As Button
    Friend WithEvents btnCancelReort As Button
    ''' <summary>
    ''' Dark panel placed 18 px right and 16 px below panelPrint. It is added to Controls after
    ''' panelPrint, so it sits behind it and reads as a drop shadow. Move both together.
    ''' </summary>
    Friend WithEvents panelShadow As Panel
    ''' <summary>
    ''' It is the same size as DGV and starts hidden.
    ''' </summary>
    Friend WithEvents DGVA As DataGridView
End Class
