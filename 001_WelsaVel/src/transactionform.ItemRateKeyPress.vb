' Handles keystrokes in the item rate box of the transaction form's item detail panel. Escape
' abandons item entry and returns to the grid. Enter may first fill the first volume discount from
' the free quantity, then moves focus to the next prompt chosen by settings and by the transaction
' type in mdistype(TFindex); the chain ends in SaveItemInDis when a quantity is present. Plus,
' asterisk and slash open rate overlays through shado and disable the detail panel. Last, any
' character that is not numeric is swallowed.
Imports WelsaVel.AI.TransactionModule
Imports WelsaVel.AI
Imports Booster.Speech.ClassMain
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Web.Script.Serialization

Partial Class transactionform
    Inherits System.Windows.Forms.Form


#Region "item details panel"
    Private Sub txtItemRate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemRate.KeyPress
        ' KeyAscii is a local copy of the key. Setting it to 0 below does not change e.KeyChar;
        ' only e.Handled suppresses the character.
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 27 Then
            textsOfItems = False
            disabletext()
            DGV.Enabled = True
            ' RowIndex and myDgvCurrentCellName put focus back on the grid cell that item entry
            ' started from.
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If


        If KeyAscii = 13 Then
            ' And binds tighter than Or here, so the ask clause holds for "Y", for "S" with type
            ' S, R, W, O or L, or for "P" with type P, B, Q, C or D. The same clause is repeated
            ' at the volume discount prompts below.
            If Val(txtItemQtyFree.Text) > 0 And Setting.FreeQtyValueInVolumeDiscount = "Y" And Setting.VolumeDis1 <> "N" And ((Setting.VolumeDisAsk = "Y" Or Setting.VolumeDisAsk = "S" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") Or Setting.VolumeDisAsk = "P" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D"))) Then
                If MyItemPack > 0 Then
                    ' With free quantity 2, rate 150 and pack 10, the discount is 2 * 150 / 10 =
                    ' 30.00. With no positive pack, the same inputs give 300.00.
                    txtVDis1.Text = Format(Val(txtItemQtyFree.Text) * Val(txtItemRate.Text) / MyItemPack, "0.00")
                Else
                    txtVDis1.Text = Format(Val(txtItemQtyFree.Text) * Val(txtItemRate.Text), "0.00")
                End If
            End If

            ' Appending String.Empty keeps Mid working when the name is Nothing. Items whose code
            ' name starts with "$$$" skip every follow-up prompt and are saved at once.
            If Mid(myItemCodeName & String.Empty, 1, 3) = "$$$" Then
                SaveItemInDis(False)
            Else
                ' The amount flags are set only when at least one quantity and the rate are both
                ' positive.
                If (Val(txtItemQty.Text) > 0 Or Val(txtItemQty1.Text) > 0 Or Val(txtItemQtyFree.Text) > 0) And Val(txtItemRate.Text) > 0 Then
                    amountEnter = False
                    amountEnterQtyRate = "A"
                End If
                ' The order of follow-ups is: the cost box if it is visible; else the settings
                ' chain when ItemDisc is "N"; otherwise the item discount box.
                If txtItemCost.Visible = True Then
                    txtItemCost.Focus()
                ElseIf Trim(Setting.ItemDisc) = "N" Then
                    ' This check applies to "Y" or "I" for any type, or "R" for type P or D, and
                    ' only for items whose secondary detail flag is "YES". Any
                    ' AskExtraItemDetailAt value other than "A" or "B" does nothing.
                    If (Setting.AskExtraItemDetail = "Y" Or Setting.AskExtraItemDetail = "I" Or Setting.AskExtraItemDetail = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D")) And myItemSecondryDetail = "YES" Then
                        If Setting.AskExtraItemDetailAt = "A" Then
                            Call_ExtraDetail()
                        ElseIf Setting.AskExtraItemDetailAt = "B" Then
                            Update_ExtraDetail()
                        End If
                    ElseIf Setting.VolumeDisAsk = "N" Then
                        ' Only the primary quantity is tested here, so a zero txtItemQty sends
                        ' focus to the amount box even when txtItemQty1 has a value.
                        If Val(txtItemQty.Text) = 0 Or Val(txtItemRate.Text) = 0 Then
                            txtItemAmount.Focus()
                        ElseIf (Setting.ItemWiseExpensesAsk <> "N" And
                   (Setting.ItemWiseExpensesAsk = "Y" Or
                    (Setting.ItemWiseExpensesAsk = "S" And mdistype(TFindex) = "S") Or
                    (Setting.ItemWiseExpensesAsk = "I" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or
                    (Setting.ItemWiseExpensesAsk = "P" And mdistype(TFindex) = "P") Or
                    (Setting.ItemWiseExpensesAsk = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D")))) Then
                            ' The expenses prompt matches "Y" for every type, "S" for type S only,
                            ' "I" for S, R, W, O or L, "P" for P only, and "R" for P, B, Q, C or
                            ' D.
                            shado("expensesItemWise")
                            txtExpensesItem1.Focus()

                        ElseIf Setting.TestReportItemWise = "A" Then

                            ShadowForm.Close()
                            ' ITRindex is incremented before use, so each item gets a fresh slot
                            ' in newTestReportWiseForm. The item serial passed in is 1-based
                            ' (RowIndex + 1).
                            ITRindex += 1
                            newTestReportWiseForm(ITRindex) = New ItemWiseTestReportForm
                            newTestReportWiseForm(ITRindex).myDt = testRptDt
                            newTestReportWiseForm(ITRindex).myReportType = "1 Report"
                            newTestReportWiseForm(ITRindex).myVoucherNo = MyVoucherNo
                            newTestReportWiseForm(ITRindex).myPartyCode = MyPartyCode
                            newTestReportWiseForm(ITRindex).myItemCode = MyItemCode
                            newTestReportWiseForm(ITRindex).myItemSrno = RowIndex + 1
                            newTestReportWiseForm(ITRindex).myItemName = myItemName
                            newTestReportWiseForm(ITRindex).myItemCodeName = myItemCodeName
                            newTestReportWiseForm(ITRindex).myItemBatch = myItemBatch
                            ShadowForm.Show()
                            ShadowForm.ShadoAlign(newTestReportWiseForm(ITRindex))
                            newTestReportWiseForm(ITRindex).txtReportType.Focus()
                            ' This form is disabled so that input goes to the report form aligned
                            ' over the shadow form.
                            Me.Enabled = False
                        ElseIf (Setting.SalManItemWise = "B" Or (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R") And Setting.SalManItemWise = "I" Or mdistype(TFindex) = "P" And Setting.SalManItemWise = "R") Then

                            ' The salesman prompt applies for "B" on any type, "I" on type S or R,
                            ' and "R" on type P.
                            shado("itemwise")
                            txtItemWiseSalMan.Focus()

                        ElseIf Setting.AutoRemark <> "N" Then

                            shado("ItemTaxDetail")

                        ElseIf Setting.RateChangeSave = "Y" And Val(txtItemRate.Text) <> MyItemSrate Then

                            ' The rate change prompt appears only when the typed rate differs from
                            ' MyItemSrate.
                            shado("ratechange")

                        ElseIf Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0 Then

                            SaveItemInDis(False)
                        Else
                            ' With every quantity zero, nothing is saved; checknewbatch is reset
                            ' and the entry boxes are disabled.
                            checknewbatch = 0
                            disabletext()

                        End If

                    Else
                        If Setting.VolumeDis1 <> "N" And ((Setting.VolumeDisAsk = "Y" Or Setting.VolumeDisAsk = "S" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") Or Setting.VolumeDisAsk = "P" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D"))) Then
                            shado("Volume")
                            panelVolumeDis.Visible = True
                            txtVDis1.Focus()
                        ElseIf (Setting.VolumeDis2 <> "N" And ((Setting.VolumeDisAsk = "Y" Or Setting.VolumeDisAsk = "S" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") Or Setting.VolumeDisAsk = "P" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D")))) Then
                            shado("Volume")
                            panelVolumeDis.Visible = True
                            txtVDis2.Focus()
                        ElseIf (Setting.ItemWiseExpensesAsk <> "N" And
                   (Setting.ItemWiseExpensesAsk = "Y" Or
                    (Setting.ItemWiseExpensesAsk = "S" And mdistype(TFindex) = "S") Or
                    (Setting.ItemWiseExpensesAsk = "I" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or
                    (Setting.ItemWiseExpensesAsk = "P" And mdistype(TFindex) = "P") Or
                    (Setting.ItemWiseExpensesAsk = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D")))) Then
                            shado("expensesItemWise")
                            txtExpensesItem1.Focus()
                        Else
                            ' The volume panel is hidden before the remaining chain. This chain
                            ' mirrors the one under VolumeDisAsk "N" but has no test report or
                            ' salesman steps.
                            panelVolumeDis.Visible = False
                            If Setting.AutoRemark <> "N" Then
                                shado("ItemTaxDetail")
                            ElseIf Setting.RateChangeSave = "Y" And Val(txtItemRate.Text) <> MyItemSrate Then
                                shado("ratechange")
                            ElseIf Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0 Then
                                SaveItemInDis(False)
                            Else
                                checknewbatch = 0
                                disabletext()
                            End If
                        End If
                    End If
                Else
                    txtItemDis1.Focus()
                End If
            End If
        End If

        If KeyAscii = 38 Then
            If txtItemQtyFree.Visible = True Then
                txtItemQtyFree.Focus()
            Else
                txtItemQty.Focus()
            End If
        End If

        If KeyAscii = 43 Then
            ' The plus key reloads rateDGV for the current item and batch, and opens the rate list
            ' only if rows came back.
            rateDGV_Load(MyItemCode, txtItemBatch.Text)
            If rateDGV.Rows.Count > 0 Then
                shado("rateABCList")
                panelItemDetail.Enabled = False
                rateDGV.Focus()
            End If
        ElseIf KeyAscii = 42 Then
            ' The asterisk and slash keys do not reload rateDGV. They test whatever rows it
            ' already holds, so they do nothing until a plus-key load has found rates.
            If rateDGV.Rows.Count > 0 Then
                txtRateConvert.Text = txtItemRate.Text
                shado("rateConvert")
                panelItemDetail.Enabled = False
                txtRateConvert.Focus()
            End If
        ElseIf KeyAscii = 47 Then
            If rateDGV.Rows.Count > 0 Then
                txtRateConvert.Text = txtItemRate.Text
                shado("NetRate")
                panelItemDetail.Enabled = False
                txtNetRateQty.Focus()
            End If
        End If


        ' Only digits, period, backspace and minus are kept. For example, '+' (43) is outside 48
        ' to 57 and is none of the allowed codes, so it is zeroed and never typed; Enter and
        ' Escape are swallowed the same way after their actions run.
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 46 Then
                If KeyAscii <> 8 Then
                    If KeyAscii <> 45 Then
                        KeyAscii = 0
                    End If
                End If
            End If
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If


    End Sub

#End Region

End Class
