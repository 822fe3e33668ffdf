Partial Class transactionform
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.LblSummaryCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblSummaryCmd.Location = New System.Drawing.Point(440, 0)
        Me.LblSummaryCmd.Name = "LblSummaryCmd"
        Me.LblSummaryCmd.Size = New System.Drawing.Size(116, 26)
        Me.LblSummaryCmd.TabIndex = 37
        Me.LblSummaryCmd.Text = "Summary"
        Me.LblSummaryCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblLedgerCmd
        '
        Me.LblLedgerCmd.BackColor = System.Drawing.Color.LightSteelBlue
        Me.LblLedgerCmd.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLedgerCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblLedgerCmd.Location = New System.Drawing.Point(208, 0)
        Me.LblLedgerCmd.Name = "LblLedgerCmd"
        Me.LblLedgerCmd.Size = New System.Drawing.Size(121, 24)
        Me.LblLedgerCmd.TabIndex = 35
        Me.LblLedgerCmd.Text = "All Ledger"
        Me.LblLedgerCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblVoucherCmd
        '
        Me.LblVoucherCmd.BackColor = System.Drawing.Color.LightCyan
        Me.LblVoucherCmd.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVoucherCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblVoucherCmd.Location = New System.Drawing.Point(329, 0)
        Me.LblVoucherCmd.Name = "LblVoucherCmd"
        Me.LblVoucherCmd.Size = New System.Drawing.Size(111, 24)
        Me.LblVoucherCmd.TabIndex = 38
        Me.LblVoucherCmd.Text = "Voucher"
        Me.LblVoucherCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblModifyCmd
        '
        Me.LblModifyCmd.BackColor = System.Drawing.Color.LightCyan
        Me.LblModifyCmd.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblModifyCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblModifyCmd.Location = New System.Drawing.Point(128, 0)
        Me.LblModifyCmd.Name = "LblModifyCmd"
        Me.LblModifyCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblModifyCmd.TabIndex = 34
        Me.LblModifyCmd.Text = "Modify"
        Me.LblModifyCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblNewCmd
        '
        Me.LblNewCmd.BackColor = System.Drawing.Color.LightSteelBlue
        Me.LblNewCmd.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNewCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblNewCmd.Location = New System.Drawing.Point(48, 0)
        Me.LblNewCmd.Name = "LblNewCmd"
        Me.LblNewCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblNewCmd.TabIndex = 33
        Me.LblNewCmd.Text = "New"
        Me.LblNewCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'OldDeal_DGV
        '
        Me.OldDeal_DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OldDeal_DGV.Location = New System.Drawing.Point(2, 315)
        Me.OldDeal_DGV.Name = "OldDeal_DGV"
        Me.OldDeal_DGV.RowHeadersWidth = 51
        Me.OldDeal_DGV.Size = New System.Drawing.Size(189, 40)
        Me.OldDeal_DGV.TabIndex = 79
        '
        'panelExit
        '
        Me.panelExit.BackColor = System.Drawing.Color.Red
        Me.panelExit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelExit.Controls.Add(Me.btnExitWOsaveYES)
        Me.panelExit.Controls.Add(Me.btnExitWOsaveNO)
        Me.panelExit.Controls.Add(Me.Label16)
        Me.panelExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelExit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelExit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelExit.Location = New System.Drawing.Point(845, 250)
        Me.panelExit.Name = "panelExit"
        Me.panelExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelExit.Size = New System.Drawing.Size(174, 89)
        Me.panelExit.TabIndex = 8
        '
        'btnExitWOsaveYES
        '
        Me.btnExitWOsaveYES.BackColor = System.Drawing.SystemColors.Control
        Me.btnExitWOsaveYES.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnExitWOsaveYES.BorderRadius = 20
        Me.btnExitWOsaveYES.BorderSize = 0
        Me.btnExitWOsaveYES.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExitWOsaveYES.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExitWOsaveYES.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExitWOsaveYES.ForeColor = System.Drawing.Color.Navy
        Me.btnExitWOsaveYES.Location = New System.Drawing.Point(98, 40)
        Me.btnExitWOsaveYES.Name = "btnExitWOsaveYES"
        Me.btnExitWOsaveYES.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExitWOsaveYES.Size = New System.Drawing.Size(57, 33)
        Me.btnExitWOsaveYES.TabIndex = 85
        Me.btnExitWOsaveYES.Text = "&Yes"
        Me.btnExitWOsaveYES.UseVisualStyleBackColor = False
        '
        'btnExitWOsaveNO
        '
        Me.btnExitWOsaveNO.BackColor = System.Drawing.SystemColors.Control
        Me.btnExitWOsaveNO.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnExitWOsaveNO.BorderRadius = 20
        Me.btnExitWOsaveNO.BorderSize = 0
        Me.btnExitWOsaveNO.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExitWOsaveNO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExitWOsaveNO.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExitWOsaveNO.ForeColor = System.Drawing.Color.Navy
        Me.btnExitWOsaveNO.Location = New System.Drawing.Point(18, 40)
        Me.btnExitWOsaveNO.Name = "btnExitWOsaveNO"
        Me.btnExitWOsaveNO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExitWOsaveNO.Size = New System.Drawing.Size(57, 33)
        Me.btnExitWOsaveNO.TabIndex = 84
        Me.btnExitWOsaveNO.Text = "&No"
        Me.btnExitWOsaveNO.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(0, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(173, 25)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "Exit W/O Save"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panelItemBatchDetail
        '
        Me.panelItemBatchDetail.BackColor = System.Drawing.SystemColors.Window
        Me.panelItemBatchDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelItemBatchDetail.Controls.Add(Me.txtItemExpMonth)
        Me.panelItemBatchDetail.Controls.Add(Me.panelOptical)
        Me.panelItemBatchDetail.Controls.Add(Me.panelTimber)
        Me.panelItemBatchDetail.Controls.Add(Me.lblItemTaxDetail)
        Me.panelItemBatchDetail.Controls.Add(Me.lblInfo5)
        Me.panelItemBatchDetail.Controls.Add(Me.lblInfo4Hed)
        Me.panelItemBatchDetail.Controls.Add(Me.lblInfo8)
        Me.panelItemBatchDetail.Controls.Add(Me.lblInfo7)
        Me.panelItemBatchDetail.Controls.Add(Me.lblInfo6)
        Me.panelItemBatchDetail.Controls.Add(Me.lblInfo2)
        Me.panelItemBatchDetail.Controls.Add(Me.txtItemChallanNo)
        Me.panelItemBatchDetail.Controls.Add(Me.txtItemBatchColor)
        Me.panelItemBatchDetail.Controls.Add(Me.txtItemMrp)
        Me.panelItemBatchDetail.Controls.Add(Me.Label30)
        Me.panelItemBatchDetail.Controls.Add(Me.lblInfo1)
        Me.panelItemBatchDetail.Controls.Add(Me.lblInfo1Hed)
        Me.panelItemBatchDetail.Controls.Add(Me.Label28)
        Me.panelItemBatchDetail.Controls.Add(Me.lblInfo3Hed)
        Me.panelItemBatchDetail.Controls.Add(Me.lblInfo2Hed)
        Me.panelItemBatchDetail.Controls.Add(Me.DGV_GSTS)
        Me.panelItemBatchDetail.Controls.Add(Me.lblInfo3)
        Me.panelItemBatchDetail.Controls.Add(Me.lblInfo4)
        Me.panelItemBatchDetail.Controls.Add(Me.Label13)
        Me.panelItemBatchDetail.Controls.Add(Me.txtItemMfgMonth)
        Me.panelItemBatchDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelItemBatchDetail.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelItemBatchDetail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelItemBatchDetail.Location = New System.Drawing.Point(225, 451)
        Me.panelItemBatchDetail.Name = "panelItemBatchDetail"
        Me.panelItemBatchDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelItemBatchDetail.Size = New System.Drawing.Size(380, 169)
        Me.panelItemBatchDetail.TabIndex = 15
        Me.panelItemBatchDetail.Text = "Frame9"
        '
        'txtItemExpMonth
        '
        Me.txtItemExpMonth.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemExpMonth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemExpMonth.Font = New System.Drawing.Font("Courier New", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemExpMonth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemExpMonth.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtItemExpMonth.Location = New System.Drawing.Point(81, 53)
        Me.txtItemExpMonth.Mask = "00-00-0000"
        Me.txtItemExpMonth.Name = "txtItemExpMonth"
        Me.txtItemExpMonth.Size = New System.Drawing.Size(131, 29)
        Me.txtItemExpMonth.TabIndex = 66
        Me.txtItemExpMonth.Visible = False
        '
        'panelOptical
        '
        Me.panelOptical.Controls.Add(Me.txtAdd)
        Me.panelOptical.Controls.Add(Me.txtAxis)
        Me.panelOptical.Controls.Add(Me.txtCyl)
        Me.panelOptical.Controls.Add(Me.txtSph)
        Me.panelOptical.Controls.Add(Me.lblDia)
        Me.panelOptical.Controls.Add(Me.lblAdd)
        Me.panelOptical.Controls.Add(Me.lblAxis)
        Me.panelOptical.Controls.Add(Me.lblCyl)
        Me.panelOptical.Controls.Add(Me.lblSph)
        Me.panelOptical.Controls.Add(Me.lblHeadAdd)
        Me.panelOptical.Controls.Add(Me.lblHeadAxis)
        Me.panelOptical.Controls.Add(Me.lblHeadSph)
        Me.panelOptical.Controls.Add(Me.lblHeadCyl)
        Me.panelOptical.Location = New System.Drawing.Point(0, 29)
        Me.panelOptical.Name = "panelOptical"
        Me.panelOptical.Size = New System.Drawing.Size(378, 52)
        Me.panelOptical.TabIndex = 81
        '
        'txtAdd
        '
        Me.txtAdd.AcceptsReturn = True
        Me.txtAdd.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtAdd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAdd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAdd.Font = New System.Drawing.Font("Courier New", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAdd.Location = New System.Drawing.Point(255, 31)
        Me.txtAdd.MaxLength = 0
        Me.txtAdd.Name = "txtAdd"
        Me.txtAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAdd.Size = New System.Drawing.Size(98, 29)
        Me.txtAdd.TabIndex = 65
        Me.txtAdd.Visible = False
        '
        'txtAxis
        '
        Me.txtAxis.AcceptsReturn = True
        Me.txtAxis.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtAxis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAxis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAxis.Font = New System.Drawing.Font("Courier New", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAxis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAxis.Location = New System.Drawing.Point(82, 27)
        Me.txtAxis.MaxLength = 0
        Me.txtAxis.Name = "txtAxis"
        Me.txtAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAxis.Size = New System.Drawing.Size(105, 29)
        Me.txtAxis.TabIndex = 64
        Me.txtAxis.Visible = False
        '
        'txtCyl
        '
        Me.txtCyl.AcceptsReturn = True
        Me.txtCyl.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtCyl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCyl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCyl.Font = New System.Drawing.Font("Courier New", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCyl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCyl.Location = New System.Drawing.Point(255, 2)
        Me.txtCyl.MaxLength = 0
        Me.txtCyl.Name = "txtCyl"
        Me.txtCyl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCyl.Size = New System.Drawing.Size(98, 29)
        Me.txtCyl.TabIndex = 63
        Me.txtCyl.Visible = False
        '
        'txtSph
        '
        Me.txtSph.AcceptsReturn = True
        Me.txtSph.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtSph.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSph.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSph.Font = New System.Drawing.Font("Courier New", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSph.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSph.Location = New System.Drawing.Point(82, 2)
        Me.txtSph.MaxLength = 0
        Me.txtSph.Name = "txtSph"
        Me.txtSph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSph.Size = New System.Drawing.Size(105, 29)
        Me.txtSph.TabIndex = 62
        Me.txtSph.Visible = False
        '
        'lblDia
        '
        Me.lblDia.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDia.Location = New System.Drawing.Point(106, 57)
        Me.lblDia.Name = "lblDia"
        Me.lblDia.Size = New System.Drawing.Size(161, 18)
        Me.lblDia.TabIndex = 11
        '
        'lblAdd
        '
        Me.lblAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd.Location = New System.Drawing.Point(256, 32)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.Size = New System.Drawing.Size(93, 20)
        Me.lblAdd.TabIndex = 7
        '
        'lblAxis
        '
        Me.lblAxis.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAxis.Location = New System.Drawing.Point(82, 28)
        Me.lblAxis.Name = "lblAxis"
        Me.lblAxis.Size = New System.Drawing.Size(106, 23)
        Me.lblAxis.TabIndex = 6
        '
        'lblCyl
        '
        Me.lblCyl.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCyl.Location = New System.Drawing.Point(256, 5)
        Me.lblCyl.Name = "lblCyl"
        Me.lblCyl.Size = New System.Drawing.Size(93, 20)
        Me.lblCyl.TabIndex = 5
        '
        'lblSph
        '
        Me.lblSph.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSph.Location = New System.Drawing.Point(82, 3)
        Me.lblSph.Name = "lblSph"
        Me.lblSph.Size = New System.Drawing.Size(106, 23)
        Me.lblSph.TabIndex = 4
        '
        'lblHeadAdd
        '
        Me.lblHeadAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeadAdd.Location = New System.Drawing.Point(193, 32)
        Me.lblHeadAdd.Name = "lblHeadAdd"
        Me.lblHeadAdd.Size = New System.Drawing.Size(65, 18)
        Me.lblHeadAdd.TabIndex = 3
        Me.lblHeadAdd.Text = "ADD :"
        '
        'lblHeadAxis
        '
        Me.lblHeadAxis.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeadAxis.Location = New System.Drawing.Point(5, 28)
        Me.lblHeadAxis.Name = "lblHeadAxis"
        Me.lblHeadAxis.Size = New System.Drawing.Size(76, 20)
        Me.lblHeadAxis.TabIndex = 2
        Me.lblHeadAxis.Text = "AXIS :"
        '
        'lblHeadSph
        '
        Me.lblHeadSph.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeadSph.Location = New System.Drawing.Point(6, 3)
        Me.lblHeadSph.Name = "lblHeadSph"
        Me.lblHeadSph.Size = New System.Drawing.Size(76, 20)
        Me.lblHeadSph.TabIndex = 1
        Me.lblHeadSph.Text = "SPH  :"
        Me.lblHeadSph.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHeadCyl
        '
        Me.lblHeadCyl.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeadCyl.Location = New System.Drawing.Point(194, 3)
        Me.lblHeadCyl.Name = "lblHeadCyl"
        Me.lblHeadCyl.Size = New System.Drawing.Size(65, 18)
        Me.lblHeadCyl.TabIndex = 0
        Me.lblHeadCyl.Text = "CYL :"
        '
        'panelTimber
        '
        Me.panelTimber.Controls.Add(Me.txtPcs)
        Me.panelTimber.Controls.Add(Me.lblPcs)
        Me.panelTimber.Controls.Add(Me.lblPcsHed)
        Me.panelTimber.Controls.Add(Me.txtLength)
        Me.panelTimber.Controls.Add(Me.txtHeight)
        Me.panelTimber.Controls.Add(Me.txtWidth)
        Me.panelTimber.Controls.Add(Me.Label44)
        Me.panelTimber.Controls.Add(Me.lblLength)
        Me.panelTimber.Controls.Add(Me.lblHeight)
        Me.panelTimber.Controls.Add(Me.lblWidth)
        Me.panelTimber.Controls.Add(Me.lblLengthHed)
        Me.panelTimber.Controls.Add(Me.lblWidthHed)
        Me.panelTimber.Controls.Add(Me.lblHeightHed)
        Me.panelTimber.Location = New System.Drawing.Point(0, 29)
        Me.panelTimber.Name = "panelTimber"
        Me.panelTimber.Size = New System.Drawing.Size(378, 52)
        Me.panelTimber.TabIndex = 82
        '
        'txtPcs
        '
        Me.txtPcs.AcceptsReturn = True
        Me.txtPcs.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtPcs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPcs.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPcs.Font = New System.Drawing.Font("Courier New", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPcs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPcs.Location = New System.Drawing.Point(278, 27)
        Me.txtPcs.MaxLength = 0
        Me.txtPcs.Name = "txtPcs"
        Me.txtPcs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPcs.Size = New System.Drawing.Size(93, 29)
        Me.txtPcs.TabIndex = 67
        Me.txtPcs.Visible = False
        '
        'lblPcs
        '
        Me.lblPcs.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPcs.Location = New System.Drawing.Point(279, 30)
        Me.lblPcs.Name = "lblPcs"
        Me.lblPcs.Size = New System.Drawing.Size(93, 20)
        Me.lblPcs.TabIndex = 66
        '
        'lblPcsHed
        '
        Me.lblPcsHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPcsHed.Location = New System.Drawing.Point(194, 28)
        Me.lblPcsHed.Name = "lblPcsHed"
        Me.lblPcsHed.Size = New System.Drawing.Size(87, 18)
        Me.lblPcsHed.TabIndex = 65
        Me.lblPcsHed.Text = "PCS   :"
        '
        'txtLength
        '
        Me.txtLength.AcceptsReturn = True
        Me.txtLength.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtLength.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLength.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLength.Font = New System.Drawing.Font("Courier New", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLength.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLength.Location = New System.Drawing.Point(82, 27)
        Me.txtLength.MaxLength = 0
        Me.txtLength.Name = "txtLength"
        Me.txtLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLength.Size = New System.Drawing.Size(106, 29)
        Me.txtLength.TabIndex = 64
        Me.txtLength.Visible = False
        '
        'txtHeight
        '
        Me.txtHeight.AcceptsReturn = True
        Me.txtHeight.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtHeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHeight.Font = New System.Drawing.Font("Courier New", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHeight.Location = New System.Drawing.Point(278, 2)
        Me.txtHeight.MaxLength = 0
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHeight.Size = New System.Drawing.Size(93, 29)
        Me.txtHeight.TabIndex = 63
        Me.txtHeight.Visible = False
        '
        'txtWidth
        '
        Me.txtWidth.AcceptsReturn = True
        Me.txtWidth.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtWidth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWidth.Font = New System.Drawing.Font("Courier New", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWidth.Location = New System.Drawing.Point(82, 2)
        Me.txtWidth.MaxLength = 0
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWidth.Size = New System.Drawing.Size(106, 29)
        Me.txtWidth.TabIndex = 62
        Me.txtWidth.Visible = False
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(106, 57)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(161, 18)
        Me.Label44.TabIndex = 11
        '
        'lblLength
        '
        Me.lblLength.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLength.Location = New System.Drawing.Point(82, 28)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.Size = New System.Drawing.Size(106, 23)
        Me.lblLength.TabIndex = 6
        '
        'lblHeight
        '
        Me.lblHeight.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeight.Location = New System.Drawing.Point(279, 5)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(93, 20)
        Me.lblHeight.TabIndex = 5
        '
        'lblWidth
        '
        Me.lblWidth.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWidth.Location = New System.Drawing.Point(82, 3)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(106, 23)
        Me.lblWidth.TabIndex = 4
        '
        'lblLengthHed
        '
        Me.lblLengthHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLengthHed.Location = New System.Drawing.Point(5, 28)
        Me.lblLengthHed.Name = "lblLengthHed"
        Me.lblLengthHed.Size = New System.Drawing.Size(76, 20)
        Me.lblLengthHed.TabIndex = 2
        Me.lblLengthHed.Text = "Ln/In:"
        '
        'lblWidthHed
        '
        Me.lblWidthHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWidthHed.Location = New System.Drawing.Point(6, 3)
        Me.lblWidthHed.Name = "lblWidthHed"
        Me.lblWidthHed.Size = New System.Drawing.Size(76, 20)
        Me.lblWidthHed.TabIndex = 1
        Me.lblWidthHed.Text = "Wd/In:"
        Me.lblWidthHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHeightHed
        '
        Me.lblHeightHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeightHed.Location = New System.Drawing.Point(194, 3)
        Me.lblHeightHed.Name = "lblHeightHed"
        Me.lblHeightHed.Size = New System.Drawing.Size(87, 21)
        Me.lblHeightHed.TabIndex = 0
        Me.lblHeightHed.Text = "Hgt/In:"
        '
        'lblItemTaxDetail
        '
        Me.lblItemTaxDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblItemTaxDetail.BackColor = System.Drawing.Color.Transparent
        Me.lblItemTaxDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItemTaxDetail.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemTaxDetail.ForeColor = System.Drawing.Color.Black
        Me.lblItemTaxDetail.Location = New System.Drawing.Point(3, 146)
        Me.lblItemTaxDetail.Name = "lblItemTaxDetail"
        Me.lblItemTaxDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItemTaxDetail.Size = New System.Drawing.Size(374, 18)
        Me.lblItemTaxDetail.TabIndex = 19
        Me.lblItemTaxDetail.Text = "Label25"
        '
        'lblInfo5
        '
        Me.lblInfo5.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo5.Location = New System.Drawing.Point(82, 79)
        Me.lblInfo5.Name = "lblInfo5"
        Me.lblInfo5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo5.Size = New System.Drawing.Size(200, 20)
        Me.lblInfo5.TabIndex = 75
        Me.lblInfo5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo4Hed
        '
        Me.lblInfo4Hed.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo4Hed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo4Hed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo4Hed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo4Hed.Location = New System.Drawing.Point(5, 79)
        Me.lblInfo4Hed.Name = "lblInfo4Hed"
        Me.lblInfo4Hed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo4Hed.Size = New System.Drawing.Size(76, 20)
        Me.lblInfo4Hed.TabIndex = 74
        Me.lblInfo4Hed.Text = "M.R.P:"
        Me.lblInfo4Hed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo8
        '
        Me.lblInfo8.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo8.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo8.Location = New System.Drawing.Point(243, 127)
        Me.lblInfo8.Name = "lblInfo8"
        Me.lblInfo8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo8.Size = New System.Drawing.Size(132, 20)
        Me.lblInfo8.TabIndex = 73
        Me.lblInfo8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo7
        '
        Me.lblInfo7.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo7.Location = New System.Drawing.Point(81, 127)
        Me.lblInfo7.Name = "lblInfo7"
        Me.lblInfo7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo7.Size = New System.Drawing.Size(152, 20)
        Me.lblInfo7.TabIndex = 72
        Me.lblInfo7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo6
        '
        Me.lblInfo6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo6.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo6.Location = New System.Drawing.Point(82, 104)
        Me.lblInfo6.Name = "lblInfo6"
        Me.lblInfo6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo6.Size = New System.Drawing.Size(236, 20)
        Me.lblInfo6.TabIndex = 71
        Me.lblInfo6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo2
        '
        Me.lblInfo2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo2.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo2.Location = New System.Drawing.Point(82, 29)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo2.Size = New System.Drawing.Size(236, 20)
        Me.lblInfo2.TabIndex = 68
        Me.lblInfo2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemChallanNo
        '
        Me.txtItemChallanNo.AcceptsReturn = True
        Me.txtItemChallanNo.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemChallanNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemChallanNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemChallanNo.Font = New System.Drawing.Font("Courier New", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemChallanNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemChallanNo.Location = New System.Drawing.Point(82, 128)
        Me.txtItemChallanNo.MaxLength = 0
        Me.txtItemChallanNo.Name = "txtItemChallanNo"
        Me.txtItemChallanNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemChallanNo.Size = New System.Drawing.Size(161, 29)
        Me.txtItemChallanNo.TabIndex = 62
        Me.txtItemChallanNo.Text = "Text4"
        Me.txtItemChallanNo.Visible = False
        '
        'txtItemBatchColor
        '
        Me.txtItemBatchColor.AcceptsReturn = True
        Me.txtItemBatchColor.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemBatchColor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemBatchColor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemBatchColor.Font = New System.Drawing.Font("Courier New", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemBatchColor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemBatchColor.Location = New System.Drawing.Point(82, 103)
        Me.txtItemBatchColor.MaxLength = 0
        Me.txtItemBatchColor.Name = "txtItemBatchColor"
        Me.txtItemBatchColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemBatchColor.Size = New System.Drawing.Size(209, 29)
        Me.txtItemBatchColor.TabIndex = 61
        Me.txtItemBatchColor.Text = "Text4"
        Me.txtItemBatchColor.Visible = False
        '
        'txtItemMrp
        '
        Me.txtItemMrp.AcceptsReturn = True
        Me.txtItemMrp.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemMrp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemMrp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemMrp.Font = New System.Drawing.Font("Courier New", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemMrp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemMrp.Location = New System.Drawing.Point(82, 78)
        Me.txtItemMrp.MaxLength = 0
        Me.txtItemMrp.Name = "txtItemMrp"
        Me.txtItemMrp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemMrp.Size = New System.Drawing.Size(146, 29)
        Me.txtItemMrp.TabIndex = 58
        Me.txtItemMrp.Text = "Text4"
        Me.txtItemMrp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemMrp.Visible = False
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(5, 127)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(76, 20)
        Me.Label30.TabIndex = 27
        Me.Label30.Text = "Chall:"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo1
        '
        Me.lblInfo1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo1.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo1.Location = New System.Drawing.Point(82, 4)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo1.Size = New System.Drawing.Size(236, 20)
        Me.lblInfo1.TabIndex = 22
        Me.lblInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo1Hed
        '
        Me.lblInfo1Hed.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo1Hed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo1Hed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo1Hed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo1Hed.Location = New System.Drawing.Point(5, 4)
        Me.lblInfo1Hed.Name = "lblInfo1Hed"
        Me.lblInfo1Hed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo1Hed.Size = New System.Drawing.Size(76, 20)
        Me.lblInfo1Hed.TabIndex = 21
        Me.lblInfo1Hed.Text = "Name :"
        Me.lblInfo1Hed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(5, 104)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(76, 20)
        Me.Label28.TabIndex = 20
        Me.Label28.Text = "Stock:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo3Hed
        '
        Me.lblInfo3Hed.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo3Hed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo3Hed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo3Hed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo3Hed.Location = New System.Drawing.Point(5, 54)
        Me.lblInfo3Hed.Name = "lblInfo3Hed"
        Me.lblInfo3Hed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo3Hed.Size = New System.Drawing.Size(76, 20)
        Me.lblInfo3Hed.TabIndex = 19
        Me.lblInfo3Hed.Text = "Exp. :"
        Me.lblInfo3Hed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo2Hed
        '
        Me.lblInfo2Hed.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo2Hed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo2Hed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo2Hed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo2Hed.Location = New System.Drawing.Point(5, 29)
        Me.lblInfo2Hed.Name = "lblInfo2Hed"
        Me.lblInfo2Hed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo2Hed.Size = New System.Drawing.Size(76, 20)
        Me.lblInfo2Hed.TabIndex = 18
        Me.lblInfo2Hed.Text = "Batch:"
        Me.lblInfo2Hed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGV_GSTS
        '
        Me.DGV_GSTS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_GSTS.Location = New System.Drawing.Point(3, 3)
        Me.DGV_GSTS.Name = "DGV_GSTS"
        Me.DGV_GSTS.RowHeadersWidth = 51
        Me.DGV_GSTS.Size = New System.Drawing.Size(37, 37)
        Me.DGV_GSTS.TabIndex = 83
        Me.DGV_GSTS.Visible = False
        '
        'lblInfo3
        '
        Me.lblInfo3.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo3.Location = New System.Drawing.Point(82, 54)
        Me.lblInfo3.Name = "lblInfo3"
        Me.lblInfo3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo3.Size = New System.Drawing.Size(117, 20)
        Me.lblInfo3.TabIndex = 69
        Me.lblInfo3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo4
        '
        Me.lblInfo4.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo4.Location = New System.Drawing.Point(259, 54)
        Me.lblInfo4.Name = "lblInfo4"
        Me.lblInfo4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo4.Size = New System.Drawing.Size(103, 20)
        Me.lblInfo4.TabIndex = 70
        Me.lblInfo4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(5, 54)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(76, 20)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Mfg. :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemMfgMonth
        '
        Me.txtItemMfgMonth.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemMfgMonth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemMfgMonth.Font = New System.Drawing.Font("Courier New", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemMfgMonth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemMfgMonth.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtItemMfgMonth.Location = New System.Drawing.Point(81, 53)
        Me.txtItemMfgMonth.Mask = "00-00-0000"
        Me.txtItemMfgMonth.Name = "txtItemMfgMonth"
        Me.txtItemMfgMonth.Size = New System.Drawing.Size(131, 29)
        Me.txtItemMfgMonth.TabIndex = 64
        Me.txtItemMfgMonth.Visible = False
        '
        'panelPrint
        '
        Me.panelPrint.BackColor = System.Drawing.Color.Bisque
        Me.panelPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrint.Controls.Add(Me.lblPrintQuotes)
        Me.panelPrint.Controls.Add(Me.btnPrintMatrix)
        Me.panelPrint.Controls.Add(Me.btnPrint_WhtApp)
        Me.panelPrint.Controls.Add(Me.btnPrint_Msg)
        Me.panelPrint.Controls.Add(Me.cmbFormat)
        Me.panelPrint.Controls.Add(Me.Label32)
        Me.panelPrint.Controls.Add(Me.btnPrintEmail)
        Me.panelPrint.Controls.Add(Me.But_Quit)
        Me.panelPrint.Controls.Add(Me.But_View)
        Me.panelPrint.Controls.Add(Me.But_Print)
        Me.panelPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelPrint.Location = New System.Drawing.Point(743, 332)
        Me.panelPrint.Name = "panelPrint"
        Me.panelPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrint.Size = New System.Drawing.Size(525, 165)
        Me.panelPrint.TabIndex = 30
        '
        'lblPrintQuotes
        '
        Me.lblPrintQuotes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPrintQuotes.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintQuotes.ForeColor = System.Drawing.Color.Black
        Me.lblPrintQuotes.Location = New System.Drawing.Point(2, 92)
        Me.lblPrintQuotes.Name = "lblPrintQuotes"
        Me.lblPrintQuotes.Size = New System.Drawing.Size(509, 73)
        Me.lblPrintQuotes.TabIndex = 85
        Me.lblPrintQuotes.Text = "If you want more Copies Like 2,3,4,5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Then Press Desired Number" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Press F to Change Format"
        Me.lblPrintQuotes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPrintMatrix
        '
        Me.btnPrintMatrix.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintMatrix.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintMatrix.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnPrintMatrix.BorderRadius = 20
        Me.btnPrintMatrix.BorderSize = 0
        Me.btnPrintMatrix.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintMatrix.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintMatrix.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintMatrix.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintMatrix.Location = New System.Drawing.Point(295, 58)
        Me.btnPrintMatrix.Name = "btnPrintMatrix"
        Me.btnPrintMatrix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintMatrix.Size = New System.Drawing.Size(68, 33)
        Me.btnPrintMatrix.TabIndex = 4
        Me.btnPrintMatrix.Text = "&Matrix"
        Me.btnPrintMatrix.UseVisualStyleBackColor = False
        '
        'btnPrint_WhtApp
        '
        Me.btnPrint_WhtApp.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrint_WhtApp.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnPrint_WhtApp.BorderRadius = 20
        Me.btnPrint_WhtApp.BorderSize = 0
        Me.btnPrint_WhtApp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrint_WhtApp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrint_WhtApp.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint_WhtApp.ForeColor = System.Drawing.Color.Navy
        Me.btnPrint_WhtApp.Location = New System.Drawing.Point(227, 58)
        Me.btnPrint_WhtApp.Name = "btnPrint_WhtApp"
        Me.btnPrint_WhtApp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrint_WhtApp.Size = New System.Drawing.Size(68, 33)
        Me.btnPrint_WhtApp.TabIndex = 3
        Me.btnPrint_WhtApp.Text = "&W.App"
        Me.btnPrint_WhtApp.UseVisualStyleBackColor = False
        '
        'btnPrint_Msg
        '
        Me.btnPrint_Msg.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrint_Msg.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnPrint_Msg.BorderRadius = 20
        Me.btnPrint_Msg.BorderSize = 0
        Me.btnPrint_Msg.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrint_Msg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrint_Msg.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint_Msg.ForeColor = System.Drawing.Color.Navy
        Me.btnPrint_Msg.Location = New System.Drawing.Point(159, 58)
        Me.btnPrint_Msg.Name = "btnPrint_Msg"
        Me.btnPrint_Msg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrint_Msg.Size = New System.Drawing.Size(68, 33)
        Me.btnPrint_Msg.TabIndex = 2
        Me.btnPrint_Msg.Text = "&MSG"
        Me.btnPrint_Msg.UseVisualStyleBackColor = False
        '
        'cmbFormat
        '
        Me.cmbFormat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFormat.BackColor = System.Drawing.Color.White
        Me.cmbFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbFormat.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFormat.FormattingEnabled = True
        Me.cmbFormat.Location = New System.Drawing.Point(26, 28)
        Me.cmbFormat.Name = "cmbFormat"
        Me.cmbFormat.Size = New System.Drawing.Size(472, 31)
        Me.cmbFormat.TabIndex = 84
        Me.cmbFormat.Visible = False
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label32.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Blue
        Me.Label32.Location = New System.Drawing.Point(0, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(523, 26)
        Me.Label32.TabIndex = 31
        Me.Label32.Text = "PRINT"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPrintEmail
        '
        Me.btnPrintEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintEmail.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintEmail.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnPrintEmail.BorderRadius = 20
        Me.btnPrintEmail.BorderSize = 0
        Me.btnPrintEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintEmail.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintEmail.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintEmail.Location = New System.Drawing.Point(363, 58)
        Me.btnPrintEmail.Name = "btnPrintEmail"
        Me.btnPrintEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintEmail.Size = New System.Drawing.Size(68, 33)
        Me.btnPrintEmail.TabIndex = 5
        Me.btnPrintEmail.Text = "&Email"
        Me.btnPrintEmail.UseVisualStyleBackColor = False
        '
        'But_Quit
        '
        Me.But_Quit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.But_Quit.BackColor = System.Drawing.SystemColors.Control
        Me.But_Quit.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.But_Quit.BorderRadius = 20
        Me.But_Quit.BorderSize = 0
        Me.But_Quit.Cursor = System.Windows.Forms.Cursors.Default
        Me.But_Quit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.But_Quit.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_Quit.ForeColor = System.Drawing.Color.Navy
        Me.But_Quit.Location = New System.Drawing.Point(431, 58)
        Me.But_Quit.Name = "But_Quit"
        Me.But_Quit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.But_Quit.Size = New System.Drawing.Size(68, 33)
        Me.But_Quit.TabIndex = 6
        Me.But_Quit.Text = "&Quit"
        Me.But_Quit.UseVisualStyleBackColor = False
        '
        'But_View
        '
        Me.But_View.BackColor = System.Drawing.SystemColors.Control
        Me.But_View.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.But_View.BorderRadius = 20
        Me.But_View.BorderSize = 0
        Me.But_View.Cursor = System.Windows.Forms.Cursors.Default
        Me.But_View.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.But_View.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_View.ForeColor = System.Drawing.Color.Navy
        Me.But_View.Location = New System.Drawing.Point(91, 58)
        Me.But_View.Name = "But_View"
        Me.But_View.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.But_View.Size = New System.Drawing.Size(68, 33)
        Me.But_View.TabIndex = 1
        Me.But_View.Text = "&View"
        Me.But_View.UseVisualStyleBackColor = False
        '
        'But_Print
        '
        Me.But_Print.BackColor = System.Drawing.SystemColors.Control
        Me.But_Print.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.But_Print.BorderRadius = 20
        Me.But_Print.BorderSize = 0
        Me.But_Print.Cursor = System.Windows.Forms.Cursors.Default
        Me.But_Print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.But_Print.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_Print.ForeColor = System.Drawing.Color.Navy
        Me.But_Print.Location = New System.Drawing.Point(23, 58)
        Me.But_Print.Name = "But_Print"
        Me.But_Print.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.But_Print.Size = New System.Drawing.Size(68, 33)
        Me.But_Print.TabIndex = 0
        Me.But_Print.Text = "&Print"
        Me.But_Print.UseVisualStyleBackColor = False
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.btnSaveQuit)
        Me.panelSave.Controls.Add(Me.Label15)
        Me.panelSave.Controls.Add(Me.btnChallanToBill)
        Me.panelSave.Controls.Add(Me.btnNotSaveBill)
        Me.panelSave.Controls.Add(Me.btnSaveBill)
        Me.panelSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSave.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSave.Location = New System.Drawing.Point(669, 343)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSave.Size = New System.Drawing.Size(340, 103)
        Me.panelSave.TabIndex = 6
        '
        'btnSaveQuit
        '
        Me.btnSaveQuit.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveQuit.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnSaveQuit.BorderRadius = 20
        Me.btnSaveQuit.BorderSize = 0
        Me.btnSaveQuit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveQuit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveQuit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveQuit.ForeColor = System.Drawing.Color.Navy
        Me.btnSaveQuit.Location = New System.Drawing.Point(174, 52)
        Me.btnSaveQuit.Name = "btnSaveQuit"
        Me.btnSaveQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveQuit.Size = New System.Drawing.Size(70, 33)
        Me.btnSaveQuit.TabIndex = 2
        Me.btnSaveQuit.Text = "&Quit"
        Me.btnSaveQuit.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Blue
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label15.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(338, 33)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "SAVE"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnChallanToBill
        '
        Me.btnChallanToBill.BackColor = System.Drawing.SystemColors.Control
        Me.btnChallanToBill.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnChallanToBill.BorderRadius = 20
        Me.btnChallanToBill.BorderSize = 0
        Me.btnChallanToBill.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnChallanToBill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChallanToBill.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChallanToBill.ForeColor = System.Drawing.Color.Navy
        Me.btnChallanToBill.Location = New System.Drawing.Point(254, 52)
        Me.btnChallanToBill.Name = "btnChallanToBill"
        Me.btnChallanToBill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnChallanToBill.Size = New System.Drawing.Size(70, 33)
        Me.btnChallanToBill.TabIndex = 3
        Me.btnChallanToBill.Text = "&Bill"
        Me.btnChallanToBill.UseVisualStyleBackColor = False
        '
        'btnNotSaveBill
        '
        Me.btnNotSaveBill.BackColor = System.Drawing.SystemColors.Control
        Me.btnNotSaveBill.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnNotSaveBill.BorderRadius = 20
        Me.btnNotSaveBill.BorderSize = 0
        Me.btnNotSaveBill.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNotSaveBill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNotSaveBill.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNotSaveBill.ForeColor = System.Drawing.Color.Navy
        Me.btnNotSaveBill.Location = New System.Drawing.Point(94, 52)
        Me.btnNotSaveBill.Name = "btnNotSaveBill"
        Me.btnNotSaveBill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNotSaveBill.Size = New System.Drawing.Size(70, 33)
        Me.btnNotSaveBill.TabIndex = 1
        Me.btnNotSaveBill.Text = "&No"
        Me.btnNotSaveBill.UseVisualStyleBackColor = False
        '
        'btnSaveBill
        '
        Me.btnSaveBill.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveBill.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnSaveBill.BorderRadius = 20
        Me.btnSaveBill.BorderSize = 0
        Me.btnSaveBill.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveBill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveBill.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveBill.ForeColor = System.Drawing.Color.Navy
        Me.btnSaveBill.Location = New System.Drawing.Point(14, 52)
        Me.btnSaveBill.Name = "btnSaveBill"
        Me.btnSaveBill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveBill.Size = New System.Drawing.Size(70, 33)
        Me.btnSaveBill.TabIndex = 0
        Me.btnSaveBill.Text = "&Yes"
        Me.btnSaveBill.UseVisualStyleBackColor = False
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.panelShadow.Location = New System.Drawing.Point(841, 235)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(174, 89)
        Me.panelShadow.TabIndex = 10
        '
        'panelTotals
        '
        Me.panelTotals.BackColor = System.Drawing.SystemColors.Window
        Me.panelTotals.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTotals.Controls.Add(Me.Label26)
        Me.panelTotals.Controls.Add(Me.Label60)
        Me.panelTotals.Controls.Add(Me.Label61)
    End Sub
End Class
