' Handles keyboard, focus and formatting behaviour for the transaction form's item rate fields,
' the purchase-order generation panel and the per-item tax detail panel. Rate and cost text is
' rounded on focus loss, with a decimal count chosen by the document type code in
' mdistype(TFindex). The purchase-order panel passes its Pending PO/SO choices to
' ItemGroupListForm and leaves this form disabled while that list is open.
' panelItemDetail_ReArrange opens the tax detail panel and sets myItemTaxDetailModify, and
' Save_ItemTaxDetail later reads that flag to decide whether to update the line, save the item or
' return focus to a named field. Pressing Enter walks the tax fields in a fixed chain that ends at
' the first remark field.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared LostFocus handler for rate and cost. It restores the normal colours, clears the
    ''' information label, repaints the volume-discount fields to their panel background, and then
    ''' rounds the value. The decimal count comes from the setting that matches the document type:
    ''' for example, with DecimalSales = 2 on an "S" document, "12.5" becomes "12.50", and
    ''' non-numeric text becomes "0.00" because Val returns 0. A type code that no branch lists
    ''' leaves the text exactly as typed.
    ''' </summary>
    Private Sub txtItemRate_Leave(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtItemRate.LostFocus, txtItemCost.LostFocus
        Sender.BackColor = colorMybaseBack
        Sender.ForeColor = colorMybaseTextFore
        lblInformation.Text = ""
        txtVDis1.BackColor = panelVolumeDis.BackColor
        txtVDis2.BackColor = panelVolumeDis.BackColor
        txtVDisType1.BackColor = panelVolumeDis.BackColor
        txtVDisType2.BackColor = panelVolumeDis.BackColor
        ' The groups below map document type codes to decimal settings: S uses sales, P uses
        ' purchase, B/Q/O/L/V use issues, and R/W/C/D/X use receives.
        If (mdistype(TFindex) = "S") Then
            Sender.Text = Format(Val(Sender.Text), "0." + StrDup(CInt(Setting.DecimalSales), "0"))
        ElseIf (mdistype(TFindex) = "P") Then
            Sender.Text = Format(Val(Sender.Text), "0." + StrDup(CInt(Setting.DecimalPurchase), "0"))
        ElseIf (mdistype(TFindex) = "B") Or (mdistype(TFindex) = "Q") Or (mdistype(TFindex) = "O") Or (mdistype(TFindex) = "L") Or (mdistype(TFindex) = "V") Then
            Sender.Text = Format(Val(Sender.Text), "0." + StrDup(CInt(Setting.DecimalIssues), "0"))
        ElseIf (mdistype(TFindex) = "R") Or (mdistype(TFindex) = "W") Or (mdistype(TFindex) = "C") Or (mdistype(TFindex) = "D") Or (mdistype(TFindex) = "X") Then
            Sender.Text = Format(Val(Sender.Text), "0." + StrDup(CInt(Setting.DecimalReceives), "0"))
        End If
    End Sub
    ''' <summary>
    ''' Leave handler that runs in addition to the LostFocus formatter above. It raises the sales
    ''' rate to the item's stored rate, and it formats the raised value itself with DecimalSales.
    ''' </summary>
    Private Sub txtItemRate_Leave_CheckDecrease(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItemRate.Leave
        ' The clamp runs only when this permission flag equals "Y" and only on "S" or "V"
        ' documents. Example: with MyItemSrate = 100, a typed 95 becomes "100.00" at two decimals,
        ' while a typed 105 is left alone.
        If UserPower.UserCanDecreaseSalesRate = "Y" Then
            If ((mdistype(TFindex) = "S" Or mdistype(TFindex) = "V")) Then
                If (Val(txtItemRate.Text) < MyItemSrate) Then
                    txtItemRate.Text = Format(MyItemSrate, "0." + StrDup(CInt(Setting.DecimalSales), "0"))
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Restores the resting colours of the purchase-order option fields; TxtPOPending_Enter below
    ''' sets the highlight they replace.
    ''' </summary>
    Private Sub TxtPOPending_Leave(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles TxtPOPendingSO.Leave, TxtPOPendingPO.Leave, TxtPOMinimum.Leave
        Sender.BackColor = Color.SeaShell
        Sender.ForeColor = Color.Navy
    End Sub
    Private Sub TxtPOPending_Enter(sender As Object, e As EventArgs) Handles TxtPOPendingSO.Enter, TxtPOPendingPO.Enter, TxtPOMinimum.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub TxtPOMinimum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPOMinimum.KeyPress
        ' Every key is passed to ChangeTextForAll together with the option text for this field;
        ' the two Pending fields do the same with "Yes,No".
        Call ChangeTextForAll(Me, Asc(e.KeyChar), TxtPOMinimum, "Minimum")
    End Sub
    Private Sub TxtPOPendingPO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPOPendingPO.KeyPress
        Call ChangeTextForAll(Me, Asc(e.KeyChar), TxtPOPendingPO, "Yes,No")
    End Sub
    Private Sub TxtPOPendingSO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPOPendingSO.KeyPress
        Call ChangeTextForAll(Me, Asc(e.KeyChar), TxtPOPendingSO, "Yes,No")
    End Sub
    ''' <summary>
    ''' Enter moves forward one tab stop and Up moves back one, simulated through SendKeys; all
    ''' other keys fall through.
    ''' </summary>
    Private Sub TxtPOPending_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtPOMinimum.KeyDown, TxtPOPendingPO.KeyDown, TxtPOPendingSO.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If

    End Sub
    Private Sub btnPurOrder_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPurOrder_Cancel.Enter, BtnPurOrder_Generate.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnPurOrder_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPurOrder_Cancel.Leave, BtnPurOrder_Generate.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Escape closes the purchase-order panel and its shadow and hands control back to the grid;
    ''' the Generate click is the only other way out of the panel shown here.
    ''' </summary>
    Private Sub btnPurOrder_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles BtnPurOrder_Cancel.KeyDown, BtnPurOrder_Generate.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelPurOrder.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Disables this form before opening the group list, so the list is the only thing the user can
    ''' work with. ShadowForm2 is closed and then shown again to reset it. The list form's mode,
    ''' caller name ("purOrder" appended to this form's name), base "min" and the two Pending
    ''' answers are all set before ShadoAlign is called with it.
    ''' </summary>
    Private Sub btnPurOrder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPurOrder_Generate.Click
        Me.Enabled = False
        panelPurOrder.Visible = False
        panelShadow.Visible = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        ItemGroupListForm.loadFor = "selectgroup"
        ItemGroupListForm.meCallFrom = Me.Name + "purOrder"
        ItemGroupListForm.PurchaseOrderBase = "min"
        ItemGroupListForm.PurchaseOrderBase_PendingPO = TxtPOPendingPO.Text
        ItemGroupListForm.PurchaseOrderBase_PendingSO = TxtPOPendingSO.Text
        ShadowForm2.ShadoAlign(ItemGroupListForm)
        ItemGroupListForm.DGV.Focus()
        ' If the group list came back with no rows, there is nothing to choose from. The list is
        ' closed and this form and its grid are re-enabled here; otherwise this form stays
        ' disabled when the handler returns.
        If ItemGroupListForm.DGV.Rows.Count <= 0 Then
            ItemGroupListForm.Close()
            Me.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Lays out and opens the item tax detail panel. typ "A" opens it on the tax fields and "R"
    ''' opens it on the remarks only; any other value sets visibility but neither shows the panel
    ''' nor changes myItemTaxDetailModify.
    ''' </summary>
    Sub panelItemDetail_ReArrange(ByVal typ As String)
        Label14.Visible = True
        txtItemDetailTax.Visible = True
        If Setting.VatWithGST = "Y" Then
            TxtVatGST.Visible = True
        Else
            TxtVatGST.Visible = False
        End If
        ' When GST is active, LOCAL shows split SGST/CGST fields and hides the single tax field,
        ' while CENTRAL shows the IGST label with the single tax field. Any other type leaves the
        ' single tax field visible, as set at the top of this method.
        If (meAsGst = "yes" And Setting.GstApply = "Y") Then
            If (txtType.Text = "LOCAL") Then
                txtItemDetailTax.Visible = False
                lblItemDetailIGST.Visible = False
                Label85.Visible = True
                Label86.Visible = True
                txtItemDetaiCGST.Visible = True
                txtItemDetaiSGST.Visible = True
                txtItemDetaiSGST.Focus()
            ElseIf (txtType.Text = "CENTRAL") Then
                lblItemDetailIGST.Visible = True
                txtItemDetaiSGST.Visible = False
                Label85.Visible = False
                txtItemDetaiCGST.Visible = False
                Label86.Visible = False
                txtItemDetailTax.Visible = True
            End If
        Else
            ' When GST is not active, all IGST, CGST and SGST parts are hidden, and only the
            ' single tax field set visible above remains.
            lblItemDetailIGST.Visible = False
            Label85.Visible = False
            Label86.Visible = False
            txtItemDetaiCGST.Visible = False
            txtItemDetaiSGST.Visible = False
        End If
        If Setting.LBT = "Y" Then
            lblLbtHead.Visible = True
            txtItemDetailLBT.Visible = True
        Else
            lblLbtHead.Visible = False
            txtItemDetailLBT.Visible = False
        End If
        ' The tax sub-panel is shown by default and hidden only on the "R" path, so remark-only
        ' editing never passes through the tax fields.
        PanelItemTAxDetail_Tax.Visible = True
        If (typ = "A") Then
            ' "auto" tells Save_ItemTaxDetail to save or discard the whole item line when the
            ' panel is closed.
            myItemTaxDetailModify = "auto"
            panelItemTaxDetail.Visible = True
            txtItemDetailTax.Focus()
        ElseIf (typ = "R") Then
            PanelItemTAxDetail_Tax.Visible = False
            myItemTaxDetailModify = "auto"
            panelItemTaxDetail.Visible = True
            txtItemDetailRemark1.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Shared highlight for every field on the tax detail panel; ItemDetailTexts_Leave below
    ''' restores the resting colours.
    ''' </summary>
    Private Sub ItemDetailTexts_Enter(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtExciseItemWiseRate.Enter, txtExciseItemWise.Enter, txtTaxOnFree.Enter, TxtRateOnBases.Enter, txtItemDetailClaimP.Enter, txtItemDetaiSGST.Enter, txtItemDetaiCGST.Enter, txtItemDetailTaxType.Enter, txtItemDetailTaxInEx.Enter, txtItemDetailMrp.Enter, txtItemDetailLBT.Enter, txtItemDetailTax.Enter, txtItemDetailClaimAmt.Enter, txtItemDetailClaimQty.Enter, txtExtraCharge.Enter, txtExtraOnUnit.Enter, txtItemDetailRemark8.Enter, txtItemDetailRemark7.Enter, txtItemDetailRemark6.Enter, txtItemDetailRemark5.Enter, txtItemDetailRemark1.Enter, txtItemDetailRemark2.Enter, txtItemDetailRemark3.Enter, txtItemDetailRemark4.Enter
        Sender.BackColor = colorMybaseSelectedBack
        Sender.ForeColor = colorMybaseSelectedFore
    End Sub
    Private Sub ItemDetailTexts_Leave(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtExciseItemWiseRate.Leave, txtExciseItemWise.Leave, txtTaxOnFree.Leave, TxtRateOnBases.Leave, txtItemDetailClaimP.Leave, txtItemDetaiSGST.Leave, txtItemDetaiCGST.Leave, txtItemDetailTaxType.Leave, txtItemDetailTaxInEx.Leave, txtItemDetailMrp.Leave, txtItemDetailLBT.Leave, txtItemDetailTax.Leave, txtItemDetailClaimAmt.Leave, txtItemDetailClaimQty.Leave, txtExtraCharge.Leave, txtExtraOnUnit.Leave, txtItemDetailRemark8.Leave, txtItemDetailRemark7.Leave, txtItemDetailRemark6.Leave, txtItemDetailRemark5.Leave, txtItemDetailRemark1.Leave, txtItemDetailRemark2.Leave, txtItemDetailRemark3.Leave, txtItemDetailRemark4.Leave
        Sender.BackColor = Color.SeaShell
        Sender.ForeColor = Color.Blue
    End Sub


    ''' <summary>
    ''' Up steps back one field except on the field with TabIndex 0. Escape and PageDown (Keys.Next)
    ''' both close the panel through Save_ItemTaxDetail, so leaving the panel always commits it.
    ''' </summary>
    Private Sub txtItemDetailText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExciseItemWiseRate.KeyDown, txtExciseItemWise.KeyDown, txtTaxOnFree.KeyDown, TxtRateOnBases.KeyDown, txtItemDetailClaimP.KeyDown, txtItemDetaiSGST.KeyDown, txtItemDetaiCGST.KeyDown, txtItemDetailTaxType.KeyDown, txtItemDetailTaxInEx.KeyDown, txtItemDetailMrp.KeyDown, txtItemDetailLBT.KeyDown, txtItemDetailTax.KeyDown, txtItemDetailClaimAmt.KeyDown, txtItemDetailClaimQty.KeyDown, txtExtraCharge.KeyDown, txtExtraOnUnit.KeyDown, txtItemDetailRemark8.KeyDown, txtItemDetailRemark7.KeyDown, txtItemDetailRemark6.KeyDown, txtItemDetailRemark5.KeyDown, txtItemDetailRemark1.KeyDown, txtItemDetailRemark2.KeyDown, txtItemDetailRemark3.KeyDown, txtItemDetailRemark4.KeyDown, TxtVatGST.KeyDown
        If (e.KeyCode = Keys.Up) And (sender.TabIndex > 0) Then
            SendKeys.Send("+{Tab}")
        End If
        If (e.KeyCode = Keys.Escape) Then
            Save_ItemTaxDetail()
        ElseIf (e.KeyCode = Keys.Next) Then
            Save_ItemTaxDetail()
        End If
    End Sub
    ''' <summary>
    ''' Closes the tax detail panel and acts on myItemTaxDetailModify. "direct" writes the detail
    ''' through Update_ItemTaxDetail and returns to the grid. "auto" finishes the item line. Any
    ''' other value is treated as the name of the item field to refocus, and an unknown name just
    ''' hides the panel.
    ''' </summary>
    Private Sub Save_ItemTaxDetail()
        If (myItemTaxDetailModify = "direct") Then
            panelShadow.Visible = False
            panelItemTaxDetail.Visible = False
            Update_ItemTaxDetail()
            DGV.Enabled = True
            DGV.Focus()

        ElseIf (myItemTaxDetailModify = "auto") Then
            panelShadow.Visible = False
            panelItemTaxDetail.Visible = False
            ' The rate check comes first, so a changed rate takes priority even when quantities
            ' are entered. Example: with RateChangeSave = "Y", a rate of 105 against MyItemSrate =
            ' 100 calls shado("ratechange") and exits early, skipping the save and leaving
            ' panelItemWise as it is.
            If (Setting.RateChangeSave = "Y") And (Val(txtItemRate.Text) <> MyItemSrate) Then
                shado("ratechange")
                Exit Sub
            ElseIf (Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0) Then
                SaveItemInDis(False)
            Else
                batchModule.checknewbatch = 0
                disabletext()
            End If
            panelItemWise.Visible = False
            panelShadow.Visible = False
            DGV.Focus()
        Else
            panelItemTaxDetail.Visible = False
            panelShadow.Visible = False
            If myItemTaxDetailModify = "txtItemQty" Then
                txtItemQty.Focus()
            ElseIf myItemTaxDetailModify = "txtItemQty1" Then
                txtItemQty1.Focus()
            ElseIf myItemTaxDetailModify = "txtItemQtyFree" Then
                txtItemQtyFree.Focus()
            ElseIf myItemTaxDetailModify = "txtItemRate" Then
                txtItemRate.Focus()
            ElseIf myItemTaxDetailModify = "txtItemDis1" Then
                txtItemDis1.Focus()
            ElseIf myItemTaxDetailModify = "txtItemDis2" Then
                txtItemDis2.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' TxtVatGST takes "V" or "G". Enter moves to the first visible tax field: the single tax
    ''' field, then SGST, then the tax type field.
    ''' </summary>
    Private Sub TxtVatGST_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtVatGST.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)
        Call ChangeTextForAll(Me, keyAscii, TxtVatGST, "V,G")
        If keyAscii = 13 Then
            If (txtItemDetailTax.Visible) Then
                txtItemDetailTax.Focus()
            ElseIf (txtItemDetaiSGST.Visible) Then
                txtItemDetaiSGST.Focus()
            Else
                txtItemDetailTaxType.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Character code 19 is Ctrl+S. It saves from any field of the panel, the same as Escape or
    ''' PageDown.
    ''' </summary>
    Private Sub txtItemDetailText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtExciseItemWiseRate.KeyPress, txtExciseItemWise.KeyPress, txtTaxOnFree.KeyPress, txtItemDetailClaimP.KeyPress, txtItemDetaiSGST.KeyPress, txtItemDetaiCGST.KeyPress, txtItemDetailTaxType.KeyPress, txtItemDetailTaxInEx.KeyPress, txtItemDetailMrp.KeyPress, txtItemDetailLBT.KeyPress, txtItemDetailTax.KeyPress, txtItemDetailClaimAmt.KeyPress, txtItemDetailClaimQty.KeyPress, txtExtraCharge.KeyPress, txtExtraOnUnit.KeyPress, txtItemDetailRemark8.KeyPress, txtItemDetailRemark7.KeyPress, txtItemDetailRemark6.KeyPress, txtItemDetailRemark5.KeyPress, txtItemDetailRemark1.KeyPress, txtItemDetailRemark2.KeyPress, txtItemDetailRemark3.KeyPress, txtItemDetailRemark4.KeyPress, TxtVatGST.KeyPress
        If (Asc(e.KeyChar) = 19) Then
            Save_ItemTaxDetail()
        End If
    End Sub


    Private Sub txtItemDetailTax_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtItemDetailTax.KeyPress
        ' The char code is compared with Keys.Enter, whose value is 13, the code Enter produces.
        ' The percentage is rounded to DecimalGSTper places; for example, with 2 places "18"
        ' becomes "18.00".
        If Asc(e.KeyChar) = Keys.Enter Then
            txtItemDetailTax.Text = Format(Val(txtItemDetailTax.Text), "0." + StrDup(CInt(setupmodule.Setting.DecimalGSTper), "0"))
            If (txtItemDetaiSGST.Visible) Then
                txtItemDetaiSGST.Focus()
            Else
                txtItemDetailTaxType.Focus()
            End If
        End If
    End Sub
    Private Sub txtItemDetaiSGST_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtItemDetaiSGST.KeyPress
        ' SGST hands on to CGST when that field is shown; otherwise it jumps straight to the tax
        ' type field.
        If Asc(e.KeyChar) = Keys.Enter Then
            txtItemDetaiSGST.Text = Format(Val(txtItemDetaiSGST.Text), "0." + StrDup(CInt(setupmodule.Setting.DecimalGSTper), "0"))
            If (txtItemDetaiCGST.Visible) Then
                txtItemDetaiCGST.Focus()
            Else
                txtItemDetailTaxType.Focus()
            End If
        End If
    End Sub
    Private Sub txtItemDetaiCGST_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtItemDetaiCGST.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtItemDetaiCGST.Text = Format(Val(txtItemDetaiCGST.Text), "0." + StrDup(CInt(setupmodule.Setting.DecimalGSTper), "0"))
            txtItemDetailTaxType.Focus()
        End If
    End Sub
    Private Sub txtItemDetailTaxType_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtItemDetailTaxType.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)
        ' Tax type options are "T", "P" and "E"; Enter moves on to the inclusive/exclusive field.
        Call ChangeTextForAll(Me, keyAscii, txtItemDetailTaxType, "T,P,E")
        If keyAscii = Keys.Enter Then
            txtItemDetailTaxInEx.Focus()
        End If
    End Sub


    Private Sub txtItemDetailTaxInEx_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtItemDetailTaxInEx.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)
        ' Inclusive/exclusive options are "IS", "ES", "IM" and "EM"; Enter moves on to MRP.
        Call ChangeTextForAll(Me, keyAscii, txtItemDetailTaxInEx, "IS,ES,IM,EM")
        If keyAscii = Keys.Enter Then
            txtItemDetailMrp.Focus()
        End If
    End Sub
    ''' <summary>
    ''' MRP is always rounded to two places, whatever the decimal settings. LBT comes next only when
    ''' it is both enabled in settings and visible; otherwise focus skips to the claim percent.
    ''' </summary>
    Private Sub txtItemDetailMrp_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtItemDetailMrp.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtItemDetailMrp.Text = Format(Val(txtItemDetailMrp.Text), "0.00")
            If Setting.LBT = "Y" And txtItemDetailLBT.Visible = True Then
                txtItemDetailLBT.Focus()
            Else
                txtItemDetailClaimP.Focus()
            End If
        End If
    End Sub
    Private Sub txtItemDetailLBT_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtItemDetailLBT.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtItemDetailLBT.Text = Format(Val(txtItemDetailLBT.Text), "0.00")
            txtItemDetailClaimP.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The claim percent, amount and quantity fields chain to one another on Enter without any
    ''' rounding, unlike the MRP, LBT and extra charge fields.
    ''' </summary>
    Private Sub txtItemDetailClaimP_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtItemDetailClaimP.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtItemDetailClaimAmt.Focus()
        End If
    End Sub
    Private Sub txtItemDetailClaimAmt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtItemDetailClaimAmt.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtItemDetailClaimQty.Focus()
        End If
    End Sub
    Private Sub txtItemDetailClaimQty_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtItemDetailClaimQty.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtExtraCharge.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The extra charge is rounded to two places before focus moves to its basis field.
    ''' </summary>
    Private Sub txtExtraCharge_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtExtraCharge.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtExtraCharge.Text = Format(Val(txtExtraCharge.Text), "0.00")
            txtExtraOnUnit.Focus()
        End If
    End Sub
    Private Sub txtExtraOnUnit_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtExtraOnUnit.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)
        ' Basis options are "PerUnit" and "LumSum". If the tax-on-free field is hidden, Enter
        ' leaves focus where it is.
        Call ChangeTextForAll(Me, keyAscii, txtExtraOnUnit, "PerUnit,LumSum")
        If keyAscii = Keys.Enter Then
            If (txtTaxOnFree.Visible) Then
                txtTaxOnFree.Focus()
            End If
        End If
    End Sub

    Private Sub txtTaxOnFree_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtTaxOnFree.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)
        ' The same applies here: Enter moves on only when the excise field is visible.
        Call ChangeTextForAll(Me, keyAscii, txtTaxOnFree, "YES,NO")
        If keyAscii = Keys.Enter Then
            If (txtExciseItemWise.Visible) Then
                txtExciseItemWise.Focus()
            End If
        End If
    End Sub
    Private Sub txtExciseItemWise_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtExciseItemWise.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)
        ' The excise field offers "MRP", "RATE" and "NO" only when ExciseOnMrpOrRate is "I" and
        ' ExciseItemWise is "Y"; under any other setting it offers "YES" and "NO".
        If Setting.ExciseOnMrpOrRate = "I" AndAlso Setting.ExciseItemWise = "Y" Then
            Call ChangeTextForAll(Me, keyAscii, txtExciseItemWise, "MRP,RATE,NO")
        Else
            Call ChangeTextForAll(Me, keyAscii, txtExciseItemWise, "YES,NO")
        End If

        If keyAscii = Keys.Enter Then
            txtExciseItemWiseRate.Focus()
        End If
    End Sub
    Private Sub txtExciseItemWiseRate_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtExciseItemWiseRate.KeyPress
        If Asc(e.KeyChar) = 13 Then
            TxtRateOnBases.Focus()
        End If
    End Sub
    Private Sub TxtRateOnBases_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtRateOnBases.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)
        ' "QUINTAL" is offered only when comptype contains "MANDI". InStr returns a 1-based
        ' position, or 0 when the text is absent. Enter then goes to the first remark field, which
        ' ends the tax field chain.
        Call ChangeTextForAll(Me, keyAscii, TxtRateOnBases, IIf(InStr(comptype, "MANDI") > 0, "QTY,QUINTAL", "QTY"))
        If keyAscii = 13 Then
            txtItemDetailRemark1.Focus()
        End If
    End Sub


End Class
