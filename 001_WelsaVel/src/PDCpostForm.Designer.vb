<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PDCpostForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents lblDate As System.Windows.Forms.Label
    Public WithEvents panelPrint As System.Windows.Forms.Panel
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents btnPrintNo As System.Windows.Forms.Button
    Public WithEvents btnView As System.Windows.Forms.Button
    Public WithEvents btnPrint As System.Windows.Forms.Button
    Public WithEvents lblCheque As System.Windows.Forms.Label
    Friend WithEvents txtEntryNo As System.Windows.Forms.TextBox
    Public WithEvents lblEntryNo As System.Windows.Forms.Label
    Public WithEvents lblVchType As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents lblBank As System.Windows.Forms.Label
    Friend WithEvents lblCompName As System.Windows.Forms.Label
    Public WithEvents panelChq As System.Windows.Forms.Panel
    Public WithEvents txtCheque As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents panelTotal As System.Windows.Forms.Panel
    Public WithEvents panelDebit As System.Windows.Forms.Panel
    Public WithEvents panelExit As System.Windows.Forms.Panel
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents btnExitNo As System.Windows.Forms.Button
    Public WithEvents btnExitYes As System.Windows.Forms.Button
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Public WithEvents panelSave As System.Windows.Forms.Panel
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents btnSaveNo As System.Windows.Forms.Button
    Public WithEvents btnSaveYes As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents panelFooter As System.Windows.Forms.Panel
    Friend WithEvents lblFooter As System.Windows.Forms.Label
    Friend WithEvents panelCompany As System.Windows.Forms.Panel
    Friend WithEvents lblCompAdd As System.Windows.Forms.Label
    Public WithEvents panelTop As System.Windows.Forms.Panel
    Friend WithEvents lblCompFine As System.Windows.Forms.Label
    Public WithEvents lblName As System.Windows.Forms.Label
    Public WithEvents lblAcName As System.Windows.Forms.Label
    Public WithEvents lblFor As System.Windows.Forms.Label
    Public WithEvents panelHeader As System.Windows.Forms.Panel
    Public WithEvents lblAmount As System.Windows.Forms.Label
    Public WithEvents lblParty As System.Windows.Forms.Label
    Public WithEvents panelRemark As System.Windows.Forms.Panel
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents lblTotalDr As System.Windows.Forms.Label
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtDateUpto As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDateDeposite As System.Windows.Forms.MaskedTextBox
    Public WithEvents lblBranch As System.Windows.Forms.Label
    Public WithEvents lblShort As System.Windows.Forms.Label
    Public WithEvents panelDate As System.Windows.Forms.Panel
    Public WithEvents panelChe As System.Windows.Forms.Panel
    Public WithEvents panelBankB As System.Windows.Forms.Panel
    Public WithEvents panelBankN As System.Windows.Forms.Panel
    Public WithEvents lblTotalSelected As System.Windows.Forms.Label
    Public WithEvents lblRemark2 As System.Windows.Forms.Label
    Public WithEvents lblRemark1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.panelPrint = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnPrintNo = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.lblCheque = New System.Windows.Forms.Label()
        Me.txtEntryNo = New System.Windows.Forms.TextBox()
        Me.lblEntryNo = New System.Windows.Forms.Label()
        Me.lblVchType = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblBank = New System.Windows.Forms.Label()
        Me.lblCompName = New System.Windows.Forms.Label()
        Me.panelChq = New System.Windows.Forms.Panel()
        Me.txtCheque = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.panelTotal = New System.Windows.Forms.Panel()
        Me.panelDebit = New System.Windows.Forms.Panel()
        Me.panelExit = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnExitNo = New System.Windows.Forms.Button()
        Me.btnExitYes = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnSaveNo = New System.Windows.Forms.Button()
        Me.btnSaveYes = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.lblFooter = New System.Windows.Forms.Label()
        Me.lblFor = New System.Windows.Forms.Label()
        Me.lblAcName = New System.Windows.Forms.Label()
        Me.panelCompany = New System.Windows.Forms.Panel()
        Me.lblCompAdd = New System.Windows.Forms.Label()
        Me.lblCompFine = New System.Windows.Forms.Label()
        Me.panelTop = New System.Windows.Forms.Panel()
        Me.txtDateUpto = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateDeposite = New System.Windows.Forms.MaskedTextBox()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblShort = New System.Windows.Forms.Label()
        Me.lblBranch = New System.Windows.Forms.Label()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblParty = New System.Windows.Forms.Label()
        Me.panelRemark = New System.Windows.Forms.Panel()
        Me.lblTotalSelected = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblTotalDr = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.panelBankN = New System.Windows.Forms.Panel()
        Me.panelBankB = New System.Windows.Forms.Panel()
        Me.panelChe = New System.Windows.Forms.Panel()
        Me.panelDate = New System.Windows.Forms.Panel()
        Me.lblRemark1 = New System.Windows.Forms.Label()
        Me.lblRemark2 = New System.Windows.Forms.Label()
        Me.panelPrint.SuspendLayout()
        Me.panelChq.SuspendLayout()
        Me.panelExit.SuspendLayout()
        Me.panelSave.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFooter.SuspendLayout()
        Me.panelCompany.SuspendLayout()
        Me.panelTop.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        Me.panelRemark.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate.Location = New System.Drawing.Point(686, 9)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDate.Size = New System.Drawing.Size(141, 25)
        Me.lblDate.TabIndex = 28
        Me.lblDate.Text = "DATE"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelPrint
        '
        Me.panelPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrint.Controls.Add(Me.Label5)
        Me.panelPrint.Controls.Add(Me.btnPrintNo)
        Me.panelPrint.Controls.Add(Me.btnView)
        Me.panelPrint.Controls.Add(Me.btnPrint)
        Me.panelPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelPrint.Location = New System.Drawing.Point(372, 333)
        Me.panelPrint.Name = "panelPrint"
        Me.panelPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrint.Size = New System.Drawing.Size(496, 105)
        Me.panelPrint.TabIndex = 81
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(494, 33)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "PRINT"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPrintNo
        '
        Me.btnPrintNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintNo.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintNo.Location = New System.Drawing.Point(354, 52)
        Me.btnPrintNo.Name = "btnPrintNo"
        Me.btnPrintNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintNo.Size = New System.Drawing.Size(110, 33)
        Me.btnPrintNo.TabIndex = 3
        Me.btnPrintNo.Text = "&No"
        Me.btnPrintNo.UseVisualStyleBackColor = False
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.SystemColors.Control
        Me.btnView.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnView.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Navy
        Me.btnView.Location = New System.Drawing.Point(30, 52)
        Me.btnView.Name = "btnView"
        Me.btnView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnView.Size = New System.Drawing.Size(110, 33)
        Me.btnView.TabIndex = 0
        Me.btnView.Text = "&View"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrint.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.Navy
        Me.btnPrint.Location = New System.Drawing.Point(192, 52)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrint.Size = New System.Drawing.Size(110, 33)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'lblCheque
        '
        Me.lblCheque.BackColor = System.Drawing.Color.Transparent
        Me.lblCheque.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCheque.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheque.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCheque.Location = New System.Drawing.Point(566, 9)
        Me.lblCheque.Name = "lblCheque"
        Me.lblCheque.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCheque.Size = New System.Drawing.Size(120, 25)
        Me.lblCheque.TabIndex = 28
        Me.lblCheque.Text = "CHEQUE NO."
        Me.lblCheque.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEntryNo
        '
        Me.txtEntryNo.BackColor = System.Drawing.SystemColors.Control
        Me.txtEntryNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryNo.Location = New System.Drawing.Point(150, 51)
        Me.txtEntryNo.Name = "txtEntryNo"
        Me.txtEntryNo.Size = New System.Drawing.Size(171, 24)
        Me.txtEntryNo.TabIndex = 24
        '
        'lblEntryNo
        '
        Me.lblEntryNo.BackColor = System.Drawing.Color.Transparent
        Me.lblEntryNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEntryNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEntryNo.Location = New System.Drawing.Point(6, 51)
        Me.lblEntryNo.Name = "lblEntryNo"
        Me.lblEntryNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEntryNo.Size = New System.Drawing.Size(143, 25)
        Me.lblEntryNo.TabIndex = 21
        Me.lblEntryNo.Text = "Entry No.  :"
        '
        'lblVchType
        '
        Me.lblVchType.BackColor = System.Drawing.Color.Transparent
        Me.lblVchType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVchType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVchType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVchType.Location = New System.Drawing.Point(612, 21)
        Me.lblVchType.Name = "lblVchType"
        Me.lblVchType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVchType.Size = New System.Drawing.Size(167, 25)
        Me.lblVchType.TabIndex = 20
        Me.lblVchType.Text = "Deposite Date:"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'lblBank
        '
        Me.lblBank.BackColor = System.Drawing.Color.Transparent
        Me.lblBank.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBank.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBank.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBank.Location = New System.Drawing.Point(176, 9)
        Me.lblBank.Name = "lblBank"
        Me.lblBank.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBank.Size = New System.Drawing.Size(195, 25)
        Me.lblBank.TabIndex = 17
        Me.lblBank.Text = "Bank Name"
        Me.lblBank.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCompName
        '
        Me.lblCompName.BackColor = System.Drawing.Color.Blue
        Me.lblCompName.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompName.ForeColor = System.Drawing.Color.Yellow
        Me.lblCompName.Location = New System.Drawing.Point(358, 0)
        Me.lblCompName.Name = "lblCompName"
        Me.lblCompName.Size = New System.Drawing.Size(657, 32)
        Me.lblCompName.TabIndex = 58
        Me.lblCompName.Text = "COMPANY NAME"
        Me.lblCompName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelChq
        '
        Me.panelChq.BackColor = System.Drawing.Color.Honeydew
        Me.panelChq.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelChq.Controls.Add(Me.txtCheque)
        Me.panelChq.Controls.Add(Me.Label4)
        Me.panelChq.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelChq.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelChq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelChq.Location = New System.Drawing.Point(368, 274)
        Me.panelChq.Name = "panelChq"
        Me.panelChq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelChq.Size = New System.Drawing.Size(282, 105)
        Me.panelChq.TabIndex = 78
        '
        'txtCheque
        '
        Me.txtCheque.AcceptsReturn = True
        Me.txtCheque.BackColor = System.Drawing.Color.Honeydew
        Me.txtCheque.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCheque.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCheque.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCheque.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCheque.Location = New System.Drawing.Point(12, 52)
        Me.txtCheque.MaxLength = 0
        Me.txtCheque.Name = "txtCheque"
        Me.txtCheque.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCheque.Size = New System.Drawing.Size(252, 28)
        Me.txtCheque.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(280, 34)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "CHEQUE NO."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelTotal
        '
        Me.panelTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelTotal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelTotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelTotal.Location = New System.Drawing.Point(509, 465)
        Me.panelTotal.Name = "panelTotal"
        Me.panelTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelTotal.Size = New System.Drawing.Size(317, 1)
        Me.panelTotal.TabIndex = 77
        Me.panelTotal.Text = "Frame10"
        '
        'panelDebit
        '
        Me.panelDebit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelDebit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDebit.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDebit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelDebit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelDebit.Location = New System.Drawing.Point(584, 196)
        Me.panelDebit.Name = "panelDebit"
        Me.panelDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDebit.Size = New System.Drawing.Size(1, 313)
        Me.panelDebit.TabIndex = 68
        Me.panelDebit.Text = "Frame10"
        '
        'panelExit
        '
        Me.panelExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelExit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelExit.Controls.Add(Me.Label2)
        Me.panelExit.Controls.Add(Me.btnExitNo)
        Me.panelExit.Controls.Add(Me.btnExitYes)
        Me.panelExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelExit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelExit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelExit.Location = New System.Drawing.Point(222, 322)
        Me.panelExit.Name = "panelExit"
        Me.panelExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelExit.Size = New System.Drawing.Size(200, 105)
        Me.panelExit.TabIndex = 76
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(198, 47)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "E X I T"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnExitNo
        '
        Me.btnExitNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnExitNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExitNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExitNo.ForeColor = System.Drawing.Color.Navy
        Me.btnExitNo.Location = New System.Drawing.Point(22, 50)
        Me.btnExitNo.Name = "btnExitNo"
        Me.btnExitNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExitNo.Size = New System.Drawing.Size(65, 33)
        Me.btnExitNo.TabIndex = 79
        Me.btnExitNo.Text = "&No"
        Me.btnExitNo.UseVisualStyleBackColor = False
        '
        'btnExitYes
        '
        Me.btnExitYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnExitYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExitYes.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExitYes.ForeColor = System.Drawing.Color.Navy
        Me.btnExitYes.Location = New System.Drawing.Point(111, 50)
        Me.btnExitYes.Name = "btnExitYes"
        Me.btnExitYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExitYes.Size = New System.Drawing.Size(65, 33)
        Me.btnExitYes.TabIndex = 78
        Me.btnExitYes.Text = "&Yes"
        Me.btnExitYes.UseVisualStyleBackColor = False
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(28, 333)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(200, 105)
        Me.panelShadow.TabIndex = 74
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.Label15)
        Me.panelSave.Controls.Add(Me.btnSaveNo)
        Me.panelSave.Controls.Add(Me.btnSaveYes)
        Me.panelSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSave.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSave.Location = New System.Drawing.Point(17, 322)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSave.Size = New System.Drawing.Size(200, 105)
        Me.panelSave.TabIndex = 75
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label15.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(198, 33)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "SAVE"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSaveNo
        '
        Me.btnSaveNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveNo.ForeColor = System.Drawing.Color.Navy
        Me.btnSaveNo.Location = New System.Drawing.Point(110, 51)
        Me.btnSaveNo.Name = "btnSaveNo"
        Me.btnSaveNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveNo.Size = New System.Drawing.Size(65, 33)
        Me.btnSaveNo.TabIndex = 79
        Me.btnSaveNo.Text = "&No"
        Me.btnSaveNo.UseVisualStyleBackColor = False
        '
        'btnSaveYes
        '
        Me.btnSaveYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveYes.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveYes.ForeColor = System.Drawing.Color.Navy
        Me.btnSaveYes.Location = New System.Drawing.Point(23, 51)
        Me.btnSaveYes.Name = "btnSaveYes"
        Me.btnSaveYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveYes.Size = New System.Drawing.Size(65, 33)
        Me.btnSaveYes.TabIndex = 78
        Me.btnSaveYes.Text = "&Yes"
        Me.btnSaveYes.UseVisualStyleBackColor = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(148, 21)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(415, 25)
        Me.lblName.TabIndex = 27
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(1310, 32)
        Me.lblTitle.TabIndex = 70
        Me.lblTitle.Text = "P.D.C."
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.lblFooter)
        Me.panelFooter.Location = New System.Drawing.Point(3, 585)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1014, 31)
        Me.panelFooter.TabIndex = 72
        '
        'lblFooter
        '
        Me.lblFooter.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFooter.Location = New System.Drawing.Point(-3, 2)
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.Size = New System.Drawing.Size(997, 20)
        Me.lblFooter.TabIndex = 0
        '
        'lblFor
        '
        Me.lblFor.BackColor = System.Drawing.Color.Transparent
        Me.lblFor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFor.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFor.Location = New System.Drawing.Point(612, 51)
        Me.lblFor.Name = "lblFor"
        Me.lblFor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFor.Size = New System.Drawing.Size(167, 25)
        Me.lblFor.TabIndex = 22
        Me.lblFor.Text = "Cheques Upto :"
        '
        'lblAcName
        '
        Me.lblAcName.BackColor = System.Drawing.Color.Transparent
        Me.lblAcName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAcName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAcName.Location = New System.Drawing.Point(6, 21)
        Me.lblAcName.Name = "lblAcName"
        Me.lblAcName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAcName.Size = New System.Drawing.Size(143, 25)
        Me.lblAcName.TabIndex = 23
        Me.lblAcName.Text = "A/c. Name  :"
        '
        'panelCompany
        '
        Me.panelCompany.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCompany.Controls.Add(Me.lblCompAdd)
        Me.panelCompany.Location = New System.Drawing.Point(1, 69)
        Me.panelCompany.Name = "panelCompany"
        Me.panelCompany.Size = New System.Drawing.Size(1017, 35)
        Me.panelCompany.TabIndex = 73
        '
        'lblCompAdd
        '
        Me.lblCompAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompAdd.Location = New System.Drawing.Point(189, 5)
        Me.lblCompAdd.Name = "lblCompAdd"
        Me.lblCompAdd.Size = New System.Drawing.Size(657, 22)
        Me.lblCompAdd.TabIndex = 1
        Me.lblCompAdd.Text = "Label12"
        Me.lblCompAdd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCompFine
        '
        Me.lblCompFine.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompFine.Location = New System.Drawing.Point(66, 0)
        Me.lblCompFine.Name = "lblCompFine"
        Me.lblCompFine.Size = New System.Drawing.Size(657, 20)
        Me.lblCompFine.TabIndex = 2
        Me.lblCompFine.Text = "Label13"
        Me.lblCompFine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelTop
        '
        Me.panelTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTop.Controls.Add(Me.txtDateUpto)
        Me.panelTop.Controls.Add(Me.txtDateDeposite)
        Me.panelTop.Controls.Add(Me.lblCompFine)
        Me.panelTop.Controls.Add(Me.lblName)
        Me.panelTop.Controls.Add(Me.txtEntryNo)
        Me.panelTop.Controls.Add(Me.lblAcName)
        Me.panelTop.Controls.Add(Me.lblEntryNo)
        Me.panelTop.Controls.Add(Me.lblFor)
        Me.panelTop.Controls.Add(Me.lblVchType)
        Me.panelTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelTop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelTop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelTop.Location = New System.Drawing.Point(1, 105)
        Me.panelTop.Name = "panelTop"
        Me.panelTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelTop.Size = New System.Drawing.Size(1017, 82)
        Me.panelTop.TabIndex = 69
        Me.panelTop.Text = "Frame4"
        '
        'txtDateUpto
        '
        Me.txtDateUpto.BackColor = System.Drawing.SystemColors.Control
        Me.txtDateUpto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateUpto.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateUpto.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateUpto.Location = New System.Drawing.Point(785, 51)
        Me.txtDateUpto.Mask = "00/00/0000"
        Me.txtDateUpto.Name = "txtDateUpto"
        Me.txtDateUpto.Size = New System.Drawing.Size(142, 22)
        Me.txtDateUpto.TabIndex = 62
        Me.txtDateUpto.ValidatingType = GetType(Date)
        '
        'txtDateDeposite
        '
        Me.txtDateDeposite.BackColor = System.Drawing.SystemColors.Control
        Me.txtDateDeposite.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateDeposite.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateDeposite.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateDeposite.Location = New System.Drawing.Point(785, 21)
        Me.txtDateDeposite.Mask = "00/00/0000"
        Me.txtDateDeposite.Name = "txtDateDeposite"
        Me.txtDateDeposite.Size = New System.Drawing.Size(142, 22)
        Me.txtDateDeposite.TabIndex = 61
        Me.txtDateDeposite.ValidatingType = GetType(Date)
        '
        'panelHeader
        '
        Me.panelHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblShort)
        Me.panelHeader.Controls.Add(Me.lblBranch)
        Me.panelHeader.Controls.Add(Me.lblDate)
        Me.panelHeader.Controls.Add(Me.lblCheque)
        Me.panelHeader.Controls.Add(Me.lblBank)
        Me.panelHeader.Controls.Add(Me.lblAmount)
        Me.panelHeader.Controls.Add(Me.lblParty)
        Me.panelHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelHeader.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelHeader.Location = New System.Drawing.Point(4, 202)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelHeader.Size = New System.Drawing.Size(1014, 43)
        Me.panelHeader.TabIndex = 71
        Me.panelHeader.Text = "Frame7"
        '
        'lblShort
        '
        Me.lblShort.BackColor = System.Drawing.Color.Transparent
        Me.lblShort.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblShort.Location = New System.Drawing.Point(885, 9)
        Me.lblShort.Name = "lblShort"
        Me.lblShort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShort.Size = New System.Drawing.Size(102, 25)
        Me.lblShort.TabIndex = 30
        Me.lblShort.Text = "SHORT"
        Me.lblShort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBranch
        '
        Me.lblBranch.BackColor = System.Drawing.Color.Transparent
        Me.lblBranch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBranch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBranch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBranch.Location = New System.Drawing.Point(399, 9)
        Me.lblBranch.Name = "lblBranch"
        Me.lblBranch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBranch.Size = New System.Drawing.Size(160, 25)
        Me.lblBranch.TabIndex = 29
        Me.lblBranch.Text = "Branch"
        Me.lblBranch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAmount.Location = New System.Drawing.Point(736, 9)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAmount.Size = New System.Drawing.Size(170, 25)
        Me.lblAmount.TabIndex = 15
        Me.lblAmount.Text = "AMOUNT"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblParty
        '
        Me.lblParty.BackColor = System.Drawing.Color.Transparent
        Me.lblParty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParty.Location = New System.Drawing.Point(9, 9)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParty.Size = New System.Drawing.Size(167, 25)
        Me.lblParty.TabIndex = 14
        Me.lblParty.Text = "Party"
        Me.lblParty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelRemark
        '
        Me.panelRemark.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRemark.Controls.Add(Me.lblRemark2)
        Me.panelRemark.Controls.Add(Me.lblRemark1)
        Me.panelRemark.Controls.Add(Me.lblTotalSelected)
        Me.panelRemark.Controls.Add(Me.Label10)
        Me.panelRemark.Controls.Add(Me.lblTotalDr)
        Me.panelRemark.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelRemark.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelRemark.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelRemark.Location = New System.Drawing.Point(1, 495)
        Me.panelRemark.Name = "panelRemark"
        Me.panelRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelRemark.Size = New System.Drawing.Size(1017, 81)
        Me.panelRemark.TabIndex = 65
        Me.panelRemark.Text = "Frame2"
        '
        'lblTotalSelected
        '
        Me.lblTotalSelected.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalSelected.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSelected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalSelected.Location = New System.Drawing.Point(206, 3)
        Me.lblTotalSelected.Name = "lblTotalSelected"
        Me.lblTotalSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalSelected.Size = New System.Drawing.Size(388, 23)
        Me.lblTotalSelected.TabIndex = 16
        Me.lblTotalSelected.Text = "label4"
        Me.lblTotalSelected.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(-7, 2)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(127, 16)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Narration :"
        '
        'lblTotalDr
        '
        Me.lblTotalDr.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalDr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalDr.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalDr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalDr.Location = New System.Drawing.Point(498, 3)
        Me.lblTotalDr.Name = "lblTotalDr"
        Me.lblTotalDr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalDr.Size = New System.Drawing.Size(248, 23)
        Me.lblTotalDr.TabIndex = 10
        Me.lblTotalDr.Text = "label4"
        Me.lblTotalDr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Enabled = False
        Me.DGV.Location = New System.Drawing.Point(14, 276)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(151, 24)
        Me.DGV.TabIndex = 67
        '
        'panelBankN
        '
        Me.panelBankN.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelBankN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBankN.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelBankN.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelBankN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelBankN.Location = New System.Drawing.Point(468, 196)
        Me.panelBankN.Name = "panelBankN"
        Me.panelBankN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelBankN.Size = New System.Drawing.Size(1, 313)
        Me.panelBankN.TabIndex = 82
        Me.panelBankN.Text = "Frame10"
        '
        'panelBankB
        '
        Me.panelBankB.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelBankB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBankB.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelBankB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelBankB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelBankB.Location = New System.Drawing.Point(481, 196)
        Me.panelBankB.Name = "panelBankB"
        Me.panelBankB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelBankB.Size = New System.Drawing.Size(1, 313)
        Me.panelBankB.TabIndex = 83
        Me.panelBankB.Text = "Frame10"
        '
        'panelChe
        '
        Me.panelChe.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelChe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelChe.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelChe.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelChe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelChe.Location = New System.Drawing.Point(494, 192)
        Me.panelChe.Name = "panelChe"
        Me.panelChe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelChe.Size = New System.Drawing.Size(1, 313)
        Me.panelChe.TabIndex = 84
        Me.panelChe.Text = "Frame10"
        '
        'panelDate
        '
        Me.panelDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelDate.Location = New System.Drawing.Point(509, 192)
        Me.panelDate.Name = "panelDate"
        Me.panelDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDate.Size = New System.Drawing.Size(1, 313)
        Me.panelDate.TabIndex = 85
        Me.panelDate.Text = "Frame10"
        '
        'lblRemark1
        '
        Me.lblRemark1.BackColor = System.Drawing.Color.Transparent
        Me.lblRemark1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRemark1.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRemark1.Location = New System.Drawing.Point(4, 30)
        Me.lblRemark1.Name = "lblRemark1"
        Me.lblRemark1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRemark1.Size = New System.Drawing.Size(986, 23)
        Me.lblRemark1.TabIndex = 17
        Me.lblRemark1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRemark2
        '
        Me.lblRemark2.BackColor = System.Drawing.Color.Transparent
        Me.lblRemark2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRemark2.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRemark2.Location = New System.Drawing.Point(4, 53)
        Me.lblRemark2.Name = "lblRemark2"
        Me.lblRemark2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRemark2.Size = New System.Drawing.Size(986, 23)
        Me.lblRemark2.TabIndex = 18
        Me.lblRemark2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PDCpostForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1310, 649)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelPrint)
        Me.Controls.Add(Me.panelChq)
        Me.Controls.Add(Me.panelExit)
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelDate)
        Me.Controls.Add(Me.panelChe)
        Me.Controls.Add(Me.panelBankB)
        Me.Controls.Add(Me.panelBankN)
        Me.Controls.Add(Me.lblCompName)
        Me.Controls.Add(Me.panelTotal)
        Me.Controls.Add(Me.panelDebit)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.panelCompany)
        Me.Controls.Add(Me.panelTop)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelRemark)
        Me.Controls.Add(Me.DGV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PDCpostForm"
        Me.panelPrint.ResumeLayout(False)
        Me.panelChq.ResumeLayout(False)
        Me.panelChq.PerformLayout()
        Me.panelExit.ResumeLayout(False)
        Me.panelSave.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFooter.ResumeLayout(False)
        Me.panelCompany.ResumeLayout(False)
        Me.panelTop.ResumeLayout(False)
        Me.panelTop.PerformLayout()
        Me.panelHeader.ResumeLayout(False)
        Me.panelRemark.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
