' Runs after a voucher's totals are ready: VerifyOTPs gates the save, and AfterSave_Do decides
' what the user sees once the save is done. VerifyOTPs runs up to three checks in order. First, a
' credit-bill OTP to the party's mobile. Second, a check of the user's maximum discount, which can
' ask a senior for approval through a request built from the voucher. Third, a discount OTP to the
' customer's mobile. It reports the result through its return value and the OtpStatus,
' OtpSentStatus and chkDiscount fields. AfterSave_Do then opens the other-details form or a print
' panel according to the voucher type and the print settings, and may send the bill by SMS or
' WhatsApp; the remaining handlers close the save panel or move between the print panels.
Imports System.Drawing.Printing
Imports System.Web.Script.Serialization  'for Json

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    'Set current cell from active modules
    'Set current cell from active modules

    'NEW USER POWER ADDED
    'NEW USER POWER ADDED

    Function VerifyOTPs() As Boolean
        ' Cleared on every call; it becomes True only when the senior approval request or the
        ' customer discount OTP is sent, not when the credit-bill OTP is sent.
        OtpSentStatus = False
        'IT WILL BE USED IN PREMIUM AND 5 STAR MODEL
        If txtBillNo.Text.Trim.Length > 0 Then
            ' Each early Return False below closes this wait form itself, and the path that
            ' reaches the end closes it just before returning True.
            PleaseRelaxForm_Show("Please Relax", "")
            ' The credit-bill OTP applies to a credit sales bill that is not a challan, or to an
            ' "L" voucher saved as a challan, when the OTP setting is "M" and the party's order
            ' code is neither "C1" nor "C2".
            If ((mdistype(TFindex) = "S" And MeAsChallan = False And txtStatus.Text = "CREDIT") Or (mdistype(TFindex) = "L" And MeAsChallan = True)) And
                Setting.OtpInCreditBill = "M" And
                (MyPartyOrdno <> "C1" And MyPartyOrdno <> "C2") Then  'TRUE MEANS : Use New Algo For OTP
                ' Val stops at the first character that is not part of a number, so Val("1,250")
                ' gives 1; commas are stripped first. The discount sent is the item discount plus
                ' the bill discount amount, and the returned value is passed back as the token
                ' when verifying.
                Dim otpResult As String = SmsModule.CreditBillOtp_Send(myPartyMobileNo, Val(Replace(lblNetAmount.Text, ",", "")), Val(Replace(lblTotalItemDiscount.Text, ",", "")) + Val(Replace(txtBillDis1Amount.Text, ",", "")), mdistype(TFindex) & " " & MyCheckTransaction, MyPartyName, MyTransTitle)
                ' A result of "NO" means nothing was sent, so no prompt appears and the flow goes
                ' on to the discount checks.
                If otpResult <> "NO" Then
                    Dim opt As String
                    ' Attempt counter: failures one, two and three raise it to 2, 3 and 4, and the
                    ' fourth failure finds it above 3 and refuses the save, so the user gets four
                    ' tries in all.
                    Dim otp_I As Integer = 1
                    Do
                        opt = InputBox("OTP Sended to " & myPartyMobileNo & vbNewLine & vbNewLine & vbNewLine & vbNewLine & "Type OTP", "Verify OTP")
                        If opt.Length > 0 Then
                            ' Only the exact reply "Yes" counts as verified; the send token and
                            ' the typed code are both passed for the check.
                            If SmsModule.CreditBillOtp_Varify(myPartyMobileNo, Val(lblNetAmount.Text), MyCheckTransaction, otpResult, opt) = "Yes" Then
                                OtpStatus = True
                                Exit Do
                            Else
                                If otp_I > 3 Then
                                    PleaseRelaxForm_Close()
                                    DGV.Enabled = True
                                    DGV.Focus()
                                    Return False
                                Else
                                    MsgBox("Otp Not Varified")
                                    otp_I = otp_I + 1
                                End If
                            End If
                        Else
                            ' An empty entry, including a cancelled input box, is counted as a
                            ' failed attempt just like a wrong code.
                            If otp_I > 3 Then
                                PleaseRelaxForm_Close()
                                DGV.Enabled = True
                                DGV.Focus()
                                Return False
                            Else
                                MsgBox("Otp Not Varified")
                                otp_I = otp_I + 1
                            End If

                        End If
                    Loop
                End If
            Else
                OtpStatus = True
            End If

            Dim gtcc As Double = 0
            ' The item discount as a percentage of the subtotal, to three decimals. For example, a
            ' discount of 50 on a subtotal of 1000 gives 5.
            gtcc = Math.Round(Val(lblTotalItemDiscount.Text) / Val(lblTotalSub.Text) * 100, 3)

            ' A maximum of zero turns the limit off. With gtcc 5, a bill discount of 3% and a
            ' maximum of 7, the total of 8 exceeds the limit.
            If UserPowerMaximumDiscount > 0 AndAlso gtcc + Val(txtBillDis1Per.Text) > UserPowerMaximumDiscount Then
                OtpStatus = False
                '13 nov 2021
                If UserPowerModule.UserPower.MaxDiscountNotificationToOwner = "Y" Then
                    ' An approval granted earlier is reused only while the bill discount
                    ' percentage still equals the approved one; any change makes chkDiscount
                    ' False, which leads to the approval block below.
                    If BillDiscountAllowedByNotification AndAlso BillDiscountAllowedPercentage = Val(txtBillDis1Per.Text) Then
                        chkDiscount = True
                        OtpStatus = True
                    Else
                        chkDiscount = False
                    End If
                    '13 nov 2021
                Else
                    ' With owner notification off, an over-limit discount is refused outright. The
                    ' message shows what is left: a maximum of 7 with gtcc 5 reads "Discount
                    ' Allowed Upto.. 2%".
                    PleaseRelaxForm_Close()
                    DGV.Enabled = True
                    DGV.Focus()
                    panelShadow.Visible = False
                    panelSave.Visible = False
                    chkDiscount = False

                    MessageForm.meLoadFrom = Me
                    MessageForm.meFocusTo = DGV
                    MessageForm.msg1 = "Sorry..!"
                    MessageForm.msg2 = "Discount Allowed Upto.. " & Math.Round(UserPowerMaximumDiscount - gtcc, 3) & "% and Max Limit is : " & UserPowerMaximumDiscount & "%"
                    MessageForm.msg3 = "Press Any key to continue"
                    MessageForm.Show()
                    Return False
                End If
            Else
                ' Within the limit, or no limit set: the discount check passes.
                chkDiscount = True
                OtpStatus = True
            End If

            ' Reached with chkDiscount False only when notification is on and the first check
            ' found the discount over the limit without a matching earlier approval.
            If UserPowerModule.UserPower.MaxDiscountNotificationToOwner = "Y" AndAlso chkDiscount = False Then
                OtpStatus = False
                gtcc = Math.Round(Val(lblTotalItemDiscount.Text) / Val(lblTotalSub.Text) * 100, 3)

                ' Approval can be requested only when disType2 for this type is "9". Otherwise the
                ' sorry message is shown and the save is refused.
                If UserPowerMaximumDiscount > 0 AndAlso gtcc + Val(txtBillDis1Per.Text) > UserPowerMaximumDiscount Then
                    If disType2(TFindex) = "9" Then
                        If BillDiscountAllowedByNotification AndAlso BillDiscountAllowedPercentage = Val(txtBillDis1Per.Text) Then
                            chkDiscount = True
                            OtpStatus = True
                            GoTo BackFromNotification
                        Else

                            ' The approval request carries the customer's mobile, so one is asked
                            ' for if missing; cancelling or leaving it blank abandons the save.
                            If txtGeneral2.Text.Trim.Length = 0 Then
                                Dim RValueInput_d As String = WavesMessageBox.Input("Please Enter Customer Mobile Number", "WelsaVel Input", MessageBoxButtons.OKCancel)
                                If RValueInput_d.Length > 0 Then
                                    txtGeneral2.Text = RValueInput_d
                                Else
                                    PleaseRelaxForm_Close()
                                    DGV.Enabled = True
                                    DGV.Focus()

                                    Return False
                                End If
                            End If

                            ' Total discount over the subtotal, rounded to Setting.Deci places.
                            ' For example, an item discount of 50 plus a bill discount of 30 on
                            ' 1000 gives 8.
                            Dim myTotalDiscountPercentage As Double = Math.Round((Val(lblTotalItemDiscount.Text) + Val(txtBillDis1Amount.Text)) / Val(lblTotalSub.Text) * 100, Setting.Deci)


                            Dim readUserClass As New UserModels.UserClass
                            ' The senior is looked up for the current user and the requested
                            ' percentage; the JSON is turned into a UserClass whose Mobile becomes
                            ' the request's recipient.
                            Dim meMobileJson As String = UsersModule.GetSeniorMobile(currentuserID, gtcc + Val(txtBillDis1Per.Text))
                            readUserClass = New JavaScriptSerializer().Deserialize(Of UserModels.UserClass)(meMobileJson)
                            ' The message subtracts the maximum from the total. A total of 10
                            ' against a maximum of 7 reads "(10-7) 3% Extra Discount".
                            Dim ModelCLass = New With {.eKyc = New With {
                                .mobileno = readUserClass.Mobile,
                                .mcode = "Yes",
                                .licenseName = CuInfo.Name,
                                .loginid = CuInfo.licNo,
                                .branch = compid,
                                .compname = compname,
                                .computername = My.Computer.Name,
                                .username = currentuserNAME,
                                .task = "modify",
                                .branchname = compshort,
                                .selectedyear = Year(financialyearfrom) & "-" & Year(financialyearto),
                                .vouchertype = Trim(Replace(lblTitle.Text, "MODIFY", "")),
                                .voucherdate = txtBillDate.Text,
                                .vouchernumber = txtBillNo.Text,
                                .voucherparty = MyPartyName,
                                .voucherpartycity = MyPartyCity,
                                .voucheramount = lblNetAmount.Text,
                                .subTotal = Val(lblTotalSub.Text),
                                .discount = myTotalDiscountPercentage,
                                .discountAmount = Val(lblTotalItemDiscount.Text) + Val(txtBillDis1Amount.Text),
                                .message = currentuserNAME & " wants your Permission to Give (" & myTotalDiscountPercentage & "-" & UserPowerMaximumDiscount & ") " & myTotalDiscountPercentage - UserPowerMaximumDiscount & "% Extra Discount",
                                .CustomerName = txtGeneral1.Text,
                                .CustomerMobile = txtGeneral2.Text}}

                            OtpSentStatus = True
                            ' The outcome of the request is read from the otpValidation field once
                            ' this call returns.
                            VerifyFromAndroidApp(ModelCLass, meMobileJson)

                            If otpValidation = True Then
                                ' The approval and its percentage are stored, so a later call with
                                ' the same bill discount percentage is accepted at the reuse
                                ' checks without a new request.
                                BillDiscountAllowedByNotification = True
                                BillDiscountAllowedPercentage = Val(txtBillDis1Per.Text)
                                chkDiscount = True
                                OtpStatus = True
                                GoTo BackFromNotification
                            Else
                                ' Rejected or unanswered: the save panels are hidden and the save
                                ' is refused.
                                PleaseRelaxForm_Close()
                                DGV.Enabled = True
                                DGV.Focus()
                                panelShadow.Visible = False
                                panelSave.Visible = False
                                chkDiscount = False
                                Return False
                            End If
                        End If
                    Else
                        ' Unlike the earlier refusal, this path does not hide panelShadow and
                        ' panelSave.
                        PleaseRelaxForm_Close()
                        DGV.Enabled = True
                        MessageForm.meLoadFrom = Me
                        MessageForm.meFocusTo = DGV
                        MessageForm.msg1 = "Sorry..!"
                        MessageForm.msg2 = "Discount Allowed Upto.. " & Math.Round(UserPowerMaximumDiscount - gtcc, 3) & "% and Max Limit is : " & UserPowerMaximumDiscount & "%"
                        MessageForm.msg3 = "Press Any key to continue"
                        MessageForm.Show()
                        chkDiscount = False
                        Return False
                    End If
                Else
                    ' On recomputation the discount is within the limit, so the check passes.
                    chkDiscount = True
                    OtpStatus = True
                End If
            End If
