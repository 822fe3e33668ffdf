<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimberDetailForm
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.panelHeaderTax = New System.Windows.Forms.Panel()
        Me.lblTaxQty = New System.Windows.Forms.Label()
        Me.lblTaxT = New System.Windows.Forms.Label()
        Me.lblTaxP = New System.Windows.Forms.Label()
        Me.lblTaxAmo = New System.Windows.Forms.Label()
        Me.lblSno = New System.Windows.Forms.Label()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.panelHeaderTimber = New System.Windows.Forms.Panel()
        Me.lblLength = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblPcs = New System.Windows.Forms.Label()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.panelHeaderTax.SuspendLayout()
        Me.panelHeaderTimber.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.panelHeaderTax)
        Me.Panel1.Controls.Add(Me.panelHeaderTimber)
        Me.Panel1.Controls.Add(Me.DGV)
        Me.Panel1.Controls.Add(Me.lblTitle)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(900, 450)
        Me.Panel1.TabIndex = 0
        '
        'panelHeaderTax
        '
        Me.panelHeaderTax.Controls.Add(Me.lblTaxQty)
        Me.panelHeaderTax.Controls.Add(Me.lblTaxT)
        Me.panelHeaderTax.Controls.Add(Me.lblTaxP)
        Me.panelHeaderTax.Controls.Add(Me.lblTaxAmo)
        Me.panelHeaderTax.Controls.Add(Me.lblSno)
        Me.panelHeaderTax.Controls.Add(Me.lblAmount)
        Me.panelHeaderTax.Controls.Add(Me.lblCount)
        Me.panelHeaderTax.Location = New System.Drawing.Point(0, 91)
        Me.panelHeaderTax.Name = "panelHeaderTax"
        Me.panelHeaderTax.Size = New System.Drawing.Size(898, 47)
        Me.panelHeaderTax.TabIndex = 10
        '
        'lblTaxQty
        '
        Me.lblTaxQty.BackColor = System.Drawing.Color.Transparent
        Me.lblTaxQty.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTaxQty.Location = New System.Drawing.Point(423, 7)
        Me.lblTaxQty.Name = "lblTaxQty"
        Me.lblTaxQty.Size = New System.Drawing.Size(129, 32)
        Me.lblTaxQty.TabIndex = 10
        Me.lblTaxQty.Text = "Qty"
        Me.lblTaxQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxT
        '
        Me.lblTaxT.BackColor = System.Drawing.Color.Transparent
        Me.lblTaxT.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTaxT.Location = New System.Drawing.Point(155, 7)
        Me.lblTaxT.Name = "lblTaxT"
        Me.lblTaxT.Size = New System.Drawing.Size(171, 32)
        Me.lblTaxT.TabIndex = 9
        Me.lblTaxT.Text = "Tax Type"
        Me.lblTaxT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTaxP
        '
        Me.lblTaxP.BackColor = System.Drawing.Color.Transparent
        Me.lblTaxP.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTaxP.Location = New System.Drawing.Point(326, 7)
        Me.lblTaxP.Name = "lblTaxP"
        Me.lblTaxP.Size = New System.Drawing.Size(97, 32)
        Me.lblTaxP.TabIndex = 6
        Me.lblTaxP.Text = "Tax%"
        Me.lblTaxP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxAmo
        '
        Me.lblTaxAmo.BackColor = System.Drawing.Color.Transparent
        Me.lblTaxAmo.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxAmo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTaxAmo.Location = New System.Drawing.Point(739, 7)
        Me.lblTaxAmo.Name = "lblTaxAmo"
        Me.lblTaxAmo.Size = New System.Drawing.Size(139, 32)
        Me.lblTaxAmo.TabIndex = 8
        Me.lblTaxAmo.Text = "Tax"
        Me.lblTaxAmo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSno
        '
        Me.lblSno.BackColor = System.Drawing.Color.Transparent
        Me.lblSno.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSno.Location = New System.Drawing.Point(13, 7)
        Me.lblSno.Name = "lblSno"
        Me.lblSno.Size = New System.Drawing.Size(54, 32)
        Me.lblSno.TabIndex = 4
        Me.lblSno.Text = "No."
        Me.lblSno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblAmount.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAmount.Location = New System.Drawing.Point(552, 7)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(187, 32)
        Me.lblAmount.TabIndex = 7
        Me.lblAmount.Text = "Amount"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCount
        '
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCount.Location = New System.Drawing.Point(67, 7)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(88, 32)
        Me.lblCount.TabIndex = 5
        Me.lblCount.Text = "Count"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelHeaderTimber
        '
        Me.panelHeaderTimber.Controls.Add(Me.lblLength)
        Me.panelHeaderTimber.Controls.Add(Me.lblQty)
        Me.panelHeaderTimber.Controls.Add(Me.lblName)
        Me.panelHeaderTimber.Controls.Add(Me.lblPcs)
        Me.panelHeaderTimber.Controls.Add(Me.lblSize)
        Me.panelHeaderTimber.Location = New System.Drawing.Point(0, 39)
        Me.panelHeaderTimber.Name = "panelHeaderTimber"
        Me.panelHeaderTimber.Size = New System.Drawing.Size(898, 47)
        Me.panelHeaderTimber.TabIndex = 9
        '
        'lblLength
        '
        Me.lblLength.BackColor = System.Drawing.Color.Transparent
        Me.lblLength.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLength.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLength.Location = New System.Drawing.Point(470, 7)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.Size = New System.Drawing.Size(139, 32)
        Me.lblLength.TabIndex = 6
        Me.lblLength.Text = "Length"
        Me.lblLength.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQty
        '
        Me.lblQty.BackColor = System.Drawing.Color.Transparent
        Me.lblQty.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblQty.Location = New System.Drawing.Point(748, 7)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(139, 32)
        Me.lblQty.TabIndex = 8
        Me.lblQty.Text = "Qty"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblName.Location = New System.Drawing.Point(13, 7)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(283, 32)
        Me.lblName.TabIndex = 4
        Me.lblName.Text = "Description"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPcs
        '
        Me.lblPcs.BackColor = System.Drawing.Color.Transparent
        Me.lblPcs.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPcs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPcs.Location = New System.Drawing.Point(609, 7)
        Me.lblPcs.Name = "lblPcs"
        Me.lblPcs.Size = New System.Drawing.Size(139, 32)
        Me.lblPcs.TabIndex = 7
        Me.lblPcs.Text = "Pcs"
        Me.lblPcs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSize
        '
        Me.lblSize.BackColor = System.Drawing.Color.Transparent
        Me.lblSize.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSize.Location = New System.Drawing.Point(302, 7)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(168, 32)
        Me.lblSize.TabIndex = 5
        Me.lblSize.Text = "Size"
        Me.lblSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(11, 87)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(876, 336)
        Me.DGV.TabIndex = 3
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(898, 32)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "DETAIL"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimberDetailForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(900, 450)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "TimberDetailForm"
        Me.Panel1.ResumeLayout(False)
        Me.panelHeaderTax.ResumeLayout(False)
        Me.panelHeaderTimber.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblTitle As Label
    Friend WithEvents DGV As DataGridView
    Friend WithEvents lblQty As Label
    Friend WithEvents lblPcs As Label
    Friend WithEvents lblLength As Label
    Friend WithEvents lblSize As Label
    Friend WithEvents lblName As Label
    Friend WithEvents panelHeaderTax As Panel
    Friend WithEvents lblTaxP As Label
    Friend WithEvents lblTaxAmo As Label
    Friend WithEvents lblSno As Label
    Friend WithEvents lblAmount As Label
    Friend WithEvents lblCount As Label
    Friend WithEvents panelHeaderTimber As Panel
    Friend WithEvents lblTaxQty As Label
    Friend WithEvents lblTaxT As Label
End Class
