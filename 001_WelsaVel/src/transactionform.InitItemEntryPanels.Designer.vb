Partial Class transactionform
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        '
        'lblStatus
        '
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(661, 30)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(87, 24)
        Me.lblStatus.TabIndex = 69
        Me.lblStatus.Text = "Status"
        '
        'lblBillToName
        '
        Me.lblBillToName.BackColor = System.Drawing.Color.Transparent
        Me.lblBillToName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBillToName.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillToName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBillToName.Location = New System.Drawing.Point(390, 0)
        Me.lblBillToName.Name = "lblBillToName"
        Me.lblBillToName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBillToName.Size = New System.Drawing.Size(105, 24)
        Me.lblBillToName.TabIndex = 13
        Me.lblBillToName.Text = "Bill To"
        '
        'lblPartyAddress
        '
        Me.lblPartyAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblPartyAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPartyAddress.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyAddress.ForeColor = System.Drawing.Color.Blue
        Me.lblPartyAddress.Location = New System.Drawing.Point(139, 56)
        Me.lblPartyAddress.Name = "lblPartyAddress"
        Me.lblPartyAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPartyAddress.Size = New System.Drawing.Size(573, 24)
        Me.lblPartyAddress.TabIndex = 87
        '
        'lblBillDate
        '
        Me.lblBillDate.BackColor = System.Drawing.Color.Transparent
        Me.lblBillDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBillDate.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBillDate.Location = New System.Drawing.Point(0, 0)
        Me.lblBillDate.Name = "lblBillDate"
        Me.lblBillDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBillDate.Size = New System.Drawing.Size(115, 24)
        Me.lblBillDate.TabIndex = 12
        Me.lblBillDate.Text = "Date"
        '
        'WavesPicBoxRC1
        '
        Me.WavesPicBoxRC1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WavesPicBoxRC1.BorderColor = System.Drawing.Color.Black
        Me.WavesPicBoxRC1.BorderWidth = 2.0!
        Me.WavesPicBoxRC1.CornerRadiusBottomLeft = 10
        Me.WavesPicBoxRC1.CornerRadiusBottomRight = 10
        Me.WavesPicBoxRC1.CornerRadiusTopLeft = 10
        Me.WavesPicBoxRC1.CornerRadiusTopRight = 10
        Me.WavesPicBoxRC1.Image = My.Resources.Resources.Edit_gray_30
        Me.WavesPicBoxRC1.Location = New System.Drawing.Point(1315, 28)
        Me.WavesPicBoxRC1.Name = "WavesPicBoxRC1"
        Me.WavesPicBoxRC1.Padding = New System.Windows.Forms.Padding(5)
        Me.WavesPicBoxRC1.Size = New System.Drawing.Size(36, 32)
        Me.WavesPicBoxRC1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.WavesPicBoxRC1.TabIndex = 91
        Me.WavesPicBoxRC1.TabStop = False
        '
        'panelItemDetail
        '
        Me.panelItemDetail.BackColor = System.Drawing.SystemColors.Window
        Me.panelItemDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelItemDetail.Controls.Add(Me.txtItemRate)
        Me.panelItemDetail.Controls.Add(Me.txtItemCost)
        Me.panelItemDetail.Controls.Add(Me.txtItemBatchMRP)
        Me.panelItemDetail.Controls.Add(Me.txtItemPacking)
        Me.panelItemDetail.Controls.Add(Me.cmbReturn)
        Me.panelItemDetail.Controls.Add(Me.txtItemBatch)
        Me.panelItemDetail.Controls.Add(Me.txtItemQty1)
        Me.panelItemDetail.Controls.Add(Me.txtItemQty)
        Me.panelItemDetail.Controls.Add(Me.txtItemQtyFree)
        Me.panelItemDetail.Controls.Add(Me.txtItemDis1)
        Me.panelItemDetail.Controls.Add(Me.txtItemAmount)
        Me.panelItemDetail.Controls.Add(Me.txtItemName)
        Me.panelItemDetail.Controls.Add(Me.txtItemCode)
        Me.panelItemDetail.Controls.Add(Me.txtItemDis2)
        Me.panelItemDetail.Controls.Add(Me.DGV)
        Me.panelItemDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelItemDetail.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelItemDetail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelItemDetail.Location = New System.Drawing.Point(-3, 183)
        Me.panelItemDetail.Name = "panelItemDetail"
        Me.panelItemDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelItemDetail.Size = New System.Drawing.Size(1020, 61)
        Me.panelItemDetail.TabIndex = 46
        Me.panelItemDetail.Text = "Frame12"
        '
        'txtItemRate
        '
        Me.txtItemRate.AcceptsReturn = True
        Me.txtItemRate.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemRate.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemRate.Location = New System.Drawing.Point(663, 3)
        Me.txtItemRate.MaxLength = 0
        Me.txtItemRate.Name = "txtItemRate"
        Me.txtItemRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemRate.Size = New System.Drawing.Size(99, 33)
        Me.txtItemRate.TabIndex = 6
        Me.txtItemRate.Text = "Text7"
        Me.txtItemRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemRate.Visible = False
        '
        'txtItemCost
        '
        Me.txtItemCost.AcceptsReturn = True
        Me.txtItemCost.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemCost.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemCost.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemCost.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemCost.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemCost.Location = New System.Drawing.Point(686, 3)
        Me.txtItemCost.MaxLength = 0
        Me.txtItemCost.Name = "txtItemCost"
        Me.txtItemCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemCost.Size = New System.Drawing.Size(99, 33)
        Me.txtItemCost.TabIndex = 7
        Me.txtItemCost.Text = "Cost"
        Me.txtItemCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemCost.Visible = False
        '
        'txtItemBatchMRP
        '
        Me.txtItemBatchMRP.AcceptsReturn = True
        Me.txtItemBatchMRP.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemBatchMRP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemBatchMRP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemBatchMRP.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemBatchMRP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemBatchMRP.Location = New System.Drawing.Point(335, 3)
        Me.txtItemBatchMRP.MaxLength = 0
        Me.txtItemBatchMRP.Name = "txtItemBatchMRP"
        Me.txtItemBatchMRP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemBatchMRP.Size = New System.Drawing.Size(91, 33)
        Me.txtItemBatchMRP.TabIndex = 58
        Me.txtItemBatchMRP.Text = "mrp"
        Me.txtItemBatchMRP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemBatchMRP.Visible = False
        '
        'txtItemPacking
        '
        Me.txtItemPacking.AcceptsReturn = True
        Me.txtItemPacking.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemPacking.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemPacking.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemPacking.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemPacking.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemPacking.Location = New System.Drawing.Point(218, 3)
        Me.txtItemPacking.MaxLength = 0
        Me.txtItemPacking.Name = "txtItemPacking"
        Me.txtItemPacking.ReadOnly = True
        Me.txtItemPacking.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemPacking.Size = New System.Drawing.Size(105, 33)
        Me.txtItemPacking.TabIndex = 57
        Me.txtItemPacking.Text = "packing"
        Me.txtItemPacking.Visible = False
        '
        'cmbReturn
        '
        Me.cmbReturn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReturn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbReturn.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReturn.FormattingEnabled = True
        Me.cmbReturn.Location = New System.Drawing.Point(17, 16)
        Me.cmbReturn.Name = "cmbReturn"
        Me.cmbReturn.Size = New System.Drawing.Size(257, 31)
        Me.cmbReturn.TabIndex = 56
        '
        'txtItemBatch
        '
        Me.txtItemBatch.AcceptsReturn = True
        Me.txtItemBatch.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemBatch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemBatch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemBatch.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemBatch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemBatch.Location = New System.Drawing.Point(298, 3)
        Me.txtItemBatch.MaxLength = 0
        Me.txtItemBatch.Name = "txtItemBatch"
        Me.txtItemBatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemBatch.Size = New System.Drawing.Size(91, 33)
        Me.txtItemBatch.TabIndex = 2
        Me.txtItemBatch.Text = "Text4"
        Me.txtItemBatch.Visible = False
        '
        'txtItemQty1
        '
        Me.txtItemQty1.AcceptsReturn = True
        Me.txtItemQty1.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemQty1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemQty1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemQty1.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemQty1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemQty1.Location = New System.Drawing.Point(376, 3)
        Me.txtItemQty1.MaxLength = 0
        Me.txtItemQty1.Name = "txtItemQty1"
        Me.txtItemQty1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemQty1.Size = New System.Drawing.Size(98, 33)
        Me.txtItemQty1.TabIndex = 3
        Me.txtItemQty1.Text = "Text5"
        Me.txtItemQty1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemQty1.Visible = False
        '
        'txtItemQty
        '
        Me.txtItemQty.AcceptsReturn = True
        Me.txtItemQty.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemQty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemQty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemQty.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemQty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemQty.Location = New System.Drawing.Point(473, 3)
        Me.txtItemQty.MaxLength = 0
        Me.txtItemQty.Name = "txtItemQty"
        Me.txtItemQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemQty.Size = New System.Drawing.Size(98, 33)
        Me.txtItemQty.TabIndex = 4
        Me.txtItemQty.Text = "Text5"
        Me.txtItemQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemQty.Visible = False
        '
        'txtItemQtyFree
        '
        Me.txtItemQtyFree.AcceptsReturn = True
        Me.txtItemQtyFree.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemQtyFree.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemQtyFree.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemQtyFree.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemQtyFree.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemQtyFree.Location = New System.Drawing.Point(576, 3)
        Me.txtItemQtyFree.MaxLength = 0
        Me.txtItemQtyFree.Name = "txtItemQtyFree"
        Me.txtItemQtyFree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemQtyFree.Size = New System.Drawing.Size(81, 33)
        Me.txtItemQtyFree.TabIndex = 5
        Me.txtItemQtyFree.Text = "Text6"
        Me.txtItemQtyFree.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemQtyFree.Visible = False
        '
        'txtItemDis1
        '
        Me.txtItemDis1.AcceptsReturn = True
        Me.txtItemDis1.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemDis1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDis1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemDis1.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDis1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemDis1.Location = New System.Drawing.Point(768, 3)
        Me.txtItemDis1.MaxLength = 0
        Me.txtItemDis1.Name = "txtItemDis1"
        Me.txtItemDis1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemDis1.Size = New System.Drawing.Size(65, 33)
        Me.txtItemDis1.TabIndex = 8
        Me.txtItemDis1.Text = "Text8"
        Me.txtItemDis1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemDis1.Visible = False
        '
        'txtItemAmount
        '
        Me.txtItemAmount.AcceptsReturn = True
        Me.txtItemAmount.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemAmount.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemAmount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemAmount.Location = New System.Drawing.Point(913, 3)
        Me.txtItemAmount.MaxLength = 0
        Me.txtItemAmount.Name = "txtItemAmount"
        Me.txtItemAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemAmount.Size = New System.Drawing.Size(104, 33)
        Me.txtItemAmount.TabIndex = 10
        Me.txtItemAmount.Text = "Text9"
        Me.txtItemAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemAmount.Visible = False
        '
        'txtItemName
        '
        Me.txtItemName.AcceptsReturn = True
        Me.txtItemName.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemName.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemName.Location = New System.Drawing.Point(111, 3)
        Me.txtItemName.MaxLength = 0
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemName.Size = New System.Drawing.Size(193, 33)
        Me.txtItemName.TabIndex = 1
        Me.txtItemName.Text = "Text10"
        Me.txtItemName.Visible = False
        '
        'txtItemCode
        '
        Me.txtItemCode.AcceptsReturn = True
        Me.txtItemCode.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemCode.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemCode.Location = New System.Drawing.Point(1, 3)
        Me.txtItemCode.MaxLength = 0
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemCode.Size = New System.Drawing.Size(105, 33)
        Me.txtItemCode.TabIndex = 0
        Me.txtItemCode.Text = "Text18"
        Me.txtItemCode.Visible = False
        '
        'txtItemDis2
        '
        Me.txtItemDis2.AcceptsReturn = True
        Me.txtItemDis2.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemDis2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDis2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemDis2.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDis2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemDis2.Location = New System.Drawing.Point(839, 3)
        Me.txtItemDis2.MaxLength = 0
        Me.txtItemDis2.Name = "txtItemDis2"
        Me.txtItemDis2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemDis2.Size = New System.Drawing.Size(78, 33)
        Me.txtItemDis2.TabIndex = 9
        Me.txtItemDis2.Text = "Text24"
        Me.txtItemDis2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemDis2.Visible = False
        '
        'DGV
        '
        Me.DGV.BackgroundColor = System.Drawing.SystemColors.InactiveCaption
        Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(0, 39)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(1004, 49)
        Me.DGV.TabIndex = 55
        '
        'panelVolumeDis
        '
        Me.panelVolumeDis.BackColor = System.Drawing.Color.MistyRose
        Me.panelVolumeDis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelVolumeDis.Controls.Add(Me.txtVDis2)
        Me.panelVolumeDis.Controls.Add(Me.txtVDisType2)
        Me.panelVolumeDis.Controls.Add(Me.txtVDisType1)
        Me.panelVolumeDis.Controls.Add(Me.txtVDis1)
        Me.panelVolumeDis.Controls.Add(Me.lblVDis2Hed)
        Me.panelVolumeDis.Controls.Add(Me.lblVDis1Hed)
        Me.panelVolumeDis.Controls.Add(Me.Label52)
        Me.panelVolumeDis.Location = New System.Drawing.Point(8, 253)
        Me.panelVolumeDis.Name = "panelVolumeDis"
        Me.panelVolumeDis.Size = New System.Drawing.Size(535, 124)
        Me.panelVolumeDis.TabIndex = 94
        '
        'txtVDis2
        '
        Me.txtVDis2.BackColor = System.Drawing.Color.MistyRose
        Me.txtVDis2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVDis2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVDis2.ForeColor = System.Drawing.Color.Navy
        Me.txtVDis2.Location = New System.Drawing.Point(309, 74)
        Me.txtVDis2.Name = "txtVDis2"
        Me.txtVDis2.Size = New System.Drawing.Size(173, 27)
        Me.txtVDis2.TabIndex = 8
        Me.txtVDis2.Text = "0.00"
        Me.txtVDis2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtVDisType2
        '
        Me.txtVDisType2.BackColor = System.Drawing.Color.MistyRose
        Me.txtVDisType2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVDisType2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVDisType2.ForeColor = System.Drawing.Color.Navy
        Me.txtVDisType2.Location = New System.Drawing.Point(186, 75)
        Me.txtVDisType2.Name = "txtVDisType2"
        Me.txtVDisType2.ReadOnly = True
        Me.txtVDisType2.Size = New System.Drawing.Size(88, 27)
        Me.txtVDisType2.TabIndex = 4
        Me.txtVDisType2.Text = "Lumsum"
        '
        'txtVDisType1
        '
        Me.txtVDisType1.BackColor = System.Drawing.Color.MistyRose
        Me.txtVDisType1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVDisType1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVDisType1.ForeColor = System.Drawing.Color.Navy
        Me.txtVDisType1.Location = New System.Drawing.Point(186, 42)
        Me.txtVDisType1.Name = "txtVDisType1"
        Me.txtVDisType1.ReadOnly = True
        Me.txtVDisType1.Size = New System.Drawing.Size(88, 27)
        Me.txtVDisType1.TabIndex = 4
        Me.txtVDisType1.Text = "Lumsum"
        '
        'txtVDis1
        '
        Me.txtVDis1.BackColor = System.Drawing.Color.MistyRose
        Me.txtVDis1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVDis1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVDis1.ForeColor = System.Drawing.Color.Navy
        Me.txtVDis1.Location = New System.Drawing.Point(309, 41)
        Me.txtVDis1.Name = "txtVDis1"
        Me.txtVDis1.Size = New System.Drawing.Size(173, 27)
        Me.txtVDis1.TabIndex = 4
        Me.txtVDis1.Text = "0.00"
        Me.txtVDis1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVDis2Hed
        '
        Me.lblVDis2Hed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVDis2Hed.Location = New System.Drawing.Point(17, 75)
        Me.lblVDis2Hed.Name = "lblVDis2Hed"
        Me.lblVDis2Hed.Size = New System.Drawing.Size(292, 20)
        Me.lblVDis2Hed.TabIndex = 2
        Me.lblVDis2Hed.Text = "Volume Disc.2 [Lumsum  ]:"
        Me.lblVDis2Hed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVDis1Hed
        '
        Me.lblVDis1Hed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVDis1Hed.Location = New System.Drawing.Point(17, 42)
        Me.lblVDis1Hed.Name = "lblVDis1Hed"
        Me.lblVDis1Hed.Size = New System.Drawing.Size(292, 20)
        Me.lblVDis1Hed.TabIndex = 1
        Me.lblVDis1Hed.Text = "Volume Disc.1 [Lumsum  ]:"
        Me.lblVDis1Hed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.Navy
        Me.Label52.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label52.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.White
        Me.Label52.Location = New System.Drawing.Point(0, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(533, 24)
        Me.Label52.TabIndex = 0
        Me.Label52.Text = "VOLUME DISCOUNT"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelHeaderItem
        '
        Me.panelHeaderItem.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.panelHeaderItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeaderItem.Controls.Add(Me.lblItemPackingHead)
        Me.panelHeaderItem.Controls.Add(Me.lblItemTaxHead)
        Me.panelHeaderItem.Controls.Add(Me.lblItemMarginHead)
        Me.panelHeaderItem.Controls.Add(Me.lblItemSno)
        Me.panelHeaderItem.Controls.Add(Me.lblItemQty)
        Me.panelHeaderItem.Controls.Add(Me.lblItemQty1)
        Me.panelHeaderItem.Controls.Add(Me.lblItemDisc)
        Me.panelHeaderItem.Controls.Add(Me.lblItemRate)
        Me.panelHeaderItem.Controls.Add(Me.lblItemFreeQty)
        Me.panelHeaderItem.Controls.Add(Me.lblItemBatch)
        Me.panelHeaderItem.Controls.Add(Me.lblItemName)
        Me.panelHeaderItem.Controls.Add(Me.lblItemCode)
        Me.panelHeaderItem.Controls.Add(Me.lblItemAmount)
        Me.panelHeaderItem.Controls.Add(Me.lblItemMrp)
        Me.panelHeaderItem.Controls.Add(Me.lblItemCost)
        Me.panelHeaderItem.Location = New System.Drawing.Point(0, 150)
        Me.panelHeaderItem.Name = "panelHeaderItem"
        Me.panelHeaderItem.Size = New System.Drawing.Size(1197, 27)
        Me.panelHeaderItem.TabIndex = 80
        '
        'lblItemPackingHead
        '
        Me.lblItemPackingHead.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemPackingHead.Location = New System.Drawing.Point(229, 1)
        Me.lblItemPackingHead.Name = "lblItemPackingHead"
        Me.lblItemPackingHead.Size = New System.Drawing.Size(105, 20)
        Me.lblItemPackingHead.TabIndex = 12
        Me.lblItemPackingHead.Text = "PACKING"
        Me.lblItemPackingHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemTaxHead
        '
        Me.lblItemTaxHead.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemTaxHead.Location = New System.Drawing.Point(1038, 1)
        Me.lblItemTaxHead.Name = "lblItemTaxHead"
        Me.lblItemTaxHead.Size = New System.Drawing.Size(62, 20)
        Me.lblItemTaxHead.TabIndex = 11
        Me.lblItemTaxHead.Text = "TAX%"
        Me.lblItemTaxHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemMarginHead
        '
        Me.lblItemMarginHead.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemMarginHead.Location = New System.Drawing.Point(1111, 3)
        Me.lblItemMarginHead.Name = "lblItemMarginHead"
        Me.lblItemMarginHead.Size = New System.Drawing.Size(81, 20)
        Me.lblItemMarginHead.TabIndex = 10
        Me.lblItemMarginHead.Text = "MRG%"
        Me.lblItemMarginHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemSno
        '
        Me.lblItemSno.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemSno.Location = New System.Drawing.Point(3, 2)
        Me.lblItemSno.Name = "lblItemSno"
        Me.lblItemSno.Size = New System.Drawing.Size(49, 20)
        Me.lblItemSno.TabIndex = 9
        Me.lblItemSno.Text = "SNo"
        Me.lblItemSno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemQty
        '
        Me.lblItemQty.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemQty.Location = New System.Drawing.Point(420, 1)
        Me.lblItemQty.Name = "lblItemQty"
        Me.lblItemQty.Size = New System.Drawing.Size(70, 20)
        Me.lblItemQty.TabIndex = 3
        Me.lblItemQty.Text = "QTY."
        Me.lblItemQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemQty1
        '
        Me.lblItemQty1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemQty1.Location = New System.Drawing.Point(374, 1)
        Me.lblItemQty1.Name = "lblItemQty1"
        Me.lblItemQty1.Size = New System.Drawing.Size(63, 20)
        Me.lblItemQty1.TabIndex = 8
        Me.lblItemQty1.Text = "QTY1"
        Me.lblItemQty1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemDisc
        '
        Me.lblItemDisc.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemDisc.Location = New System.Drawing.Point(733, 1)
        Me.lblItemDisc.Name = "lblItemDisc"
        Me.lblItemDisc.Size = New System.Drawing.Size(153, 20)
        Me.lblItemDisc.TabIndex = 6
        Me.lblItemDisc.Text = "DIS1% DIS2%"
        Me.lblItemDisc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemRate
        '
        Me.lblItemRate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemRate.Location = New System.Drawing.Point(580, 1)
        Me.lblItemRate.Name = "lblItemRate"
        Me.lblItemRate.Size = New System.Drawing.Size(105, 20)
        Me.lblItemRate.TabIndex = 5
        Me.lblItemRate.Text = "RATE"
        Me.lblItemRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemFreeQty
        '
        Me.lblItemFreeQty.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemFreeQty.Location = New System.Drawing.Point(490, 1)
        Me.lblItemFreeQty.Name = "lblItemFreeQty"
        Me.lblItemFreeQty.Size = New System.Drawing.Size(90, 20)
        Me.lblItemFreeQty.TabIndex = 4
        Me.lblItemFreeQty.Text = "+ FREE"
        Me.lblItemFreeQty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemBatch
        '
        Me.lblItemBatch.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemBatch.Location = New System.Drawing.Point(277, 1)
        Me.lblItemBatch.Name = "lblItemBatch"
        Me.lblItemBatch.Size = New System.Drawing.Size(80, 20)
        Me.lblItemBatch.TabIndex = 2
        Me.lblItemBatch.Text = "BATCH"
        Me.lblItemBatch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemName
        '
        Me.lblItemName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.Location = New System.Drawing.Point(111, 1)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(120, 20)
        Me.lblItemName.TabIndex = 1
        Me.lblItemName.Text = "PRODUCT NAME"
        Me.lblItemName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemCode
        '
        Me.lblItemCode.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCode.Location = New System.Drawing.Point(38, 1)
        Me.lblItemCode.Name = "lblItemCode"
        Me.lblItemCode.Size = New System.Drawing.Size(100, 20)
        Me.lblItemCode.TabIndex = 0
        Me.lblItemCode.Text = "CODE"
        Me.lblItemCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemAmount
        '
        Me.lblItemAmount.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemAmount.Location = New System.Drawing.Point(838, 1)
        Me.lblItemAmount.Name = "lblItemAmount"
        Me.lblItemAmount.Size = New System.Drawing.Size(180, 20)
        Me.lblItemAmount.TabIndex = 7
        Me.lblItemAmount.Text = "AMOUNT"
        Me.lblItemAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemMrp
        '
        Me.lblItemMrp.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemMrp.Location = New System.Drawing.Point(288, 1)
        Me.lblItemMrp.Name = "lblItemMrp"
        Me.lblItemMrp.Size = New System.Drawing.Size(96, 20)
        Me.lblItemMrp.TabIndex = 13
        Me.lblItemMrp.Text = "M.R.P."
        Me.lblItemMrp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemCost
        '
        Me.lblItemCost.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCost.Location = New System.Drawing.Point(633, 2)
        Me.lblItemCost.Name = "lblItemCost"
        Me.lblItemCost.Size = New System.Drawing.Size(105, 20)
        Me.lblItemCost.TabIndex = 14
        Me.lblItemCost.Text = "COST"
        Me.lblItemCost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1354, 27)
        Me.lblTitle.TabIndex = 83
        Me.lblTitle.Text = "Label1"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'panelPrintAll
        '
        Me.panelPrintAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelPrintAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrintAll.Controls.Add(Me.btnPrintAllCoverNote)
        Me.panelPrintAll.Controls.Add(Me.btnPrintAllQuit)
        Me.panelPrintAll.Controls.Add(Me.btnPrintAllBank)
        Me.panelPrintAll.Controls.Add(Me.Label1)
        Me.panelPrintAll.Controls.Add(Me.btnPrintAllLabel)
        Me.panelPrintAll.Controls.Add(Me.btnPrintAllEstimate)
        Me.panelPrintAll.Controls.Add(Me.btnPrintAllTransaction)
        Me.panelPrintAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrintAll.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrintAll.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelPrintAll.Location = New System.Drawing.Point(234, 300)
        Me.panelPrintAll.Name = "panelPrintAll"
        Me.panelPrintAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrintAll.Size = New System.Drawing.Size(734, 100)
        Me.panelPrintAll.TabIndex = 84
        '
        'btnPrintAllCoverNote
        '
        Me.btnPrintAllCoverNote.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintAllCoverNote.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnPrintAllCoverNote.BorderRadius = 20
        Me.btnPrintAllCoverNote.BorderSize = 0
        Me.btnPrintAllCoverNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintAllCoverNote.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintAllCoverNote.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintAllCoverNote.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintAllCoverNote.Location = New System.Drawing.Point(488, 48)
        Me.btnPrintAllCoverNote.Name = "btnPrintAllCoverNote"
        Me.btnPrintAllCoverNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintAllCoverNote.Size = New System.Drawing.Size(113, 33)
        Me.btnPrintAllCoverNote.TabIndex = 4
        Me.btnPrintAllCoverNote.Text = "&Cover Note"
        Me.btnPrintAllCoverNote.UseVisualStyleBackColor = False
        '
        'btnPrintAllQuit
        '
        Me.btnPrintAllQuit.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintAllQuit.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnPrintAllQuit.BorderRadius = 20
        Me.btnPrintAllQuit.BorderSize = 0
        Me.btnPrintAllQuit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintAllQuit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintAllQuit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintAllQuit.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintAllQuit.Location = New System.Drawing.Point(607, 48)
        Me.btnPrintAllQuit.Name = "btnPrintAllQuit"
        Me.btnPrintAllQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintAllQuit.Size = New System.Drawing.Size(113, 33)
        Me.btnPrintAllQuit.TabIndex = 5
        Me.btnPrintAllQuit.Text = "&Quit"
        Me.btnPrintAllQuit.UseVisualStyleBackColor = False
        '
        'btnPrintAllBank
        '
        Me.btnPrintAllBank.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintAllBank.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnPrintAllBank.BorderRadius = 20
        Me.btnPrintAllBank.BorderSize = 0
        Me.btnPrintAllBank.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintAllBank.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintAllBank.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintAllBank.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintAllBank.Location = New System.Drawing.Point(369, 48)
        Me.btnPrintAllBank.Name = "btnPrintAllBank"
        Me.btnPrintAllBank.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintAllBank.Size = New System.Drawing.Size(113, 33)
        Me.btnPrintAllBank.TabIndex = 3
        Me.btnPrintAllBank.Text = "&Bank Letter"
        Me.btnPrintAllBank.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Navy
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(732, 31)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "SELECT TYPE"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnPrintAllLabel
        '
        Me.btnPrintAllLabel.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintAllLabel.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnPrintAllLabel.BorderRadius = 20
        Me.btnPrintAllLabel.BorderSize = 0
        Me.btnPrintAllLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintAllLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintAllLabel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintAllLabel.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintAllLabel.Location = New System.Drawing.Point(250, 48)
        Me.btnPrintAllLabel.Name = "btnPrintAllLabel"
        Me.btnPrintAllLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintAllLabel.Size = New System.Drawing.Size(113, 33)
        Me.btnPrintAllLabel.TabIndex = 2
        Me.btnPrintAllLabel.Text = "&Label"
        Me.btnPrintAllLabel.UseVisualStyleBackColor = False
        '
        'btnPrintAllEstimate
        '
        Me.btnPrintAllEstimate.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintAllEstimate.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnPrintAllEstimate.BorderRadius = 20
        Me.btnPrintAllEstimate.BorderSize = 0
        Me.btnPrintAllEstimate.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintAllEstimate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintAllEstimate.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintAllEstimate.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintAllEstimate.Location = New System.Drawing.Point(131, 48)
        Me.btnPrintAllEstimate.Name = "btnPrintAllEstimate"
        Me.btnPrintAllEstimate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintAllEstimate.Size = New System.Drawing.Size(113, 33)
        Me.btnPrintAllEstimate.TabIndex = 1
        Me.btnPrintAllEstimate.Text = "&Estimate"
        Me.btnPrintAllEstimate.UseVisualStyleBackColor = False
        '
        'btnPrintAllTransaction
        '
        Me.btnPrintAllTransaction.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintAllTransaction.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnPrintAllTransaction.BorderRadius = 20
        Me.btnPrintAllTransaction.BorderSize = 0
        Me.btnPrintAllTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintAllTransaction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintAllTransaction.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintAllTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintAllTransaction.Location = New System.Drawing.Point(12, 48)
        Me.btnPrintAllTransaction.Name = "btnPrintAllTransaction"
        Me.btnPrintAllTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintAllTransaction.Size = New System.Drawing.Size(113, 33)
        Me.btnPrintAllTransaction.TabIndex = 0
        Me.btnPrintAllTransaction.Text = "&Print"
        Me.btnPrintAllTransaction.UseVisualStyleBackColor = False
        '
        'panelLoadBillDetail
        '
        Me.panelLoadBillDetail.BackColor = System.Drawing.Color.MistyRose
        Me.panelLoadBillDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLoadBillDetail.Controls.Add(Me.txtCalculation)
        Me.panelLoadBillDetail.Controls.Add(Me.txtLoadTax)
        Me.panelLoadBillDetail.Controls.Add(Me.txtRate)
        Me.panelLoadBillDetail.Controls.Add(Me.txtLoadRate)
        Me.panelLoadBillDetail.Controls.Add(Me.Label22)
        Me.panelLoadBillDetail.Controls.Add(Me.Label5)
        Me.panelLoadBillDetail.Controls.Add(Me.Label4)
        Me.panelLoadBillDetail.Controls.Add(Me.Label3)
        Me.panelLoadBillDetail.Controls.Add(Me.Label2)
        Me.panelLoadBillDetail.Location = New System.Drawing.Point(38, 262)
        Me.panelLoadBillDetail.Name = "panelLoadBillDetail"
        Me.panelLoadBillDetail.Size = New System.Drawing.Size(300, 165)
        Me.panelLoadBillDetail.TabIndex = 85
        '
        'txtCalculation
        '
        Me.txtCalculation.BackColor = System.Drawing.Color.MistyRose
        Me.txtCalculation.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCalculation.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalculation.ForeColor = System.Drawing.Color.Blue
        Me.txtCalculation.Location = New System.Drawing.Point(195, 127)
        Me.txtCalculation.Name = "txtCalculation"
        Me.txtCalculation.ReadOnly = True
        Me.txtCalculation.Size = New System.Drawing.Size(94, 27)
        Me.txtCalculation.TabIndex = 8
        '
        'txtLoadTax
        '
        Me.txtLoadTax.BackColor = System.Drawing.Color.MistyRose
        Me.txtLoadTax.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLoadTax.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoadTax.ForeColor = System.Drawing.Color.Blue
        Me.txtLoadTax.Location = New System.Drawing.Point(195, 94)
        Me.txtLoadTax.Name = "txtLoadTax"
        Me.txtLoadTax.ReadOnly = True
        Me.txtLoadTax.Size = New System.Drawing.Size(94, 27)
        Me.txtLoadTax.TabIndex = 6
        '
        'txtRate
        '
        Me.txtRate.BackColor = System.Drawing.Color.MistyRose
        Me.txtRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRate.Enabled = False
        Me.txtRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRate.ForeColor = System.Drawing.Color.Blue
        Me.txtRate.Location = New System.Drawing.Point(195, 61)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.ReadOnly = True
        Me.txtRate.Size = New System.Drawing.Size(94, 27)
        Me.txtRate.TabIndex = 5
        '
        'txtLoadRate
        '
        Me.txtLoadRate.BackColor = System.Drawing.Color.MistyRose
        Me.txtLoadRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLoadRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoadRate.ForeColor = System.Drawing.Color.Blue
        Me.txtLoadRate.Location = New System.Drawing.Point(195, 28)
        Me.txtLoadRate.Name = "txtLoadRate"
        Me.txtLoadRate.ReadOnly = True
        Me.txtLoadRate.Size = New System.Drawing.Size(94, 27)
        Me.txtLoadRate.TabIndex = 4
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(3, 128)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(186, 20)
        Me.Label22.TabIndex = 7
        Me.Label22.Text = "Calculation    :"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 95)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(186, 20)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Load Tax       :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(186, 20)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Rates          :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(2, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(186, 20)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Load Rates     :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Navy
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(298, 24)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Load Bill Detail"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelItemTaxDetail
        '
        Me.panelItemTaxDetail.BackColor = System.Drawing.Color.MistyRose
        Me.panelItemTaxDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailRemark8)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailRemark4)
        Me.panelItemTaxDetail.Controls.Add(Me.Label78)
        Me.panelItemTaxDetail.Controls.Add(Me.Label33)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailRemark7)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailRemark3)
        Me.panelItemTaxDetail.Controls.Add(Me.Label77)
        Me.panelItemTaxDetail.Controls.Add(Me.Label31)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailRemark6)
        Me.panelItemTaxDetail.Controls.Add(Me.Label76)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailRemark2)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailRemark5)
        Me.panelItemTaxDetail.Controls.Add(Me.Label25)
        Me.panelItemTaxDetail.Controls.Add(Me.Label74)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailRemark1)
        Me.panelItemTaxDetail.Controls.Add(Me.Label24)
        Me.panelItemTaxDetail.Controls.Add(Me.Label17)
        Me.panelItemTaxDetail.Controls.Add(Me.PanelItemTAxDetail_Tax)
        Me.panelItemTaxDetail.Location = New System.Drawing.Point(500, 117)
        Me.panelItemTaxDetail.Name = "panelItemTaxDetail"
        Me.panelItemTaxDetail.Size = New System.Drawing.Size(538, 438)
        Me.panelItemTaxDetail.TabIndex = 86
        '
        'txtItemDetailRemark8
        '
        Me.txtItemDetailRemark8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtItemDetailRemark8.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailRemark8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailRemark8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailRemark8.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailRemark8.Location = New System.Drawing.Point(109, 400)
        Me.txtItemDetailRemark8.Name = "txtItemDetailRemark8"
        Me.txtItemDetailRemark8.Size = New System.Drawing.Size(420, 27)
        Me.txtItemDetailRemark8.TabIndex = 22
        '
        'txtItemDetailRemark4
        '
        Me.txtItemDetailRemark4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtItemDetailRemark4.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailRemark4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailRemark4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailRemark4.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailRemark4.Location = New System.Drawing.Point(109, 284)
        Me.txtItemDetailRemark4.Name = "txtItemDetailRemark4"
        Me.txtItemDetailRemark4.Size = New System.Drawing.Size(420, 27)
        Me.txtItemDetailRemark4.TabIndex = 18
        '
        'Label78
        '
        Me.Label78.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label78.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.Location = New System.Drawing.Point(10, 401)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(98, 20)
        Me.Label78.TabIndex = 20
        Me.Label78.Text = "Rem. 8 :"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label33.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(10, 285)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(98, 20)
        Me.Label33.TabIndex = 20
        Me.Label33.Text = "Rem. 4 :"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemDetailRemark7
        '
        Me.txtItemDetailRemark7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtItemDetailRemark7.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailRemark7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailRemark7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailRemark7.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailRemark7.Location = New System.Drawing.Point(109, 371)
        Me.txtItemDetailRemark7.Name = "txtItemDetailRemark7"
        Me.txtItemDetailRemark7.Size = New System.Drawing.Size(420, 27)
        Me.txtItemDetailRemark7.TabIndex = 21
        '
        'txtItemDetailRemark3
        '
        Me.txtItemDetailRemark3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtItemDetailRemark3.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailRemark3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailRemark3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailRemark3.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailRemark3.Location = New System.Drawing.Point(109, 255)
        Me.txtItemDetailRemark3.Name = "txtItemDetailRemark3"
        Me.txtItemDetailRemark3.Size = New System.Drawing.Size(420, 27)
        Me.txtItemDetailRemark3.TabIndex = 17
        '
        'Label77
        '
        Me.Label77.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label77.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.Location = New System.Drawing.Point(10, 372)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(98, 20)
        Me.Label77.TabIndex = 18
        Me.Label77.Text = "Rem. 7 :"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label31.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(10, 256)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(98, 20)
        Me.Label31.TabIndex = 18
        Me.Label31.Text = "Rem. 3 :"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemDetailRemark6
        '
        Me.txtItemDetailRemark6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtItemDetailRemark6.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailRemark6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailRemark6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailRemark6.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailRemark6.Location = New System.Drawing.Point(109, 342)
        Me.txtItemDetailRemark6.Name = "txtItemDetailRemark6"
        Me.txtItemDetailRemark6.Size = New System.Drawing.Size(420, 27)
        Me.txtItemDetailRemark6.TabIndex = 20
        '
        'Label76
        '
        Me.Label76.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label76.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(10, 343)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(98, 20)
        Me.Label76.TabIndex = 16
        Me.Label76.Text = "Rem. 6 :"
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemDetailRemark2
        '
        Me.txtItemDetailRemark2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtItemDetailRemark2.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailRemark2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailRemark2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailRemark2.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailRemark2.Location = New System.Drawing.Point(109, 226)
        Me.txtItemDetailRemark2.Name = "txtItemDetailRemark2"
        Me.txtItemDetailRemark2.Size = New System.Drawing.Size(420, 27)
        Me.txtItemDetailRemark2.TabIndex = 16
        '
        'txtItemDetailRemark5
        '
        Me.txtItemDetailRemark5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtItemDetailRemark5.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailRemark5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailRemark5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailRemark5.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailRemark5.Location = New System.Drawing.Point(109, 313)
        Me.txtItemDetailRemark5.Name = "txtItemDetailRemark5"
        Me.txtItemDetailRemark5.Size = New System.Drawing.Size(420, 27)
        Me.txtItemDetailRemark5.TabIndex = 19
        '
        'Label25
        '
        Me.Label25.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label25.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(10, 227)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(98, 20)
        Me.Label25.TabIndex = 16
        Me.Label25.Text = "Rem. 2 :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label74
        '
        Me.Label74.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label74.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(10, 314)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(98, 20)
        Me.Label74.TabIndex = 14
        Me.Label74.Text = "Rem. 5 :"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemDetailRemark1
        '
        Me.txtItemDetailRemark1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    End Sub
End Class
