' Cancels the open voucher, hands the same voucher to the background accounts worker, and writes
' before-and-after log book entries when logging is on. It then closes this transaction form and
' brings back the screen that opened it. The focus handlers turn the save buttons green while they
' hold focus and navy on white-smoke once it moves on. TFindex is the top index of the open
' transaction forms, and MyCheckTransaction names the calling screen; both steer the return step.
Imports System.Data.SqlClient


Imports MaterialSkin


Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Gmail.v1.Data
Imports Google.Apis.Services
Imports MimeKit


Imports Google.Apis.Util.Store


Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Imports EPplusExl = OfficeOpenXml

Imports System.IO.IsolatedStorage

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The steps run in a fixed order: cancel, queue the worker, log, then navigate. A failure
    ''' while building the log entries is caught and shown, and navigation still runs afterwards.
    ''' </summary>
    Private Sub btnCancelYes_Click(sender As Object, e As EventArgs) Handles btnCancelYes.Click
        CancelOldTransaction(MyVoucherNo, MyTransNo)

        ' The worker gets one bundle holding the voucher, the transaction number, the current
        ' form's type code and the ledger codes of deleted vouchers.
        Dim arType = New ArgumentType With {._Voucher = MyVoucherNo, ._Vcn = MyTransNo, ._MdisType = mdistype(TFindex), ._LedgerCodes = LedgerCodesOf_DeletedVouchers}
        ' RunWorkerAsync throws InvalidOperationException if the worker is still busy, so any
        ' earlier run is allowed to finish first.
        Do While MainMdi.backGroundAccounts.IsBusy
            ' DoEvents keeps the window handling messages while this loop waits for the worker to
            ' finish.
            System.Windows.Forms.Application.DoEvents()
        Loop
        MainMdi.backGroundAccounts.RunWorkerAsync(arType)

        Dim transType2 As String = String.Empty
        Try
            If MeAsChallan = False Then
                ' Maps the one-letter type code to a log label, with a Bill or Challan suffix
                ' chosen by MeAsChallan. For example, "R" on a bill gives "S/R-Bill". A code that
                ' matches no branch gives an empty label.
                transType2 = IIf(mdistype(TFindex) = "S", "Sale-Bill", IIf(mdistype(TFindex) = "P", "Purch-Bill", IIf(mdistype(TFindex) = "R", "S/R-Bill", IIf(mdistype(TFindex) = "B", "P/R-Bill", IIf(mdistype(TFindex) = "W", "SW/S-Bill", IIf(mdistype(TFindex) = "Q", "PW/S-Bill", IIf(mdistype(TFindex) = "O", "R/I-Bill", IIf(mdistype(TFindex) = "C", "R/R-Bill", IIf(mdistype(TFindex) = "L", "O/I-Bill", IIf(mdistype(TFindex) = "D", "O/R-Bill", IIf(mdistype(TFindex) = "V", "SO-Bill", IIf(mdistype(TFindex) = "M", "RI-Bill", IIf(mdistype(TFindex) = "N", "RR-Bill", "")))))))))))))
            Else
                transType2 = IIf(mdistype(TFindex) = "S", "Sale-Challan", IIf(mdistype(TFindex) = "P", "Purch-Challan", IIf(mdistype(TFindex) = "R", "S/R-Challan", IIf(mdistype(TFindex) = "B", "P/R-Challan", IIf(mdistype(TFindex) = "W", "SW/S-Challan", IIf(mdistype(TFindex) = "Q", "PW/S-Challan", IIf(mdistype(TFindex) = "O", "R/I-Challan", IIf(mdistype(TFindex) = "C", "R/R-Challan", IIf(mdistype(TFindex) = "L", "O/I-Challan", IIf(mdistype(TFindex) = "D", "O/R-Challan", IIf(mdistype(TFindex) = "V", "SO-Challan", IIf(mdistype(TFindex) = "M", "RI-Challan", IIf(mdistype(TFindex) = "N", "RR-Challan", "")))))))))))))

            End If

            ' Log rows are written only when the LogBook setting is "M" or "B"; any other value
            ' skips logging.
            If setupmodule.Setting.LogBook = "M" Or setupmodule.Setting.LogBook = "B" Then
                Dim [Class] As New UserLogBookClass
                'Call for New Value entry (curr)
                [Class].WorkType = "Cancel"
                [Class].Ext = Module1.compid
                [Class].TranType = transType2
                [Class].TranNo = txtBillNo.Text
                [Class].TranDt = txtBillDate.Text
                ' Thousands separators are stripped from the displayed total, so "1,25,000.00" is
                ' stored as "125000.00".
                [Class].TranAmt = Replace(lblNetAmount.Text, ",", "")
                [Class].TranStatus = txtStatus.Text
                [Class].TranParty = MyPartyName & ", " & MyPartyCity
                [Class].Misc1 = "O"
                [Class].Misc2 = ""
                [Class].Misc3 = ""
                [Class].Misc4 = ""
                [Class].Voucher = MyVoucherNo
                [Class].Unid = myUniqueId

                LogIn_LogOut([Class])


                ''''''''''''''''''''' Call for Old Value Entry '''''''''''''''''''''
                Dim Class2 As New UserLogBookClass
                Class2.WorkType = "Cancel"
                Class2.Ext = Module1.compid
                Class2.TranType = transType2

                ' The second row records the old bill number, date, status and party. It keeps the
                ' current amount, voucher and unique id, so the two rows can be paired.
                Class2.TranNo = oldBillNo
                Class2.TranDt = oldBillDate
                Class2.TranAmt = Replace(lblNetAmount.Text, ",", "")
                Class2.TranStatus = oldStatus.TrimEnd
                Class2.TranParty = oldMyPartyName & ", " & oldMyPartyCity
                Class2.Misc1 = "O"
                Class2.Misc2 = ""
                Class2.Misc3 = ""
                Class2.Misc4 = ""
                Class2.Voucher = MyVoucherNo
                Class2.Unid = myUniqueId
                LogIn_LogOut(Class2)

            End If

        Catch ex As Exception
            ' The error dialog is modal, so navigation waits until the user closes it.
            ErrorInfoForm.lblLineNo.Text = "1"
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "Cancel Transaction" & vbCrLf + ex.Message
            ErrorInfoForm.ShowDialog()
        End Try

        ' Each branch closes the top transaction form and lowers TFindex so it points at the form
        ' below. It then shows and refreshes the caller. If no branch matches, nothing is closed.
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
            ' The row index is saved before Fill reloads the grid, so the same row can be selected
            ' again afterwards.
            Dim curr As Double = modTranForm(mTFind).DGV.CurrentRow.Index
            modTranForm(mTFind).Fill(modTranForm(mTFind).MySeries.Series)
            If modTranForm(mTFind).DGV.Rows.Count > 0 Then
                modTranForm(mTFind).DGV.CurrentCell = modTranForm(mTFind).DGV.Rows(curr).Cells("lName")
                modTranForm(mTFind).DGV.Focus()
                modTranForm(mTFind).Focus()
                modTranForm(mTFind).GetBillDetail()
            End If

        ElseIf MyCheckTransaction = "modify_fromNew" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            ' Return to the transaction form underneath, which was disabled, and restore the
            ' caller name saved for it.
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
            ' The gross profit grid reloads only when meChanged is set, using the month-wise or
            ' company-wise fill that matches meLoadAs; otherwise the existing rows stay.
            If meChanged = True And GPreportForm.meLoadAs = "month" Then
                GPreportForm.FillDGV_BillWise()
            ElseIf meChanged = True And GPreportForm.meLoadAs = "company" Then
                GPreportForm.FillDGV_BillWise_COMPANY()
            End If
            GPreportForm.DGV.Focus()

        ElseIf MyCheckTransaction = "OutStanding" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            newOutStandingForm(OutIndex).Enabled = True
            newOutStandingForm(OutIndex).Focus()
            newOutStandingForm(OutIndex).AlignMe()
            newOutStandingForm(OutIndex).Fill()
            newOutStandingForm(OutIndex).DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Sender is typed Object, so the color changes inside With are late-bound to whichever button
    ''' raised Enter.
    ''' </summary>
    Private Sub SaveButtons_Enter(Sender As Object, eventArgs As EventArgs) Handles btnSaveBill.Enter,
    btnNotSaveBill.Enter, btnChallanToBill.Enter
        With Sender
            .ForeColor = Color.White
            .BackColor = Color.Green
        End With
    End Sub

    ''' <summary>
    ''' Restores the resting colors, undoing the highlight set on Enter.
    ''' </summary>
    Private Sub SaveButtons_Leave(Sender As Object, eventArgs As EventArgs) Handles btnSaveBill.Leave,
btnNotSaveBill.Leave, btnChallanToBill.Leave
        With Sender
            .ForeColor = Color.Navy
            .BackColor = Color.WhiteSmoke
        End With
    End Sub

End Class
