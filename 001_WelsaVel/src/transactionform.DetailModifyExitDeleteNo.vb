' Handles the detail, modify-exit and delete-cancel buttons of a transaction entry form. The
' detail button opens a secondary detail form behind a shadow overlay if the bill date is after
' the freeze date; otherwise a stop message shows the freeze date. Modify-exit either moves the
' modify list grid to its next row and reloads that bill into the current transaction form, or
' closes the current form, decrements TFindex and restores the caller form named by
' MyCheckTransaction. The delete buttons change colour on focus, and Escape or No cancels by
' hiding the delete panel.
Imports System.Math
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports MimeKit
Imports WelsaVel.AI
Imports WavesWhatsApp
Partial Class transactionform
    Inherits System.Windows.Forms.Form

    Private Sub btnDetailTransaction_Click(sender As Object, e As EventArgs) Handles btnDetailTransaction.Click
        ' Proceeds when no freeze date is set, or when it is a valid date strictly earlier than
        ' the bill date. For example, a freeze of 31-Mar with a bill dated 01-Apr opens the detail
        ' form, while a bill dated 31-Mar shows the stop message.
        If setting.FreezeSalesPurchaseDate = Nothing Or (setting.FreezeSalesPurchaseDate <> Nothing AndAlso IsDate(setting.FreezeSalesPurchaseDate) AndAlso
               setting.FreezeSalesPurchaseDate < Convert.ToDateTime(txtBillDate.Text)) Then
            ' This form stays disabled while the child form is up. The child is handed panelModify
            ' and this button as meEnabledTo and meFocusTo.
            Me.Enabled = False
            Me.Focus()
            panelModify.Enabled = False
            ' The shadow form is closed and then shown again before the child is aligned over it.
            ShadowForm.Close()
            ShadowForm.Show()
            transaction_OtherDetailform.meLoadAs = "transaction"
            transaction_OtherDetailform.myVoucher = MyVoucherNo
            transaction_OtherDetailform.myEntryno = Me.txtBillNo.Text
            transaction_OtherDetailform.myDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)
            transaction_OtherDetailform.meChallan = MeAsChallan
            transaction_OtherDetailform.meEnabledTo = panelModify
            transaction_OtherDetailform.meFocusTo = btnDetailTransaction
            ShadowForm.ShadoAlign(transaction_OtherDetailform)
            ' The detail form opens in view mode: its main panel is disabled, and its button panel
            ' is shown with Modify focused.
            transaction_OtherDetailform.panelMain.Enabled = False
            transaction_OtherDetailform.panelButton.Visible = True
            transaction_OtherDetailform.panelButton.Enabled = True
            transaction_OtherDetailform.btnModify.Focus()
        Else
            Me.Enabled = False
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            ' The stop form gets this form as meLoadFrom and this button as its focus target, and
            ' shows the freeze date as dd-MMM-yyyy.
            StopForm.meLoadFrom = Me
            StopForm.lblMsg1.Text = "Freezed Upto"
            StopForm.lblMsg2.Text = Format(setting.FreezeSalesPurchaseDate, "dd-MMM-yyyy")
            StopForm.meFocusTo = btnDetailTransaction
            WaitShadow.ShadoAlign(StopForm)
        End If
    End Sub
    Private Sub btnModifyExitTransaction_Click(eventSender As Object, eventArgs As EventArgs) Handles btnModifyExitTransaction.Click
        ' MyCheckTransaction values named in this test go to the Else branch, which restores the
        ' screen the bill was opened from. Any other value, such as "modify", is handled here as
        ' browsing the modify list.
        If MyCheckTransaction <> "Ledger" And MyCheckTransaction <> "DayBook" And MyCheckTransaction <> "ItemLedger" And MyCheckTransaction <> "GrossProfit" And MyCheckTransaction <> "OutStanding" And MyCheckTransaction <> "modify_fromNew" And MyCheckTransaction <> SalePurchaseRegisterForm.Name Then
            ' The form steps forward only if the current row has a row after it (Rows.Count - 1 >
            ' index) and meChallanConverted is neither "C" nor "S". For example, with 5 rows and
            ' the current index 3, it moves to row 4; at index 4 it falls to the Else branch and
            ' leaves.
            If meChallanConverted <> "C" And meChallanConverted <> "S" And modTranForm(mTFind).DGV.Rows.Count - 1 > modTranForm(mTFind).DGV.CurrentRow.Index Then
                WaitShadow.Close()
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.lblMsg1.Text = "Loading Next"
                WaitShadow.Refresh()
                pleasewaitform.Refresh()
                If modTranForm(mTFind).meChallan = True Then
                    ' Setting CurrentCell on the next row moves CurrentRow. Every later read of
                    ' CurrentRow.Index in this block therefore refers to the new row.
                    modTranForm(mTFind).DGV.CurrentCell = modTranForm(mTFind).DGV.Rows(modTranForm(mTFind).DGV.CurrentRow.Index + 1).Cells("challan")
                Else
                    modTranForm(mTFind).DGV.CurrentCell = modTranForm(mTFind).DGV.Rows(modTranForm(mTFind).DGV.CurrentRow.Index + 1).Cells("vcn")
                End If
                ' The voucher of the new row is kept in modifyBillVoucher and passed to both
                ' getTransTypeDetail and ModifyBill.
                modifyBillVoucher = modTranForm(mTFind).DGV("voucher", modTranForm(mTFind).DGV.CurrentRow.Index).Value

                ' The challan flag is copied to the transaction form before the load calls below.
                ' The same flag decides whether the "challan" or "vcn" column supplies the entry
                ' number.
                newTranForm(TFindex).MeAsChallan = modTranForm(mTFind).meChallan
                If modTranForm(mTFind).meChallan = True Then
                    newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, modTranForm(mTFind).DGV("challan", modTranForm(mTFind).DGV.CurrentRow.Index).Value, mdistype(TFindex), meChallanConverted)
                Else
                    newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, modTranForm(mTFind).DGV("vcn", modTranForm(mTFind).DGV.CurrentRow.Index).Value, mdistype(TFindex), meChallanConverted)
                End If
                ' MyCheckTransaction is reset to "modify", so the next exit from this form again
                ' steps through the modify list.
                newTranForm(TFindex).MyCheckTransaction = "modify"
                newTranForm(TFindex).Refresh()
                newTranForm(TFindex).MyVoucherNo = modTranForm(mTFind).DGV("voucher", modTranForm(mTFind).DGV.CurrentRow.Index).Value
                If modTranForm(mTFind).meChallan = True Then
                    ' The "unid" cell is concatenated with "" before Trim, so a Nothing cell value
                    ' becomes an empty string.
                    newTranForm(TFindex).ModifyBill(modifyBillVoucher, modTranForm(mTFind).DGV("challan", modTranForm(mTFind).DGV.CurrentRow.Index).Value, Trim(modTranForm(mTFind).DGV("unid", modTranForm(mTFind).DGV.CurrentRow.Index).Value & ""), Nothing)
                Else
                    newTranForm(TFindex).ModifyBill(modifyBillVoucher, modTranForm(mTFind).DGV("vcn", modTranForm(mTFind).DGV.CurrentRow.Index).Value, Trim(modTranForm(mTFind).DGV("unid", modTranForm(mTFind).DGV.CurrentRow.Index).Value & ""), Nothing)
                End If
                ' The modify buttons are set up only after the bill is loaded. The wait form and
                ' shadow are closed afterwards.
                newTranForm(TFindex).MODIFY_BILL_BUTTONS()
                pleasewaitform.Close()
                WaitShadow.Close()
            Else
                ' This runs on the last row or for a converted challan. The transaction form is
                ' closed, and TFindex is decremented so it points to the previous transaction form
                ' slot.
                newTranForm(TFindex).Close()
                TFindex -= 1
                modTranForm(mTFind).Visible = True
                modTranForm(mTFind).alignform()
                ' The list is refilled for its current series only when meModifyOrNot is True;
                ' otherwise only its columns are realigned. GetBillDetail runs in both cases.
                If meModifyOrNot = True Then
                    modTranForm(mTFind).Fill(modTranForm(mTFind).MySeries.Series)
                Else
                    modTranForm(mTFind).Align_DGV_column()
                End If
                modTranForm(mTFind).Focus()
                modTranForm(mTFind).panelSearch.Enabled = True
                modTranForm(mTFind).GetBillDetail()
            End If
        Else
            ' Each caller branch closes the transaction form and decrements TFindex before showing
            ' the caller. Most branches reload the caller's data only when meModifyOrNot is True.
            If MyCheckTransaction = "Ledger" Then
                newTranForm(TFindex).Close()
                TFindex -= 1
                newSingleLedgerDisplayForm(slIndex).Visible = True
                newSingleLedgerDisplayForm(slIndex).LoadColor = False
                newSingleLedgerDisplayForm(slIndex).align()
                If meModifyOrNot = True Then
                    newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
                End If
                newSingleLedgerDisplayForm(slIndex).DGV.Focus()
            ElseIf MyCheckTransaction = SalePurchaseRegisterForm.Name Then
                newTranForm(TFindex).Close()
                TFindex -= 1
                SalePurchaseRegisterForm.Enabled = True
                If meModifyOrNot = True Then
                    SalePurchaseRegisterForm.ComeFrom_Bill()
                End If
                SalePurchaseRegisterForm.DGVN.Focus()
            ElseIf MyCheckTransaction = "modify" Then
                newTranForm(TFindex).Close()
                TFindex -= 1
                modTranForm(mTFind).Visible = True
                modTranForm(mTFind).alignform()
                If meModifyOrNot = True Then
                    modTranForm(mTFind).Fill(modTranForm(mTFind).MySeries.Series)
                Else
                    modTranForm(mTFind).Align_DGV_column()
                End If
                modTranForm(mTFind).Focus()
                modTranForm(mTFind).panelSearch.Enabled = True
                modTranForm(mTFind).GetBillDetail()
            ElseIf MyCheckTransaction = "modify_fromNew" Then
                newTranForm(TFindex).Close()
                TFindex -= 1
                MyCheckTransaction = MyCheckTransaction_Old
                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).Focus()
            ElseIf MyCheckTransaction = "DayBook" Then
                newTranForm(TFindex).Close()
                TFindex -= 1
                Entrybookform.Visible = True
                Entrybookform.AlignMe()
                If meModifyOrNot = True Then
                    Entrybookform.loadlistOf_entrybooks()
                End If
                Entrybookform.DGV.Focus()
            ElseIf MyCheckTransaction = "Ledger" Then
                newTranForm(TFindex).Close()
                TFindex -= 1
                newSingleLedgerDisplayForm(slIndex).Visible = True
                newSingleLedgerDisplayForm(slIndex).LoadColor = False
                newSingleLedgerDisplayForm(slIndex).align()
                If meModifyOrNot = True Then
                    newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
                End If
                newSingleLedgerDisplayForm(slIndex).DGV.Focus()
            ElseIf MyCheckTransaction = "ItemLedger" Then
                newTranForm(TFindex).Close()
                TFindex -= 1
                newSingleItemLedgerForm(silIndex).Visible = True
                ' When the bill was modified, the item ledger reloads its vouchers. Otherwise it
                ' is realigned, reset to default control states and placed on row 0's "lName"
                ' cell, which needs at least one grid row.
                If meModifyOrNot = True Then
                    newSingleItemLedgerForm(silIndex).loadVoucherOf_Single_ledgerItem()
                Else
                    newSingleItemLedgerForm(silIndex).align()
                    newSingleItemLedgerForm(silIndex).SetDefaultsControlStates()
                    newSingleItemLedgerForm(silIndex).DGV.CurrentCell = newSingleItemLedgerForm(silIndex).DGV.Rows(0).Cells("lName")
                End If
                newSingleItemLedgerForm(silIndex).DGV.Focus()
            ElseIf MyCheckTransaction = "GrossProfit" Then
                newTranForm(TFindex).Close()
                TFindex -= 1
                GPreportForm.Visible = True
                GPreportForm.Enabled = True
                GPreportForm.AlignMe()
                ' The gross profit report uses meChanged rather than meModifyOrNot. It reloads
                ' bill-wise by month or by company according to meLoadAs. Any other meLoadAs value
                ' only refocuses the grid.
                If meChanged = True And GPreportForm.meLoadAs = "month" Then
                    GPreportForm.FillDGV_BillWise()
                ElseIf meChanged = True And GPreportForm.meLoadAs = "company" Then
                    GPreportForm.FillDGV_BillWise_COMPANY()
                End If
                GPreportForm.DGV.Focus()
            ElseIf MyCheckTransaction = "OutStanding" Then
                newTranForm(TFindex).Close()
                TFindex -= 1
                newOutStandingForm(OutIndex).Enabled = True
                newOutStandingForm(OutIndex).Focus()
                newOutStandingForm(OutIndex).AlignMe()
                ' When the bill was modified, the outstanding form at OutIndex is refilled;
                ' otherwise only its columns are realigned.
                If meModifyOrNot = True Then
                    newOutStandingForm(OutIndex).Fill()
                Else
                    newOutStandingForm(OutIndex).Align_DGV_column()
                End If
                newOutStandingForm(OutIndex).DGV.Focus()
            End If
        End If
    End Sub
    Private Sub DeleteButtons_Enter(Sender As Object, eventArgs As EventArgs) Handles btnDeleteYes.Enter,
        btnDeleteNo.Enter
        ' Sender is typed Object, so ForeColor and BackColor are set by late binding. The focused
        ' button turns white on green and returns to navy on white smoke when focus leaves.
        Sender.ForeColor = Color.White
        Sender.BackColor = Color.Green
    End Sub

    Private Sub DeleteButtons_Leave(Sender As Object, eventArgs As EventArgs) Handles btnDeleteYes.Leave,
        btnDeleteNo.Leave
        Sender.ForeColor = Color.Navy
        Sender.BackColor = Color.WhiteSmoke
    End Sub

    Private Sub DeleteButton_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles btnDeleteYes.KeyPress, btnDeleteNo.KeyPress
        ' Asc of the key character is compared with Keys.Escape (27). Escape on either delete
        ' button does the same as clicking No.
        If Asc(eventArgs.KeyChar) = Keys.Escape Then
            panelDelete.Visible = False
            panelShadow.Visible = False
            panelModify.Enabled = True
            Me.btnDeleteTransaction.Focus()
        End If
    End Sub
    ''' <summary>
    ''' No hides the delete panel and its shadow, re-enables the modify panel and returns focus to
    ''' the delete button.
    ''' </summary>
    Private Sub btnDeleteNo_Click(sender As Object, e As EventArgs) Handles btnDeleteNo.Click
        panelDelete.Visible = False
        panelShadow.Visible = False
        panelModify.Enabled = True
        Me.btnDeleteTransaction.Focus()

    End Sub
End Class
