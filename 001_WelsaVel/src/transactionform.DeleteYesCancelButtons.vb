' Confirms a transaction delete and drives the cancel-confirmation panel of the transaction form.
' On a confirmed delete the old transaction is removed, an accounts update is started on a
' background worker with the deleted vouchers' ledger codes, party outstanding is refreshed and a
' log-book entry may be written. Then the current new-transaction form is closed and control goes
' back to whichever screen opened it, chosen by MyCheckTransaction. The cancel-panel handlers only
' recolour the Yes/No buttons on focus and hide the cancel and shadow panels, re-enabling the
' modify panel.
Partial Class transactionform
    Inherits System.Windows.Forms.Form


    Private Sub btnDeleteYes_Click(sender As Object, e As EventArgs) Handles btnDeleteYes.Click

        ' Deletion runs first; the accounts arguments built below read
        ' LedgerCodesOf_DeletedVouchers only after this call returns.
        deleteOldTransaction(MyVoucherNo, txtBillNo.Text, MeAsChallan, False, False)
        Dim accountArgs As New ArgumentType

        accountArgs._Voucher = 0
        accountArgs._Vcn = MyTransNo
        accountArgs._MdisType = mdistype(TFindex)
        accountArgs._LedgerCodes = LedgerCodesOf_DeletedVouchers

        ' No RunWorkerCompleted handler is attached here, so this method neither waits for the
        ' worker nor reads its result; the outstanding update and form switching below can run
        ' while it is still working.
        Dim bgWorker As New System.ComponentModel.BackgroundWorker
        AddHandler bgWorker.DoWork, AddressOf MainMdi.BackGroundAccounts_DoWork
        bgWorker.RunWorkerAsync(accountArgs)


        Ledger_Outstanding_Update(MyPartyCode, "")
        Dim TranTYpe As String = String.Empty
        If MeAsChallan = False Then
            ' Maps the transaction type code to a log label, e.g. "R" gives "S/R-Bill"; a code not
            ' listed gives an empty label. IIf evaluates every argument, which costs only extra
            ' string comparisons here.
            TranTYpe = IIf(mdistype(TFindex) = "S", "Sale-Bill", IIf(mdistype(TFindex) = "P", "Purch-Bill", IIf(mdistype(TFindex) = "R", "S/R-Bill", IIf(mdistype(TFindex) = "B", "P/R-Bill",
                                        IIf(mdistype(TFindex) = "W", "SW/S-Bill", IIf(mdistype(TFindex) = "Q", "PW/S-Bill", IIf(mdistype(TFindex) = "O", "R/I-Bill",
                                        IIf(mdistype(TFindex) = "C", "R/R-Bill", IIf(mdistype(TFindex) = "L", "O/I-Bill", IIf(mdistype(TFindex) = "D", "O/R-Bill",
                                        IIf(mdistype(TFindex) = "V", "SO-Bill", IIf(mdistype(TFindex) = "M", "RI-Bill", IIf(mdistype(TFindex) = "N", "RR-Bill", "")))))))))))))
        Else
            ' Same code-to-label mapping with a "-Challan" suffix, used when this form holds a
            ' challan rather than a bill.
            TranTYpe = IIf(mdistype(TFindex) = "S", "Sale-Challan", IIf(mdistype(TFindex) = "P", "Purch-Challan", IIf(mdistype(TFindex) = "R", "S/R-Challan", IIf(mdistype(TFindex) = "B", "P/R-Challan",
                                      IIf(mdistype(TFindex) = "W", "SW/S-Challan", IIf(mdistype(TFindex) = "Q", "PW/S-Challan", IIf(mdistype(TFindex) = "O", "R/I-Challan",
                                      IIf(mdistype(TFindex) = "C", "R/R-Challan", IIf(mdistype(TFindex) = "L", "O/I-Challan", IIf(mdistype(TFindex) = "D", "O/R-Challan",
                                      IIf(mdistype(TFindex) = "V", "SO-Challan", IIf(mdistype(TFindex) = "M", "RI-Challan", IIf(mdistype(TFindex) = "N", "RR-Challan", "")))))))))))))

        End If
        ' A log-book entry is written only when the LogBook setting is "M" or "B"; any other value
        ' skips logging entirely.
        If Setting.LogBook = "M" Or Setting.LogBook = "B" Then
            ' When the net amount label contains "CANCEL", its raw text goes into TranAmt and is
            ' also appended to TranNo.
            If InStr(lblNetAmount.Text, "CANCEL") > 0 Then
                Dim UserLogBookInfo As New UserLogBookClass
                With UserLogBookInfo
                    .WorkType = "Delete"
                    .Ext = compid
                    .TranType = TranTYpe
                    .TranNo = oldBillNo & lblNetAmount.Text
                    .TranDt = oldBillDate
                    .TranAmt = lblNetAmount.Text
                    .TranStatus = oldStatus.TrimEnd()
                    .TranParty = oldMyPartyName & ", " & oldMyPartyCity
                    .Misc1 = "O"
                    .Misc2 = ""
                    .Misc3 = ""
                    .Misc4 = ""
                    .Voucher = MyVoucherNo
                    .Unid = myUniqueId
                    LogIn_LogOut(UserLogBookInfo)
                End With
            Else
                ' Otherwise the old values are trimmed and commas are stripped from the amount, so
                ' "1,250.00" is logged as "1250.00".
                LogIn_LogOut(New UserLogBookClass With {.WorkType = "Delete", .Ext = compid, .TranType = TranTYpe, .TranNo = Trim(oldBillNo & String.Empty), .TranDt = Trim((oldBillDate) & String.Empty), .TranAmt = Replace(lblNetAmount.Text, ",", ""), .TranStatus = Trim(oldStatus & String.Empty), .TranParty = Trim(oldMyPartyName & ", " & oldMyPartyCity), .Misc1 = "O", .Misc2 = "", .Misc3 = "", .Misc4 = "", .Voucher = MyVoucherNo, .Unid = myUniqueId})
            End If
        End If

        ' Each branch closes newTranForm(TFindex) before decrementing TFindex, so the index still
        ' points at this form when it is closed. If MyCheckTransaction matches no branch, the form
        ' stays open and TFindex is unchanged.
        If MyCheckTransaction = "Ledger" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1

            newSingleLedgerDisplayForm(slIndex).Visible = True
            newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
            newSingleLedgerDisplayForm(slIndex).LoadColor = False
            newSingleLedgerDisplayForm(slIndex).align()
            newSingleLedgerDisplayForm(slIndex).DGV.Focus()
        ElseIf MyCheckTransaction = SalePurchaseRegisterForm.Name Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1

            SalePurchaseRegisterForm.Enabled = True
            SalePurchaseRegisterForm.ComeFrom_Bill()
            SalePurchaseRegisterForm.DGVN.Focus()
        ElseIf MyCheckTransaction = "modify" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1

            modTranForm(mTFind).Visible = True
            modTranForm(mTFind).alignform()
            modTranForm(mTFind).Align_DGV_column()

            ' The current row index is captured before its row is removed, so the selection can be
            ' placed relative to where the deleted row was.
            Dim mctr As Double = modTranForm(mTFind).DGV.CurrentRow.Index
            modTranForm(mTFind).DGV.Rows.RemoveAt(modTranForm(mTFind).DGV.CurrentRow.Index)
            'set focus on dgv row
            If modTranForm(mTFind).DGV.Rows.Count > 0 Then
                ' If the removed row was the last one, mctr now equals the row count and the
                ' previous row is selected; e.g. 5 rows, deleting index 4 leaves 4 rows and
                ' selects row 3, while deleting index 2 selects the row that moved into index 2.
                If mctr > 0 AndAlso mctr = modTranForm(mTFind).DGV.Rows.Count Then
                    modTranForm(mTFind).DGV.Rows(mctr - 1).Selected = True
                    modTranForm(mTFind).DGV.CurrentCell = modTranForm(mTFind).DGV.Rows(mctr - 1).Cells("lName")
                Else
                    modTranForm(mTFind).DGV.CurrentCell = modTranForm(mTFind).DGV.Rows(mctr).Cells("lName")
                    modTranForm(mTFind).DGV.Rows(mctr).Selected = True
                End If
                modTranForm(mTFind).DGV.Focus()

                modTranForm(mTFind).Focus()
                modTranForm(mTFind).GetBillDetail()
            Else

                ' With no rows left, the modify form is closed, mTFind is stepped back and control
                ' returns to the main form's first button.
                MsgBox("Record not found")
                modTranForm(mTFind).Close()
                mTFind -= 1
                loadframe()
                mainform.Enabled = True

                mainform.Activate()
                mainform.Buttons.Button0.Focus()

            End If
        ElseIf MyCheckTransaction = "modify_fromNew" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            ' Restores the saved MyCheckTransaction value and re-enables the earlier
            ' new-transaction form that TFindex now points at.
            MyCheckTransaction = MyCheckTransaction_Old
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).Focus()
        ElseIf MyCheckTransaction = "DayBook" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            Entrybookform.Visible = True
            Entrybookform.AlignMe()
            Entrybookform.loadlistOf_entrybooks()
            Entrybookform.DGV.Focus()
        ElseIf MyCheckTransaction = "ItemLedger" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1

            newSingleItemLedgerForm(silIndex).Visible = True
            newSingleItemLedgerForm(silIndex).align()
            newSingleItemLedgerForm(silIndex).loadVoucherOf_Single_ledgerItem()
            newSingleItemLedgerForm(silIndex).DGV.Focus()
        ElseIf MyCheckTransaction = "GrossProfit" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1

            GPreportForm.Visible = True
            GPreportForm.Enabled = True

            GPreportForm.AlignMe()
            ' The gross profit grid is refilled only when meChanged is True, by bill per month or
            ' per company according to its load mode; otherwise it is just re-aligned and focused.
            If meChanged = True And GPreportForm.meLoadAs = "month" Then
                GPreportForm.FillDGV_BillWise()
            ElseIf meChanged = True And GPreportForm.meLoadAs = "company" Then
                GPreportForm.FillDGV_BillWise_COMPANY()
            End If
            GPreportForm.DGV.Focus()

        ElseIf MyCheckTransaction = "OutStanding" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            ' The outstanding form is re-enabled and refilled so the deleted bill no longer
            ' appears in its grid.
            newOutStandingForm(OutIndex).Enabled = True
            newOutStandingForm(OutIndex).Focus()
            newOutStandingForm(OutIndex).AlignMe()
            newOutStandingForm(OutIndex).Fill()
            newOutStandingForm(OutIndex).DGV.Focus()
        End If


    End Sub

    ''' <summary>
    ''' Sender is an Object, so ForeColor and BackColor are resolved by late binding; the focused
    ''' button shows white on green.
    ''' </summary>
    Private Sub CancelButtons_Enter(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles btnCancelYes.Enter, btnCancelNo.Enter
        Sender.ForeColor = Color.White
        Sender.BackColor = Color.Green
    End Sub

    ''' <summary>
    ''' Restores the unfocused navy on white-smoke look set against the green focus colours above.
    ''' </summary>
    Private Sub CancelButtons_Leave(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles btnCancelYes.Leave, btnCancelNo.Leave
        Sender.ForeColor = Color.Navy
        Sender.BackColor = System.Drawing.Color.WhiteSmoke
    End Sub

    Private Sub CancelButton_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles btnCancelYes.KeyPress, btnCancelNo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Keys.Escape is 27, so pressing Esc on either button closes the cancel panel just as
        ' btnCancelNo does.
        If KeyAscii = System.Windows.Forms.Keys.Escape Then

            panelCancel.Visible = False
            panelShadow.Visible = False
            panelModify.Enabled = True

            btnCancelTransaction.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Hides the cancel panel and its shadow, re-enables the modify panel and returns focus to the
    ''' cancel-transaction button without changing anything.
    ''' </summary>
    Private Sub btnCancelNo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelNo.Click
        panelCancel.Visible = False
        panelShadow.Visible = False
        panelModify.Enabled = True

        btnCancelTransaction.Focus()

    End Sub

End Class
