' Handles keystrokes in the item cost box of a transaction entry. Escape leaves the item entry and
' returns focus to the grid cell at RowIndex. Enter walks a priority chain of Setting flags and
' the document type in mdistype(TFindex); it opens the first prompt that applies or, when none
' does and any quantity is nonzero, saves the item through SaveItemInDis. Only digits, period,
' minus and backspace reach the box, and every other key, Escape and Enter included, is swallowed
' after any action it triggers.
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    Private Sub txtItemCost_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtItemCost.KeyPress
        ' Asc gives a character code, not a physical key, so 38 below is the '&' character.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 27 Then
            textsOfItems = False
            disabletext()
            DGV.Enabled = True
            ' RowIndex and myDgvCurrentCellName must name an existing cell, or the grid indexer
            ' throws before focus returns.
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If

        If KeyAscii = 13 Then
            ' When the trimmed ItemDisc is anything but "N", Enter only moves to the first item
            ' discount box.
            If Trim(Setting.ItemDisc) = "N" Then
                ' And binds tighter than Or, so only "R" is limited to types P and D, while "Y" or
                ' "I" qualify for any type, and all of them also need myItemSecondryDetail =
                ' "YES". Example: "R" with type "S" skips extra details. With AskExtraItemDetailAt
                ' other than "A" or "B", nothing happens.
                If (Setting.AskExtraItemDetail = "Y" Or Setting.AskExtraItemDetail = "I" Or Setting.AskExtraItemDetail = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D")) And myItemSecondryDetail = "YES" Then
                    If Setting.AskExtraItemDetailAt = "A" Then
                        Call_ExtraDetail()
                    ElseIf Setting.AskExtraItemDetailAt = "B" Then
                        Update_ExtraDetail()
                    End If
                Else
                    If Setting.VolumeDisAsk = "N" Then
                        ' Val gives 0 for empty or non-numeric text, so a blank quantity or rate
                        ' sends focus to the amount box before any prompt.
                        If Val(txtItemQty.Text) = 0 Or Val(txtItemRate.Text) = 0 Then
                            txtItemAmount.Focus()
                        ElseIf (Setting.ItemWiseExpensesAsk <> "N") And (Setting.ItemWiseExpensesAsk = "Y" Or (Setting.ItemWiseExpensesAsk = "S" And mdistype(TFindex) = "S") Or (Setting.ItemWiseExpensesAsk = "I" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or (Setting.ItemWiseExpensesAsk = "P" And mdistype(TFindex) = "P") Or (Setting.ItemWiseExpensesAsk = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D"))) Then

                            ' Expenses are asked for every type under "Y", type S under "S", S R W
                            ' O L under "I", P under "P", and P B Q C D under "R".
                            shado("expensesItemWise")
                            txtExpensesItem1.Focus()

                        ElseIf Setting.TestReportItemWise = "A" Then

                            ShadowForm.Close()
                            ' Incrementing first gives each Enter press its own array slot, and
                            ' the new form is filled before ShadowForm aligns and shows it.
                            ITRindex += 1
                            newTestReportWiseForm(ITRindex) = New ItemWiseTestReportForm
                            newTestReportWiseForm(ITRindex).myDt = testRptDt
                            newTestReportWiseForm(ITRindex).myReportType = "1 Report"
                            newTestReportWiseForm(ITRindex).myVoucherNo = MyVoucherNo
                            newTestReportWiseForm(ITRindex).myPartyCode = MyPartyCode
                            newTestReportWiseForm(ITRindex).myItemCode = MyItemCode
                            ' The serial is one-based, so grid row 0 becomes item 1.
                            newTestReportWiseForm(ITRindex).myItemSrno = RowIndex + 1
                            newTestReportWiseForm(ITRindex).myItemName = myItemName
                            newTestReportWiseForm(ITRindex).myItemCodeName = myItemCodeName
                            newTestReportWiseForm(ITRindex).myItemBatch = myItemBatch
                            ShadowForm.Show()
                            ShadowForm.ShadoAlign(newTestReportWiseForm(ITRindex))
                            newTestReportWiseForm(ITRindex).txtReportType.Focus()
                            ' Disabling this form keeps input on the report form until this form
                            ' is enabled again.
                            Me.Enabled = False

                        ElseIf Setting.SalManItemWise = "B" Or (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R") And Setting.SalManItemWise = "I" Or mdistype(TFindex) = "P" And Setting.SalManItemWise = "R" Then

                            ' The preceding test lets "B" apply to every type, "I" only to S and
                            ' R, and "R" only to P.
                            shado("itemwise")
                            txtItemWiseSalMan.Focus()

                        ElseIf Setting.AutoRemark <> "N" Then

                            shado("ItemTaxDetail")

                        ElseIf Setting.RateChangeSave = "Y" And (Val(txtItemRate.Text) <> MyItemSrate) Then

                            ' The rate is compared numerically with MyItemSrate, so "10" and
                            ' "10.00" count as unchanged.
                            shado("ratechange")

                        ElseIf Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0 Then

                            ' Any nonzero quantity, first, second or free, is enough to save. If
                            ' all are zero, checknewbatch is reset and the entry boxes are
                            ' disabled instead.
                            SaveItemInDis(False)

                        Else
                            checknewbatch = 0
                            disabletext()
                        End If

                    ElseIf (Setting.VolumeDis1 <> "N") And (Setting.VolumeDisAsk = "Y" Or (Setting.VolumeDisAsk = "S" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or (Setting.VolumeDisAsk = "P" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D"))) Then

                        ' Both volume branches use the same type groups, "S" for S R W O L and "P"
                        ' for P B Q C D, and VolumeDis1 is offered before VolumeDis2 when both are
                        ' on.
                        shado("Volume")
                        panelVolumeDis.Visible = True
                        txtVDis1.Focus()


                    ElseIf (Setting.VolumeDis2 <> "N") And (Setting.VolumeDisAsk = "Y" Or (Setting.VolumeDisAsk = "S" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or (Setting.VolumeDisAsk = "P" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D"))) Then

                        shado("Volume")
                        panelVolumeDis.Visible = True
                        txtVDis2.Focus()


                    ElseIf (Setting.ItemWiseExpensesAsk <> "N") And (Setting.ItemWiseExpensesAsk = "Y" Or (Setting.ItemWiseExpensesAsk = "S" And mdistype(TFindex) = "S") Or (Setting.ItemWiseExpensesAsk = "I" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or (Setting.ItemWiseExpensesAsk = "P" And mdistype(TFindex) = "P") Or (Setting.ItemWiseExpensesAsk = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D"))) Then

                        shado("expensesItemWise")
                        txtExpensesItem1.Focus()


                    Else
                        ' The volume panel is hidden before the same tail chain used when volume
                        ' discounts are not asked.
                        panelVolumeDis.Visible = False

                        If Setting.AutoRemark <> "N" Then

                            shado("ItemTaxDetail")

                        ElseIf Setting.RateChangeSave = "Y" And (Val(txtItemRate.Text) <> MyItemSrate) Then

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

        If KeyAscii = 38 Then
            txtItemRate.Focus()
        End If

        ' Digits 48-57, period 46, backspace 8 and minus 45 pass, and everything else is zeroed.
        ' This includes 13, 27 and 38, so those keys are consumed after their handlers run.
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 46 Then
                If KeyAscii <> 8 Then
                    If KeyAscii <> 45 Then KeyAscii = 0
                End If
            End If
        End If
        ' Setting Handled stops the rejected character from being inserted into the box.
        If KeyAscii = 0 Then e.Handled = True
    End Sub

End Class
