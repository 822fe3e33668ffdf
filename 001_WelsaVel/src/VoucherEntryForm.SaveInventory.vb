' Two asynchronous routines on the voucher entry form, both reading the first row of dtVoucher.
' Save_Inventory drives a new transaction form as an other-receive challan, fills one item row
' from that row's party and amount, and awaits that form's own bill save. SAVE_BUTTON may require
' an SMS OTP for PAYMENT vouchers. It then shows the wait form with its shadow and awaits
' Save_Records. On success it sends the SMS and offers printing, or leaves the voucher.
Imports System.Math
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports System.Net.Http.Headers
Imports System.Net.Http
Imports System.Web
Partial Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the next slot in the shared TFindex-indexed arrays so the nested form does not
    ''' overwrite one already open; the decrement at the end releases the slot.
    ''' </summary>
    Public Async Sub Save_Inventory()
        Dim pacode As String = dtVoucher.Rows(0)("pcode")
        ' Adding debit and credit takes the row amount from whichever column holds it.
        Dim xpoint As Double = dtVoucher.Rows(0)("debit") + dtVoucher.Rows(0)("credit")
        Me.Enabled = False
        TFindex = TFindex + 1
        mdistype(TFindex) = "D"
        disType1(TFindex) = "D"
        disType2(TFindex) = "5"
        transactionType(TFindex) = " OTHER RECEIVE"
        newTranForm(TFindex) = New transactionform()
        newTranForm(TFindex).MyCheckTransaction = "new"
        newTranForm(TFindex).MyTransTitle = " OTHER RECEIVE"
        newTranForm(TFindex).myMenuMainform = "newReceiveMenu_click"
        newTranForm(TFindex).myMenuMainFormModify = "modifyReceiveMenu_click"
        newTranForm(TFindex).MeAsChallan = True
        newTranForm(TFindex).Show()
        newTranForm(TFindex).MyPartyCode = pacode
        newTranForm(TFindex).Get_LedgerDetail(pacode)
        newTranForm(TFindex).MyParty_LoadInTransaction()
        newTranForm(TFindex).Refresh()
        newTranForm(TFindex).DGV.Enabled = True
        newTranForm(TFindex).DGV.Rows.Add(1)
        ' Puts the cursor in row 0 at the form's chosen column so the item calls below act on that
        ' row.
        newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(0).Cells(newTranForm(TFindex).myDgvCurrentCellName)
        newTranForm(TFindex).DGV.Focus()
        newTranForm(TFindex).RowIndex = 0
        newTranForm(TFindex).MyItemCode = myItemCode
        newTranForm(TFindex).update_itemdetail(False)
        newTranForm(TFindex).txtItemQty.Text = myItemQty
        ' The rate is the amount per unit: debit 0, credit 500 and quantity 4 give 125, so
        ' quantity times rate restores the voucher amount.
        newTranForm(TFindex).txtItemRate.Text = xpoint / myItemQty
        newTranForm(TFindex).SaveItemInDis(False)
        newTranForm(TFindex).Refresh()
        newTranForm(TFindex).rowIndex += 1
        ' Awaiting the handler means the form is closed and the slot freed only after the bill
        ' save finishes.
        Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New System.EventArgs)
        newTranForm(TFindex).Close()
        TFindex = TFindex - 1
    End Sub

    Public Async Sub SAVE_BUTTON()
        ' And does not short-circuit, so both sides are evaluated.
        If txtVchType.Text = "PAYMENT" And setupmodule.Setting.OtpInCreditBill = "M" Then
            Dim cMsg As String = SmsModule.CreditBillOtp_Send(dtVoucher.Rows(0)("mobile"), Val(Replace(Me.lblTotalCr.Text, ",", "")), 0, Me.txtVchType.Text + " " + meNewModify, Me.dtVoucher.Rows(0)("Pname"), Me.lblTitle.Text)
            Dim OtpBoxCount As Integer = 1
            ' A "NO" reply from the sender skips verification and goes straight to saving.
            If cMsg <> "NO" Then
                Do
                    Dim OtpInCreditBill As String = InputBox("OTP Sended to " & dtVoucher.Rows(0)("mobile") & vbNewLine & vbNewLine & vbNewLine & vbNewLine & "Type OTP", "Verify OTP")
                    If OtpInCreditBill.Length > 0 Then
                        If SmsModule.CreditBillOtp_Varify(dtVoucher.Rows(0)("mobile"), Val(Me.lblTotalCr.Text), meNewModify, cMsg, OtpInCreditBill) = "Yes" Then
                            Exit Do
                        Else
                            ' OtpBoxCount starts at 1, so the first three failed or empty entries
                            ' show a message and raise it to 4. The fourth failure leaves without
                            ' saving or any message.
                            If OtpBoxCount > 3 Then
                                Exit Sub
                            Else
                                MsgBox("Otp Not Varified")
                                OtpBoxCount = OtpBoxCount + 1
                            End If
                        End If
                    Else
                        If OtpBoxCount > 3 Then
                            Exit Sub
                        Else
                            MsgBox("Otp Not Varified")
                            OtpBoxCount = OtpBoxCount + 1
                        End If
                    End If
                Loop
            End If
        End If

        ' An unset flag counts as a manual save in the "no" checks below.
        If meAutoResave = Nothing Then meAutoResave = "no"
        Me.panelSave.Visible = False
        Me.panelShadow.Visible = False
        pleasewaitform.lblMsg1.Text = "Saving " & "Voucher"
        ' Close then Show gives a fresh shadow before it is aligned to the wait form.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        ' On failure, controls and focus are restored for a retry, and the rest is skipped.
        If Await Me.Save_Records() = False Then
            MsgBox("Voucher Not Saved, Please try again.")
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
            Me.panelFooter.Enabled = True
            Me.txtRemark1.Enabled = True
            Me.txtRemark2.Enabled = True
            Me.txtRemark2.Focus()
            Exit Sub
        Else
            ' The SMS goes out only on a manual save, not an automatic resave.
            If meAutoResave = "no" Then SendSms_Admission()
        End If
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True

        If setupmodule.Setting.VoucherPrint = "Y" And meAutoResave = "no" Then
            Me.Shadow("print")
            ' Receipts and other vouchers use separate print buttons.
            If txtVchType.Text = "RECEIPT" Then
                Me.btnPrintReceiptYes.Focus()
            Else
                Me.btnPrintVoucherYes.Focus()
            End If
        Else
            Me.ExitVoucher()
        End If


    End Sub

End Class
