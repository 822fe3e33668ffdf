<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SalePurchaseLedgerAddForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtTaxLedger = New System.Windows.Forms.TextBox()
        Me.txtUnder = New System.Windows.Forms.TextBox()
        Me.txtRefund = New System.Windows.Forms.TextBox()
        Me.txtTax = New System.Windows.Forms.TextBox()
        Me.txtBillHead = New System.Windows.Forms.TextBox()
        Me.txtForms = New System.Windows.Forms.TextBox()
        Me.txtTaxUnder = New System.Windows.Forms.TextBox()
        Me.txtLedger = New System.Windows.Forms.TextBox()
        Me.txtShortName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(680, 29)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "New Type"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtTaxLedger)
        Me.Panel1.Controls.Add(Me.txtUnder)
        Me.Panel1.Controls.Add(Me.txtRefund)
        Me.Panel1.Controls.Add(Me.txtTax)
        Me.Panel1.Controls.Add(Me.txtBillHead)
        Me.Panel1.Controls.Add(Me.txtForms)
        Me.Panel1.Controls.Add(Me.txtTaxUnder)
        Me.Panel1.Controls.Add(Me.txtLedger)
        Me.Panel1.Controls.Add(Me.txtShortName)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 29)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(680, 301)
        Me.Panel1.TabIndex = 1
        '
        'txtTaxLedger
        '
        Me.txtTaxLedger.BackColor = System.Drawing.Color.Honeydew
        Me.txtTaxLedger.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTaxLedger.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxLedger.ForeColor = System.Drawing.Color.Blue
        Me.txtTaxLedger.Location = New System.Drawing.Point(252, 184)
        Me.txtTaxLedger.Name = "txtTaxLedger"
        Me.txtTaxLedger.Size = New System.Drawing.Size(387, 28)
        Me.txtTaxLedger.TabIndex = 6
        '
        'txtUnder
        '
        Me.txtUnder.BackColor = System.Drawing.Color.Honeydew
        Me.txtUnder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUnder.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnder.ForeColor = System.Drawing.Color.Blue
        Me.txtUnder.Location = New System.Drawing.Point(252, 79)
        Me.txtUnder.Name = "txtUnder"
        Me.txtUnder.Size = New System.Drawing.Size(387, 28)
        Me.txtUnder.TabIndex = 3
        '
        'txtRefund
        '
        Me.txtRefund.BackColor = System.Drawing.Color.Honeydew
        Me.txtRefund.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRefund.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefund.ForeColor = System.Drawing.Color.Blue
        Me.txtRefund.Location = New System.Drawing.Point(542, 44)
        Me.txtRefund.Name = "txtRefund"
        Me.txtRefund.ReadOnly = True
        Me.txtRefund.Size = New System.Drawing.Size(97, 28)
        Me.txtRefund.TabIndex = 2
        Me.txtRefund.Text = "No"
        '
        'txtTax
        '
        Me.txtTax.BackColor = System.Drawing.Color.Honeydew
        Me.txtTax.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTax.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTax.ForeColor = System.Drawing.Color.Blue
        Me.txtTax.Location = New System.Drawing.Point(252, 44)
        Me.txtTax.Name = "txtTax"
        Me.txtTax.Size = New System.Drawing.Size(133, 28)
        Me.txtTax.TabIndex = 1
        Me.txtTax.Text = "0.00"
        Me.txtTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBillHead
        '
        Me.txtBillHead.BackColor = System.Drawing.Color.Honeydew
        Me.txtBillHead.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBillHead.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillHead.ForeColor = System.Drawing.Color.Blue
        Me.txtBillHead.Location = New System.Drawing.Point(252, 254)
        Me.txtBillHead.Name = "txtBillHead"
        Me.txtBillHead.Size = New System.Drawing.Size(387, 28)
        Me.txtBillHead.TabIndex = 8
        '
        'txtForms
        '
        Me.txtForms.BackColor = System.Drawing.Color.Honeydew
        Me.txtForms.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtForms.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtForms.ForeColor = System.Drawing.Color.Blue
        Me.txtForms.Location = New System.Drawing.Point(252, 219)
        Me.txtForms.Name = "txtForms"
        Me.txtForms.Size = New System.Drawing.Size(387, 28)
        Me.txtForms.TabIndex = 7
        '
        'txtTaxUnder
        '
        Me.txtTaxUnder.BackColor = System.Drawing.Color.Honeydew
        Me.txtTaxUnder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTaxUnder.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxUnder.ForeColor = System.Drawing.Color.Blue
        Me.txtTaxUnder.Location = New System.Drawing.Point(252, 149)
        Me.txtTaxUnder.Name = "txtTaxUnder"
        Me.txtTaxUnder.ReadOnly = True
        Me.txtTaxUnder.Size = New System.Drawing.Size(387, 28)
        Me.txtTaxUnder.TabIndex = 5
        '
        'txtLedger
        '
        Me.txtLedger.BackColor = System.Drawing.Color.Honeydew
        Me.txtLedger.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLedger.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLedger.ForeColor = System.Drawing.Color.Blue
        Me.txtLedger.Location = New System.Drawing.Point(252, 114)
        Me.txtLedger.Name = "txtLedger"
        Me.txtLedger.Size = New System.Drawing.Size(387, 28)
        Me.txtLedger.TabIndex = 4
        '
        'txtShortName
        '
        Me.txtShortName.BackColor = System.Drawing.Color.Honeydew
        Me.txtShortName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtShortName.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShortName.ForeColor = System.Drawing.Color.Blue
        Me.txtShortName.Location = New System.Drawing.Point(252, 9)
        Me.txtShortName.Name = "txtShortName"
        Me.txtShortName.Size = New System.Drawing.Size(387, 28)
        Me.txtShortName.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(34, 257)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(227, 23)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Bill Heading   :"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(34, 222)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(227, 23)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "S. T. Form     :"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(34, 187)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(227, 23)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Tax Ledger     :"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(34, 152)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(227, 23)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Tax Under      :"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(34, 117)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(227, 23)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Purchase Ledger:"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(34, 82)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(227, 23)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Purchase Under :"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(400, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(144, 23)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Vat Refund :"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(34, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(227, 23)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Charge Tax %   :"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(34, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(227, 23)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Short Name     :"
        '
        'SalePurchaseLedgerAddForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Honeydew
        Me.ClientSize = New System.Drawing.Size(680, 330)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Name = "SalePurchaseLedgerAddForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtRefund As System.Windows.Forms.TextBox
    Friend WithEvents txtTax As System.Windows.Forms.TextBox
    Friend WithEvents txtBillHead As System.Windows.Forms.TextBox
    Friend WithEvents txtForms As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxUnder As System.Windows.Forms.TextBox
    Friend WithEvents txtLedger As System.Windows.Forms.TextBox
    Friend WithEvents txtShortName As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxLedger As System.Windows.Forms.TextBox
    Friend WithEvents txtUnder As System.Windows.Forms.TextBox
End Class