' Both approval paths jump here, past the rest of the discount block, to the customer discount
' OTP.
BackFromNotification:

            '22 oct 2021 for discount otp
            If UserPowerModule.UserPower.DiscountOTPtoCustomer = "Y" AndAlso
                (Val(Replace(lblTotalItemDiscount.Text, ",", "")) + Val(Replace(txtBillDis1Amount.Text, ",", "")) <> 0) AndAlso
                mdistype(TFindex) = "S" AndAlso MeAsChallan = False Then   'TRUE MEANS : Use New Algo For OTP


                OtpStatus = False

                ' If the credit-bill OTP conditions hold, that OTP was already handled above, so
                ' this second OTP is skipped and treated as passed.
                If ((mdistype(TFindex) = "S" And MeAsChallan = False And txtStatus.Text = "CREDIT") Or (mdistype(TFindex) = "L" And MeAsChallan = True)) And
                    Setting.OtpInCreditBill = "M" And
                    (MyPartyOrdno <> "C1" And MyPartyOrdno <> "C2") Then  'TRUE MEANS : Use New Algo For OTP
                    OtpStatus = True
                Else
                    ' The OTP goes to the customer's mobile, which is asked for if blank;
                    ' cancelling abandons the save.
                    If txtGeneral2.Text.Trim.Length = 0 Then
                        Dim RValueInput As String = WavesMessageBox.Input("Please Enter Customer Mobile Number", "WelsaVel Input", MessageBoxButtons.OKCancel)
                        If RValueInput.Length > 0 Then
                            txtGeneral2.Text = RValueInput
                        Else
                            PleaseRelaxForm_Close()
                            DGV.Enabled = True
                            DGV.Focus()

                            Return False
                        End If
                    End If

                    Dim otpResult As String
                    ' The same send call as the credit-bill OTP, but addressed to the customer's
                    ' mobile instead of the party's.
                    otpResult = SmsModule.CreditBillOtp_Send(txtGeneral2.Text, Val(Replace(lblNetAmount.Text, ",", "")), Val(Replace(lblTotalItemDiscount.Text, ",", "")) + Val(Replace(txtBillDis1Amount.Text, ",", "")), mdistype(TFindex) & " " & MyCheckTransaction, MyPartyName, MyTransTitle)
                    ' When the send returns "NO", OtpStatus stays False here while the function
                    ' still returns True.
                    If otpResult <> "NO" Then
                        OtpSentStatus = True
                        Dim opt As String
                        Dim otp_I As Integer = 1
                        ' Same four-attempt loop as the credit-bill OTP, using the custom input
                        ' box.
                        Do
                            opt = WavesMessageBox.Input("OTP Sended to " & txtGeneral2.Text & vbNewLine & vbNewLine & vbNewLine & vbNewLine & "Type OTP", "Verify OTP", MessageBoxButtons.OKCancel)

                            If opt.Length > 0 Then
                                If SmsModule.CreditBillOtp_Varify(txtGeneral2.Text, Val(lblNetAmount.Text), MyCheckTransaction, otpResult, opt) = "Yes" Then
                                    OtpStatus = True
                                    Exit Do
                                Else
                                    If otp_I > 3 Then
                                        PleaseRelaxForm_Close()
                                        DGV.Enabled = True
                                        DGV.Focus()
                                        Return False
                                    Else
                                        MsgBox("Otp Not Varified")
                                        otp_I = otp_I + 1
                                    End If
                                End If
                            Else
                                If otp_I > 3 Then
                                    PleaseRelaxForm_Close()
                                    DGV.Enabled = True
                                    DGV.Focus()
                                    Return False
                                Else
                                    MsgBox("Otp Not Varified")
                                    otp_I = otp_I + 1
                                End If
                            End If
                        Loop
                    End If
                End If
            Else
                ' No discount OTP is needed, so the status is set to passed.
                OtpStatus = True
            End If
            PleaseRelaxForm_Close()
        End If
        ' Reached only when no check refused the save, including when the bill number is empty.
        Return True
    End Function

    ''' <summary>
    ''' Runs once a voucher is saved. On a manual save it opens either the other-details form or a
    ''' print panel chosen by the voucher type, then sends the bill by SMS or WhatsApp when the
    ''' settings and the party allow it.
    ''' </summary>
    Sub AfterSave_Do()
        ' The type is read once here and reused for the SMS decision after the print and quit
        ' branches have run.
        Dim currentMdisType As String = mdistype(TFindex)

        ' During an automatic resave no form or panel is shown; only the SMS step below can run.
        If meAutoReSave = "no" Then
            ' The PGDN path disables this form and opens the other-details form in "save_tab" mode
            ' with the voucher, entry number, date, challan flag and type.
            If End_PGDN = "PGDN" Then
                Me.Enabled = False
                Me.Focus()
                DGV.Enabled = False
                ShadowForm.Close()
                ShadowForm.Show()
                transaction_OtherDetailform.meLoadAs = "save_tab"
                transaction_OtherDetailform.myVoucher = MyVoucherNo
                transaction_OtherDetailform.myEntryno = txtBillNo.Text
                ' Convert.ToDateTime throws a FormatException if the bill date text cannot be
                ' parsed under DateCulture.
                transaction_OtherDetailform.myDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)
                transaction_OtherDetailform.meChallan = MeAsChallan
                transaction_OtherDetailform.myMdisType = mdistype(TFindex)

                ' The details form is shown through the shadow form, which was closed and reopened
                ' just above.
                ShadowForm.ShadoAlign(transaction_OtherDetailform)
                transaction_OtherDetailform.panelMain.Enabled = True
                transaction_OtherDetailform.txtDueDays.Focus()

            Else

                ''NEW UPDATE

                If mdistype(TFindex) = "S" Then
                    '9 nov 2021
                    If Setting.PrintAll = "S" Or Setting.PrintAll = "Y" Or Setting.PrintAll = "I" Then
                        ' For sales, PrintAll values "S", "Y" and "I" offer the print-all panel
                        ' instead of the single print panel.
                        Me.Enabled = True
                        Me.Focus()
                        shado("PrintAll")
                        panelPrintAll.Visible = True
                        btnPrintAllTransaction.Focus()
                    Else
                        Me.Enabled = True
                        '22 feb 2021
                        If Setting.PrintSales = "N" Or UserPowerModule.UserPower.UserPrintBill = "N" Then

                            ' When sales printing or the user's print power is off, the voucher is
                            ' closed straight away without a print panel.
                            But_Quit_Click(But_Quit, New System.EventArgs)
                        Else
                            shado("Print")
                            printWhat = "invoice"
                            panelPrint.Visible = True

                            ' When asked for, the format list is filled and focused first;
                            ' otherwise focus goes to the Print button.
                            If Setting.PrintFormatAsk = "Y" Then
                                getFormatName_Combo()
                                cmbFormat.Visible = True
                                cmbFormat.Focus()
                            Else
                                But_Print.Focus()
                            End If

                            ' With setting "A" on a non-challan bill, the quit handler runs right
                            ' after the print panel is shown.
                            If Setting.AutoDiffrentBillPrint = "A" And MeAsChallan = False Then
                                But_Quit_Click(But_Quit, New System.EventArgs)
                            End If
                        End If

                    End If
                    '9 nov 2021 close
                ElseIf mdistype(TFindex) = "P" Then
                    ' A purchase shows any print panel only when purchase printing is on; PrintAll
                    ' values "P", "Y" and "R" choose the print-all panel.
                    If Setting.PrintPurchase = "Y" Then
                        If Setting.PrintAll = "P" Or Setting.PrintAll = "Y" Or Setting.PrintAll = "R" Then
                            Me.Enabled = True
                            Me.Focus()
                            shado("PrintAll")
                            panelPrintAll.Visible = True
                            btnPrintAllTransaction.Focus()

                        Else
                            Me.Enabled = True
                            Me.Focus()
                            printWhat = "invoice"
                            shado("Print")
                            panelPrint.Visible = True

                            If Setting.PrintFormatAsk = "Y" Then
                                getFormatName_Combo()
                                cmbFormat.Visible = True
                                cmbFormat.Focus()
                            Else
                                But_Print.Focus()
                            End If

                        End If
                    Else
                        ' Purchase printing off: the voucher is closed without printing.
                        But_Quit_Click(But_Quit, New System.EventArgs)
                    End If

                ElseIf mdistype(TFindex) = "R" Or
                            mdistype(TFindex) = "W" Or
                            mdistype(TFindex) = "C" Or
                            mdistype(TFindex) = "CP" Or
                            mdistype(TFindex) = "DP" Or
                            mdistype(TFindex) = "D" Then

                    ' This group of vouchers uses the print-all panel only for PrintAll "Y" or
                    ' "R".
                    If Setting.PrintAll = "Y" Or Setting.PrintAll = "R" Then
                        Me.Enabled = True
                        Me.Focus()
                        shado("PrintAll")
                        panelPrintAll.Visible = True
                        btnPrintAllTransaction.Focus()
                    Else
                        Me.Enabled = True
                        Me.Focus()
                        printWhat = "invoice"
                        shado("Print")
                        panelPrint.Visible = True

                        If Setting.PrintFormatAsk = "Y" Then
                            getFormatName_Combo()
                            cmbFormat.Visible = True
                            cmbFormat.Focus()
                        Else
                            But_Print.Focus()
                        End If
                    End If

                ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or
                    mdistype(TFindex) = "DS" Or mdistype(TFindex) = "CS" Or mdistype(TFindex) = "L" Then
                    ' This group uses the print-all panel only for PrintAll "Y" or "I".
                    If Setting.PrintAll = "Y" Or Setting.PrintAll = "I" Then
                        Me.Enabled = True
                        Me.Focus()
                        shado("PrintAll")
                        panelPrintAll.Visible = True
                        btnPrintAllTransaction.Focus()
                    Else
                        Me.Enabled = True
                        Me.Focus()
                        printWhat = "invoice"
                        shado("Print")
                        panelPrint.Visible = True

                        If Setting.PrintFormatAsk = "Y" Then
                            getFormatName_Combo()
                            cmbFormat.Visible = True
                            cmbFormat.Focus()
                        Else
                            But_Print.Focus()
                        End If
                    End If


                ElseIf mdistype(TFindex) = "V" Or mdistype(TFindex) = "X" Then
                    'NEW UPDATE
                    Me.Enabled = True
                    ' "V" and "X" vouchers always get the single print panel; a type outside every
                    ' listed group gets no panel.
                    Me.Focus()
                    printWhat = "invoice"
                    shado("Print")
                    panelPrint.Visible = True

                    If Setting.PrintFormatAsk = "Y" Then
                        getFormatName_Combo()
                        cmbFormat.Visible = True
                        cmbFormat.Focus()
                    Else
                        But_Print.Focus()
                    End If
                    'NEW UPDATE
                End If

            End If
        End If

        ' SMS is never sent for purchases. It is sent on a manual save, or on an automatic resave
        ' when resave SMS is enabled, and only to a party flagged "YES".
        If Setting.SmsBillSend <> "X" And Setting.Sms <> "N" And currentMdisType <> "P" And
            (meAutoReSave = "no" Or Setting.SendSmsAutoResaving = "Y") And myPartySendSMS = "YES" Then
            ' The wait form is shown and repainted before the blocking send so that the "Sending
            ' SMS" message is visible while it runs.
            WaitShadow.Close()
            WaitShadow.Show()
            pleasewaitform.lblMsg1.Text = "Sending SMS"
            WaitShadow.ShadoAlign(pleasewaitform)
            WaitShadow.Refresh()
            pleasewaitform.Refresh()
            Me.Refresh()

            SendSmsBill(False)
            WaitShadow.Close()

            pleasewaitform.Close()

        ElseIf Setting.SmsBillSend <> "X" And Setting.SendSmsUsingWhatsApp = "Y" And currentMdisType = "S" And
            (meAutoReSave = "no" Or Setting.SendSmsAutoResaving = "Y") And myPartySendSMS = "YES" Then

            ' The WhatsApp route is used only when the SMS route's conditions fail, and only for
            ' sales; it reuses the WhatsApp print button's handler.
            btnPrint_WhtApp.PerformClick()
            btnPrintTransation.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Escape on any save-panel button closes the panel and returns to the grid without saving.
    ''' </summary>
    Private Sub savebutton_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btnSaveQuit.KeyPress, btnNotSaveBill.KeyPress,
        btnChallanToBill.KeyPress, btnSaveBill.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Keys.Escape has the value 27, the same code as the ESC character, so the two can be
        ' compared directly.
        If KeyAscii = Keys.Escape Then
            panelSave.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            ' Focus returns to the grid's last row in the remembered column, so the grid must have
            ' at least one row and a column of that name.
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If
        ' The character is written back unchanged, and the event is marked handled only for a code
        ' of 0.
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Cancels the save: the panel closes, the grid is re-enabled on its last row, and both save
    ''' buttons are enabled again for another attempt.
    ''' </summary>
    Public Sub BtnNotSaveBill_Click(eventSender As Object, eventArgs As EventArgs) Handles btnNotSaveBill.Click
        panelSave.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
        DGV.Focus()
        btnSaveBill.Enabled = True
        btnChallanToBill.Enabled = True
    End Sub

    ''' <summary>
    ''' Leaving the print-all panel closes the voucher through the same handler as the Quit button.
    ''' </summary>
    Private Sub btnPrintAllQuit_Click(sender As Object, e As EventArgs) Handles btnPrintAllQuit.Click
        But_Quit_Click(But_Quit, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Choosing the transaction print from the print-all panel swaps it for the single print panel,
    ''' set up the same way as the per-type branches in AfterSave_Do.
    ''' </summary>
    Private Sub btnPrintTransaction_Click(sender As Object, e As EventArgs) Handles btnPrintAllTransaction.Click

        panelPrintAll.Visible = False
        Me.Enabled = True
        printWhat = "invoice"
        shado("Print")
        panelPrint.Visible = True

        If Setting.PrintFormatAsk = "Y" Then
            getFormatName_Combo()
            cmbFormat.Visible = True
            cmbFormat.Focus()
        Else
            But_Print.Focus()
        End If
    End Sub


End Class
