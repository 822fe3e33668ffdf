' Handles keyboard entry for the item tax-detail panel and for the bill-level discount and
' add/less boxes of the transaction form. Enter in the last remark box closes the tax panel and
' acts on the mode in myItemTaxDetailModify: it writes the panel back to the grid rows through
' Update_ItemTaxDetail, saves the item being entered, or returns focus to the item box that opened
' the panel. Bill discount boxes turn a percentage into an amount against subtotals taken from
' dtDis or MyTranTotals, or turn an amount back into a percentage, and then move focus along a
' fixed chain that ends at payment or save. Every numeric box filters keystrokes to digits and a
' few control keys, and Escape sends the user back to the grid's last row.
Imports System.Data.SqlClient
Imports System.Math
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports System.Data.Common
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports WavesControlsLib

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter (13) closes the tax-detail panel, and what follows depends on the mode string set when
    ''' the panel was opened. Space or plus in an empty box opens a remark picker instead.
    ''' </summary>
    Private Sub txtItemDetailRemark8_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtItemDetailRemark8.KeyPress
        Dim keyNo As Int16 = Asc(e.KeyChar)
        If keyNo = 13 Then
            ' "direct" mode edits a row already in the grid, so the panel values are written back
            ' and focus returns to the grid.
            If myItemTaxDetailModify = "direct" Then
                panelShadow.Visible = False
                panelItemTaxDetail.Visible = False
                Update_ItemTaxDetail()
                DGV.Enabled = True
                DGV.Focus()
            Else
                ' "auto" mode means the panel was opened while an item was being entered, so Enter
                ' also completes the item.
                If myItemTaxDetailModify = "auto" Then
                    panelShadow.Visible = False
                    panelItemTaxDetail.Visible = False
                    If Setting.RateChangeSave = "Y" And Val(txtItemRate.Text) <> MyItemSrate Then
                        shado("ratechange")
                        Exit Sub
                    Else
                        ' The item is saved only if at least one of the three quantities is
                        ' non-zero, or in the mdistype "D" / party "176" case. Otherwise
                        ' checknewbatch is reset and disabletext runs, so nothing is added.
                        If Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0 Or
                            (mdistype(TFindex) = "D" And MyPartyCode = "176") Then
                            SaveItemInDis(False)
                        Else
                            checknewbatch = 0
                            disabletext()
                        End If
                    End If
                    panelItemWise.Visible = False
                    panelShadow.Visible = False
                    DGV.Focus()
                Else
                    ' Any other mode holds the name of the item box that opened the panel, and
                    ' focus goes back there. This chain covers txtItemRate, which the else branch
                    ' of Update_ItemTaxDetail does not.
                    panelItemTaxDetail.Visible = False
                    panelShadow.Visible = False
                    If myItemTaxDetailModify = "txtItemQty" Then
                        txtItemQty.Focus()
                    Else
                        If myItemTaxDetailModify = "txtItemQty1" Then
                            txtItemQty1.Focus()
                        Else
                            If myItemTaxDetailModify = "txtItemQtyFree" Then
                                txtItemQtyFree.Focus()
                            Else
                                If myItemTaxDetailModify = "txtItemRate" Then
                                    txtItemRate.Focus()
                                Else
                                    If myItemTaxDetailModify = "txtItemDis1" Then
                                        txtItemDis1.Focus()
                                    Else
                                        If myItemTaxDetailModify = "txtItemDis2" Then
                                            txtItemDis2.Focus()
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Else
            ' Space (32) in an empty box opens a stacked selection list of distinct rem8 values
            ' from the dis table. The form stays disabled until the list hands focus back to
            ' meFocusTo. sltIndex and IndexShadow are shared stack counters, so each open list and
            ' shadow takes the next slot. Handled stops the space from being typed.
            If keyNo = 32 And txtItemDetailRemark8.Text.Trim.Length = 0 Then
                Me.Enabled = False
                sltIndex = sltIndex + 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                newSelectionListForm(sltIndex).myFieldName = "rem8"
                newSelectionListForm(sltIndex).myTableName = "dis"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).meFocusTo = txtItemDetailRemark8
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARKS"
                IndexShadow = IndexShadow + 1 : newShadowForm(IndexShadow) = New ShadowForm : newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                newSelectionListForm(sltIndex).DGV.Focus()
                e.Handled = True
            Else
                ' Plus (43) opens the same list but limits it to the current item by appending "
                ' AND code=" and MyItemCode to the where clause. The code is concatenated
                ' unquoted, so it is treated as a number.
                If keyNo = 43 And txtItemDetailRemark8.Text.Trim.Length = 0 Then
                    Me.Enabled = False
                    sltIndex = sltIndex + 1
                    newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                    newSelectionListForm(sltIndex).meLoadAs = Me.Name
                    newSelectionListForm(sltIndex).meLoadFrom = Me
                    newSelectionListForm(sltIndex).myFieldName = "rem8"
                    newSelectionListForm(sltIndex).myTableName = "dis"
                    newSelectionListForm(sltIndex).myGroupBy = "yes"
                    newSelectionListForm(sltIndex).meFocusTo = txtItemDetailRemark8
                    newSelectionListForm(sltIndex).myWhereCondition = " AND code=" & MyItemCode
                    newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARKS"
                    IndexShadow = IndexShadow + 1 : newShadowForm(IndexShadow) = New ShadowForm : newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                    newSelectionListForm(sltIndex).DGV.Focus()
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' In "direct" mode, copies the panel into every dtDis row whose misc1 matches the current grid
    ''' row, recalculates the bill and refreshes the grid. In any other mode it only closes the
    ''' panel and refocuses the item box named by the mode.
    ''' </summary>
    Public Sub Update_ItemTaxDetail()
        If myItemTaxDetailModify = "direct" Then

            Dim CurrentRow As Integer
            ' misc1 holds a 1-based row number, so the grid index gets one added. For example, the
            ' third grid row (index 2) selects the rows where misc1=3.
            CurrentRow = DGV.CurrentRow.Index + 1
            For Each dRow As DataRow In dtDis.Select("misc1=" & CurrentRow)

                ' For GST bills, LOCAL splits tax into the SGST and CGST boxes with IGST at zero,
                ' and CENTRAL puts the single tax box into IGST. Any other case zeroes all three
                ' and stores the tax in ssta. In the GST branch, ssta is left untouched.
                If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                    If txtType.Text = "LOCAL" Then
                        dRow!sgstp = Val(txtItemDetaiSGST.Text)
                        dRow!cgstp = Val(txtItemDetaiCGST.Text)
                        dRow!igstp = 0
                    Else
                        If txtType.Text = "CENTRAL" Then
                            dRow!sgstp = 0
                            dRow!cgstp = 0
                            dRow!igstp = Val(txtItemDetailTax.Text)
                        End If
                    End If
                Else
                    dRow!sgstp = 0
                    dRow!cgstp = 0
                    dRow!igstp = 0
                    dRow!ssta = Val(txtItemDetailTax.Text)
                End If
                ' The tax code is stored as the trimmed tax type followed directly by the trimmed
                ' inclusive/exclusive marker.
                dRow!tax = Trim(txtItemDetailTaxType.Text) & Trim(txtItemDetailTaxInEx.Text)
                dRow!mrp = Val(txtItemDetailMrp.Text)
                dRow!lbtp = Val(txtItemDetailLBT.Text)
                dRow!clmamt = Val(txtItemDetailClaimAmt.Text)
                dRow!clmqty = Val(txtItemDetailClaimQty.Text)
                dRow!bedyn = txtExciseItemWise.Text
                dRow!bedp = Val(txtExciseItemWiseRate.Text)
                ' misc5 is a fixed-position flag string. Padding it with 250 spaces makes sure
                ' positions 3–5 exist before the Mid statement overwrites them in place, and the
                ' result is cut back to 250 characters. Position 3 takes the first character of
                ' tax-on-free, 4 takes TxtVatGST, and 5 takes "P" for QTY or else the first letter
                ' of the rate basis.
                Dim xSt As String = dRow("misc5") & Space(250)
                Mid(xSt, 3, 1) = Mid(txtTaxOnFree.Text, 1, 1)
                Mid(xSt, 4, 1) = TxtVatGST.Text
                Mid(xSt, 5, 1) = IIf(TxtRateOnBases.Text = "QTY", "P", Mid(TxtRateOnBases.Text, 1, 1))
                dRow!misc5 = Mid(xSt, 1, 250)
                dRow!rem1 = txtItemDetailRemark1.Text
                dRow!rem2 = txtItemDetailRemark2.Text
                dRow!rem3 = txtItemDetailRemark3.Text
                dRow!rem4 = txtItemDetailRemark4.Text
                dRow!rem5 = txtItemDetailRemark5.Text
                dRow!rem6 = txtItemDetailRemark6.Text
                dRow!rem7 = txtItemDetailRemark7.Text
                dRow!rem8 = txtItemDetailRemark8.Text
                ' nera uses position 1 as the extra-charge flag, padded the same way and cut to
                ' 255 characters. LumSum stores the charge as entered. PerUnit multiplies it by
                ' the row's qty, so a charge of 2.5 with qty 4 stores 10. Any other unit leaves
                ' both ssex and the flag unchanged.
                Dim xStr As String = dRow("nera") & Space(250)

                If txtExtraOnUnit.Text = "LumSum" Then
                    dRow!ssex = Val(txtExtraCharge.Text)
                    Mid(xStr, 1, 1) = "L"
                ElseIf txtExtraOnUnit.Text = "PerUnit" Then
                    dRow!ssex = Val(txtExtraCharge.Text) * dRow!qty
                    Mid(xStr, 1, 1) = "P"
                End If
                dRow!nera = Mid(xStr, 1, 255)
            Next
            ' Totals are recalculated only after every matching row is updated. The grid is then
            ' refreshed and the cursor is put back on the same row, in the column named by
            ' myDgvCurrentCellName.
            Bill_Calculations()
            myListModify = True
            list1_refresh("1")
            panelItemTaxDetail.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(CurrentRow - 1).Cells(myDgvCurrentCellName)
            DGV.Focus()
        Else
            panelItemTaxDetail.Visible = False
            panelShadow.Visible = False

            ' Non-direct modes only return focus. txtItemRate is not in this list, so in that mode
            ' focus stays where the panel left it.
            If myItemTaxDetailModify = "txtItemQty" Then
                txtItemQty.Focus()

            ElseIf myItemTaxDetailModify = "txtItemQty1" Then
                txtItemQty1.Focus()
            ElseIf myItemTaxDetailModify = "txtItemQtyFree" Then
                txtItemQtyFree.Focus()
            ElseIf myItemTaxDetailModify = "txtItemDis1" Then
                txtItemDis1.Focus()
            ElseIf myItemTaxDetailModify = "txtItemDis2" Then
                txtItemDis2.Focus()
            End If
        End If
    End Sub

#Region " Bill Total Calculations "

    ''' <summary>
    ''' Enter on bill discount 1 % fills the amount box from the percentage and moves to the amount
    ''' box.
    ''' </summary>
    Private Sub txtBillDis1Per_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBillDis1Per.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Escape disables the totals panel and puts the grid cursor on its last row. The key then
        ' falls through to the filter below, which marks it handled.
        If KeyAscii = 27 Then
            panelTotals.Enabled = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Item(myDgvCurrentCellName, DGV.Rows.Count - 1)
            DGV.Focus()
        End If


        If KeyAscii = 13 Then
            If dtDis.Rows.Count > 0 Then
                ' Rows whose mfritem is DELETE or CANCEL are left out. The base is the gross
                ' rate_qty less both item discounts. For example, 1000 − (50 + 30) = 920, and 5%
                ' of that gives 46.00 when Setting.Deci is 2.
                Dim tot As Double = dtDis.Compute("sum(rate_qty)", "mfritem<>'DELETE' and mfritem<>'CANCEL'")
                Dim sum1 As Double = dtDis.Compute("sum(discamo1)", "mfritem<>'DELETE' and mfritem<>'CANCEL'")
                Dim sum2 As Double = dtDis.Compute("sum(discamo2)", "mfritem<>'DELETE' and mfritem<>'CANCEL'")

                Dim sum As Double
                sum = tot - (sum1 + sum2)
                txtBillDis1Amount.Text = Format(Val(sum) * Val(txtBillDis1Per.Text) / 100, "0." & StrDup(Setting.Deci, "0"))
            End If
            ' The percentage is reformatted to three decimals even when the grid is empty and no
            ' amount was computed.
            txtBillDis1Per.Text = Format(Val(txtBillDis1Per.Text), "0.000")
            txtBillDis1Amount.Focus()
        End If

        ' Only digits, minus (45), dot (46) and backspace (8) reach the box. Every other key,
        ' Enter and Escape included, is marked handled.
        If (KeyAscii < 48 Or KeyAscii > 57) Then
            If KeyAscii <> 45 And KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Checks the item discount % plus the bill discount 1 % against the user's maximum, but only
    ''' when a limit is set and disType2 is "9". For example, item discount 50 on a subtotal of 1000
    ''' gives 5.000%, and typing 8 against a limit of 10 makes 13, which fails.
    ''' </summary>
    Private Sub txtBillDis1Per_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBillDis1Per.TextChanged
        Dim itemdisper As Double = 0

        itemdisper = Math.Round(Val(lblTotalItemDiscount.Text) / Val(lblTotalSub.Text) * 100, 3)

        If UserPowerMaximumDiscount > 0 AndAlso itemdisper + Val(txtBillDis1Per.Text) > UserPowerMaximumDiscount AndAlso disType2(TFindex) = "9" Then

            ' With owner notification on, the excess is accepted and only flagged through
            ' chkDiscount. Otherwise the box is reset to "0.000", which raises this handler again,
            ' so chkDiscount is set to False last, after that nested call. The message shows the
            ' remaining allowance, for example 10 − 5 = 5%.
            If UserPower.MaxDiscountNotificationToOwner = "Y" Then
                chkDiscount = True
            Else
                ErrorProvider1.SetError(sender, "Discount Allowed Upto : " & UserPowerMaximumDiscount)
                txtBillDis1Per.Text = "0.000"
                sender.focus()

                MessageForm.meLoadFrom = Me
                MessageForm.meFocusTo = sender
                MessageForm.msg1 = "Sorry..!"
                MessageForm.msg2 = "Discount Allowed Upto.. " & Math.Round(UserPowerMaximumDiscount - itemdisper, 3) & "% and Max Limit is : " & UserPowerMaximumDiscount & "%"
                MessageForm.msg3 = "Press Any key to continue"
                MessageForm.Show()
                chkDiscount = False

            End If
        Else
            ErrorProvider1.SetError(sender, String.Empty)
            chkDiscount = True
        End If
    End Sub

    ''' <summary>
    ''' The key code is passed to JetLoad_KeyPress before any handling here.
    ''' </summary>
    Private Sub txtBillDis1Amount_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBillDis1Amount.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call JetLoad_KeyPress(KeyAscii, eventSender, Me)
        If KeyAscii = 27 Then
            panelTotals.Enabled = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Item(myDgvCurrentCellName, DGV.Rows.Count - 1)
            DGV.Focus()
        End If

        If KeyAscii = 13 Then
            ' When the End-key setting is "E" and End_PGDN is "End", Enter on this box finishes
            ' the bill instead of moving to the next field.
            If setting.EndKey = "E" And End_PGDN = "End" Then
                panelTotals.Enabled = False
                ' The percentage is derived from the amount, and then the amount is rebuilt from
                ' the 3-decimal percentage so the two stay consistent. For example, 47 on 920
                ' gives 5.109%, and 920 × 5.109 / 100 = 47.0028, shown as 47.00.
                If Val(txtBillDis1Amount.Text) <> 0 Then
                    txtBillDis1Per.Text = Format(Val(txtBillDis1Amount.Text) / Val(MyTranTotals.SubTotalForBillDiscount1) * 100, "0.000")
                    txtBillDis1Amount.Text = Format(Val(myTranTotals.SubTotalForBillDiscount1) * Val(txtBillDis1Per.Text) / 100, "0." & StrDup(Setting.Deci, "0"))
                Else
                    txtBillDis1Per.Text = Format(0, "0.000")
                    txtBillDis1Amount.Text = Format(0, "0." & StrDup(Setting.Deci, "0"))
                End If
                ' VB's And binds tighter than Or, so this reads: a sale where (cash is asked and
                ' status is CASH) or status is SPLIT, or any pay-mode rows already exist. Those
                ' cases go to the cash advisor.
                If (mdistype(TFindex) = "S" AndAlso (setting.AskCashInBill = "Y" And txtStatus.Text = "CASH" Or txtStatus.Text = "SPLIT")) Or myDtPayModes.Rows.Count > 0 Then
                    CashAdvisor_Show()

                Else

                    ' Otherwise the save panel opens directly. For the listed calling contexts it
                    ' is narrowed and the challan-to-bill button is hidden.
                    PaymentStatus = True
                    If MyCheckTransaction = "new" Or MyCheckTransaction = "modify" Or MyCheckTransaction = "modify_fromNew" Or MyCheckTransaction = "Ledger" Or MyCheckTransaction = "DayBook" Or MyCheckTransaction = "ItemLedger" Or MyCheckTransaction = "GrossProfit" Or MyCheckTransaction = "OutStanding" Or MyCheckTransaction = SalePurchaseRegisterForm.Name Then
                        panelSave.Width = 260
                        btnChallanToBill.Visible = False
                    End If
                    panelSave.Visible = True
                    shado("Save")
                    btnSaveBill.Focus()

                End If
            Else
                ' This is the normal path: the same percentage/amount reconciliation, then focus
                ' moves to discount 2 if two bill discounts are configured, or else to the other
                ' add/less percentage or amount.
                If Val(txtBillDis1Amount.Text) <> 0 Then
                    txtBillDis1Per.Text = Format(Val(txtBillDis1Amount.Text) / Val(MyTranTotals.SubTotalForBillDiscount1) * 100, "0.000")
                    txtBillDis1Amount.Text = Format(Val(MyTranTotals.SubTotalForBillDiscount1) * Val(txtBillDis1Per.Text) / 100, "0." & StrDup(Setting.Deci, "0"))
                Else
                    txtBillDis1Per.Text = Format(0, "0.000")
                    txtBillDis1Amount.Text = Format(0, "0." & StrDup(Setting.Deci, "0"))
                End If
                If Setting.BillDisHowMany = "2" Then
                    txtBillDis2Per.Focus()
                Else
                    If txtOtherAddLess1Per.Visible = True Then
                        txtOtherAddLess1Per.Focus()
                    Else
                        txtOther1Amount.Focus()
                    End If
                End If
            End If
        End If

        ' Unlike the percentage box, minus is rejected here.
        If (KeyAscii < 48 Or KeyAscii > 57) Then
            If KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Enter computes discount 2 on the base left after discount 1, so the two discounts compound.
    ''' </summary>
    Private Sub txtBillDis2Per_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBillDis2Per.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            panelTotals.Enabled = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Item(myDgvCurrentCellName, DGV.Rows.Count - 1)
            DGV.Focus()
        End If

        If KeyAscii = 13 Then
            If dtDis.Rows.Count > 0 Then
                Dim tot As Double = dtDis.Compute("sum(rate_qty)", "mfritem<>'DELETE' and mfritem<>'CANCEL'")
                Dim sum1 As Double = dtDis.Compute("sum(discamo1)", "mfritem<>'DELETE' and mfritem<>'CANCEL'")
                Dim sum2 As Double = dtDis.Compute("sum(discamo2)", "mfritem<>'DELETE' and mfritem<>'CANCEL'")

                Dim sum As Double
                ' Continuing the example, 920 − 46 = 874, and 2% of that is 17.48.
                sum = tot - (sum1 + sum2) - Val(txtBillDis1Amount.Text)
                txtBillDis2Amount.Text = Format(Val(sum) * Val(txtBillDis2Per.Text) / 100, "0." & StrDup(Setting.Deci, "0"))
            End If

            txtBillDis2Per.Text = Format(Val(txtBillDis2Per.Text), "0.000")
            txtBillDis2Amount.Focus()
        End If

        If (KeyAscii < 48 Or KeyAscii > 57) Then
            If KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    Private Sub txtBillDis2Amount_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBillDis2Amount.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            panelTotals.Enabled = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Item(myDgvCurrentCellName, DGV.Rows.Count - 1)
            DGV.Focus()
        End If

        If KeyAscii = 13 Then
            ' Only a positive amount is converted back into a percentage against
            ' SubTotalForBillDiscount2. Zero or a negative value resets both boxes to zero.
            If Val(txtBillDis2Amount.Text) > 0 Then
                txtBillDis2Per.Text = Format(Val(txtBillDis2Amount.Text) / Val(MyTranTotals.SubTotalForBillDiscount2) * 100, "0.000")
                txtBillDis2Amount.Text = Format(Val(MyTranTotals.SubTotalForBillDiscount2) * Val(txtBillDis2Per.Text) / 100, "0." & StrDup(Setting.Deci, "0"))
            Else
                txtBillDis2Per.Text = Format(0, "0.000")
                txtBillDis2Amount.Text = Format(0, "0." & StrDup(Setting.Deci, "0"))
            End If
            If txtOtherAddLess1Per.Visible = True Then
                txtOtherAddLess1Per.Focus()
            Else
                txtOther1Amount.Focus()
            End If
        End If


        If (KeyAscii < 48 Or KeyAscii > 57) Then
            If KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    ''' <summary>
    ''' Total VAT has no Enter handling here; it only takes Escape and filters keystrokes.
    ''' </summary>
    Private Sub txtTotalVat_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTotalVat.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            panelTotals.Enabled = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Item(myDgvCurrentCellName, DGV.Rows.Count - 1)
            DGV.Focus()
        End If

        If (KeyAscii < 48 Or KeyAscii > 57) Then
            If KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

#End Region

    ''' <summary>
    ''' Enter computes other add/less 1 from its percentage, with the base chosen by
    ''' OtherAddLess1PerBeforeAfter.
    ''' </summary>
    Private Sub txtOtherAddLess1Per_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherAddLess1Per.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            panelTotals.Enabled = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Item(myDgvCurrentCellName, DGV.Rows.Count - 1)
            DGV.Focus()
        End If

        If KeyAscii = 13 Then
            ' A zero percentage leaves a manually typed amount untouched.
            If Val(txtOtherAddLess1Per.Text) <> 0 Then
                ' "B" applies the percentage before tax: subtotal less the item discount and both
                ' bill discounts. For example, 1000 − 80 − 46 − 17.48 = 856.52, and 1% gives 8.57.
                ' Any other setting adds total VAT first, so with VAT 100 the base is 956.52 and
                ' the result is 9.57.
                If Setting.OtherAddLess1PerBeforeAfter = "B" Then
                    txtOther1Amount.Text = Format((Val(lblTotalSub.Text) - myTranTotals.Totalitemdisc - myTranTotals.Totalbilldiscount - myTranTotals.Totalbilldiscount2) * Val(txtOtherAddLess1Per.Text) / 100, "0." & StrDup(Setting.Deci, "0"))
                Else
                    txtOther1Amount.Text = Format((Val(lblTotalSub.Text) - myTranTotals.Totalitemdisc - myTranTotals.Totalbilldiscount - myTranTotals.Totalbilldiscount2 + Val(txtTotalVat.Text)) * Val(txtOtherAddLess1Per.Text) / 100, "0." & StrDup(Setting.Deci, "0"))
                End If
            End If
            txtOther1Amount.Focus()
        End If

        If (KeyAscii < 48 Or KeyAscii > 57) Then
            ' Minus is allowed so the percentage can be negative, turning the add into a less.
            If KeyAscii <> 46 And KeyAscii <> 8 And KeyAscii <> 45 Then KeyAscii = 0
        End If


        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

End Class
