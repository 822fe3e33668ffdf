<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PriceListQtyWise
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.panelBack = New System.Windows.Forms.Panel
        Me.panelSearch = New System.Windows.Forms.Panel
        Me.lblSearch = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblPrate = New System.Windows.Forms.Label
        Me.lblItemName = New System.Windows.Forms.Label
        Me.txtDT = New System.Windows.Forms.MaskedTextBox
        Me.txtDF = New System.Windows.Forms.MaskedTextBox
        Me.txtRate = New System.Windows.Forms.TextBox
        Me.txtQty = New System.Windows.Forms.TextBox
        Me.DGV = New System.Windows.Forms.DataGridView
        Me.panelFooter = New System.Windows.Forms.Panel
        Me.panelHeader = New System.Windows.Forms.Panel
        Me.lblHedDT = New System.Windows.Forms.Label
        Me.lblHedPRate = New System.Windows.Forms.Label
        Me.lblHedRate = New System.Windows.Forms.Label
        Me.lblHedQty = New System.Windows.Forms.Label
        Me.lblItemNameHed = New System.Windows.Forms.Label
        Me.lblHedDF = New System.Windows.Forms.Label
        Me.panelBack.SuspendLayout()
        Me.panelSearch.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.DarkBlue
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1000, 31)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Price List On Quantity Base"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelBack
        '
        Me.panelBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBack.Controls.Add(Me.panelSearch)
        Me.panelBack.Controls.Add(Me.lblPrate)
        Me.panelBack.Controls.Add(Me.lblItemName)
        Me.panelBack.Controls.Add(Me.txtDT)
        Me.panelBack.Controls.Add(Me.txtDF)
        Me.panelBack.Controls.Add(Me.txtRate)
        Me.panelBack.Controls.Add(Me.txtQty)
        Me.panelBack.Controls.Add(Me.DGV)
        Me.panelBack.Controls.Add(Me.panelFooter)
        Me.panelBack.Controls.Add(Me.panelHeader)
        Me.panelBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelBack.Location = New System.Drawing.Point(0, 31)
        Me.panelBack.Name = "panelBack"
        Me.panelBack.Size = New System.Drawing.Size(1000, 469)
        Me.panelBack.TabIndex = 1
        '
        'panelSearch
        '
        Me.panelSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Controls.Add(Me.Label6)
        Me.panelSearch.Controls.Add(Me.Label4)
        Me.panelSearch.Location = New System.Drawing.Point(-1, 334)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(1000, 28)
        Me.panelSearch.TabIndex = 35
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(234, 4)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(570, 19)
        Me.lblSearch.TabIndex = 28
        Me.lblSearch.Text = "Label30"
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(806, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(25, 19)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = ">"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(235, 19)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "        Find Name :<"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPrate
        '
        Me.lblPrate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPrate.BackColor = System.Drawing.Color.Transparent
        Me.lblPrate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrate.Location = New System.Drawing.Point(852, 56)
        Me.lblPrate.Name = "lblPrate"
        Me.lblPrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrate.Size = New System.Drawing.Size(140, 24)
        Me.lblPrate.TabIndex = 12
        Me.lblPrate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemName
        '
        Me.lblItemName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemName.BackColor = System.Drawing.Color.Transparent
        Me.lblItemName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItemName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblItemName.Location = New System.Drawing.Point(7, 56)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItemName.Size = New System.Drawing.Size(325, 24)
        Me.lblItemName.TabIndex = 9
        '
        'txtDT
        '
        Me.txtDT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDT.BackColor = System.Drawing.Color.PowderBlue
        Me.txtDT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDT.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDT.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDT.Location = New System.Drawing.Point(472, 56)
        Me.txtDT.Mask = "00/00/0000"
        Me.txtDT.Name = "txtDT"
        Me.txtDT.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtDT.Size = New System.Drawing.Size(140, 24)
        Me.txtDT.TabIndex = 6
        Me.txtDT.ValidatingType = GetType(Date)
        '
        'txtDF
        '
        Me.txtDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDF.BackColor = System.Drawing.Color.PowderBlue
        Me.txtDF.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDF.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDF.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDF.Location = New System.Drawing.Point(332, 56)
        Me.txtDF.Mask = "00/00/0000"
        Me.txtDF.Name = "txtDF"
        Me.txtDF.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtDF.Size = New System.Drawing.Size(140, 24)
        Me.txtDF.TabIndex = 5
        Me.txtDF.ValidatingType = GetType(Date)
        '
        'txtRate
        '
        Me.txtRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRate.BackColor = System.Drawing.Color.PowderBlue
        Me.txtRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRate.Location = New System.Drawing.Point(710, 56)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(140, 24)
        Me.txtRate.TabIndex = 4
        Me.txtRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQty
        '
        Me.txtQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQty.BackColor = System.Drawing.Color.PowderBlue
        Me.txtQty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtQty.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQty.Location = New System.Drawing.Point(610, 56)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(100, 24)
        Me.txtQty.TabIndex = 3
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DGV
        '
        Me.DGV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(7, 55)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(985, 245)
        Me.DGV.TabIndex = 2
        '
        'panelFooter
        '
        Me.panelFooter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelFooter.BackColor = System.Drawing.Color.Transparent
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Location = New System.Drawing.Point(-1, 361)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1000, 107)
        Me.panelFooter.TabIndex = 1
        '
        'panelHeader
        '
        Me.panelHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelHeader.BackColor = System.Drawing.Color.Transparent
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblHedDT)
        Me.panelHeader.Controls.Add(Me.lblHedPRate)
        Me.panelHeader.Controls.Add(Me.lblHedRate)
        Me.panelHeader.Controls.Add(Me.lblHedQty)
        Me.panelHeader.Controls.Add(Me.lblItemNameHed)
        Me.panelHeader.Controls.Add(Me.lblHedDF)
        Me.panelHeader.Location = New System.Drawing.Point(-1, -1)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1000, 48)
        Me.panelHeader.TabIndex = 0
        '
        'lblHedDT
        '
        Me.lblHedDT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHedDT.BackColor = System.Drawing.Color.Transparent
        Me.lblHedDT.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedDT.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedDT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedDT.Location = New System.Drawing.Point(475, 10)
        Me.lblHedDT.Name = "lblHedDT"
        Me.lblHedDT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedDT.Size = New System.Drawing.Size(140, 26)
        Me.lblHedDT.TabIndex = 12
        Me.lblHedDT.Text = "TO"
        Me.lblHedDT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHedPRate
        '
        Me.lblHedPRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHedPRate.BackColor = System.Drawing.Color.Transparent
        Me.lblHedPRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedPRate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedPRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedPRate.Location = New System.Drawing.Point(855, 10)
        Me.lblHedPRate.Name = "lblHedPRate"
        Me.lblHedPRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedPRate.Size = New System.Drawing.Size(140, 26)
        Me.lblHedPRate.TabIndex = 11
        Me.lblHedPRate.Text = "P.RATE"
        Me.lblHedPRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHedRate
        '
        Me.lblHedRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHedRate.BackColor = System.Drawing.Color.Transparent
        Me.lblHedRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedRate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedRate.Location = New System.Drawing.Point(715, 10)
        Me.lblHedRate.Name = "lblHedRate"
        Me.lblHedRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedRate.Size = New System.Drawing.Size(140, 26)
        Me.lblHedRate.TabIndex = 10
        Me.lblHedRate.Text = "RATE"
        Me.lblHedRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHedQty
        '
        Me.lblHedQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHedQty.BackColor = System.Drawing.Color.Transparent
        Me.lblHedQty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedQty.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedQty.Location = New System.Drawing.Point(615, 10)
        Me.lblHedQty.Name = "lblHedQty"
        Me.lblHedQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedQty.Size = New System.Drawing.Size(100, 26)
        Me.lblHedQty.TabIndex = 9
        Me.lblHedQty.Text = "ON QTY"
        Me.lblHedQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemNameHed
        '
        Me.lblItemNameHed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemNameHed.BackColor = System.Drawing.Color.Transparent
        Me.lblItemNameHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItemNameHed.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemNameHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblItemNameHed.Location = New System.Drawing.Point(7, 10)
        Me.lblItemNameHed.Name = "lblItemNameHed"
        Me.lblItemNameHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItemNameHed.Size = New System.Drawing.Size(325, 26)
        Me.lblItemNameHed.TabIndex = 8
        Me.lblItemNameHed.Text = "DESCRIPTION"
        '
        'lblHedDF
        '
        Me.lblHedDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHedDF.BackColor = System.Drawing.Color.Transparent
        Me.lblHedDF.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedDF.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedDF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedDF.Location = New System.Drawing.Point(335, 10)
        Me.lblHedDF.Name = "lblHedDF"
        Me.lblHedDF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedDF.Size = New System.Drawing.Size(140, 26)
        Me.lblHedDF.TabIndex = 7
        Me.lblHedDF.Text = "FROM"
        Me.lblHedDF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PriceListQtyWise
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 23.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.PowderBlue
        Me.ClientSize = New System.Drawing.Size(1000, 500)
        Me.Controls.Add(Me.panelBack)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Name = "PriceListQtyWise"
        Me.Text = "PriceListQtyWise"
        Me.panelBack.ResumeLayout(False)
        Me.panelBack.PerformLayout()
        Me.panelSearch.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents panelBack As System.Windows.Forms.Panel
    Friend WithEvents panelHeader As System.Windows.Forms.Panel
    Friend WithEvents panelFooter As System.Windows.Forms.Panel
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Public WithEvents lblHedDT As System.Windows.Forms.Label
    Public WithEvents lblHedPRate As System.Windows.Forms.Label
    Public WithEvents lblHedRate As System.Windows.Forms.Label
    Public WithEvents lblHedQty As System.Windows.Forms.Label
    Public WithEvents lblItemNameHed As System.Windows.Forms.Label
    Public WithEvents lblHedDF As System.Windows.Forms.Label
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents txtDF As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDT As System.Windows.Forms.MaskedTextBox
    Public WithEvents lblItemName As System.Windows.Forms.Label
    Public WithEvents lblPrate As System.Windows.Forms.Label
    Friend WithEvents panelSearch As System.Windows.Forms.Panel
    Public WithEvents lblSearch As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
End Class
