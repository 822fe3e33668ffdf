Partial Class transactionform
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGV_QTY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_QTY.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_QTY.Enabled = False
        Me.DGV_QTY.EnableHeadersVisualStyles = False
        Me.DGV_QTY.GridColor = System.Drawing.Color.White
        Me.DGV_QTY.Location = New System.Drawing.Point(0, 0)
        Me.DGV_QTY.Name = "DGV_QTY"
        Me.DGV_QTY.RowHeadersVisible = False
        Me.DGV_QTY.RowHeadersWidth = 51
        Me.DGV_QTY.RowTemplate.Height = 25
        Me.DGV_QTY.Size = New System.Drawing.Size(171, 172)
        Me.DGV_QTY.TabIndex = 80
        DataGridViewCellStyle58.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colHead.DefaultCellStyle = DataGridViewCellStyle58
        Me.colHead.HeaderText = "Column1"
        Me.colHead.MinimumWidth = 6
        Me.colHead.Name = "colHead"
        Me.colHead.Width = 60
        Me.colColon.HeaderText = "Column1"
        Me.colColon.MinimumWidth = 6
        Me.colColon.Name = "colColon"
        Me.colColon.Width = 15
        Me.colValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle59.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colValue.DefaultCellStyle = DataGridViewCellStyle59
        Me.colValue.HeaderText = "Column1"
        Me.colValue.MinimumWidth = 6
        Me.colValue.Name = "colValue"
        '
        'panelLineTax
        '
        Me.panelLineTax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineTax.Location = New System.Drawing.Point(74, 456)
        Me.panelLineTax.Name = "panelLineTax"
        Me.panelLineTax.Size = New System.Drawing.Size(1, 100)
        Me.panelLineTax.TabIndex = 111
        '
        'panelLinePacking
        '
        Me.panelLinePacking.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLinePacking.Location = New System.Drawing.Point(5, 450)
        Me.panelLinePacking.Name = "panelLinePacking"
        Me.panelLinePacking.Size = New System.Drawing.Size(1, 100)
        Me.panelLinePacking.TabIndex = 112
        '
        'panelImportExport
        '
        Me.panelImportExport.BackColor = System.Drawing.Color.White
        Me.panelImportExport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelImportExport.Controls.Add(Me.Label83)
        Me.panelImportExport.Controls.Add(Me.btnImpExpExit)
        Me.panelImportExport.Controls.Add(Me.btnExportTran)
        Me.panelImportExport.Controls.Add(Me.btnImportTran)
        Me.panelImportExport.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelImportExport.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelImportExport.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelImportExport.Location = New System.Drawing.Point(506, 300)
        Me.panelImportExport.Name = "panelImportExport"
        Me.panelImportExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelImportExport.Size = New System.Drawing.Size(302, 214)
        Me.panelImportExport.TabIndex = 113
        '
        'Label83
        '
        Me.Label83.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label83.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label83.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label83.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.ForeColor = System.Drawing.Color.White
        Me.Label83.Location = New System.Drawing.Point(0, 0)
        Me.Label83.Name = "Label83"
        Me.Label83.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label83.Size = New System.Drawing.Size(300, 27)
        Me.Label83.TabIndex = 31
        Me.Label83.Text = "IMPORT / EXPORT"
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnImpExpExit
        '
        Me.btnImpExpExit.BackColor = System.Drawing.Color.White
        Me.btnImpExpExit.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnImpExpExit.BorderRadius = 20
        Me.btnImpExpExit.BorderSize = 0
        Me.btnImpExpExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnImpExpExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImpExpExit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpExpExit.ForeColor = System.Drawing.Color.Blue
        Me.btnImpExpExit.Location = New System.Drawing.Point(58, 156)
        Me.btnImpExpExit.Name = "btnImpExpExit"
        Me.btnImpExpExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnImpExpExit.Size = New System.Drawing.Size(185, 33)
        Me.btnImpExpExit.TabIndex = 2
        Me.btnImpExpExit.Text = "&Exit"
        Me.btnImpExpExit.UseVisualStyleBackColor = False
        '
        'btnExportTran
        '
        Me.btnExportTran.BackColor = System.Drawing.Color.White
        Me.btnExportTran.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnExportTran.BorderRadius = 20
        Me.btnExportTran.BorderSize = 0
        Me.btnExportTran.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExportTran.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExportTran.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportTran.ForeColor = System.Drawing.Color.Blue
        Me.btnExportTran.Location = New System.Drawing.Point(58, 105)
        Me.btnExportTran.Name = "btnExportTran"
        Me.btnExportTran.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExportTran.Size = New System.Drawing.Size(185, 33)
        Me.btnExportTran.TabIndex = 1
        Me.btnExportTran.Text = "&Export"
        Me.btnExportTran.UseVisualStyleBackColor = False
        '
        'btnImportTran
        '
        Me.btnImportTran.BackColor = System.Drawing.Color.White
        Me.btnImportTran.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnImportTran.BorderRadius = 20
        Me.btnImportTran.BorderSize = 0
        Me.btnImportTran.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnImportTran.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImportTran.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportTran.ForeColor = System.Drawing.Color.Blue
        Me.btnImportTran.Location = New System.Drawing.Point(58, 54)
        Me.btnImportTran.Name = "btnImportTran"
        Me.btnImportTran.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnImportTran.Size = New System.Drawing.Size(185, 33)
        Me.btnImportTran.TabIndex = 0
        Me.btnImportTran.Text = "&Import"
        Me.btnImportTran.UseVisualStyleBackColor = False
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle60.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle60
        Me.DataGridViewTextBoxColumn1.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 60
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 15
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle61.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle61
        Me.DataGridViewTextBoxColumn3.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 80
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 125
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 150
        '
        'panelAdjustment
        '
        Me.panelAdjustment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAdjustment.Controls.Add(Me.DGV_ADJUSTMENT)
        Me.panelAdjustment.Location = New System.Drawing.Point(9, 411)
        Me.panelAdjustment.Name = "panelAdjustment"
        Me.panelAdjustment.Size = New System.Drawing.Size(326, 127)
        Me.panelAdjustment.TabIndex = 114
        '
        'DGV_ADJUSTMENT
        '
        Me.DGV_ADJUSTMENT.BackgroundColor = System.Drawing.Color.White
        Me.DGV_ADJUSTMENT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_ADJUSTMENT.ColumnHeadersHeight = 29
        Me.DGV_ADJUSTMENT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV_ADJUSTMENT.ColumnHeadersVisible = False
        Me.DGV_ADJUSTMENT.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colHeadAmount, Me.colColonAmount, Me.colAmountAdjust})
        Me.DGV_ADJUSTMENT.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_ADJUSTMENT.Enabled = False
        Me.DGV_ADJUSTMENT.EnableHeadersVisualStyles = False
        Me.DGV_ADJUSTMENT.GridColor = System.Drawing.Color.White
        Me.DGV_ADJUSTMENT.Location = New System.Drawing.Point(3, 4)
        Me.DGV_ADJUSTMENT.Name = "DGV_ADJUSTMENT"
        Me.DGV_ADJUSTMENT.RowHeadersVisible = False
        Me.DGV_ADJUSTMENT.RowHeadersWidth = 51
        Me.DGV_ADJUSTMENT.RowTemplate.Height = 25
        Me.DGV_ADJUSTMENT.Size = New System.Drawing.Size(316, 117)
        Me.DGV_ADJUSTMENT.TabIndex = 80
        '
        'colHeadAmount
        '
        DataGridViewCellStyle62.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colHeadAmount.DefaultCellStyle = DataGridViewCellStyle62
        Me.colHeadAmount.HeaderText = "Column1"
        Me.colHeadAmount.MinimumWidth = 6
        Me.colHeadAmount.Name = "colHeadAmount"
        Me.colHeadAmount.Width = 160
        '
        'colColonAmount
        '
        Me.colColonAmount.HeaderText = "Column1"
        Me.colColonAmount.MinimumWidth = 6
        Me.colColonAmount.Name = "colColonAmount"
        Me.colColonAmount.Width = 15
        '
        'colAmountAdjust
        '
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle63.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colAmountAdjust.DefaultCellStyle = DataGridViewCellStyle63
        Me.colAmountAdjust.HeaderText = "Column1"
        Me.colAmountAdjust.MinimumWidth = 6
        Me.colAmountAdjust.Name = "colAmountAdjust"
        Me.colAmountAdjust.Width = 140
        '
        'panelNetRate
        '
        Me.panelNetRate.BackColor = System.Drawing.Color.White
        Me.panelNetRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelNetRate.Controls.Add(Me.Label89)
        Me.panelNetRate.Controls.Add(Me.Label88)
        Me.panelNetRate.Controls.Add(Me.txtNetRateFree)
        Me.panelNetRate.Controls.Add(Me.txtNetRateQty)
        Me.panelNetRate.Controls.Add(Me.Label90)
        Me.panelNetRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelNetRate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelNetRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelNetRate.Location = New System.Drawing.Point(530, 292)
        Me.panelNetRate.Name = "panelNetRate"
        Me.panelNetRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelNetRate.Size = New System.Drawing.Size(302, 117)
        Me.panelNetRate.TabIndex = 115
        '
        'Label89
        '
        Me.Label89.BackColor = System.Drawing.Color.Transparent
        Me.Label89.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label89.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label89.Location = New System.Drawing.Point(31, 76)
        Me.Label89.Name = "Label89"
        Me.Label89.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label89.Size = New System.Drawing.Size(89, 24)
        Me.Label89.TabIndex = 34
        Me.Label89.Text = "Free :"
        '
        'Label88
        '
        Me.Label88.BackColor = System.Drawing.Color.Transparent
        Me.Label88.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label88.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label88.Location = New System.Drawing.Point(31, 47)
        Me.Label88.Name = "Label88"
        Me.Label88.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label88.Size = New System.Drawing.Size(89, 24)
        Me.Label88.TabIndex = 34
        Me.Label88.Text = "Qty. :"
        '
        'txtNetRateFree
        '
        Me.txtNetRateFree.AcceptsReturn = True
        Me.txtNetRateFree.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNetRateFree.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNetRateFree.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNetRateFree.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNetRateFree.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNetRateFree.Location = New System.Drawing.Point(120, 76)
        Me.txtNetRateFree.MaxLength = 0
        Me.txtNetRateFree.Name = "txtNetRateFree"
        Me.txtNetRateFree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNetRateFree.Size = New System.Drawing.Size(162, 30)
        Me.txtNetRateFree.TabIndex = 1
        Me.txtNetRateFree.TabStop = False
        Me.txtNetRateFree.Text = "0.00"
        Me.txtNetRateFree.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNetRateQty
        '
        Me.txtNetRateQty.AcceptsReturn = True
        Me.txtNetRateQty.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNetRateQty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNetRateQty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNetRateQty.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNetRateQty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNetRateQty.Location = New System.Drawing.Point(120, 47)
        Me.txtNetRateQty.MaxLength = 0
        Me.txtNetRateQty.Name = "txtNetRateQty"
        Me.txtNetRateQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNetRateQty.Size = New System.Drawing.Size(162, 30)
        Me.txtNetRateQty.TabIndex = 0
        Me.txtNetRateQty.TabStop = False
        Me.txtNetRateQty.Text = "0.00"
        Me.txtNetRateQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label90
        '
        Me.Label90.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label90.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label90.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label90.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label90.ForeColor = System.Drawing.Color.White
        Me.Label90.Location = New System.Drawing.Point(0, 0)
        Me.Label90.Name = "Label90"
        Me.Label90.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label90.Size = New System.Drawing.Size(300, 27)
        Me.Label90.TabIndex = 31
        Me.Label90.Text = "NET RATE (/)"
        Me.Label90.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelExpensesItemWise
        '
        Me.panelExpensesItemWise.BackColor = System.Drawing.Color.MistyRose
        Me.panelExpensesItemWise.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelExpensesItemWise.Controls.Add(Me.txtExpensesItem3)
        Me.panelExpensesItemWise.Controls.Add(Me.txtExpensesItemType3)
        Me.panelExpensesItemWise.Controls.Add(Me.txtExpensesItem2)
        Me.panelExpensesItemWise.Controls.Add(Me.txtExpensesItemType2)
        Me.panelExpensesItemWise.Controls.Add(Me.txtExpensesItemType1)
        Me.panelExpensesItemWise.Controls.Add(Me.Label94)
        Me.panelExpensesItemWise.Controls.Add(Me.txtExpensesItem1)
        Me.panelExpensesItemWise.Controls.Add(Me.Label91)
        Me.panelExpensesItemWise.Controls.Add(Me.Label92)
        Me.panelExpensesItemWise.Controls.Add(Me.Label93)
        Me.panelExpensesItemWise.Location = New System.Drawing.Point(414, 288)
        Me.panelExpensesItemWise.Name = "panelExpensesItemWise"
        Me.panelExpensesItemWise.Size = New System.Drawing.Size(511, 149)
        Me.panelExpensesItemWise.TabIndex = 116
        '
        'txtExpensesItem3
        '
        Me.txtExpensesItem3.BackColor = System.Drawing.Color.MistyRose
        Me.txtExpensesItem3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExpensesItem3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExpensesItem3.ForeColor = System.Drawing.Color.Navy
        Me.txtExpensesItem3.Location = New System.Drawing.Point(309, 104)
        Me.txtExpensesItem3.Name = "txtExpensesItem3"
        Me.txtExpensesItem3.Size = New System.Drawing.Size(173, 27)
        Me.txtExpensesItem3.TabIndex = 5
        Me.txtExpensesItem3.Text = "0.00"
        Me.txtExpensesItem3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExpensesItemType3
        '
        Me.txtExpensesItemType3.BackColor = System.Drawing.Color.MistyRose
        Me.txtExpensesItemType3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExpensesItemType3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExpensesItemType3.ForeColor = System.Drawing.Color.Navy
        Me.txtExpensesItemType3.Location = New System.Drawing.Point(186, 105)
        Me.txtExpensesItemType3.Name = "txtExpensesItemType3"
        Me.txtExpensesItemType3.ReadOnly = True
        Me.txtExpensesItemType3.Size = New System.Drawing.Size(88, 27)
        Me.txtExpensesItemType3.TabIndex = 4
        Me.txtExpensesItemType3.Text = "Lumsum"
        '
        'txtExpensesItem2
        '
        Me.txtExpensesItem2.BackColor = System.Drawing.Color.MistyRose
        Me.txtExpensesItem2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExpensesItem2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExpensesItem2.ForeColor = System.Drawing.Color.Navy
        Me.txtExpensesItem2.Location = New System.Drawing.Point(309, 71)
        Me.txtExpensesItem2.Name = "txtExpensesItem2"
        Me.txtExpensesItem2.Size = New System.Drawing.Size(173, 27)
        Me.txtExpensesItem2.TabIndex = 3
        Me.txtExpensesItem2.Text = "0.00"
        Me.txtExpensesItem2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExpensesItemType2
        '
        Me.txtExpensesItemType2.BackColor = System.Drawing.Color.MistyRose
        Me.txtExpensesItemType2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExpensesItemType2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExpensesItemType2.ForeColor = System.Drawing.Color.Navy
        Me.txtExpensesItemType2.Location = New System.Drawing.Point(186, 72)
        Me.txtExpensesItemType2.Name = "txtExpensesItemType2"
        Me.txtExpensesItemType2.ReadOnly = True
        Me.txtExpensesItemType2.Size = New System.Drawing.Size(88, 27)
        Me.txtExpensesItemType2.TabIndex = 2
        Me.txtExpensesItemType2.Text = "Lumsum"
        '
        'txtExpensesItemType1
        '
        Me.txtExpensesItemType1.BackColor = System.Drawing.Color.MistyRose
        Me.txtExpensesItemType1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExpensesItemType1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExpensesItemType1.ForeColor = System.Drawing.Color.Navy
        Me.txtExpensesItemType1.Location = New System.Drawing.Point(186, 39)
        Me.txtExpensesItemType1.Name = "txtExpensesItemType1"
        Me.txtExpensesItemType1.ReadOnly = True
        Me.txtExpensesItemType1.Size = New System.Drawing.Size(88, 27)
        Me.txtExpensesItemType1.TabIndex = 0
        Me.txtExpensesItemType1.Text = "Lumsum"
        '
        'Label94
        '
        Me.Label94.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.Location = New System.Drawing.Point(17, 105)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(292, 20)
        Me.Label94.TabIndex = 2
        Me.Label94.Text = "Extra Exp. 3  [Lumsum  ]:"
        Me.Label94.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtExpensesItem1
        '
        Me.txtExpensesItem1.BackColor = System.Drawing.Color.MistyRose
        Me.txtExpensesItem1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExpensesItem1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExpensesItem1.ForeColor = System.Drawing.Color.Navy
        Me.txtExpensesItem1.Location = New System.Drawing.Point(309, 38)
        Me.txtExpensesItem1.Name = "txtExpensesItem1"
        Me.txtExpensesItem1.Size = New System.Drawing.Size(173, 27)
        Me.txtExpensesItem1.TabIndex = 1
        Me.txtExpensesItem1.Text = "0.00"
        Me.txtExpensesItem1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label91
        '
        Me.Label91.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.Location = New System.Drawing.Point(17, 72)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(292, 20)
        Me.Label91.TabIndex = 2
        Me.Label91.Text = "Extra Exp. 2  [Lumsum  ]:"
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label92
        '
        Me.Label92.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.Location = New System.Drawing.Point(17, 39)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(292, 20)
        Me.Label92.TabIndex = 1
        Me.Label92.Text = "Extra Exp. 1  [Lumsum  ]:"
        Me.Label92.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label93
        '
        Me.Label93.BackColor = System.Drawing.Color.Navy
        Me.Label93.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label93.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.ForeColor = System.Drawing.Color.White
        Me.Label93.Location = New System.Drawing.Point(0, 0)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(509, 24)
        Me.Label93.TabIndex = 0
        Me.Label93.Text = "EXTRA EXPENSES ITEM WISE"
        Me.Label93.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelLineMRP
        '
        Me.panelLineMRP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineMRP.Location = New System.Drawing.Point(19, 449)
        Me.panelLineMRP.Name = "panelLineMRP"
        Me.panelLineMRP.Size = New System.Drawing.Size(1, 100)
        Me.panelLineMRP.TabIndex = 117
        '
        'panelLineCost
        '
        Me.panelLineCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineCost.Location = New System.Drawing.Point(49, 453)
        Me.panelLineCost.Name = "panelLineCost"
        Me.panelLineCost.Size = New System.Drawing.Size(1, 100)
        Me.panelLineCost.TabIndex = 118
        '
        'panelWeldaLio
        '
        Me.panelWeldaLio.BackColor = System.Drawing.Color.White
        Me.panelWeldaLio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelWeldaLio.Controls.Add(Me.LblShowImageBachat)
        Me.panelWeldaLio.Controls.Add(Me.lblBachatEmail)
        Me.panelWeldaLio.Controls.Add(Me.lblBachatMobile)
        Me.panelWeldaLio.Controls.Add(Me.lblBachatAdd)
        Me.panelWeldaLio.Controls.Add(Me.lblBachatName)
        Me.panelWeldaLio.Controls.Add(Me.PictureBox1)
        Me.panelWeldaLio.Controls.Add(Me.txtBachatScan)
        Me.panelWeldaLio.Controls.Add(Me.Label95)
        Me.panelWeldaLio.Location = New System.Drawing.Point(524, 110)
        Me.panelWeldaLio.Name = "panelWeldaLio"
        Me.panelWeldaLio.Size = New System.Drawing.Size(759, 319)
        Me.panelWeldaLio.TabIndex = 119
        '
        'LblShowImageBachat
        '
        Me.LblShowImageBachat.Location = New System.Drawing.Point(532, 250)
        Me.LblShowImageBachat.Name = "LblShowImageBachat"
        Me.LblShowImageBachat.Size = New System.Drawing.Size(202, 61)
        Me.LblShowImageBachat.TabIndex = 4
        Me.LblShowImageBachat.Text = "Show Image"
        Me.LblShowImageBachat.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBachatEmail
        '
        Me.lblBachatEmail.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBachatEmail.ForeColor = System.Drawing.Color.Indigo
        Me.lblBachatEmail.Location = New System.Drawing.Point(25, 220)
        Me.lblBachatEmail.Name = "lblBachatEmail"
        Me.lblBachatEmail.Size = New System.Drawing.Size(484, 28)
        Me.lblBachatEmail.TabIndex = 3
        Me.lblBachatEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBachatMobile
        '
        Me.lblBachatMobile.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBachatMobile.ForeColor = System.Drawing.Color.Indigo
        Me.lblBachatMobile.Location = New System.Drawing.Point(25, 184)
        Me.lblBachatMobile.Name = "lblBachatMobile"
        Me.lblBachatMobile.Size = New System.Drawing.Size(484, 28)
        Me.lblBachatMobile.TabIndex = 3
        Me.lblBachatMobile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBachatAdd
        '
        Me.lblBachatAdd.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBachatAdd.ForeColor = System.Drawing.Color.Indigo
        Me.lblBachatAdd.Location = New System.Drawing.Point(25, 146)
        Me.lblBachatAdd.Name = "lblBachatAdd"
        Me.lblBachatAdd.Size = New System.Drawing.Size(484, 28)
        Me.lblBachatAdd.TabIndex = 3
        Me.lblBachatAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBachatName
        '
        Me.lblBachatName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBachatName.ForeColor = System.Drawing.Color.Indigo
        Me.lblBachatName.Location = New System.Drawing.Point(25, 107)
        Me.lblBachatName.Name = "lblBachatName"
        Me.lblBachatName.Size = New System.Drawing.Size(484, 28)
        Me.lblBachatName.TabIndex = 3
        Me.lblBachatName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(532, 38)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(202, 210)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'txtBachatScan
        '
        Me.txtBachatScan.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBachatScan.Location = New System.Drawing.Point(29, 49)
        Me.txtBachatScan.Name = "txtBachatScan"
        Me.txtBachatScan.PasswordChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.txtBachatScan.Size = New System.Drawing.Size(480, 38)
        Me.txtBachatScan.TabIndex = 0
        '
        'Label95
        '
        Me.Label95.BackColor = System.Drawing.Color.Navy
        Me.Label95.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label95.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.ForeColor = System.Drawing.Color.White
        Me.Label95.Location = New System.Drawing.Point(0, 0)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(757, 24)
        Me.Label95.TabIndex = 1
        Me.Label95.Text = "SCAN ""WELDALIO"" CARD"
        Me.Label95.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblClose
        '
        Me.LblClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblClose.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.White
        Me.LblClose.Location = New System.Drawing.Point(1316, -4)
        Me.LblClose.Name = "LblClose"
        Me.LblClose.Size = New System.Drawing.Size(35, 30)
        Me.LblClose.TabIndex = 120
        Me.LblClose.Text = "X"
        Me.LblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'transactionform
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(1354, 735)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblClose)
        Me.Controls.Add(Me.WavesPicBoxRC1)
        Me.Controls.Add(Me.panelPurOrder)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelPrint)
        Me.Controls.Add(Me.panelItemTaxDetail)
        Me.Controls.Add(Me.panelWeldaLio)
        Me.Controls.Add(Me.panelLineCost)
        Me.Controls.Add(Me.panelExpensesItemWise)
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.panelLineMRP)
        Me.Controls.Add(Me.panelNetRate)
        Me.Controls.Add(Me.panelRateConvert)
        Me.Controls.Add(Me.panelRateChange)
        Me.Controls.Add(Me.panelAdjustment)
        Me.Controls.Add(Me.panelExciseDetail)
        Me.Controls.Add(Me.panelImportExport)
        Me.Controls.Add(Me.lblReturnHead)
        Me.Controls.Add(Me.panelFormula)
        Me.Controls.Add(Me.panelLineMargin)
        Me.Controls.Add(Me.panelRateABC)
        Me.Controls.Add(Me.panelLineSerial)
        Me.Controls.Add(Me.panelTransactionDetail)
        Me.Controls.Add(Me.panelSearch)
        Me.Controls.Add(Me.panelLoadBillDetail)
        Me.Controls.Add(Me.panelStore)
        Me.Controls.Add(Me.panelVolumeDis)
        Me.Controls.Add(Me.panelChallan)
        Me.Controls.Add(Me.panelLineAmount)
        Me.Controls.Add(Me.panelLineDis)
        Me.Controls.Add(Me.panelLineRate)
        Me.Controls.Add(Me.panelLineQty)
        Me.Controls.Add(Me.panelLineQty1)
        Me.Controls.Add(Me.panelLineBatch)
        Me.Controls.Add(Me.panelLineCode)
        Me.Controls.Add(Me.panelItemWise)
        Me.Controls.Add(Me.panelImport)
        Me.Controls.Add(Me.panelPrintEport)
        Me.Controls.Add(Me.panelPrintAll)
        Me.Controls.Add(Me.panelItemRegister)
        Me.Controls.Add(Me.panelCancel)
        Me.Controls.Add(Me.panelModify)
        Me.Controls.Add(Me.lblStore)
        Me.Controls.Add(Me.panelDelete)
        Me.Controls.Add(Me.panelExit)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelHotKeys)
        Me.Controls.Add(Me.panelBottomCentre)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelTotalQtys)
        Me.Controls.Add(Me.panelLinePacking)
        Me.Controls.Add(Me.panelLineTax)
        Me.Controls.Add(Me.panelHeaderItem)
        Me.Controls.Add(Me.panelTotals)
        Me.Controls.Add(Me.panelItemBatchDetail)
        Me.Controls.Add(Me.OldDeal_DGV)
        Me.Controls.Add(Me.panelBottom)
        Me.Controls.Add(Me.panelCommand)
        Me.Controls.Add(Me.panelItemDetail)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(2, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "transactionform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.panelModify.ResumeLayout(False)
        Me.panelHotKeys.ResumeLayout(False)
        Me.panelBottom.ResumeLayout(False)
        Me.panelBottom.PerformLayout()
        Me.panelCommand.ResumeLayout(False)
        CType(Me.OldDeal_DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelExit.ResumeLayout(False)
        Me.panelItemBatchDetail.ResumeLayout(False)
        Me.panelItemBatchDetail.PerformLayout()
        Me.panelOptical.ResumeLayout(False)
        Me.panelOptical.PerformLayout()
        Me.panelTimber.ResumeLayout(False)
        Me.panelTimber.PerformLayout()
        CType(Me.DGV_GSTS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelPrint.ResumeLayout(False)
        Me.panelSave.ResumeLayout(False)
        Me.panelTotals.ResumeLayout(False)
        Me.panelTotals.PerformLayout()
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.WavesPicBoxRC1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelItemDetail.ResumeLayout(False)
        Me.panelItemDetail.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelVolumeDis.ResumeLayout(False)
        Me.panelVolumeDis.PerformLayout()
        Me.panelHeaderItem.ResumeLayout(False)
        Me.panelPrintAll.ResumeLayout(False)
        Me.panelLoadBillDetail.ResumeLayout(False)
        Me.panelLoadBillDetail.PerformLayout()
        Me.panelItemTaxDetail.ResumeLayout(False)
        Me.panelItemTaxDetail.PerformLayout()
        Me.PanelItemTAxDetail_Tax.ResumeLayout(False)
        Me.PanelItemTAxDetail_Tax.PerformLayout()
        Me.panelDelete.ResumeLayout(False)
        Me.panelExciseDetail.ResumeLayout(False)
        Me.panelExciseDetail.PerformLayout()
        Me.panelBottomCentre.ResumeLayout(False)
        Me.panelStore.ResumeLayout(False)
        Me.panelStore.PerformLayout()
        Me.panelCancel.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFormula.ResumeLayout(False)
        Me.panelFormula.PerformLayout()
        Me.panelItemRegister.ResumeLayout(False)
        Me.panelPrintEport.ResumeLayout(False)
        Me.panelImport.ResumeLayout(False)
        Me.panelImport.PerformLayout()
        Me.panelItemWise.ResumeLayout(False)
        Me.panelItemWise.PerformLayout()
        Me.panelRateChange.ResumeLayout(False)
        Me.panelChallan.ResumeLayout(False)
        Me.panelChallan.PerformLayout()
        Me.panelRateABC.ResumeLayout(False)
        Me.panelRateABC.PerformLayout()
        CType(Me.rateDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelPurOrder.ResumeLayout(False)
        Me.panelPurOrder.PerformLayout()
        Me.panelSearch.ResumeLayout(False)
        Me.panelSearch.PerformLayout()
        Me.panelTransactionDetail.ResumeLayout(False)
        CType(Me.DGVsales, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVitem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVLedger, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelRateConvert.ResumeLayout(False)
        Me.panelRateConvert.PerformLayout()
        Me.panelTotalQtys.ResumeLayout(False)
        CType(Me.DGV_QTY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelImportExport.ResumeLayout(False)
        Me.panelAdjustment.ResumeLayout(False)
        CType(Me.DGV_ADJUSTMENT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelNetRate.ResumeLayout(False)
        Me.panelNetRate.PerformLayout()
        Me.panelExpensesItemWise.ResumeLayout(False)
        Me.panelExpensesItemWise.PerformLayout()
        Me.panelWeldaLio.ResumeLayout(False)
        Me.panelWeldaLio.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
