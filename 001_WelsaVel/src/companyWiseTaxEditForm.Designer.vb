<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CompanyWiseTaxEditForm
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
        Me.lblInexO = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblTaxO = New System.Windows.Forms.Label()
        Me.txtInex = New System.Windows.Forms.TextBox()
        Me.txtTax = New System.Windows.Forms.TextBox()
        Me.panelLeft = New System.Windows.Forms.Panel()
        Me.txtType = New System.Windows.Forms.TextBox()
        Me.lblTypeO = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblInexC = New System.Windows.Forms.Label()
        Me.lblTypeC = New System.Windows.Forms.Label()
        Me.lblTaxC = New System.Windows.Forms.Label()
        Me.panelSplit = New System.Windows.Forms.Panel()
        Me.lblInexCg = New System.Windows.Forms.Label()
        Me.lblHsn = New System.Windows.Forms.Label()
        Me.txtInexCg = New System.Windows.Forms.TextBox()
        Me.txtHSN = New System.Windows.Forms.TextBox()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelLeft.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInexO
        '
        Me.lblInexO.BackColor = System.Drawing.Color.Transparent
        Me.lblInexO.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInexO.ForeColor = System.Drawing.Color.Blue
        Me.lblInexO.Location = New System.Drawing.Point(234, 2)
        Me.lblInexO.Name = "lblInexO"
        Me.lblInexO.Size = New System.Drawing.Size(165, 24)
        Me.lblInexO.TabIndex = 10
        Me.lblInexO.Text = "INCL/EXCL"
        Me.lblInexO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGV
        '
        Me.DGV.BackgroundColor = System.Drawing.Color.White
        Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGV.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.ColumnHeadersVisible = False
        Me.DGV.Location = New System.Drawing.Point(5, 9)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersVisible = False
        Me.DGV.Size = New System.Drawing.Size(785, 334)
        Me.DGV.TabIndex = 5
        '
        'lblTaxO
        '
        Me.lblTaxO.BackColor = System.Drawing.Color.Transparent
        Me.lblTaxO.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxO.ForeColor = System.Drawing.Color.Blue
        Me.lblTaxO.Location = New System.Drawing.Point(132, 2)
        Me.lblTaxO.Name = "lblTaxO"
        Me.lblTaxO.Size = New System.Drawing.Size(102, 24)
        Me.lblTaxO.TabIndex = 9
        Me.lblTaxO.Text = "TAX%"
        Me.lblTaxO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInex
        '
        Me.txtInex.BackColor = System.Drawing.Color.White
        Me.txtInex.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInex.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInex.ForeColor = System.Drawing.Color.Blue
        Me.txtInex.Location = New System.Drawing.Point(628, 9)
        Me.txtInex.Name = "txtInex"
        Me.txtInex.ReadOnly = True
        Me.txtInex.Size = New System.Drawing.Size(157, 22)
        Me.txtInex.TabIndex = 8
        '
        'txtTax
        '
        Me.txtTax.BackColor = System.Drawing.Color.White
        Me.txtTax.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTax.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTax.ForeColor = System.Drawing.Color.Blue
        Me.txtTax.Location = New System.Drawing.Point(526, 9)
        Me.txtTax.Name = "txtTax"
        Me.txtTax.Size = New System.Drawing.Size(102, 22)
        Me.txtTax.TabIndex = 7
        Me.txtTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panelLeft
        '
        Me.panelLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLeft.Controls.Add(Me.txtHSN)
        Me.panelLeft.Controls.Add(Me.txtInexCg)
        Me.panelLeft.Controls.Add(Me.txtType)
        Me.panelLeft.Controls.Add(Me.txtInex)
        Me.panelLeft.Controls.Add(Me.txtTax)
        Me.panelLeft.Controls.Add(Me.DGV)
        Me.panelLeft.Location = New System.Drawing.Point(0, 61)
        Me.panelLeft.Name = "panelLeft"
        Me.panelLeft.Size = New System.Drawing.Size(803, 353)
        Me.panelLeft.TabIndex = 10
        '
        'txtType
        '
        Me.txtType.BackColor = System.Drawing.Color.White
        Me.txtType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType.ForeColor = System.Drawing.Color.Blue
        Me.txtType.Location = New System.Drawing.Point(399, 9)
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(127, 22)
        Me.txtType.TabIndex = 8
        '
        'lblTypeO
        '
        Me.lblTypeO.BackColor = System.Drawing.Color.Transparent
        Me.lblTypeO.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTypeO.ForeColor = System.Drawing.Color.Blue
        Me.lblTypeO.Location = New System.Drawing.Point(5, 2)
        Me.lblTypeO.Name = "lblTypeO"
        Me.lblTypeO.Size = New System.Drawing.Size(127, 24)
        Me.lblTypeO.TabIndex = 9
        Me.lblTypeO.Text = "TYPE"
        Me.lblTypeO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(803, 31)
        Me.lblTitle.TabIndex = 9
        Me.lblTitle.Text = "CHANGE TAX STRUCTURE"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblHsn)
        Me.panelHeader.Controls.Add(Me.lblInexCg)
        Me.panelHeader.Controls.Add(Me.lblInexC)
        Me.panelHeader.Controls.Add(Me.lblInexO)
        Me.panelHeader.Controls.Add(Me.lblTypeC)
        Me.panelHeader.Controls.Add(Me.lblTypeO)
        Me.panelHeader.Controls.Add(Me.lblTaxO)
        Me.panelHeader.Controls.Add(Me.lblTaxC)
        Me.panelHeader.Location = New System.Drawing.Point(0, 31)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(803, 31)
        Me.panelHeader.TabIndex = 11
        '
        'lblInexC
        '
        Me.lblInexC.BackColor = System.Drawing.Color.Transparent
        Me.lblInexC.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInexC.ForeColor = System.Drawing.Color.Blue
        Me.lblInexC.Location = New System.Drawing.Point(628, 2)
        Me.lblInexC.Name = "lblInexC"
        Me.lblInexC.Size = New System.Drawing.Size(170, 24)
        Me.lblInexC.TabIndex = 10
        Me.lblInexC.Text = "INCL/EXCL"
        Me.lblInexC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTypeC
        '
        Me.lblTypeC.BackColor = System.Drawing.Color.Transparent
        Me.lblTypeC.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTypeC.ForeColor = System.Drawing.Color.Blue
        Me.lblTypeC.Location = New System.Drawing.Point(399, 2)
        Me.lblTypeC.Name = "lblTypeC"
        Me.lblTypeC.Size = New System.Drawing.Size(127, 24)
        Me.lblTypeC.TabIndex = 9
        Me.lblTypeC.Text = "TYPE"
        Me.lblTypeC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTaxC
        '
        Me.lblTaxC.BackColor = System.Drawing.Color.Transparent
        Me.lblTaxC.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxC.ForeColor = System.Drawing.Color.Blue
        Me.lblTaxC.Location = New System.Drawing.Point(526, 2)
        Me.lblTaxC.Name = "lblTaxC"
        Me.lblTaxC.Size = New System.Drawing.Size(102, 24)
        Me.lblTaxC.TabIndex = 9
        Me.lblTaxC.Text = "TAX%"
        Me.lblTaxC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelSplit
        '
        Me.panelSplit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSplit.Location = New System.Drawing.Point(398, 31)
        Me.panelSplit.Name = "panelSplit"
        Me.panelSplit.Size = New System.Drawing.Size(1, 383)
        Me.panelSplit.TabIndex = 12
        '
        'lblInexCg
        '
        Me.lblInexCg.BackColor = System.Drawing.Color.Transparent
        Me.lblInexCg.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInexCg.ForeColor = System.Drawing.Color.Blue
        Me.lblInexCg.Location = New System.Drawing.Point(628, 2)
        Me.lblInexCg.Name = "lblInexCg"
        Me.lblInexCg.Size = New System.Drawing.Size(170, 24)
        Me.lblInexCg.TabIndex = 11
        Me.lblInexCg.Text = "INCL/EXCL"
        Me.lblInexCg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHsn
        '
        Me.lblHsn.BackColor = System.Drawing.Color.Transparent
        Me.lblHsn.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHsn.ForeColor = System.Drawing.Color.Blue
        Me.lblHsn.Location = New System.Drawing.Point(634, 2)
        Me.lblHsn.Name = "lblHsn"
        Me.lblHsn.Size = New System.Drawing.Size(170, 24)
        Me.lblHsn.TabIndex = 12
        Me.lblHsn.Text = "INCL/EXCL"
        Me.lblHsn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtInexCg
        '
        Me.txtInexCg.BackColor = System.Drawing.Color.White
        Me.txtInexCg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInexCg.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInexCg.ForeColor = System.Drawing.Color.Blue
        Me.txtInexCg.Location = New System.Drawing.Point(638, 6)
        Me.txtInexCg.Name = "txtInexCg"
        Me.txtInexCg.ReadOnly = True
        Me.txtInexCg.Size = New System.Drawing.Size(157, 22)
        Me.txtInexCg.TabIndex = 9
        '
        'txtHSN
        '
        Me.txtHSN.BackColor = System.Drawing.Color.White
        Me.txtHSN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHSN.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHSN.ForeColor = System.Drawing.Color.Blue
        Me.txtHSN.Location = New System.Drawing.Point(638, 6)
        Me.txtHSN.Name = "txtHSN"
        Me.txtHSN.ReadOnly = True
        Me.txtHSN.Size = New System.Drawing.Size(157, 22)
        Me.txtHSN.TabIndex = 10
        '
        'CompanyWiseTaxEditForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(803, 414)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelSplit)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelLeft)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "CompanyWiseTaxEditForm"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelLeft.ResumeLayout(False)
        Me.panelLeft.PerformLayout()
        Me.panelHeader.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblInexO As System.Windows.Forms.Label
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents lblTaxO As System.Windows.Forms.Label
    Friend WithEvents txtInex As System.Windows.Forms.TextBox
    Friend WithEvents txtTax As System.Windows.Forms.TextBox
    Friend WithEvents panelLeft As System.Windows.Forms.Panel
    Friend WithEvents lblTypeO As System.Windows.Forms.Label
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents panelHeader As System.Windows.Forms.Panel
    Friend WithEvents lblInexC As System.Windows.Forms.Label
    Friend WithEvents lblTypeC As System.Windows.Forms.Label
    Friend WithEvents lblTaxC As System.Windows.Forms.Label
    Friend WithEvents panelSplit As System.Windows.Forms.Panel
    Friend WithEvents lblHsn As System.Windows.Forms.Label
    Friend WithEvents lblInexCg As System.Windows.Forms.Label
    Friend WithEvents txtHSN As System.Windows.Forms.TextBox
    Friend WithEvents txtInexCg As System.Windows.Forms.TextBox
End Class
