Partial Class transactionform
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()

        Me.panelTotals.Controls.Add(Me.Label62)
        Me.panelTotals.Controls.Add(Me.Label64)
        Me.panelTotals.Controls.Add(Me.Label65)
        Me.panelTotals.Controls.Add(Me.Label66)
        Me.panelTotals.Controls.Add(Me.txtBillDis1Amount)
        Me.panelTotals.Controls.Add(Me.txtOtherAddLess3Per)
        Me.panelTotals.Controls.Add(Me.txtOtherAddLess2Per)
        Me.panelTotals.Controls.Add(Me.txtOtherAddLess1Per)
        Me.panelTotals.Controls.Add(Me.txtBillDis1Per)
        Me.panelTotals.Controls.Add(Me.txtTotalVat)
        Me.panelTotals.Controls.Add(Me.txtOther1Amount)
        Me.panelTotals.Controls.Add(Me.txtOther2Amount)
        Me.panelTotals.Controls.Add(Me.txtOther3Amount)
        Me.panelTotals.Controls.Add(Me.lblTotalItemDiscount)
        Me.panelTotals.Controls.Add(Me.lblTotalSub)
        Me.panelTotals.Controls.Add(Me.lblBillDisPerHed1)
        Me.panelTotals.Controls.Add(Me.lblBillDisPerHed2)
        Me.panelTotals.Controls.Add(Me.txtBillDis2Amount)
        Me.panelTotals.Controls.Add(Me.txtBillDis2Per)
        Me.panelTotals.Controls.Add(Me.lblSubTotalHed)
        Me.panelTotals.Controls.Add(Me.lblItemDisTotalHed)
        Me.panelTotals.Controls.Add(Me.lblBilldisHed)
        Me.panelTotals.Controls.Add(Me.lblVatTotalHed)
        Me.panelTotals.Controls.Add(Me.txtOther1Name)
        Me.panelTotals.Controls.Add(Me.txtOther2Name)
        Me.panelTotals.Controls.Add(Me.txtOther3Name)

        Me.panelTotals.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelTotals.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelTotals.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelTotals.Location = New System.Drawing.Point(648, 448)
        Me.panelTotals.Name = "panelTotals"
        Me.panelTotals.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelTotals.Size = New System.Drawing.Size(375, 174)
        Me.panelTotals.TabIndex = 32
        Me.panelTotals.Text = "Frame7"
        'Label26
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(201, 1)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(12, 20)
        Me.Label26.TabIndex = 72
        Me.Label26.Text = ":"
        'Label60
        Me.Label60.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label60.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label60.Location = New System.Drawing.Point(201, 23)
        Me.Label60.Name = "Label60"
        Me.Label60.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label60.Size = New System.Drawing.Size(12, 20)
        Me.Label60.TabIndex = 71
        Me.Label60.Text = ":"
        'Label61
        Me.Label61.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label61.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label61.Location = New System.Drawing.Point(201, 49)
        Me.Label61.Name = "Label61"
        Me.Label61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label61.Size = New System.Drawing.Size(12, 20)
        Me.Label61.TabIndex = 70
        Me.Label61.Text = ":"
        'Label62
        Me.Label62.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label62.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label62.Location = New System.Drawing.Point(201, 71)
        Me.Label62.Name = "Label62"
        Me.Label62.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label62.Size = New System.Drawing.Size(12, 20)
        Me.Label62.TabIndex = 69
        Me.Label62.Text = ":"
        'Label64
        Me.Label64.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label64.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.Blue
        Me.Label64.Location = New System.Drawing.Point(201, 97)
        Me.Label64.Name = "Label64"
        Me.Label64.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label64.Size = New System.Drawing.Size(12, 20)
        Me.Label64.TabIndex = 68
        Me.Label64.Text = ":"
        'Label65
        Me.Label65.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label65.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.ForeColor = System.Drawing.Color.Blue
        Me.Label65.Location = New System.Drawing.Point(201, 123)
        Me.Label65.Name = "Label65"
        Me.Label65.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label65.Size = New System.Drawing.Size(12, 20)
        Me.Label65.TabIndex = 67
        Me.Label65.Text = ":"
        'Label66
        Me.Label66.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label66.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.ForeColor = System.Drawing.Color.Blue
        Me.Label66.Location = New System.Drawing.Point(201, 149)
        Me.Label66.Name = "Label66"
        Me.Label66.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label66.Size = New System.Drawing.Size(12, 20)
        Me.Label66.TabIndex = 66
        Me.Label66.Text = ":"
        'txtBillDis1Amount
        Me.txtBillDis1Amount.AcceptsReturn = True
        Me.txtBillDis1Amount.AcceptsTab = True
        Me.txtBillDis1Amount.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtBillDis1Amount.BackColor = System.Drawing.Color.White
        Me.txtBillDis1Amount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBillDis1Amount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBillDis1Amount.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillDis1Amount.ForeColor = System.Drawing.Color.Navy
        Me.txtBillDis1Amount.Location = New System.Drawing.Point(278, 47)
        Me.txtBillDis1Amount.MaxLength = 0
        Me.txtBillDis1Amount.Name = "txtBillDis1Amount"
        Me.txtBillDis1Amount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBillDis1Amount.Size = New System.Drawing.Size(90, 31)
        Me.txtBillDis1Amount.TabIndex = 57
        Me.txtBillDis1Amount.Text = "0.00"
        Me.txtBillDis1Amount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'txtOtherAddLess3Per
        Me.txtOtherAddLess3Per.AcceptsReturn = True
        Me.txtOtherAddLess3Per.AcceptsTab = True
        Me.txtOtherAddLess3Per.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtOtherAddLess3Per.BackColor = System.Drawing.Color.White
        Me.txtOtherAddLess3Per.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOtherAddLess3Per.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOtherAddLess3Per.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherAddLess3Per.ForeColor = System.Drawing.Color.Navy
        Me.txtOtherAddLess3Per.Location = New System.Drawing.Point(213, 148)
        Me.txtOtherAddLess3Per.MaxLength = 0
        Me.txtOtherAddLess3Per.Name = "txtOtherAddLess3Per"
        Me.txtOtherAddLess3Per.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOtherAddLess3Per.Size = New System.Drawing.Size(45, 28)
        Me.txtOtherAddLess3Per.TabIndex = 56
        Me.txtOtherAddLess3Per.Text = "0.00"
        Me.txtOtherAddLess3Per.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'txtOtherAddLess2Per
        Me.txtOtherAddLess2Per.AcceptsReturn = True
        Me.txtOtherAddLess2Per.AcceptsTab = True
        Me.txtOtherAddLess2Per.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtOtherAddLess2Per.BackColor = System.Drawing.Color.White
        Me.txtOtherAddLess2Per.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOtherAddLess2Per.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOtherAddLess2Per.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherAddLess2Per.ForeColor = System.Drawing.Color.Navy
        Me.txtOtherAddLess2Per.Location = New System.Drawing.Point(213, 122)
        Me.txtOtherAddLess2Per.MaxLength = 0
        Me.txtOtherAddLess2Per.Name = "txtOtherAddLess2Per"
        Me.txtOtherAddLess2Per.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOtherAddLess2Per.Size = New System.Drawing.Size(45, 28)
        Me.txtOtherAddLess2Per.TabIndex = 56
        Me.txtOtherAddLess2Per.Text = "0.00"
        Me.txtOtherAddLess2Per.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'txtOtherAddLess1Per
        Me.txtOtherAddLess1Per.AcceptsReturn = True
        Me.txtOtherAddLess1Per.AcceptsTab = True
        Me.txtOtherAddLess1Per.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtOtherAddLess1Per.BackColor = System.Drawing.Color.White
        Me.txtOtherAddLess1Per.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOtherAddLess1Per.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOtherAddLess1Per.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherAddLess1Per.ForeColor = System.Drawing.Color.Navy
        Me.txtOtherAddLess1Per.Location = New System.Drawing.Point(213, 96)
        Me.txtOtherAddLess1Per.MaxLength = 0
        Me.txtOtherAddLess1Per.Name = "txtOtherAddLess1Per"
        Me.txtOtherAddLess1Per.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOtherAddLess1Per.Size = New System.Drawing.Size(45, 28)
        Me.txtOtherAddLess1Per.TabIndex = 56
        Me.txtOtherAddLess1Per.Text = "0.00"
        Me.txtOtherAddLess1Per.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'txtBillDis1Per
        Me.txtBillDis1Per.AcceptsReturn = True
        Me.txtBillDis1Per.AcceptsTab = True
        Me.txtBillDis1Per.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtBillDis1Per.BackColor = System.Drawing.Color.White
        Me.txtBillDis1Per.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBillDis1Per.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBillDis1Per.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillDis1Per.ForeColor = System.Drawing.Color.Navy
        Me.txtBillDis1Per.Location = New System.Drawing.Point(213, 48)
        Me.txtBillDis1Per.MaxLength = 0
        Me.txtBillDis1Per.Name = "txtBillDis1Per"
        Me.txtBillDis1Per.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBillDis1Per.Size = New System.Drawing.Size(45, 28)
        Me.txtBillDis1Per.TabIndex = 56
        Me.txtBillDis1Per.Text = "0.00"
        Me.txtBillDis1Per.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'txtTotalVat
        Me.txtTotalVat.AcceptsReturn = True
        Me.txtTotalVat.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtTotalVat.BackColor = System.Drawing.Color.White
        Me.txtTotalVat.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalVat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotalVat.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalVat.ForeColor = System.Drawing.Color.Navy
        Me.txtTotalVat.Location = New System.Drawing.Point(222, 69)
        Me.txtTotalVat.MaxLength = 0
        Me.txtTotalVat.Name = "txtTotalVat"
        Me.txtTotalVat.ReadOnly = True
        Me.txtTotalVat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalVat.Size = New System.Drawing.Size(146, 31)
        Me.txtTotalVat.TabIndex = 60
        Me.txtTotalVat.TabStop = False
        Me.txtTotalVat.Text = "0.00"
        Me.txtTotalVat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'txtOther1Amount
        Me.txtOther1Amount.AcceptsReturn = True
        Me.txtOther1Amount.AcceptsTab = True
        Me.txtOther1Amount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOther1Amount.BackColor = System.Drawing.Color.White
        Me.txtOther1Amount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOther1Amount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOther1Amount.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOther1Amount.ForeColor = System.Drawing.Color.Navy
        Me.txtOther1Amount.Location = New System.Drawing.Point(222, 95)
        Me.txtOther1Amount.MaxLength = 0
        Me.txtOther1Amount.Name = "txtOther1Amount"
        Me.txtOther1Amount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOther1Amount.Size = New System.Drawing.Size(146, 31)
        Me.txtOther1Amount.TabIndex = 61
        Me.txtOther1Amount.Text = "0.00"
        Me.txtOther1Amount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'txtOther2Amount
        Me.txtOther2Amount.AcceptsReturn = True
        Me.txtOther2Amount.AcceptsTab = True
        Me.txtOther2Amount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOther2Amount.BackColor = System.Drawing.Color.White
        Me.txtOther2Amount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOther2Amount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOther2Amount.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOther2Amount.ForeColor = System.Drawing.Color.Navy
        Me.txtOther2Amount.Location = New System.Drawing.Point(222, 121)
        Me.txtOther2Amount.MaxLength = 0
        Me.txtOther2Amount.Name = "txtOther2Amount"
        Me.txtOther2Amount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOther2Amount.Size = New System.Drawing.Size(146, 31)
        Me.txtOther2Amount.TabIndex = 62
        Me.txtOther2Amount.Text = "0.00"
        Me.txtOther2Amount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'txtOther3Amount
        Me.txtOther3Amount.AcceptsReturn = True
        Me.txtOther3Amount.AcceptsTab = True
        Me.txtOther3Amount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOther3Amount.BackColor = System.Drawing.Color.White
        Me.txtOther3Amount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOther3Amount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOther3Amount.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOther3Amount.ForeColor = System.Drawing.Color.Navy
        Me.txtOther3Amount.Location = New System.Drawing.Point(222, 147)
        Me.txtOther3Amount.MaxLength = 0
        Me.txtOther3Amount.Name = "txtOther3Amount"
        Me.txtOther3Amount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOther3Amount.Size = New System.Drawing.Size(146, 31)
        Me.txtOther3Amount.TabIndex = 63
        Me.txtOther3Amount.Text = "0.00"
        Me.txtOther3Amount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'lblTotalItemDiscount
        Me.lblTotalItemDiscount.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTotalItemDiscount.BackColor = System.Drawing.Color.White
        Me.lblTotalItemDiscount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalItemDiscount.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalItemDiscount.ForeColor = System.Drawing.Color.Navy
        Me.lblTotalItemDiscount.Location = New System.Drawing.Point(228, 23)
        Me.lblTotalItemDiscount.Name = "lblTotalItemDiscount"
        Me.lblTotalItemDiscount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalItemDiscount.Size = New System.Drawing.Size(146, 20)
        Me.lblTotalItemDiscount.TabIndex = 65
        Me.lblTotalItemDiscount.Text = "0.00"
        Me.lblTotalItemDiscount.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblTotalSub
        Me.lblTotalSub.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTotalSub.BackColor = System.Drawing.Color.White
        Me.lblTotalSub.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalSub.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSub.ForeColor = System.Drawing.Color.Navy
        Me.lblTotalSub.Location = New System.Drawing.Point(228, 1)
        Me.lblTotalSub.Name = "lblTotalSub"
        Me.lblTotalSub.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalSub.Size = New System.Drawing.Size(146, 20)
        Me.lblTotalSub.TabIndex = 64
        Me.lblTotalSub.Text = "0.00"
        Me.lblTotalSub.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblBillDisPerHed1
        Me.lblBillDisPerHed1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBillDisPerHed1.BackColor = System.Drawing.Color.Transparent
        Me.lblBillDisPerHed1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBillDisPerHed1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillDisPerHed1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBillDisPerHed1.Location = New System.Drawing.Point(261, 52)
        Me.lblBillDisPerHed1.Name = "lblBillDisPerHed1"
        Me.lblBillDisPerHed1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBillDisPerHed1.Size = New System.Drawing.Size(15, 15)
        Me.lblBillDisPerHed1.TabIndex = 36
        Me.lblBillDisPerHed1.Text = "%"
        'lblBillDisPerHed2
        Me.lblBillDisPerHed2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBillDisPerHed2.BackColor = System.Drawing.Color.Transparent
        Me.lblBillDisPerHed2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBillDisPerHed2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillDisPerHed2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBillDisPerHed2.Location = New System.Drawing.Point(262, 51)
        Me.lblBillDisPerHed2.Name = "lblBillDisPerHed2"
        Me.lblBillDisPerHed2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBillDisPerHed2.Size = New System.Drawing.Size(14, 15)
        Me.lblBillDisPerHed2.TabIndex = 35
        Me.lblBillDisPerHed2.Text = "%"
        'txtBillDis2Amount
        Me.txtBillDis2Amount.AcceptsReturn = True
        Me.txtBillDis2Amount.AcceptsTab = True
        Me.txtBillDis2Amount.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtBillDis2Amount.BackColor = System.Drawing.Color.White
        Me.txtBillDis2Amount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBillDis2Amount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBillDis2Amount.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillDis2Amount.ForeColor = System.Drawing.Color.Navy
        Me.txtBillDis2Amount.Location = New System.Drawing.Point(278, 47)
        Me.txtBillDis2Amount.MaxLength = 0
        Me.txtBillDis2Amount.Name = "txtBillDis2Amount"
        Me.txtBillDis2Amount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBillDis2Amount.Size = New System.Drawing.Size(90, 31)
        Me.txtBillDis2Amount.TabIndex = 59
        Me.txtBillDis2Amount.Text = "0.00"
        Me.txtBillDis2Amount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'txtBillDis2Per
        Me.txtBillDis2Per.AcceptsReturn = True
        Me.txtBillDis2Per.AcceptsTab = True
        Me.txtBillDis2Per.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtBillDis2Per.BackColor = System.Drawing.Color.White
        Me.txtBillDis2Per.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBillDis2Per.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBillDis2Per.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillDis2Per.ForeColor = System.Drawing.Color.Navy
        Me.txtBillDis2Per.Location = New System.Drawing.Point(213, 47)
        Me.txtBillDis2Per.MaxLength = 0
        Me.txtBillDis2Per.Name = "txtBillDis2Per"
        Me.txtBillDis2Per.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBillDis2Per.Size = New System.Drawing.Size(45, 28)
        Me.txtBillDis2Per.TabIndex = 58
        Me.txtBillDis2Per.Text = "0.00"
        Me.txtBillDis2Per.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'lblSubTotalHed
        Me.lblSubTotalHed.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSubTotalHed.BackColor = System.Drawing.Color.Transparent
        Me.lblSubTotalHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSubTotalHed.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubTotalHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSubTotalHed.Location = New System.Drawing.Point(5, 1)
        Me.lblSubTotalHed.Name = "lblSubTotalHed"
        Me.lblSubTotalHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSubTotalHed.Size = New System.Drawing.Size(194, 20)
        Me.lblSubTotalHed.TabIndex = 44
        Me.lblSubTotalHed.Text = "SUB TOTAL      :"
        'lblItemDisTotalHed
        Me.lblItemDisTotalHed.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblItemDisTotalHed.BackColor = System.Drawing.Color.Transparent
        Me.lblItemDisTotalHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItemDisTotalHed.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemDisTotalHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblItemDisTotalHed.Location = New System.Drawing.Point(5, 23)
        Me.lblItemDisTotalHed.Name = "lblItemDisTotalHed"
        Me.lblItemDisTotalHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItemDisTotalHed.Size = New System.Drawing.Size(194, 20)
        Me.lblItemDisTotalHed.TabIndex = 43
        Me.lblItemDisTotalHed.Text = "ITEM DISCOUNT  :"
        'lblBilldisHed
        Me.lblBilldisHed.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBilldisHed.BackColor = System.Drawing.Color.Transparent
        Me.lblBilldisHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBilldisHed.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBilldisHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBilldisHed.Location = New System.Drawing.Point(5, 49)
        Me.lblBilldisHed.Name = "lblBilldisHed"
        Me.lblBilldisHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBilldisHed.Size = New System.Drawing.Size(194, 20)
        Me.lblBilldisHed.TabIndex = 42
        Me.lblBilldisHed.Text = "BILL DISCOUNT  :"
        'lblVatTotalHed
        Me.lblVatTotalHed.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblVatTotalHed.BackColor = System.Drawing.Color.Transparent
        Me.lblVatTotalHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVatTotalHed.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVatTotalHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblVatTotalHed.Location = New System.Drawing.Point(5, 71)
        Me.lblVatTotalHed.Name = "lblVatTotalHed"
        Me.lblVatTotalHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVatTotalHed.Size = New System.Drawing.Size(194, 20)
        Me.lblVatTotalHed.TabIndex = 40
        Me.lblVatTotalHed.Text = "TOTAL VAT      :"
        'txtOther1Name
        Me.txtOther1Name.AcceptsReturn = True
        Me.txtOther1Name.AcceptsTab = True
        Me.txtOther1Name.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtOther1Name.BackColor = System.Drawing.Color.White
        Me.txtOther1Name.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOther1Name.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOther1Name.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOther1Name.ForeColor = System.Drawing.Color.Navy
        Me.txtOther1Name.Location = New System.Drawing.Point(5, 95)
        Me.txtOther1Name.MaxLength = 0
        Me.txtOther1Name.Name = "txtOther1Name"
        Me.txtOther1Name.ReadOnly = True
        Me.txtOther1Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOther1Name.Size = New System.Drawing.Size(192, 30)
        Me.txtOther1Name.TabIndex = 63
        Me.txtOther1Name.Text = "OTHER ADD/LESS"
        'txtOther2Name
        Me.txtOther2Name.AcceptsReturn = True
        Me.txtOther2Name.AcceptsTab = True
        Me.txtOther2Name.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtOther2Name.BackColor = System.Drawing.Color.White
        Me.txtOther2Name.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOther2Name.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOther2Name.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOther2Name.ForeColor = System.Drawing.Color.Navy
        Me.txtOther2Name.Location = New System.Drawing.Point(5, 121)
        Me.txtOther2Name.MaxLength = 0
        Me.txtOther2Name.Name = "txtOther2Name"
        Me.txtOther2Name.ReadOnly = True
        Me.txtOther2Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOther2Name.Size = New System.Drawing.Size(192, 30)
        Me.txtOther2Name.TabIndex = 63
        Me.txtOther2Name.Text = "OTHER ADD/LESS"
        'txtOther3Name
        Me.txtOther3Name.AcceptsReturn = True
        Me.txtOther3Name.AcceptsTab = True
        Me.txtOther3Name.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtOther3Name.BackColor = System.Drawing.Color.White
        Me.txtOther3Name.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOther3Name.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOther3Name.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOther3Name.ForeColor = System.Drawing.Color.Navy
        Me.txtOther3Name.Location = New System.Drawing.Point(5, 147)
        Me.txtOther3Name.MaxLength = 0
        Me.txtOther3Name.Name = "txtOther3Name"
        Me.txtOther3Name.ReadOnly = True
        Me.txtOther3Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOther3Name.Size = New System.Drawing.Size(192, 30)
        Me.txtOther3Name.TabIndex = 63
        Me.txtOther3Name.Text = "OTHER ADD/LESS"

        'panelHeader
        Me.panelHeader.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.LblColon42)
        Me.panelHeader.Controls.Add(Me.LblColon43)
        Me.panelHeader.Controls.Add(Me.LblColon33)
        Me.panelHeader.Controls.Add(Me.LblColon32)
        Me.panelHeader.Controls.Add(Me.LblColon24)
        Me.panelHeader.Controls.Add(Me.LblColon23)
        Me.panelHeader.Controls.Add(Me.LblColon22)
        Me.panelHeader.Controls.Add(Me.LblColon12)
        Me.panelHeader.Controls.Add(Me.LblColon41)
        Me.panelHeader.Controls.Add(Me.LblColon31)
        Me.panelHeader.Controls.Add(Me.LblColon21)
        Me.panelHeader.Controls.Add(Me.LblColon11)
        Me.panelHeader.Controls.Add(Me.lblPartyOutStanding)
        Me.panelHeader.Controls.Add(Me.txtBillToCode)
        Me.panelHeader.Controls.Add(Me.txtBillToName)
        Me.panelHeader.Controls.Add(Me.txtStockRecDate)
        Me.panelHeader.Controls.Add(Me.txtBillEntryNo)
        Me.panelHeader.Controls.Add(Me.txtBillDate)
        Me.panelHeader.Controls.Add(Me.txtGeneral6)
        Me.panelHeader.Controls.Add(Me.txtGeneral5)
        Me.panelHeader.Controls.Add(Me.txtGeneral4)
        Me.panelHeader.Controls.Add(Me.txtGeneral3)
        Me.panelHeader.Controls.Add(Me.txtGeneral2)
        Me.panelHeader.Controls.Add(Me.txtGeneral1)
        Me.panelHeader.Controls.Add(Me.txtType)
        Me.panelHeader.Controls.Add(Me.txtSalesMan)
        Me.panelHeader.Controls.Add(Me.txtBillNo)
        Me.panelHeader.Controls.Add(Me.txtStatus)
        Me.panelHeader.Controls.Add(Me.lblGeneralHed6)
        Me.panelHeader.Controls.Add(Me.lblGeneralHed5)
        Me.panelHeader.Controls.Add(Me.lblGeneralHed4)
        Me.panelHeader.Controls.Add(Me.lblGeneralHed3)
        Me.panelHeader.Controls.Add(Me.lblGeneralHed2)
        Me.panelHeader.Controls.Add(Me.lblGeneralHed1)
        Me.panelHeader.Controls.Add(Me.lblType)
        Me.panelHeader.Controls.Add(Me.lblSalesMan)
        Me.panelHeader.Controls.Add(Me.lblBillNo)
        Me.panelHeader.Controls.Add(Me.lblStatus)
        Me.panelHeader.Controls.Add(Me.lblBillToName)
        Me.panelHeader.Controls.Add(Me.lblPartyAddress)
        Me.panelHeader.Controls.Add(Me.lblBillDate)

        Me.panelHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelHeader.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelHeader.Location = New System.Drawing.Point(0, 30)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelHeader.Size = New System.Drawing.Size(1025, 113)
        Me.panelHeader.TabIndex = 11
        Me.panelHeader.Text = "Frame6"
        'LblColon42
        Me.LblColon42.BackColor = System.Drawing.Color.Transparent
        Me.LblColon42.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblColon42.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblColon42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblColon42.Location = New System.Drawing.Point(488, 89)
        Me.LblColon42.Name = "LblColon42"
        Me.LblColon42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblColon42.Size = New System.Drawing.Size(14, 19)
        Me.LblColon42.TabIndex = 90
        Me.LblColon42.Text = ":"
        'LblColon43
        Me.LblColon43.BackColor = System.Drawing.Color.Transparent
        Me.LblColon43.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblColon43.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblColon43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblColon43.Location = New System.Drawing.Point(739, 89)
        Me.LblColon43.Name = "LblColon43"
        Me.LblColon43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblColon43.Size = New System.Drawing.Size(14, 19)
        Me.LblColon43.TabIndex = 90
        Me.LblColon43.Text = ":"
        'LblColon33
        Me.LblColon33.BackColor = System.Drawing.Color.Transparent
        Me.LblColon33.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblColon33.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblColon33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblColon33.Location = New System.Drawing.Point(741, 67)
        Me.LblColon33.Name = "LblColon33"
        Me.LblColon33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblColon33.Size = New System.Drawing.Size(14, 19)
        Me.LblColon33.TabIndex = 90
        Me.LblColon33.Text = ":"
        'LblColon32
        Me.LblColon32.BackColor = System.Drawing.Color.Transparent
        Me.LblColon32.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblColon32.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblColon32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblColon32.Location = New System.Drawing.Point(488, 61)
        Me.LblColon32.Name = "LblColon32"
        Me.LblColon32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblColon32.Size = New System.Drawing.Size(14, 19)
        Me.LblColon32.TabIndex = 90
        Me.LblColon32.Text = ":"
        'LblColon24
        Me.LblColon24.BackColor = System.Drawing.Color.Transparent
        Me.LblColon24.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblColon24.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblColon24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblColon24.Location = New System.Drawing.Point(900, 31)
        Me.LblColon24.Name = "LblColon24"
        Me.LblColon24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblColon24.Size = New System.Drawing.Size(14, 19)
        Me.LblColon24.TabIndex = 90
        Me.LblColon24.Text = ":"
        'LblColon23
        Me.LblColon23.BackColor = System.Drawing.Color.Transparent
        Me.LblColon23.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblColon23.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblColon23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblColon23.Location = New System.Drawing.Point(735, 36)
        Me.LblColon23.Name = "LblColon23"
        Me.LblColon23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblColon23.Size = New System.Drawing.Size(14, 19)
        Me.LblColon23.TabIndex = 90
        Me.LblColon23.Text = ":"
        'LblColon22
        Me.LblColon22.BackColor = System.Drawing.Color.Transparent
        Me.LblColon22.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblColon22.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblColon22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblColon22.Location = New System.Drawing.Point(490, 34)
        Me.LblColon22.Name = "LblColon22"
        Me.LblColon22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblColon22.Size = New System.Drawing.Size(14, 19)
        Me.LblColon22.TabIndex = 90
        Me.LblColon22.Text = ":"
        'LblColon12
        Me.LblColon12.BackColor = System.Drawing.Color.Transparent
        Me.LblColon12.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblColon12.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblColon12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblColon12.Location = New System.Drawing.Point(488, 2)
        Me.LblColon12.Name = "LblColon12"
        Me.LblColon12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblColon12.Size = New System.Drawing.Size(14, 19)
        Me.LblColon12.TabIndex = 90
        Me.LblColon12.Text = ":"
        'LblColon41
        Me.LblColon41.BackColor = System.Drawing.Color.Transparent
        Me.LblColon41.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblColon41.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblColon41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblColon41.Location = New System.Drawing.Point(119, 89)
        Me.LblColon41.Name = "LblColon41"
        Me.LblColon41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblColon41.Size = New System.Drawing.Size(14, 19)
        Me.LblColon41.TabIndex = 90
        Me.LblColon41.Text = ":"
        'LblColon31
        Me.LblColon31.BackColor = System.Drawing.Color.Transparent
        Me.LblColon31.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblColon31.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblColon31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblColon31.Location = New System.Drawing.Point(119, 62)
        Me.LblColon31.Name = "LblColon31"
        Me.LblColon31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblColon31.Size = New System.Drawing.Size(14, 19)
        Me.LblColon31.TabIndex = 90
        Me.LblColon31.Text = ":"
        'LblColon21
        Me.LblColon21.BackColor = System.Drawing.Color.Transparent
        Me.LblColon21.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblColon21.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblColon21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblColon21.Location = New System.Drawing.Point(120, 32)
        Me.LblColon21.Name = "LblColon21"
        Me.LblColon21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblColon21.Size = New System.Drawing.Size(14, 19)
        Me.LblColon21.TabIndex = 90
        Me.LblColon21.Text = ":"
        'LblColon11
        Me.LblColon11.BackColor = System.Drawing.Color.Transparent
        Me.LblColon11.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblColon11.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblColon11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblColon11.Location = New System.Drawing.Point(121, 2)
        Me.LblColon11.Name = "LblColon11"
        Me.LblColon11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblColon11.Size = New System.Drawing.Size(14, 19)
        Me.LblColon11.TabIndex = 90
        Me.LblColon11.Text = ":"
        'lblPartyOutStanding
        Me.lblPartyOutStanding.BackColor = System.Drawing.Color.Transparent
        Me.lblPartyOutStanding.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPartyOutStanding.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyOutStanding.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lblPartyOutStanding.Location = New System.Drawing.Point(846, 0)
        Me.lblPartyOutStanding.Name = "lblPartyOutStanding"
        Me.lblPartyOutStanding.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPartyOutStanding.Size = New System.Drawing.Size(133, 26)
        Me.lblPartyOutStanding.TabIndex = 88
        Me.lblPartyOutStanding.Text = "0.00 Dr"
        Me.lblPartyOutStanding.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtBillToCode
        Me.txtBillToCode.AcceptsReturn = True
        Me.txtBillToCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtBillToCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBillToCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBillToCode.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillToCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBillToCode.Location = New System.Drawing.Point(508, 0)
        Me.txtBillToCode.MaxLength = 0
        Me.txtBillToCode.Name = "txtBillToCode"
        Me.txtBillToCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBillToCode.Size = New System.Drawing.Size(94, 33)
        Me.txtBillToCode.TabIndex = 2
        Me.txtBillToCode.Text = "Text23"
        'txtBillToName
        Me.txtBillToName.AcceptsReturn = True
        Me.txtBillToName.BackColor = System.Drawing.SystemColors.Window
        Me.txtBillToName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBillToName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBillToName.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillToName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBillToName.Location = New System.Drawing.Point(608, 0)
        Me.txtBillToName.MaxLength = 0
        Me.txtBillToName.Name = "txtBillToName"
        Me.txtBillToName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBillToName.Size = New System.Drawing.Size(246, 33)
        Me.txtBillToName.TabIndex = 3
        Me.txtBillToName.Text = "Text23"
        'txtBillEntryNo
        Me.txtBillEntryNo.AcceptsReturn = True
        Me.txtBillEntryNo.BackColor = System.Drawing.SystemColors.Window
        Me.txtBillEntryNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBillEntryNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBillEntryNo.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillEntryNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBillEntryNo.Location = New System.Drawing.Point(139, 29)
        Me.txtBillEntryNo.MaxLength = 0
        Me.txtBillEntryNo.Name = "txtBillEntryNo"
        Me.txtBillEntryNo.ReadOnly = True
        Me.txtBillEntryNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBillEntryNo.Size = New System.Drawing.Size(87, 33)
        Me.txtBillEntryNo.TabIndex = 5
        'txtBillDate
        Me.txtBillDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBillDate.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtBillDate.Location = New System.Drawing.Point(139, 3)
        Me.txtBillDate.Mask = "00-00-0000"
        Me.txtBillDate.Name = "txtBillDate"
        Me.txtBillDate.Size = New System.Drawing.Size(111, 33)
        Me.txtBillDate.TabIndex = 1
        Me.txtBillDate.Text = "22222222"
        'txtGeneral6
        Me.txtGeneral6.AcceptsReturn = True
        Me.txtGeneral6.BackColor = System.Drawing.SystemColors.Window
        Me.txtGeneral6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGeneral6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGeneral6.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGeneral6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGeneral6.Location = New System.Drawing.Point(756, 82)
        Me.txtGeneral6.MaxLength = 0
        Me.txtGeneral6.Name = "txtGeneral6"
        Me.txtGeneral6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGeneral6.Size = New System.Drawing.Size(244, 33)
        Me.txtGeneral6.TabIndex = 14
        'txtGeneral5
        Me.txtGeneral5.AcceptsReturn = True
        Me.txtGeneral5.BackColor = System.Drawing.SystemColors.Window
        Me.txtGeneral5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGeneral5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGeneral5.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGeneral5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGeneral5.Location = New System.Drawing.Point(508, 82)
        Me.txtGeneral5.MaxLength = 0
        Me.txtGeneral5.Name = "txtGeneral5"
        Me.txtGeneral5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGeneral5.Size = New System.Drawing.Size(137, 33)
        Me.txtGeneral5.TabIndex = 13
        'txtGeneral4
        Me.txtGeneral4.AcceptsReturn = True
        Me.txtGeneral4.BackColor = System.Drawing.SystemColors.Window
        Me.txtGeneral4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGeneral4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGeneral4.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGeneral4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGeneral4.Location = New System.Drawing.Point(139, 81)
        Me.txtGeneral4.MaxLength = 0
        Me.txtGeneral4.Name = "txtGeneral4"
        Me.txtGeneral4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGeneral4.Size = New System.Drawing.Size(237, 33)
        Me.txtGeneral4.TabIndex = 12
        'txtGeneral3
        Me.txtGeneral3.AcceptsReturn = True
        Me.txtGeneral3.BackColor = System.Drawing.SystemColors.Window
        Me.txtGeneral3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGeneral3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGeneral3.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGeneral3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGeneral3.Location = New System.Drawing.Point(756, 56)
        Me.txtGeneral3.MaxLength = 0
        Me.txtGeneral3.Name = "txtGeneral3"
        Me.txtGeneral3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGeneral3.Size = New System.Drawing.Size(244, 33)
        Me.txtGeneral3.TabIndex = 11
        'txtGeneral2
        Me.txtGeneral2.AcceptsReturn = True
        Me.txtGeneral2.BackColor = System.Drawing.SystemColors.Window
        Me.txtGeneral2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGeneral2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGeneral2.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGeneral2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGeneral2.Location = New System.Drawing.Point(508, 56)
        Me.txtGeneral2.MaxLength = 0
        Me.txtGeneral2.Name = "txtGeneral2"
        Me.txtGeneral2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGeneral2.Size = New System.Drawing.Size(137, 33)
        Me.txtGeneral2.TabIndex = 10
        'txtGeneral1
        Me.txtGeneral1.AcceptsReturn = True
        Me.txtGeneral1.BackColor = System.Drawing.SystemColors.Window
        Me.txtGeneral1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGeneral1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGeneral1.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGeneral1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGeneral1.Location = New System.Drawing.Point(139, 55)
        Me.txtGeneral1.MaxLength = 0
        Me.txtGeneral1.Name = "txtGeneral1"
        Me.txtGeneral1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGeneral1.Size = New System.Drawing.Size(237, 33)
        Me.txtGeneral1.TabIndex = 9
        'txtType
        Me.txtType.AcceptsReturn = True
        Me.txtType.BackColor = System.Drawing.SystemColors.Window
        Me.txtType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtType.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtType.Location = New System.Drawing.Point(920, 29)
        Me.txtType.MaxLength = 0
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtType.Size = New System.Drawing.Size(80, 33)
        Me.txtType.TabIndex = 8
        Me.txtType.Text = "LOCAL"
        'txtSalesMan
        Me.txtSalesMan.AcceptsReturn = True
        Me.txtSalesMan.BackColor = System.Drawing.SystemColors.Window
        Me.txtSalesMan.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSalesMan.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSalesMan.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalesMan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSalesMan.Location = New System.Drawing.Point(508, 30)
        Me.txtSalesMan.MaxLength = 0
        Me.txtSalesMan.Name = "txtSalesMan"
        Me.txtSalesMan.ReadOnly = True
        Me.txtSalesMan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSalesMan.Size = New System.Drawing.Size(137, 33)
        Me.txtSalesMan.TabIndex = 6
        Me.txtSalesMan.Text = "salesman"
        'txtBillNo
        Me.txtBillNo.AcceptsReturn = True
        Me.txtBillNo.BackColor = System.Drawing.SystemColors.Window
        Me.txtBillNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBillNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBillNo.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBillNo.Location = New System.Drawing.Point(231, 29)
        Me.txtBillNo.MaxLength = 0
        Me.txtBillNo.Name = "txtBillNo"
        Me.txtBillNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBillNo.Size = New System.Drawing.Size(145, 33)
        Me.txtBillNo.TabIndex = 4
        Me.txtBillNo.Text = "Bill no."
        'txtStatus
        Me.txtStatus.AcceptsReturn = True
        Me.txtStatus.BackColor = System.Drawing.SystemColors.Window
        Me.txtStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStatus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStatus.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStatus.Location = New System.Drawing.Point(756, 30)
        Me.txtStatus.MaxLength = 0
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStatus.Size = New System.Drawing.Size(97, 33)
        Me.txtStatus.TabIndex = 7
        Me.txtStatus.Text = "CREDIT"
        'lblGeneralHed6
        Me.lblGeneralHed6.BackColor = System.Drawing.Color.Transparent
        Me.lblGeneralHed6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGeneralHed6.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeneralHed6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGeneralHed6.Location = New System.Drawing.Point(661, 82)
        Me.lblGeneralHed6.Name = "lblGeneralHed6"
        Me.lblGeneralHed6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGeneralHed6.Size = New System.Drawing.Size(87, 24)
        Me.lblGeneralHed6.TabIndex = 85
        Me.lblGeneralHed6.Text = "Status:"
        'lblGeneralHed5
        Me.lblGeneralHed5.BackColor = System.Drawing.Color.Transparent
        Me.lblGeneralHed5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGeneralHed5.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeneralHed5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGeneralHed5.Location = New System.Drawing.Point(390, 82)
        Me.lblGeneralHed5.Name = "lblGeneralHed5"
        Me.lblGeneralHed5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGeneralHed5.Size = New System.Drawing.Size(105, 24)
        Me.lblGeneralHed5.TabIndex = 83
        Me.lblGeneralHed5.Text = "S.Man:"
        'lblGeneralHed4
        Me.lblGeneralHed4.BackColor = System.Drawing.Color.Transparent
        Me.lblGeneralHed4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGeneralHed4.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeneralHed4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGeneralHed4.Location = New System.Drawing.Point(3, 81)
        Me.lblGeneralHed4.Name = "lblGeneralHed4"
        Me.lblGeneralHed4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGeneralHed4.Size = New System.Drawing.Size(115, 24)
        Me.lblGeneralHed4.TabIndex = 81
        Me.lblGeneralHed4.Text = "Doctor"
        'lblGeneralHed3
        Me.lblGeneralHed3.BackColor = System.Drawing.Color.Transparent
        Me.lblGeneralHed3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGeneralHed3.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeneralHed3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGeneralHed3.Location = New System.Drawing.Point(661, 56)
        Me.lblGeneralHed3.Name = "lblGeneralHed3"
        Me.lblGeneralHed3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGeneralHed3.Size = New System.Drawing.Size(87, 24)
        Me.lblGeneralHed3.TabIndex = 79
        Me.lblGeneralHed3.Text = "Address"
        'lblGeneralHed2
        Me.lblGeneralHed2.BackColor = System.Drawing.Color.Transparent
        Me.lblGeneralHed2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGeneralHed2.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeneralHed2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGeneralHed2.Location = New System.Drawing.Point(390, 56)
        Me.lblGeneralHed2.Name = "lblGeneralHed2"
        Me.lblGeneralHed2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGeneralHed2.Size = New System.Drawing.Size(105, 24)
        Me.lblGeneralHed2.TabIndex = 77
        Me.lblGeneralHed2.Text = "S.Man:"
        'lblGeneralHed1
        Me.lblGeneralHed1.BackColor = System.Drawing.Color.Transparent
        Me.lblGeneralHed1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGeneralHed1.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeneralHed1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGeneralHed1.Location = New System.Drawing.Point(3, 55)
        Me.lblGeneralHed1.Name = "lblGeneralHed1"
        Me.lblGeneralHed1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGeneralHed1.Size = New System.Drawing.Size(115, 24)
        Me.lblGeneralHed1.TabIndex = 75
        Me.lblGeneralHed1.Text = "Cust.Name"
        'lblType
        Me.lblType.BackColor = System.Drawing.Color.Transparent
        Me.lblType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblType.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblType.Location = New System.Drawing.Point(857, 29)
        Me.lblType.Name = "lblType"
        Me.lblType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblType.Size = New System.Drawing.Size(55, 24)
        Me.lblType.TabIndex = 73
        Me.lblType.Text = "Type"
        'lblSalesMan
        Me.lblSalesMan.BackColor = System.Drawing.Color.Transparent
        Me.lblSalesMan.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSalesMan.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesMan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSalesMan.Location = New System.Drawing.Point(390, 30)
        Me.lblSalesMan.Name = "lblSalesMan"
        Me.lblSalesMan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSalesMan.Size = New System.Drawing.Size(105, 24)
        Me.lblSalesMan.TabIndex = 71
        Me.lblSalesMan.Text = "S.Man:"
        'lblBillNo
        Me.lblBillNo.BackColor = System.Drawing.Color.Transparent
        Me.lblBillNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBillNo.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBillNo.Location = New System.Drawing.Point(3, 29)
        Me.lblBillNo.Name = "lblBillNo"
        Me.lblBillNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBillNo.Size = New System.Drawing.Size(115, 24)
        Me.lblBillNo.TabIndex = 70
        Me.lblBillNo.Text = "Bill No."
        'lblStatus
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent

    End Sub

End Class
