Partial Class transactionform
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        txtItemDetailRemark1.BackColor = System.Drawing.Color.SeaShell
        txtItemDetailRemark1.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtItemDetailRemark1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtItemDetailRemark1.ForeColor = System.Drawing.Color.Navy
        txtItemDetailRemark1.Location = New System.Drawing.Point(109, 197)
        txtItemDetailRemark1.Name = "txtItemDetailRemark1"
        txtItemDetailRemark1.Size = New System.Drawing.Size(420, 27)
        txtItemDetailRemark1.TabIndex = 15
        '
        'Label24
        '
        Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label24.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label24.Location = New System.Drawing.Point(10, 198)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(98, 20)
        Label24.TabIndex = 14
        Label24.Text = "Rem. 1 :"
        Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Label17.BackColor = System.Drawing.Color.Navy
        Label17.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label17.ForeColor = System.Drawing.Color.White
        Label17.Location = New System.Drawing.Point(0, 0)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(537, 24)
        Label17.TabIndex = 0
        Label17.Text = "ITEM OTHER DETAIL"
        Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelItemTAxDetail_Tax
        '
        PanelItemTAxDetail_Tax.Controls.Add(Label86)
        PanelItemTAxDetail_Tax.Controls.Add(TxtRateOnBases)
        PanelItemTAxDetail_Tax.Controls.Add(Label85)
        PanelItemTAxDetail_Tax.Controls.Add(txtExtraOnUnit)
        PanelItemTAxDetail_Tax.Controls.Add(lblItemDetailIGST)
        PanelItemTAxDetail_Tax.Controls.Add(TxtVatGST)
        PanelItemTAxDetail_Tax.Controls.Add(txtItemDetailLBT)
        PanelItemTAxDetail_Tax.Controls.Add(lblLbtHead)
        PanelItemTAxDetail_Tax.Controls.Add(txtItemDetailTaxInEx)
        PanelItemTAxDetail_Tax.Controls.Add(Label23)
        PanelItemTAxDetail_Tax.Controls.Add(Label20)
        PanelItemTAxDetail_Tax.Controls.Add(Label19)
        PanelItemTAxDetail_Tax.Controls.Add(txtItemDetailClaimQty)
        PanelItemTAxDetail_Tax.Controls.Add(txtItemDetailClaimAmt)
        PanelItemTAxDetail_Tax.Controls.Add(txtTaxOnFree)
        PanelItemTAxDetail_Tax.Controls.Add(txtExciseItemWise)
        PanelItemTAxDetail_Tax.Controls.Add(txtItemDetailTaxType)
        PanelItemTAxDetail_Tax.Controls.Add(Label87)
        PanelItemTAxDetail_Tax.Controls.Add(Label18)
        PanelItemTAxDetail_Tax.Controls.Add(txtExciseItemWiseRate)
        PanelItemTAxDetail_Tax.Controls.Add(txtItemDetailClaimP)
        PanelItemTAxDetail_Tax.Controls.Add(txtItemDetailMrp)
        PanelItemTAxDetail_Tax.Controls.Add(txtExtraCharge)
        PanelItemTAxDetail_Tax.Controls.Add(txtItemDetaiCGST)
        PanelItemTAxDetail_Tax.Controls.Add(txtItemDetaiSGST)
        PanelItemTAxDetail_Tax.Controls.Add(txtItemDetailTax)
        PanelItemTAxDetail_Tax.Controls.Add(Label84)
        PanelItemTAxDetail_Tax.Controls.Add(Label96)
        PanelItemTAxDetail_Tax.Controls.Add(Label6)
        PanelItemTAxDetail_Tax.Controls.Add(Label82)
        PanelItemTAxDetail_Tax.Controls.Add(Label67)
        PanelItemTAxDetail_Tax.Controls.Add(Label7)
        PanelItemTAxDetail_Tax.Controls.Add(Label14)
        PanelItemTAxDetail_Tax.Location = New System.Drawing.Point(8, 29)
        PanelItemTAxDetail_Tax.Name = "PanelItemTAxDetail_Tax"
        PanelItemTAxDetail_Tax.Size = New System.Drawing.Size(523, 164)
        PanelItemTAxDetail_Tax.TabIndex = 25
        '
        'Label86
        '
        Label86.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label86.Location = New System.Drawing.Point(251, -5)
        Label86.Name = "Label86"
        Label86.Size = New System.Drawing.Size(64, 20)
        Label86.TabIndex = 24
        Label86.Text = "CGST%"
        Label86.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtRateOnBases
        '
        TxtRateOnBases.BackColor = System.Drawing.Color.SeaShell
        TxtRateOnBases.BorderStyle = System.Windows.Forms.BorderStyle.None
        TxtRateOnBases.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TxtRateOnBases.ForeColor = System.Drawing.Color.Navy
        TxtRateOnBases.Location = New System.Drawing.Point(421, 135)
        TxtRateOnBases.Name = "TxtRateOnBases"
        TxtRateOnBases.ReadOnly = True
        TxtRateOnBases.Size = New System.Drawing.Size(98, 27)
        TxtRateOnBases.TabIndex = 15
        TxtRateOnBases.Text = "QTY"
        '
        'Label85
        '
        Label85.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label85.Location = New System.Drawing.Point(179, -5)
        Label85.Name = "Label85"
        Label85.Size = New System.Drawing.Size(64, 20)
        Label85.TabIndex = 24
        Label85.Text = "SGST%"
        Label85.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtExtraOnUnit
        '
        txtExtraOnUnit.BackColor = System.Drawing.Color.SeaShell
        txtExtraOnUnit.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtExtraOnUnit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtExtraOnUnit.ForeColor = System.Drawing.Color.Navy
        txtExtraOnUnit.Location = New System.Drawing.Point(218, 103)
        txtExtraOnUnit.Name = "txtExtraOnUnit"
        txtExtraOnUnit.ReadOnly = True
        txtExtraOnUnit.Size = New System.Drawing.Size(90, 27)
        txtExtraOnUnit.TabIndex = 11
        txtExtraOnUnit.Text = "PerUnit"
        '
        'lblItemDetailIGST
        '
        lblItemDetailIGST.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblItemDetailIGST.Location = New System.Drawing.Point(107, -5)
        lblItemDetailIGST.Name = "lblItemDetailIGST"
        lblItemDetailIGST.Size = New System.Drawing.Size(64, 20)
        lblItemDetailIGST.TabIndex = 24
        lblItemDetailIGST.Text = "IGST%"
        lblItemDetailIGST.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtVatGST
        '
        TxtVatGST.BackColor = System.Drawing.Color.SeaShell
        TxtVatGST.BorderStyle = System.Windows.Forms.BorderStyle.None
        TxtVatGST.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TxtVatGST.ForeColor = System.Drawing.Color.Navy
        TxtVatGST.Location = New System.Drawing.Point(64, 17)
        TxtVatGST.Name = "TxtVatGST"
        TxtVatGST.ReadOnly = True
        TxtVatGST.Size = New System.Drawing.Size(19, 27)
        TxtVatGST.TabIndex = 0
        TxtVatGST.Text = "G"
        TxtVatGST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TxtVatGST.Visible = False
        '
        'txtItemDetailLBT
        '
        txtItemDetailLBT.BackColor = System.Drawing.Color.SeaShell
        txtItemDetailLBT.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtItemDetailLBT.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtItemDetailLBT.ForeColor = System.Drawing.Color.Navy
        txtItemDetailLBT.Location = New System.Drawing.Point(353, 45)
        txtItemDetailLBT.Name = "txtItemDetailLBT"
        txtItemDetailLBT.Size = New System.Drawing.Size(86, 27)
        txtItemDetailLBT.TabIndex = 6
        txtItemDetailLBT.Text = "0.00"
        txtItemDetailLBT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLbtHead
        '
        lblLbtHead.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblLbtHead.Location = New System.Drawing.Point(228, 46)
        lblLbtHead.Name = "lblLbtHead"
        lblLbtHead.Size = New System.Drawing.Size(121, 20)
        lblLbtHead.TabIndex = 23
        lblLbtHead.Text = "L.B.T. % :"
        lblLbtHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemDetailTaxInEx
        '
        txtItemDetailTaxInEx.BackColor = System.Drawing.Color.SeaShell
        txtItemDetailTaxInEx.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtItemDetailTaxInEx.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtItemDetailTaxInEx.ForeColor = System.Drawing.Color.Navy
        txtItemDetailTaxInEx.Location = New System.Drawing.Point(477, 16)
        txtItemDetailTaxInEx.Name = "txtItemDetailTaxInEx"
        txtItemDetailTaxInEx.ReadOnly = True
        txtItemDetailTaxInEx.Size = New System.Drawing.Size(42, 27)
        txtItemDetailTaxInEx.TabIndex = 4
        txtItemDetailTaxInEx.Text = "IS"
        txtItemDetailTaxInEx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label23
        '
        Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label23.Location = New System.Drawing.Point(454, 75)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(43, 20)
        Label23.TabIndex = 13
        Label23.Text = "Qty"
        Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Label20.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label20.Location = New System.Drawing.Point(307, 75)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(43, 20)
        Label20.TabIndex = 12
        Label20.Text = "Rs."
        Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Label19.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label19.Location = New System.Drawing.Point(181, 75)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(18, 20)
        Label19.TabIndex = 11
        Label19.Text = "%"
        Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemDetailClaimQty
        '
        txtItemDetailClaimQty.BackColor = System.Drawing.Color.SeaShell
        txtItemDetailClaimQty.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtItemDetailClaimQty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtItemDetailClaimQty.ForeColor = System.Drawing.Color.Navy
        txtItemDetailClaimQty.Location = New System.Drawing.Point(363, 74)
        txtItemDetailClaimQty.Name = "txtItemDetailClaimQty"
        txtItemDetailClaimQty.Size = New System.Drawing.Size(82, 27)
        txtItemDetailClaimQty.TabIndex = 9
        txtItemDetailClaimQty.Text = "0"
        txtItemDetailClaimQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtItemDetailClaimAmt
        '
        txtItemDetailClaimAmt.BackColor = System.Drawing.Color.SeaShell
        txtItemDetailClaimAmt.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtItemDetailClaimAmt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtItemDetailClaimAmt.ForeColor = System.Drawing.Color.Navy
        txtItemDetailClaimAmt.Location = New System.Drawing.Point(205, 74)
        txtItemDetailClaimAmt.Name = "txtItemDetailClaimAmt"
        txtItemDetailClaimAmt.Size = New System.Drawing.Size(96, 27)
        txtItemDetailClaimAmt.TabIndex = 8
        txtItemDetailClaimAmt.Text = "0.00"
        txtItemDetailClaimAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTaxOnFree
        '
        txtTaxOnFree.BackColor = System.Drawing.Color.SeaShell
        txtTaxOnFree.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtTaxOnFree.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtTaxOnFree.ForeColor = System.Drawing.Color.Navy
        txtTaxOnFree.Location = New System.Drawing.Point(475, 102)
        txtTaxOnFree.Name = "txtTaxOnFree"
        txtTaxOnFree.ReadOnly = True
        txtTaxOnFree.Size = New System.Drawing.Size(44, 27)
        txtTaxOnFree.TabIndex = 12
        txtTaxOnFree.Text = "NO"
        '
        'txtExciseItemWise
        '
        txtExciseItemWise.BackColor = System.Drawing.Color.SeaShell
        txtExciseItemWise.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtExciseItemWise.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtExciseItemWise.ForeColor = System.Drawing.Color.Navy
        txtExciseItemWise.Location = New System.Drawing.Point(120, 134)
        txtExciseItemWise.Name = "txtExciseItemWise"
        txtExciseItemWise.ReadOnly = True
        txtExciseItemWise.Size = New System.Drawing.Size(48, 27)
        txtExciseItemWise.TabIndex = 13
        txtExciseItemWise.Text = "NO"
        '
        'txtItemDetailTaxType
        '
        txtItemDetailTaxType.BackColor = System.Drawing.Color.SeaShell
        txtItemDetailTaxType.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtItemDetailTaxType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtItemDetailTaxType.ForeColor = System.Drawing.Color.Navy
        txtItemDetailTaxType.Location = New System.Drawing.Point(440, 16)
        txtItemDetailTaxType.Name = "txtItemDetailTaxType"
        txtItemDetailTaxType.ReadOnly = True
        txtItemDetailTaxType.Size = New System.Drawing.Size(26, 27)
        txtItemDetailTaxType.TabIndex = 3
        txtItemDetailTaxType.Text = "T"
        txtItemDetailTaxType.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label87
        '
        Label87.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label87.Location = New System.Drawing.Point(181, 135)
        Label87.Name = "Label87"
        Label87.Size = New System.Drawing.Size(65, 20)
        Label87.TabIndex = 8
        Label87.Text = "E/C%:"
        Label87.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label18.Location = New System.Drawing.Point(0, 75)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(98, 20)
        Label18.TabIndex = 8
        Label18.Text = "Claim  :"
        Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtExciseItemWiseRate
        '
        txtExciseItemWiseRate.BackColor = System.Drawing.Color.SeaShell
        txtExciseItemWiseRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtExciseItemWiseRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtExciseItemWiseRate.ForeColor = System.Drawing.Color.Navy
        txtExciseItemWiseRate.Location = New System.Drawing.Point(245, 134)
        txtExciseItemWiseRate.Name = "txtExciseItemWiseRate"
        txtExciseItemWiseRate.Size = New System.Drawing.Size(73, 27)
        txtExciseItemWiseRate.TabIndex = 14
        txtExciseItemWiseRate.Text = "0"
        txtExciseItemWiseRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtItemDetailClaimP
        '
        txtItemDetailClaimP.BackColor = System.Drawing.Color.SeaShell
        txtItemDetailClaimP.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtItemDetailClaimP.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtItemDetailClaimP.ForeColor = System.Drawing.Color.Navy
        txtItemDetailClaimP.Location = New System.Drawing.Point(99, 74)
        txtItemDetailClaimP.Name = "txtItemDetailClaimP"
        txtItemDetailClaimP.Size = New System.Drawing.Size(82, 27)
        txtItemDetailClaimP.TabIndex = 7
        txtItemDetailClaimP.Text = "0"
        txtItemDetailClaimP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtItemDetailMrp
        '
        txtItemDetailMrp.BackColor = System.Drawing.Color.SeaShell
        txtItemDetailMrp.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtItemDetailMrp.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtItemDetailMrp.ForeColor = System.Drawing.Color.Navy
        txtItemDetailMrp.Location = New System.Drawing.Point(99, 45)
        txtItemDetailMrp.Name = "txtItemDetailMrp"
        txtItemDetailMrp.Size = New System.Drawing.Size(112, 27)
        txtItemDetailMrp.TabIndex = 5
        txtItemDetailMrp.Text = "0.00"
        txtItemDetailMrp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExtraCharge
        '
        txtExtraCharge.BackColor = System.Drawing.Color.SeaShell
        txtExtraCharge.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtExtraCharge.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtExtraCharge.ForeColor = System.Drawing.Color.Navy
        txtExtraCharge.Location = New System.Drawing.Point(99, 103)
        txtExtraCharge.Name = "txtExtraCharge"
        txtExtraCharge.Size = New System.Drawing.Size(112, 27)
        txtExtraCharge.TabIndex = 10
        txtExtraCharge.Text = "0.00"
        txtExtraCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtItemDetaiCGST
        '
        txtItemDetaiCGST.BackColor = System.Drawing.Color.SeaShell
        txtItemDetaiCGST.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtItemDetaiCGST.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtItemDetaiCGST.ForeColor = System.Drawing.Color.Navy
        txtItemDetaiCGST.Location = New System.Drawing.Point(243, 16)
        txtItemDetaiCGST.Name = "txtItemDetaiCGST"
        txtItemDetaiCGST.Size = New System.Drawing.Size(65, 27)
        txtItemDetaiCGST.TabIndex = 2
        txtItemDetaiCGST.Text = "0.00"
        txtItemDetaiCGST.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtItemDetaiSGST
        '
        txtItemDetaiSGST.BackColor = System.Drawing.Color.SeaShell
        txtItemDetaiSGST.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtItemDetaiSGST.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtItemDetaiSGST.ForeColor = System.Drawing.Color.Navy
        txtItemDetaiSGST.Location = New System.Drawing.Point(171, 16)
        txtItemDetaiSGST.Name = "txtItemDetaiSGST"
        txtItemDetaiSGST.Size = New System.Drawing.Size(64, 27)
        txtItemDetaiSGST.TabIndex = 1
        txtItemDetaiSGST.Text = "0.00"
        txtItemDetaiSGST.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtItemDetailTax
        '
        txtItemDetailTax.BackColor = System.Drawing.Color.SeaShell
        txtItemDetailTax.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtItemDetailTax.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtItemDetailTax.ForeColor = System.Drawing.Color.Navy
        txtItemDetailTax.Location = New System.Drawing.Point(99, 16)
        txtItemDetailTax.Name = "txtItemDetailTax"
        txtItemDetailTax.Size = New System.Drawing.Size(64, 27)
        txtItemDetailTax.TabIndex = 0
        txtItemDetailTax.Text = "0.00"
        txtItemDetailTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label84
        '
        Label84.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label84.Location = New System.Drawing.Point(333, 103)
        Label84.Name = "Label84"
        Label84.Size = New System.Drawing.Size(148, 20)
        Label84.TabIndex = 1
        Label84.Text = "Tax On Free:"
        Label84.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label96
        '
        Label96.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label96.Location = New System.Drawing.Point(326, 135)
        Label96.Name = "Label96"
        Label96.Size = New System.Drawing.Size(98, 20)
        Label96.TabIndex = 3
        Label96.Text = "Rate On:"
        Label96.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label6.Location = New System.Drawing.Point(314, 17)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(129, 20)
        Label6.TabIndex = 3
        Label6.Text = "Tax Type :"
        Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label82
        '
        Label82.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label82.Location = New System.Drawing.Point(0, 135)
        Label82.Name = "Label82"
        Label82.Size = New System.Drawing.Size(120, 20)
        Label82.TabIndex = 1
        Label82.Text = "Exc./Cess:"
        Label82.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label67
        '
        Label67.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label67.Location = New System.Drawing.Point(0, 104)
        Label67.Name = "Label67"
        Label67.Size = New System.Drawing.Size(98, 20)
        Label67.TabIndex = 1
        Label67.Text = "Extra  :"
        Label67.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label7.Location = New System.Drawing.Point(0, 46)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(98, 20)
        Label7.TabIndex = 2
        Label7.Text = "M.R.P. :"
        Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label14.Location = New System.Drawing.Point(0, 17)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(98, 20)
        Label14.TabIndex = 1
        Label14.Text = "Tax    :"
        Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelDelete
        '
        panelDelete.BackColor = System.Drawing.Color.Red
        panelDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        panelDelete.Controls.Add(Label10)
        panelDelete.Controls.Add(Label9)
        panelDelete.Controls.Add(btnDeleteYes)
        panelDelete.Controls.Add(btnDeleteNo)
        panelDelete.Controls.Add(Label8)
        panelDelete.Cursor = System.Windows.Forms.Cursors.Default
        panelDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        panelDelete.ForeColor = System.Drawing.SystemColors.WindowText
        panelDelete.Location = New System.Drawing.Point(423, 306)
        panelDelete.Name = "panelDelete"
        panelDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        panelDelete.Size = New System.Drawing.Size(205, 153)
        panelDelete.TabIndex = 87
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.Transparent
        Label10.Cursor = System.Windows.Forms.Cursors.Default
        Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label10.ForeColor = System.Drawing.Color.White
        Label10.Location = New System.Drawing.Point(0, 63)
        Label10.Name = "Label10"
        Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label10.Size = New System.Drawing.Size(203, 25)
        Label10.TabIndex = 87
        Label10.Text = "This Entry"
        Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.Transparent
        Label9.Cursor = System.Windows.Forms.Cursors.Default
        Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label9.ForeColor = System.Drawing.Color.White
        Label9.Location = New System.Drawing.Point(0, 36)
        Label9.Name = "Label9"
        Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label9.Size = New System.Drawing.Size(203, 25)
        Label9.TabIndex = 86
        Label9.Text = "D E L E T E"
        Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDeleteYes
        '
        btnDeleteYes.BackColor = System.Drawing.SystemColors.Control
        btnDeleteYes.BorderColor = System.Drawing.Color.PaleVioletRed
        btnDeleteYes.BorderRadius = 20
        btnDeleteYes.BorderSize = 0
        btnDeleteYes.Cursor = System.Windows.Forms.Cursors.Default
        btnDeleteYes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnDeleteYes.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnDeleteYes.ForeColor = System.Drawing.Color.Navy
        btnDeleteYes.Location = New System.Drawing.Point(113, 101)
        btnDeleteYes.Name = "btnDeleteYes"
        btnDeleteYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnDeleteYes.Size = New System.Drawing.Size(57, 33)
        btnDeleteYes.TabIndex = 85
        btnDeleteYes.Text = "&Yes"
        btnDeleteYes.UseVisualStyleBackColor = False
        '
        'btnDeleteNo
        '
        btnDeleteNo.BackColor = System.Drawing.SystemColors.Control
        btnDeleteNo.BorderColor = System.Drawing.Color.PaleVioletRed
        btnDeleteNo.BorderRadius = 20
        btnDeleteNo.BorderSize = 0
        btnDeleteNo.Cursor = System.Windows.Forms.Cursors.Default
        btnDeleteNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnDeleteNo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnDeleteNo.ForeColor = System.Drawing.Color.Navy
        btnDeleteNo.Location = New System.Drawing.Point(33, 101)
        btnDeleteNo.Name = "btnDeleteNo"
        btnDeleteNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnDeleteNo.Size = New System.Drawing.Size(57, 33)
        btnDeleteNo.TabIndex = 84
        btnDeleteNo.Text = "&No"
        btnDeleteNo.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.Cursor = System.Windows.Forms.Cursors.Default
        Label8.Dock = System.Windows.Forms.DockStyle.Top
        Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label8.ForeColor = System.Drawing.Color.White
        Label8.Location = New System.Drawing.Point(0, 0)
        Label8.Name = "Label8"
        Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label8.Size = New System.Drawing.Size(203, 25)
        Label8.TabIndex = 9
        Label8.Text = "BE CAREFUL !"
        Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label42
        '
        Label42.BackColor = System.Drawing.Color.Navy
        Label42.Dock = System.Windows.Forms.DockStyle.Top
        Label42.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label42.ForeColor = System.Drawing.Color.White
        Label42.Location = New System.Drawing.Point(0, 0)
        Label42.Name = "Label42"
        Label42.Size = New System.Drawing.Size(399, 27)
        Label42.TabIndex = 0
        Label42.Text = "EXCISE DETAIL"
        Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41
        '
        Label41.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label41.Location = New System.Drawing.Point(19, 77)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(219, 20)
        Label41.TabIndex = 1
        Label41.Text = "M.R.P. - x%       :"
        Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label40
        '
        Label40.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label40.Location = New System.Drawing.Point(19, 112)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(219, 20)
        Label40.TabIndex = 2
        Label40.Text = "Basic Excise Duty :"
        Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label39
        '
        Label39.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label39.Location = New System.Drawing.Point(19, 42)
        Label39.Name = "Label39"
        Label39.Size = New System.Drawing.Size(219, 20)
        Label39.TabIndex = 3
        Label39.Text = "Excise On Bill    :"
        Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBED
        '
        txtBED.BackColor = System.Drawing.Color.Moccasin
        txtBED.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtBED.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtBED.ForeColor = System.Drawing.Color.Blue
        txtBED.Location = New System.Drawing.Point(240, 111)
        txtBED.Name = "txtBED"
        txtBED.Size = New System.Drawing.Size(112, 27)
        txtBED.TabIndex = 4
        txtBED.Text = "0.00"
        txtBED.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEC
        '
        txtEC.BackColor = System.Drawing.Color.Moccasin
        txtEC.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtEC.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtEC.ForeColor = System.Drawing.Color.Blue
        txtEC.Location = New System.Drawing.Point(240, 146)
        txtEC.Name = "txtEC"
        txtEC.Size = New System.Drawing.Size(112, 27)
        txtEC.TabIndex = 5
        txtEC.Text = "0.00"
        txtEC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHEC
        '
        txtHEC.BackColor = System.Drawing.Color.Moccasin
        txtHEC.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtHEC.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtHEC.ForeColor = System.Drawing.Color.Blue
        txtHEC.Location = New System.Drawing.Point(240, 181)
        txtHEC.Name = "txtHEC"
        txtHEC.Size = New System.Drawing.Size(112, 27)
        txtHEC.TabIndex = 6
        txtHEC.Text = "0.00"
        txtHEC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label38
        '
        Label38.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label38.Location = New System.Drawing.Point(19, 147)
        Label38.Name = "Label38"
        Label38.Size = New System.Drawing.Size(219, 20)
        Label38.TabIndex = 8
        Label38.Text = "Education Cess    :"
        Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtExciseOn
        '
        txtExciseOn.BackColor = System.Drawing.Color.Moccasin
        txtExciseOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtExciseOn.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtExciseOn.ForeColor = System.Drawing.Color.Blue
        txtExciseOn.Location = New System.Drawing.Point(240, 41)
        txtExciseOn.Name = "txtExciseOn"
        txtExciseOn.ReadOnly = True
        txtExciseOn.Size = New System.Drawing.Size(50, 27)
        txtExciseOn.TabIndex = 7
        txtExciseOn.Text = "Yes"
        '
        'panelExciseDetail
        '
        panelExciseDetail.BackColor = System.Drawing.Color.Moccasin
        panelExciseDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        panelExciseDetail.Controls.Add(txtExciseMrp)
        panelExciseDetail.Controls.Add(Label11)
        panelExciseDetail.Controls.Add(txtExciseOn)
        panelExciseDetail.Controls.Add(Label38)
        panelExciseDetail.Controls.Add(txtHEC)
        panelExciseDetail.Controls.Add(txtEC)
        panelExciseDetail.Controls.Add(txtBED)
        panelExciseDetail.Controls.Add(Label39)
        panelExciseDetail.Controls.Add(Label40)
        panelExciseDetail.Controls.Add(Label41)
        panelExciseDetail.Controls.Add(Label42)
        panelExciseDetail.Location = New System.Drawing.Point(241, 229)
        panelExciseDetail.Name = "panelExciseDetail"
        panelExciseDetail.Size = New System.Drawing.Size(401, 226)
        panelExciseDetail.TabIndex = 88
        '
        'txtExciseMrp
        '
        txtExciseMrp.BackColor = System.Drawing.Color.Moccasin
        txtExciseMrp.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtExciseMrp.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtExciseMrp.ForeColor = System.Drawing.Color.Blue
        txtExciseMrp.Location = New System.Drawing.Point(240, 76)
        txtExciseMrp.Name = "txtExciseMrp"
        txtExciseMrp.Size = New System.Drawing.Size(112, 27)
        txtExciseMrp.TabIndex = 11
        txtExciseMrp.Text = "0.00"
        txtExciseMrp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label11.Location = New System.Drawing.Point(19, 182)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(219, 20)
        Label11.TabIndex = 10
        Label11.Text = "Higher Edu. Cess  :"
        Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelBottomCentre
        '
        panelBottomCentre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        panelBottomCentre.Controls.Add(lblCentre)
        panelBottomCentre.Location = New System.Drawing.Point(476, 448)
        panelBottomCentre.Name = "panelBottomCentre"
        panelBottomCentre.Size = New System.Drawing.Size(173, 174)
        panelBottomCentre.TabIndex = 89
        '
        'lblCentre
        '
        lblCentre.Dock = System.Windows.Forms.DockStyle.Fill
        lblCentre.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblCentre.Location = New System.Drawing.Point(0, 0)
        lblCentre.Name = "lblCentre"
        lblCentre.Size = New System.Drawing.Size(171, 172)
        lblCentre.TabIndex = 1
        lblCentre.Text = "SPH  :"
        '
        'lblStore
        '
        lblStore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lblStore.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer))
        lblStore.Font = New System.Drawing.Font("Arial Rounded MT Bold", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblStore.ForeColor = System.Drawing.Color.Yellow
        lblStore.Location = New System.Drawing.Point(2545, 0)
        lblStore.Name = "lblStore"
        lblStore.Size = New System.Drawing.Size(533, 27)
        lblStore.TabIndex = 90
        lblStore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelStore
        '
        panelStore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        panelStore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        panelStore.Controls.Add(txtStoreTo)
        panelStore.Controls.Add(txtStoreFrom)
        panelStore.Controls.Add(Label21)
        panelStore.Controls.Add(Label34)
        panelStore.Controls.Add(Label37)
        panelStore.Location = New System.Drawing.Point(241, 237)
        panelStore.Name = "panelStore"
        panelStore.Size = New System.Drawing.Size(492, 122)
        panelStore.TabIndex = 91
        '
        'txtStoreTo
        '
        txtStoreTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        txtStoreTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtStoreTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtStoreTo.ForeColor = System.Drawing.Color.Navy
        txtStoreTo.Location = New System.Drawing.Point(165, 79)
        txtStoreTo.Name = "txtStoreTo"
        txtStoreTo.ReadOnly = True
        txtStoreTo.Size = New System.Drawing.Size(292, 27)
        txtStoreTo.TabIndex = 9
        '
        'txtStoreFrom
        '
        txtStoreFrom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        txtStoreFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtStoreFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtStoreFrom.ForeColor = System.Drawing.Color.Navy
        txtStoreFrom.Location = New System.Drawing.Point(165, 45)
        txtStoreFrom.Name = "txtStoreFrom"
        txtStoreFrom.ReadOnly = True
        txtStoreFrom.Size = New System.Drawing.Size(292, 27)
        txtStoreFrom.TabIndex = 7
        '
        'Label21
        '
        Label21.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label21.Location = New System.Drawing.Point(20, 80)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(149, 20)
        Label21.TabIndex = 8
        Label21.Text = "Store To   :"
        Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label34
        '
        Label34.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label34.Location = New System.Drawing.Point(20, 46)
        Label34.Name = "Label34"
        Label34.Size = New System.Drawing.Size(149, 20)
        Label34.TabIndex = 3
        Label34.Text = "Store From :"
        Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Label37.BackColor = System.Drawing.Color.Navy
        Label37.Dock = System.Windows.Forms.DockStyle.Top
        Label37.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label37.ForeColor = System.Drawing.Color.White
        Label37.Location = New System.Drawing.Point(0, 0)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(490, 28)
        Label37.TabIndex = 0
        Label37.Text = "SELECT STORE"
        Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelCancel
        '
        panelCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        panelCancel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        panelCancel.Controls.Add(Label35)
        panelCancel.Controls.Add(Label36)
        panelCancel.Controls.Add(btnCancelYes)
        panelCancel.Controls.Add(btnCancelNo)
        panelCancel.Controls.Add(Label43)
        panelCancel.Cursor = System.Windows.Forms.Cursors.Default
        panelCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        panelCancel.ForeColor = System.Drawing.SystemColors.WindowText
        panelCancel.Location = New System.Drawing.Point(408, 274)
        panelCancel.Name = "panelCancel"
        panelCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        panelCancel.Size = New System.Drawing.Size(205, 153)
        panelCancel.TabIndex = 92
        '
        'Label35
        '
        Label35.BackColor = System.Drawing.Color.Transparent
        Label35.Cursor = System.Windows.Forms.Cursors.Default
        Label35.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label35.ForeColor = System.Drawing.Color.White
        Label35.Location = New System.Drawing.Point(0, 63)
        Label35.Name = "Label35"
        Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label35.Size = New System.Drawing.Size(203, 25)
        Label35.TabIndex = 87
        Label35.Text = "This Entry"
        Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label36
        '
        Label36.BackColor = System.Drawing.Color.Transparent
        Label36.Cursor = System.Windows.Forms.Cursors.Default
        Label36.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label36.ForeColor = System.Drawing.Color.White
        Label36.Location = New System.Drawing.Point(0, 36)
        Label36.Name = "Label36"
        Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label36.Size = New System.Drawing.Size(203, 25)
        Label36.TabIndex = 86
        Label36.Text = "C A N C E L"
        Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancelYes
        '
        btnCancelYes.BackColor = System.Drawing.SystemColors.Control
        btnCancelYes.BorderColor = System.Drawing.Color.PaleVioletRed
        btnCancelYes.BorderRadius = 20
        btnCancelYes.BorderSize = 0
        btnCancelYes.Cursor = System.Windows.Forms.Cursors.Default
        btnCancelYes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnCancelYes.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnCancelYes.ForeColor = System.Drawing.Color.Navy
        btnCancelYes.Location = New System.Drawing.Point(113, 101)
        btnCancelYes.Name = "btnCancelYes"
        btnCancelYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnCancelYes.Size = New System.Drawing.Size(57, 33)
        btnCancelYes.TabIndex = 85
        btnCancelYes.Text = "&Yes"
        btnCancelYes.UseVisualStyleBackColor = False
        '
        'btnCancelNo
        '
        btnCancelNo.BackColor = System.Drawing.SystemColors.Control
        btnCancelNo.BorderColor = System.Drawing.Color.PaleVioletRed
        btnCancelNo.BorderRadius = 20
        btnCancelNo.BorderSize = 0
        btnCancelNo.Cursor = System.Windows.Forms.Cursors.Default
        btnCancelNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnCancelNo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnCancelNo.ForeColor = System.Drawing.Color.Navy
        btnCancelNo.Location = New System.Drawing.Point(33, 101)
        btnCancelNo.Name = "btnCancelNo"
        btnCancelNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnCancelNo.Size = New System.Drawing.Size(57, 33)
        btnCancelNo.TabIndex = 84
        btnCancelNo.Text = "&No"
        btnCancelNo.UseVisualStyleBackColor = False
        '
        'Label43
        '
        Label43.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Label43.Cursor = System.Windows.Forms.Cursors.Default
        Label43.Dock = System.Windows.Forms.DockStyle.Top
        Label43.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label43.ForeColor = System.Drawing.Color.White
        Label43.Location = New System.Drawing.Point(0, 0)
        Label43.Name = "Label43"
        Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label43.Size = New System.Drawing.Size(203, 25)
        Label43.TabIndex = 9
        Label43.Text = "BE CAREFUL !"
        Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ErrorProvider1
        '
        ErrorProvider1.ContainerControl = Me
        '
        'panelFormula
        '
        panelFormula.BackColor = System.Drawing.Color.MistyRose
        panelFormula.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        panelFormula.Controls.Add(txtFormulaMultiply)
        panelFormula.Controls.Add(txtFormulaWidth)
        panelFormula.Controls.Add(txtFormulaNo)
        panelFormula.Controls.Add(Label45)
        panelFormula.Controls.Add(Label46)
        panelFormula.Controls.Add(Label47)
        panelFormula.Controls.Add(Label48)
        panelFormula.Location = New System.Drawing.Point(360, 268)
        panelFormula.Name = "panelFormula"
        panelFormula.Size = New System.Drawing.Size(377, 167)
        panelFormula.TabIndex = 93
        '
        'txtFormulaMultiply
        '
        txtFormulaMultiply.BackColor = System.Drawing.Color.MistyRose
        txtFormulaMultiply.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtFormulaMultiply.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtFormulaMultiply.ForeColor = System.Drawing.Color.Navy
        txtFormulaMultiply.Location = New System.Drawing.Point(224, 115)
        txtFormulaMultiply.Name = "txtFormulaMultiply"
        txtFormulaMultiply.Size = New System.Drawing.Size(118, 27)
        txtFormulaMultiply.TabIndex = 6
        '
        'txtFormulaWidth
        '
        txtFormulaWidth.BackColor = System.Drawing.Color.MistyRose
        txtFormulaWidth.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtFormulaWidth.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtFormulaWidth.ForeColor = System.Drawing.Color.Navy
        txtFormulaWidth.Location = New System.Drawing.Point(224, 82)
        txtFormulaWidth.Name = "txtFormulaWidth"
        txtFormulaWidth.Size = New System.Drawing.Size(118, 27)
        txtFormulaWidth.TabIndex = 5
        txtFormulaWidth.Visible = False
        '
        'txtFormulaNo
        '
        txtFormulaNo.BackColor = System.Drawing.Color.MistyRose
        txtFormulaNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtFormulaNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtFormulaNo.ForeColor = System.Drawing.Color.Navy
        txtFormulaNo.Location = New System.Drawing.Point(224, 49)
        txtFormulaNo.Name = "txtFormulaNo"
        txtFormulaNo.Size = New System.Drawing.Size(118, 27)
        txtFormulaNo.TabIndex = 4
        '
        'Label45
        '
        Label45.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label45.Location = New System.Drawing.Point(32, 116)
        Label45.Name = "Label45"
        Label45.Size = New System.Drawing.Size(186, 20)
        Label45.TabIndex = 3
        Label45.Text = "MULTIPLY BY    :"
        Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label46
        '
        Label46.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label46.Location = New System.Drawing.Point(32, 83)
        Label46.Name = "Label46"
        Label46.Size = New System.Drawing.Size(186, 20)
        Label46.TabIndex = 2
        Label46.Text = "WIDTH          :"
        Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label46.Visible = False
        '
        'Label47
        '
        Label47.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label47.Location = New System.Drawing.Point(31, 50)
        Label47.Name = "Label47"
        Label47.Size = New System.Drawing.Size(186, 20)
        Label47.TabIndex = 1
        Label47.Text = "FORMULA NO.    :"
        Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label48
        '
        Label48.BackColor = System.Drawing.Color.Navy
        Label48.Dock = System.Windows.Forms.DockStyle.Top
        Label48.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label48.ForeColor = System.Drawing.Color.White
        Label48.Location = New System.Drawing.Point(0, 0)
        Label48.Name = "Label48"
        Label48.Size = New System.Drawing.Size(375, 24)
        Label48.TabIndex = 0
        Label48.Text = "LOAD FORMULA"
        Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelItemRegister
        '
        panelItemRegister.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        panelItemRegister.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        panelItemRegister.Controls.Add(btnItem_Register_Retumns)
        panelItemRegister.Controls.Add(Label49)
        panelItemRegister.Controls.Add(btnItem_Register_Purchase)
        panelItemRegister.Controls.Add(btnItem_Register_SaleToParty)
        panelItemRegister.Controls.Add(btnItem_Register_SalesDetail)
        panelItemRegister.Cursor = System.Windows.Forms.Cursors.Default
        panelItemRegister.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        panelItemRegister.ForeColor = System.Drawing.SystemColors.WindowText
        panelItemRegister.Location = New System.Drawing.Point(374, 269)
        panelItemRegister.Name = "panelItemRegister"
        panelItemRegister.RightToLeft = System.Windows.Forms.RightToLeft.No
        panelItemRegister.Size = New System.Drawing.Size(253, 202)
        panelItemRegister.TabIndex = 95
        '
        'btnItem_Register_Retumns
        '
        btnItem_Register_Retumns.BackColor = System.Drawing.Color.White
        btnItem_Register_Retumns.BorderColor = System.Drawing.Color.PaleVioletRed
        btnItem_Register_Retumns.BorderRadius = 20
        btnItem_Register_Retumns.BorderSize = 0
        btnItem_Register_Retumns.Cursor = System.Windows.Forms.Cursors.Default
        btnItem_Register_Retumns.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnItem_Register_Retumns.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnItem_Register_Retumns.ForeColor = System.Drawing.Color.Blue
        btnItem_Register_Retumns.Location = New System.Drawing.Point(29, 148)
        btnItem_Register_Retumns.Name = "btnItem_Register_Retumns"
        btnItem_Register_Retumns.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnItem_Register_Retumns.Size = New System.Drawing.Size(193, 33)
        btnItem_Register_Retumns.TabIndex = 84
        btnItem_Register_Retumns.Text = "&Returns"
        btnItem_Register_Retumns.UseVisualStyleBackColor = False
        '
        'Label49
        '
        Label49.BackColor = System.Drawing.Color.Navy
        Label49.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label49.Cursor = System.Windows.Forms.Cursors.Default
        Label49.Dock = System.Windows.Forms.DockStyle.Top
        Label49.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label49.ForeColor = System.Drawing.Color.White
        Label49.Location = New System.Drawing.Point(0, 0)
        Label49.Name = "Label49"
        Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label49.Size = New System.Drawing.Size(251, 31)
        Label49.TabIndex = 31
        Label49.Text = "ITEM REGISTER"
        Label49.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnItem_Register_Purchase
        '
        btnItem_Register_Purchase.BackColor = System.Drawing.Color.White
        btnItem_Register_Purchase.BorderColor = System.Drawing.Color.PaleVioletRed
        btnItem_Register_Purchase.BorderRadius = 20
        btnItem_Register_Purchase.BorderSize = 0
        btnItem_Register_Purchase.Cursor = System.Windows.Forms.Cursors.Default
        btnItem_Register_Purchase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnItem_Register_Purchase.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnItem_Register_Purchase.ForeColor = System.Drawing.Color.Blue
        btnItem_Register_Purchase.Location = New System.Drawing.Point(29, 115)
        btnItem_Register_Purchase.Name = "btnItem_Register_Purchase"
        btnItem_Register_Purchase.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnItem_Register_Purchase.Size = New System.Drawing.Size(193, 33)
        btnItem_Register_Purchase.TabIndex = 83
        btnItem_Register_Purchase.Text = "&Purchase Detail"
        btnItem_Register_Purchase.UseVisualStyleBackColor = False
        '
        'btnItem_Register_SaleToParty
        '
        btnItem_Register_SaleToParty.BackColor = System.Drawing.Color.White
        btnItem_Register_SaleToParty.BorderColor = System.Drawing.Color.PaleVioletRed
        btnItem_Register_SaleToParty.BorderRadius = 20
        btnItem_Register_SaleToParty.BorderSize = 0
        btnItem_Register_SaleToParty.Cursor = System.Windows.Forms.Cursors.Default
        btnItem_Register_SaleToParty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnItem_Register_SaleToParty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnItem_Register_SaleToParty.ForeColor = System.Drawing.Color.Blue
        btnItem_Register_SaleToParty.Location = New System.Drawing.Point(29, 82)
        btnItem_Register_SaleToParty.Name = "btnItem_Register_SaleToParty"
        btnItem_Register_SaleToParty.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnItem_Register_SaleToParty.Size = New System.Drawing.Size(193, 33)
        btnItem_Register_SaleToParty.TabIndex = 82
        btnItem_Register_SaleToParty.Text = "&Sale To Party"
        btnItem_Register_SaleToParty.UseVisualStyleBackColor = False
        '
        'btnItem_Register_SalesDetail
        '
        btnItem_Register_SalesDetail.BackColor = System.Drawing.Color.White
        btnItem_Register_SalesDetail.BorderColor = System.Drawing.Color.PaleVioletRed
        btnItem_Register_SalesDetail.BorderRadius = 20
        btnItem_Register_SalesDetail.BorderSize = 0
        btnItem_Register_SalesDetail.Cursor = System.Windows.Forms.Cursors.Default
        btnItem_Register_SalesDetail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnItem_Register_SalesDetail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnItem_Register_SalesDetail.ForeColor = System.Drawing.Color.Blue
        btnItem_Register_SalesDetail.Location = New System.Drawing.Point(29, 49)
        btnItem_Register_SalesDetail.Name = "btnItem_Register_SalesDetail"
        btnItem_Register_SalesDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnItem_Register_SalesDetail.Size = New System.Drawing.Size(193, 33)
        btnItem_Register_SalesDetail.TabIndex = 81
        btnItem_Register_SalesDetail.Text = "Sales &Detail"
        btnItem_Register_SalesDetail.UseVisualStyleBackColor = False
        '
        'panelPrintEport
        '
        panelPrintEport.BackColor = System.Drawing.Color.White
        panelPrintEport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        panelPrintEport.Controls.Add(btnExport_Quit)
        panelPrintEport.Controls.Add(Label50)
        panelPrintEport.Controls.Add(btnExport_Html)

    End Sub


End Class
