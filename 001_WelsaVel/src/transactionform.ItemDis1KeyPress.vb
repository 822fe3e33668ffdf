' Handles keyboard entry and checking for the first item-level discount box in the transaction
' form's item editor. The key handler returns to the grid on Esc. On Enter it walks a
' settings-driven chain that opens one follow-up prompt or saves the line. It keeps only digits,
' the decimal point and backspace in the box. The text-change handler checks the typed percentage
' against the item's and the user's maximum discount, counting bill discount already used
' elsewhere. It stores the outcome in chkDiscount, which the Enter branch reads before moving on.
Imports System.Data
Imports WelsaVel.setupmodule
Imports WelsaVel.partiesmodule
Imports WelsaVel.transactionmodule
Imports WelsaVel.reportmodule
Imports WelsaVel.Inventorymodule
Imports WelsaVel.batchModule
Imports WelsaVel.formula
Imports WelsaVel.ReportViewerForm
Imports System.Data.SqlClient
Imports System.Math
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' KeyPress delivers characters, so 38 below is the '&amp;' character, not an arrow key.
    ''' </summary>
    Private Sub txtItemDis1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemDis1.KeyPress
        Dim keyAscii As Short = CShort(Asc(e.KeyChar))
        ' Esc abandons the item line: the edit boxes are disabled and focus goes back to the grid
        ' cell given by RowIndex and myDgvCurrentCellName.
        If keyAscii = 27 Then
            textsOfItems = False
            disabletext()
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If
        If keyAscii = 13 Then
            ' chkDiscount is cleared before focus moves to txtItemRate, so the chain below runs
            ' only if it is True again once focus has moved.
            chkDiscount = False
            txtItemRate.Focus()

            If chkDiscount = True Then
                ' With two item discounts configured, Enter just moves on to the second box.
                If Trim(Setting.ItemDisc) = "2" Then
                    txtItemDis2.Focus()

                ElseIf (Val((txtItemQty.Text)) <> 0 Or Val((txtItemQty1.Text)) <> 0 Or Val((txtItemQtyFree.Text)) <> 0) And Val((txtItemRate.Text)) <> 0 Then
                    ' The first matching branch wins, so at most one follow-up opens per Enter.
                    ' And binds tighter than Or, so "R" applies only to types P and D, while "Y"
                    ' and "I" apply to every type; nothing is asked while modifying a list entry.
                    If (Not myListModify AndAlso (Setting.AskExtraItemDetail = "Y" Or Setting.AskExtraItemDetail = "I" Or (Setting.AskExtraItemDetail = "R") And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D"))) And myItemSecondryDetail = "YES" Then
                        If Setting.AskExtraItemDetailAt = "A" Then
                            Call_ExtraDetail()
                        ElseIf Setting.AskExtraItemDetailAt = "B" Then
                            Update_ExtraDetail()
                        End If
                    ElseIf (Setting.VolumeDis1 <> "N") And (Setting.VolumeDisAsk = "Y" Or (Setting.VolumeDisAsk = "S" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or (Setting.VolumeDisAsk = "P" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D"))) Then
                        shado("Volume")
                        panelVolumeDis.Visible = True
                        txtVDis1.Focus()
                    ElseIf (Setting.VolumeDis2 <> "N") And (Setting.VolumeDisAsk = "Y" Or (Setting.VolumeDisAsk = "S" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or (Setting.VolumeDisAsk = "P" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D"))) Then
                        shado("Volume")
                        panelVolumeDis.Visible = True
                        txtVDis2.Focus()
                    ElseIf (Setting.ItemWiseExpensesAsk <> "N") And (Setting.ItemWiseExpensesAsk = "Y" Or (Setting.ItemWiseExpensesAsk = "S") And mdistype(TFindex) = "S" Or (Setting.ItemWiseExpensesAsk = "I" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or (Setting.ItemWiseExpensesAsk = "P" And mdistype(TFindex) = "P") Or (Setting.ItemWiseExpensesAsk = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D"))) Then
                        shado("expensesItemWise")
                        txtExpensesItem1.Focus()
                    ElseIf Setting.TestReportItemWise = "A" Then
                        ' ITRindex is bumped so each test report form gets its own slot, and the
                        ' shadow overlay is reopened to align with the new form.
                        ShadowForm.Close()
                        ITRindex += 1
                        newTestReportWiseForm(ITRindex) = New ItemWiseTestReportForm
                        newTestReportWiseForm(ITRindex).myDt = testRptDt
                        newTestReportWiseForm(ITRindex).myReportType = "1 Report"
                        newTestReportWiseForm(ITRindex).myVoucherNo = MyVoucherNo
                        newTestReportWiseForm(ITRindex).myPartyCode = MyPartyCode
                        newTestReportWiseForm(ITRindex).myItemCode = MyItemCode
                        ' Grid rows are zero-based, so row 0 becomes item serial 1.
                        newTestReportWiseForm(ITRindex).myItemSrno = RowIndex + 1
                        newTestReportWiseForm(ITRindex).myItemName = myItemName
                        newTestReportWiseForm(ITRindex).myItemCodeName = myItemCodeName
                        newTestReportWiseForm(ITRindex).myItemBatch = myItemBatch
                        ShadowForm.Show()
                        ShadowForm.ShadoAlign(newTestReportWiseForm(ITRindex))
                        newTestReportWiseForm(ITRindex).txtReportType.Focus()
                        Me.Enabled = False
                    ElseIf (Setting.SalManItemWise = "B" Or ((mdistype(TFindex) = "S" Or mdistype(TFindex) = "R") And Setting.SalManItemWise = "I")) Or (mdistype(TFindex) = "P" And Setting.SalManItemWise = "R") Then
                        shado("itemwise")
                        txtItemWiseSalMan.Focus()
                    ElseIf Setting.AutoRemark <> "N" Then
                        shado("ItemTaxDetail")
                    ElseIf Setting.RateChangeSave = "Y" And Val((txtItemRate.Text)) <> MyItemSrate Then
                        shado("ratechange")
                    ElseIf Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0 Or (mdistype(TFindex) = "D" And MyPartyCode = "176") Then
                        SaveItemInDis(False)
                    Else
                        checknewbatch = 0
                        disabletext()
                    End If
                Else
                    txtItemAmount.Focus()
                End If
            End If
        End If
        If keyAscii = 38 Then
            txtItemRate.Focus()
        End If
        ' Characters other than digits, '.' (46) and backspace (8) are zeroed and marked handled.
        ' This also swallows Esc, Enter and '&' after they have been acted on.
        If keyAscii < 48 Or keyAscii > 57 Then
            If keyAscii <> 46 And keyAscii <> 8 Then
                keyAscii = 0
            End If
        End If
        If keyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Also runs on the reset to "0.000" below, which passes through untouched because Val gives 0.
    ''' </summary>
    Private Sub txtItemDis1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemDis1.TextChanged
        If Val(sender.Text) <> 0 Then
            Dim maxDiscount As Double = 0
            Dim TotalDis As Double = 0
            Try
                ' This row's own first bill discount. If there is no current row or the cell won't
                ' convert, the error is ignored and 0 is used.
                TotalDis = DGV.Item("disa1", DGV.CurrentRow.Index).Value
            Catch ex As Exception

            End Try

            ' Bill discount used by other rows, as a percentage of the subtotal, rounded to three
            ' places and floored at 0. Example: 150 bill discount, 50 on this row and a 2000
            ' subtotal give (150 - 50) / 2000 * 100 = 5.000.
            maxDiscount = IIf(Round((Val(txtBillDis1Amount.Text) - TotalDis) / Val(lblTotalSub.Text) * 100, 3) > 0, Round((Val(txtBillDis1Amount.Text) - TotalDis) / Val(lblTotalSub.Text) * 100, 3), 0)
            ' Applies only when the item has a limit and disType2(TFindex) is "9". Example: limit
            ' 10, maxDiscount 5 and entry 7 sum to 12 > 10, so the box is reset and 5 is offered.
            If MyItemMaximumDiscount > 0 AndAlso Val(sender.Text) > 0 AndAlso maxDiscount + Val(txtItemDis1.Text) > MyItemMaximumDiscount AndAlso disType2(TFindex) = "9" Then
                ErrorProvider1.SetError(sender, "Discount Allowed Upto : " & MyItemMaximumDiscount - maxDiscount & " and Max Limit is : " & MyItemMaximumDiscount)
                txtItemDis1.Text = "0.000"
                sender.focus()
                MessageForm.meLoadFrom = Me
                MessageForm.meFocusTo = sender
                MessageForm.msg1 = "Sorry..!"
                MessageForm.msg2 = "Discount Allowed Upto.. " & Math.Round(MyItemMaximumDiscount - maxDiscount, 3) & "% and Max Limit is : " & MyItemMaximumDiscount & "%"
                MessageForm.msg3 = "Press Any key to continue"
                MessageForm.Show()
                chkDiscount = False
            Else
                chkDiscount = True
            End If
            If chkDiscount = True Then
                ' Checked only after the item limit passes, on every type, with the same sum; a
                ' limit of 0 means none.
                If UserPowerMaximumDiscount > 0 Then
                    If maxDiscount + Val(txtItemDis1.Text) > UserPowerMaximumDiscount Then
                        ErrorProvider1.SetError(sender, "Discount Allowed Upto : " & UserPowerMaximumDiscount - maxDiscount & " and Max Limit is : " & UserPowerMaximumDiscount)
                        txtItemDis1.Text = "0.000"
                        sender.focus()
                        MessageForm.meLoadFrom = Me
                        MessageForm.meFocusTo = sender
                        MessageForm.msg1 = "Sorry..!"
                        MessageForm.msg2 = "Discount Allowed Upto.. " & Math.Round((UserPowerMaximumDiscount - maxDiscount), 3) & "% and Max Limit is : " & UserPowerMaximumDiscount & "%"
                        MessageForm.msg3 = "Press Any key to continue"
                        MessageForm.Show()
                        chkDiscount = False
                        Exit Sub
                    End If
                End If
            End If

            If chkDiscount = True Then
                chkDiscount = True
            End If
        End If
    End Sub


End Class
