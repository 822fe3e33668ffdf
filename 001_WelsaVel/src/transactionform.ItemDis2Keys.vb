' Handles keys and text changes in the second item-discount box and the volume-discount type box
' of the transaction form, and checks item discounts against an item cap and a user cap. Enter in
' the second discount box runs a first-match chain of settings tests that picks the next input
' step. Those steps are extra item detail, the volume-discount panel, item-wise expenses, a new
' test report form, item-wise salesman, remark, rate change, or saving the item. Escape in either
' box returns focus to the grid cell at RowIndex. TextChanged and Validating set the shared
' chkDiscount flag and an ErrorProvider message, which Validated clears.
Imports System.ComponentModel

Partial Class transactionform
    Inherits System.Windows.Forms.Form

    Private Sub txtItemDis2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemDis2.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)

        ' Escape (27) abandons item entry: text boxes are disabled and the grid gets focus back at
        ' the saved row and column name.
        If keyAscii = 27 Then
            textsOfItems = False
            disabletext()
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If
        If keyAscii = 13 Then

            ' VB's And binds tighter than Or, so the transaction-type test only qualifies the "R"
            ' setting; "Y" and "I" pass for any type, and every case also needs
            ' myItemSecondryDetail = "YES".
            If (Setting.AskExtraItemDetail = "Y" Or Setting.AskExtraItemDetail = "I" Or Setting.AskExtraItemDetail = "R" And _
            (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D")) And myItemSecondryDetail = "YES" Then
                ' Only "A" and "B" act here; any other AskExtraItemDetailAt value leaves Enter
                ' doing nothing further.
                If Setting.AskExtraItemDetailAt = "A" Then
                    Call_ExtraDetail()
                ElseIf Setting.AskExtraItemDetailAt = "B" Then
                    Update_ExtraDetail()
                End If
            Else

                Dim findType As String


                ' The volume panel opens when VolumeDis1 is on and VolumeDisAsk matches the type:
                ' "Y" for any type, "S" for S/R/W/O/L, "P" for P/B/Q/C/D.
                If (Setting.VolumeDis1 <> "N" And (Setting.VolumeDisAsk = "Y" Or (Setting.VolumeDisAsk = "S" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or (Setting.VolumeDisAsk = "P" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D")))) Then
                    findType = "Volume"          '(3-Jun-18)
                    shado(findType)
                    panelVolumeDis.Visible = True '(3-Jun-18)
                    txtVDis1.Focus()
                ElseIf (Setting.VolumeDis2 <> "N" And (Setting.VolumeDisAsk = "Y" Or (Setting.VolumeDisAsk = "S" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or (Setting.VolumeDisAsk = "P" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D")))) Then
                    ' Same type test as above, but reached only when VolumeDis1 is "N", so focus
                    ' starts on the second volume box.
                    findType = "Volume"          '(3-Jun-18)
                    shado(findType)
                    panelVolumeDis.Visible = True '(3-Jun-18)
                    txtVDis2.Focus()
                ElseIf (Setting.ItemWiseExpensesAsk <> "N" And (Setting.ItemWiseExpensesAsk = "Y" Or (Setting.ItemWiseExpensesAsk = "S" And mdistype(TFindex) = "S") Or Setting.ItemWiseExpensesAsk = "I" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") Or (Setting.ItemWiseExpensesAsk = "P" And mdistype(TFindex) = "P" Or Setting.ItemWiseExpensesAsk = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D")))) Then

                    ' Item-wise expenses are asked for "Y" on any type, "S" on S, "I" on
                    ' S/R/W/O/L, "P" on P and "R" on P/B/Q/C/D.
                    findType = "expensesItemWise"
                    shado(findType)
                    txtExpensesItem1.Focus()
                ElseIf (Setting.TestReportItemWise = "A") Then
                    ' ITRindex is incremented before the form is created, so each Enter here fills
                    ' the next array slot. The item serial is RowIndex + 1, so row 0 is serial 1.
                    ShadowForm.Close()
                    ITRindex = ITRindex + 1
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
                    ' Disabling this form sends keystrokes to the report form shown above it.
                    Me.Enabled = False

                ElseIf (Setting.SalManItemWise = "B" Or ((mdistype(TFindex) = "S" Or mdistype(TFindex) = "R") And Setting.SalManItemWise = "I") Or (mdistype(TFindex) = "P" And Setting.SalManItemWise = "R")) Then
                    ' Salesman entry is asked for "B" on any type, "I" on S or R, and "R" on P.
                    findType = "itemwise"
                    shado(findType)
                    txtItemWiseSalMan.Focus()
                ElseIf (Setting.AutoRemark <> "N") Then
                    findType = "ItemTaxDetail"
                    shado(findType)
                ElseIf Setting.RateChangeSave = "Y" And Val(txtItemRate.Text) <> MyItemSrate Then
                    ' Reached only when RateChangeSave is "Y" and the typed rate differs from
                    ' MyItemSrate. Val of an empty box is 0, so a blank rate also counts as
                    ' changed.
                    findType = "ratechange"
                    shado(findType)
                ElseIf Not Val(txtItemQty.Text) = 0 Or Not Val(txtItemQty1.Text) = 0 Or Not Val(txtItemQtyFree.Text) = 0 Or (mdistype(TFindex) = "D" And MyPartyCode = "176") Then
                    SaveItemInDis(False)
                Else
                    ' With nothing to save, the batch marker is reset and entry ends without
                    ' adding a row.
                    checknewbatch = 0
                    disabletext()
                End If
            End If
        End If
        ' In KeyPress, code 38 is the '&' character, so typing '&' moves focus back to the first
        ' discount box.
        If keyAscii = 38 Then
            txtItemDis1.Focus()
        End If
        ' Only digits, '.' (46) and backspace (8) survive. Anything else, including Enter and
        ' Escape after they were handled above, is zeroed and marked handled, so 'a' (97) is never
        ' inserted.
        If keyAscii < 48 Or keyAscii > 57 Then
            If (keyAscii <> 46) Then
                If (keyAscii <> 8) Then
                    keyAscii = 0
                End If
            End If
        End If
        If (keyAscii = 0) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtVDisType1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtVDisType1.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)
        ' The key and the allowed choices "LumSum,UnitWise,No" go to the shared helper before this
        ' handler's own key tests.
        setupmodule.ChangeTextForAll(Me, keyAscii, txtVDisType1, "LumSum,UnitWise,No")
        ' Escape here also hides the volume and shadow panels before returning to the grid.
        If keyAscii = 27 Then
            panelVolumeDis.Visible = False
            panelShadow.Visible = False
            textsOfItems = False
            disabletext()
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If
        If keyAscii = 13 Then
            txtVDis1.Focus()
        End If
        If keyAscii = 38 Then
            ' '&' steps back to the field before this one. That is the second discount when
            ' ItemDisc is "2", the first when "1", otherwise the rate.
            If Setting.ItemDisc = "2" Then
                txtItemDis2.Focus()
            ElseIf Setting.ItemDisc = "1" Then
                txtItemDis1.Focus()
            Else
                txtItemRate.Focus()
            End If
        End If
    End Sub

    Private Sub txtItemDis2_TextChanged(sender As Object, e As EventArgs) Handles txtItemDis2.TextChanged
        If Val(txtItemDis2.Text) <> 0 Then
            Dim salesQty As Double = 0
            Dim previousSalesQty As Double = 0
            ' Reads the current row's "disa1" so this row's own discount is not counted twice. Any
            ' failure, such as no current row, leaves it at 0.
            Try
                previousSalesQty = DGV.Item("disa1", DGV.CurrentRow.Index).Value
            Catch ex As Exception

            End Try
            ' Discount already on the bill as a percent of subtotal, rounded to 3 places and
            ' floored at 0. For example, (50 + 20 − 10) / 1000 × 100 = 6.000.
            salesQty = IIf(Math.Round((Val(lblTotalItemDiscount.Text) + Val(txtBillDis1Amount.Text) - previousSalesQty) / Val(lblTotalSub.Text) * 100, 3) > 0, Math.Round((Val(lblTotalItemDiscount.Text) + Val(txtBillDis1Amount.Text) - previousSalesQty) / Val(lblTotalSub.Text) * 100, 3), 0)
            ' The item cap applies only when it is above 0 and disType2 is "9". With a cap of 10,
            ' an existing 6 and an entry of 5, the total is 11 and is rejected, with 4 reported as
            ' allowed.
            If MyItemMaximumDiscount > 0 AndAlso salesQty + Val(txtItemDis2.Text) > MyItemMaximumDiscount AndAlso transactionmodule.disType2(TFindex) = "9" Then
                ErrorProvider1.SetError(sender, "Discount Allowed Upto : " & MyItemMaximumDiscount - salesQty & " and Max Limit is : " & MyItemMaximumDiscount)
                ' Resetting to "0.000" raises TextChanged again, but Val gives 0, so the outer
                ' test stops the recursion.
                txtItemDis2.Text = "0.000"
                sender.focus()
                MessageForm.meLoadFrom = Me
                MessageForm.meFocusTo = sender
                MessageForm.msg1 = "Sorry..!"
                MessageForm.msg2 = "Discount Allowed Upto.. " & Math.Round(MyItemMaximumDiscount - salesQty, 3) & "% and Max Limit is : " & MyItemMaximumDiscount & "%"
                MessageForm.msg3 = "Press Any key to continue"
                MessageForm.Show()
                chkDiscount = False
            Else
                chkDiscount = True
            End If

            If chkDiscount Then
                ' The user cap is tested only after the item cap passed, using the same sum and
                ' type "9" condition.
                If UserPowerMaximumDiscount > 0 Then

                    If (salesQty + Val(txtItemDis2.Text) > UserPowerMaximumDiscount) And transactionmodule.disType2(TFindex) = "9" Then
                        ErrorProvider1.SetError(sender, "Discount Allowed Upto : " & UserPowerMaximumDiscount - salesQty & " and Max Limit is : " & UserPowerMaximumDiscount)
                        txtItemDis2.Text = "0.000"
                        sender.focus()
                        MessageForm.meLoadFrom = Me
                        MessageForm.meFocusTo = sender
                        MessageForm.msg1 = "Sorry..!"
                        MessageForm.msg2 = "Discount Allowed Upto.. " & Math.Round(UserPowerMaximumDiscount - salesQty, 3) & "% and Max Limit is : " & UserPowerMaximumDiscount & "%"
                        MessageForm.msg3 = "Press Any key to continue"
                        MessageForm.Show()
                        chkDiscount = False
                        Exit Sub
                    End If
                End If
            End If
            If chkDiscount Then
                chkDiscount = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike TextChanged, this sums percentages: both item discounts plus both bill discount
    ''' percentages, so 5 + 3 + 2 + 1 = 11 exceeds a cap of 10.
    ''' </summary>
    Private Sub txtItemDisc_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtItemDis1.Validating, txtItemDis2.Validating
        If MyItemMaximumDiscount > 0 AndAlso Val(txtItemDis1.Text) + Val(txtItemDis2.Text) + Val(txtBillDis1Per.Text) + Val(txtBillDis2Per.Text) > MyItemMaximumDiscount AndAlso transactionmodule.disType2(TFindex) = "9" Then
            ' Cancel stays False, so focus may leave; the offending box is reset to "0.000"
            ' instead of being held.
            e.Cancel = False
            ErrorProvider1.SetError(sender, "Discount Allowed Upto : " & MyItemMaximumDiscount)
            sender.Text = "0.000"
            sender.focus()
            MessageForm.meLoadFrom = Me
            MessageForm.meFocusTo = sender
            MessageForm.msg1 = "Sorry..!"
            MessageForm.msg2 = "Discount Allowed Upto.. " & MyItemMaximumDiscount & "%"
            MessageForm.msg3 = "Press Any key to continue"
            MessageForm.Show()
            chkDiscount = False
        Else
            chkDiscount = True
        End If

        If chkDiscount Then
            If UserPowerMaximumDiscount > 0 Then
                ' The user cap is checked only when the box being validated holds a positive
                ' value.
                If Val(sender.Text) > 0 Then
                    If (Val(txtItemDis1.Text) + Val(txtItemDis2.Text) + Val(txtBillDis1Per.Text) + Val(txtBillDis2Per.Text) > UserPowerMaximumDiscount) And transactionmodule.disType2(TFindex) = "9" Then
                        e.Cancel = False
                        ErrorProvider1.SetError(sender, "Discount Allowed Upto : " & UserPowerMaximumDiscount)
                        sender.Text = "0.000"
                        sender.focus()
                        MessageForm.meLoadFrom = Me
                        MessageForm.meFocusTo = sender
                        MessageForm.msg1 = "Sorry..!"
                        MessageForm.msg2 = "Discount Allowed Upto.. " & UserPowerMaximumDiscount & "%"
                        MessageForm.msg3 = "Press Any key to continue"
                        MessageForm.Show()
                        chkDiscount = False
                        Exit Sub
                    End If
                End If
            End If
        End If
        If chkDiscount Then
            chkDiscount = True
        End If
    End Sub

    Private Sub txtItemDisc_Validated(sender As Object, e As System.EventArgs) Handles txtItemDis1.Validated, txtItemDis2.Validated
        ' Runs once focus has left, clearing whichever cap message Validating or TextChanged set
        ' on that box.
        ErrorProvider1.SetError(sender, "")
    End Sub
End Class
