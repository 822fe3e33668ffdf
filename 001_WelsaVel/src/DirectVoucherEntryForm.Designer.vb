<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DirectVoucherEntryForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtChequeDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtEntryDate = New System.Windows.Forms.MaskedTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtChequeNo = New System.Windows.Forms.TextBox()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnSaveQuit = New System.Windows.Forms.Button()
        Me.btnSaveNo = New System.Windows.Forms.Button()
        Me.btnSaveYes = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelMain.SuspendLayout()
        Me.panelSave.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(620, 28)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "VOUCHER ENTRY"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtChequeDate
        '
        Me.txtChequeDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtChequeDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtChequeDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChequeDate.ForeColor = System.Drawing.Color.Blue
        Me.txtChequeDate.Location = New System.Drawing.Point(289, 124)
        Me.txtChequeDate.Mask = "00/00/0000"
        Me.txtChequeDate.Name = "txtChequeDate"
        Me.txtChequeDate.Size = New System.Drawing.Size(132, 22)
        Me.txtChequeDate.TabIndex = 3
        Me.txtChequeDate.ValidatingType = GetType(Date)
        '
        'txtAmount
        '
        Me.txtAmount.AcceptsReturn = True
        Me.txtAmount.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.ForeColor = System.Drawing.Color.Blue
        Me.txtAmount.Location = New System.Drawing.Point(289, 58)
        Me.txtAmount.MaxLength = 0
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAmount.Size = New System.Drawing.Size(132, 22)
        Me.txtAmount.TabIndex = 1
        Me.txtAmount.Text = "0.00"
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(155, 124)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(128, 22)
        Me.Label17.TabIndex = 88
        Me.Label17.Text = "Cheque Date:"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(155, 58)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(128, 22)
        Me.Label10.TabIndex = 89
        Me.Label10.Text = "Amount     :"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(155, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(128, 22)
        Me.Label1.TabIndex = 88
        Me.Label1.Text = "Entry Date :"
        '
        'txtEntryDate
        '
        Me.txtEntryDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtEntryDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryDate.ForeColor = System.Drawing.Color.Blue
        Me.txtEntryDate.Location = New System.Drawing.Point(289, 25)
        Me.txtEntryDate.Mask = "00/00/0000"
        Me.txtEntryDate.Name = "txtEntryDate"
        Me.txtEntryDate.Size = New System.Drawing.Size(132, 22)
        Me.txtEntryDate.TabIndex = 0
        Me.txtEntryDate.ValidatingType = GetType(Date)
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(155, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(128, 22)
        Me.Label2.TabIndex = 89
        Me.Label2.Text = "Cheque No. :"
        '
        'txtChequeNo
        '
        Me.txtChequeNo.AcceptsReturn = True
        Me.txtChequeNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtChequeNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtChequeNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtChequeNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChequeNo.ForeColor = System.Drawing.Color.Blue
        Me.txtChequeNo.Location = New System.Drawing.Point(289, 91)
        Me.txtChequeNo.MaxLength = 0
        Me.txtChequeNo.Name = "txtChequeNo"
        Me.txtChequeNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtChequeNo.Size = New System.Drawing.Size(132, 22)
        Me.txtChequeNo.TabIndex = 2
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.txtEntryDate)
        Me.panelMain.Controls.Add(Me.Label1)
        Me.panelMain.Controls.Add(Me.txtChequeDate)
        Me.panelMain.Controls.Add(Me.Label10)
        Me.panelMain.Controls.Add(Me.Label17)
        Me.panelMain.Controls.Add(Me.txtChequeNo)
        Me.panelMain.Controls.Add(Me.Label2)
        Me.panelMain.Controls.Add(Me.txtAmount)
        Me.panelMain.Location = New System.Drawing.Point(0, 28)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(580, 192)
        Me.panelMain.TabIndex = 1
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.Label15)
        Me.panelSave.Controls.Add(Me.btnSaveQuit)
        Me.panelSave.Controls.Add(Me.btnSaveNo)
        Me.panelSave.Controls.Add(Me.btnSaveYes)
        Me.panelSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSave.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSave.Location = New System.Drawing.Point(416, 54)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSave.Size = New System.Drawing.Size(260, 103)
        Me.panelSave.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Black
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label15.Font = New System.Drawing.Font("Arial Rounded MT Bold", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(258, 33)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "SAVE"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSaveQuit
        '
        Me.btnSaveQuit.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveQuit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveQuit.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnSaveQuit.Location = New System.Drawing.Point(172, 48)
        Me.btnSaveQuit.Name = "btnSaveQuit"
        Me.btnSaveQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveQuit.Size = New System.Drawing.Size(76, 33)
        Me.btnSaveQuit.TabIndex = 2
        Me.btnSaveQuit.Text = "&Quit"
        Me.btnSaveQuit.UseVisualStyleBackColor = False
        '
        'btnSaveNo
        '
        Me.btnSaveNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveNo.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveNo.ForeColor = System.Drawing.Color.Blue
        Me.btnSaveNo.Location = New System.Drawing.Point(91, 48)
        Me.btnSaveNo.Name = "btnSaveNo"
        Me.btnSaveNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveNo.Size = New System.Drawing.Size(76, 33)
        Me.btnSaveNo.TabIndex = 1
        Me.btnSaveNo.Text = "&No"
        Me.btnSaveNo.UseVisualStyleBackColor = False
        '
        'btnSaveYes
        '
        Me.btnSaveYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveYes.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveYes.ForeColor = System.Drawing.Color.Blue
        Me.btnSaveYes.Location = New System.Drawing.Point(10, 48)
        Me.btnSaveYes.Name = "btnSaveYes"
        Me.btnSaveYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveYes.Size = New System.Drawing.Size(76, 33)
        Me.btnSaveYes.TabIndex = 0
        Me.btnSaveYes.Text = "&Yes"
        Me.btnSaveYes.UseVisualStyleBackColor = False
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.panelShadow.Location = New System.Drawing.Point(424, 65)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(263, 102)
        Me.panelShadow.TabIndex = 3
        '
        'DirectVoucherEntryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(620, 220)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "DirectVoucherEntryForm"
        Me.panelMain.ResumeLayout(False)
        Me.panelMain.PerformLayout()
        Me.panelSave.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtChequeDate As System.Windows.Forms.MaskedTextBox
    Public WithEvents txtAmount As System.Windows.Forms.TextBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEntryDate As System.Windows.Forms.MaskedTextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtChequeNo As System.Windows.Forms.TextBox
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Public WithEvents panelSave As System.Windows.Forms.Panel
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents btnSaveQuit As System.Windows.Forms.Button
    Public WithEvents btnSaveNo As System.Windows.Forms.Button
    Public WithEvents btnSaveYes As System.Windows.Forms.Button
    Public WithEvents panelShadow As System.Windows.Forms.Panel
End Class
