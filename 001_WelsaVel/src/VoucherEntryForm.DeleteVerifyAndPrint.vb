' Handles deleting and printing the voucher shown on the form. A delete request first passes a
' freeze-date check. It then passes a per-voucher-type day limit and delete right read from
' UserPower.AccountsMenu; a restricted case either stops with a message or, when notifications are
' enabled, sends the voucher details to the appLoginSer web service and shows a modal OTP dialog,
' after which transactionmodule.otpValidation decides whether to go on. A request that passes
' opens an in-form confirmation panel, and btnDeleteYes deletes the voucher and returns to
' whichever form opened this one. The three print buttons hand the same voucher identifiers to
' VoucherPrintingForm, each with its own print mode.
Imports System.Web.Script.Serialization
Imports WelsaVel.appLoginSer

Partial Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Decides whether the user may reach the delete confirmation panel; every refusal ends either
    ''' in a message box or in StopForm shown over WaitShadow.
    ''' </summary>
    Private Sub butDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDelete.Click
        ' The #12:00:00 AM# literal is the empty Date value, so an unset freeze date lets every
        ' voucher through; once a freeze date is set, the voucher date must be strictly later, so
        ' a voucher dated on the freeze date itself is refused.
        If (setupmodule.Setting.FreezeSalesPurchaseDate = #12:00:00 AM#) Or ((setupmodule.Setting.FreezeSalesPurchaseDate <> #12:00:00 AM#) AndAlso IsDate(setupmodule.Setting.FreezeSalesPurchaseDate) AndAlso setupmodule.Setting.FreezeSalesPurchaseDate < Convert.ToDateTime(txtDate.Text) AndAlso (myBook <> "I" Or myBook <> "O")) Then
            ' 999 acts as "no day limit"; it stays 999 for any voucher type not listed below, and
            ' myDelete then stays empty, so that type is never restricted here.
            Dim myDays As Integer = 999
            Dim myDelete As String = String.Empty
            If Trim(txtVchType.Text) = "RECEIPT" Then
                myDays = Val(UserPower.AccountsMenu.ReceiptDays)
                myDelete = UserPower.AccountsMenu.ReceiptDelete

            ElseIf Trim(txtVchType.Text) = "PAYMENT" Then
                myDays = Val(UserPower.AccountsMenu.PaymentDays)
                myDelete = UserPower.AccountsMenu.PaymentDelete

            ElseIf Trim(txtVchType.Text) = "CONTRA" Then
                myDays = Val(UserPower.AccountsMenu.ContraDays)
                myDelete = UserPower.AccountsMenu.ContraDelete

            ElseIf Trim(txtVchType.Text) = "JOURNAL" Then
                myDays = Val(UserPower.AccountsMenu.JournalDays)
                myDelete = UserPower.AccountsMenu.JournalDelete

            ElseIf Trim(txtVchType.Text) = "DEBIT NOTE" Then
                myDays = Val(UserPower.AccountsMenu.DebitNoteDays)
                myDelete = UserPower.AccountsMenu.DebitNoteDelete

            ElseIf Trim(txtVchType.Text) = "CREDIT NOTE" Then
                myDays = Val(UserPower.AccountsMenu.CreditNoteDays)
                myDelete = UserPower.AccountsMenu.CreditNoteDelete

            ElseIf Trim(txtVchType.Text) = "SALES" Then
                myDays = Val(UserPower.AccountsMenu.SalesDays)
                myDelete = UserPower.AccountsMenu.SalesDelete

            ElseIf Trim(txtVchType.Text) = "PURCHASE" Then
                myDays = Val(UserPower.AccountsMenu.PurchaseDays)
                myDelete = UserPower.AccountsMenu.PurchaseDelete

                '--------- TDS JOURNAL --------------
            ElseIf Trim(txtVchType.Text) = "TDS JOURNAL" Then
                myDays = Val(UserPower.AccountsMenu.TDSJourDays)
                myDelete = UserPower.AccountsMenu.TDSJourDelete

            ElseIf Trim(txtVchType.Text) = "INTEREST JOURNAL" Then
                myDays = Val(UserPower.AccountsMenu.InterestJourDays)
                myDelete = UserPower.AccountsMenu.InterestJourDelete
            End If
            Dim myTime As Boolean = False
            ' myTime becomes True when the voucher is at least myDays days older than
            ' myLastTransactionDateAccounts; e.g. a limit of 7 with a 10-day gap gives 7 <= 10, so
            ' the voucher counts as too old to delete freely.
            If (Val(myDays) < 999) AndAlso (Val(myDays) <= DateDiff(DateInterval.Day, Convert.ToDateTime(txtDate.Text, Module1.DateCulture), myLastTransactionDateAccounts)) Then
                myTime = True
            End If
            ' A delete right of "N" or "H", or a voucher past its day limit, makes the delete
            ' restricted; anything else skips straight to the confirmation checks in the outer
            ' Else.
            If (myDelete = "N" Or myDelete = "H" Or (Val(myDays) < 999 And myTime = True)) Then
                ' Only the "N" right or an expired day limit can be overridden by verification,
                ' and only when NotificationAccountsDelete is "Y"; an "H" right inside its day
                ' limit always ends in the refusal below.
                If ((Val(myDays) < 999 And myTime = True) Or myDelete = "N") AndAlso UserPower.NotificationAccountsDelete = "Y" Then

                    Dim userdtl As New UserModels.UserClass
                    Dim jsonDat As String
                    Dim jsonSerial As JavaScriptSerializer = New JavaScriptSerializer()
                    ' GetSeniorMobile returns a user record as JSON; its Mobile goes into the
                    ' request, and the raw JSON is passed on so VerifyFromAndroidApp can show that
                    ' user's name.
                    jsonDat = GetSeniorMobile(currentuserID, 0)
                    userdtl = jsonSerial.Deserialize(Of UserModels.UserClass)(jsonDat)

                    '------FROM ANDROID ---------
                    Dim myJson = New With {
                    .eKyc = New With {
                    .mobileno = userdtl.Mobile,
                    .mcode = "Yes",
                    .licenseName = CuInfo.Name,
                    .loginid = CuInfo.licNo,
                    .branch = Module1.compid,
                    .compname = CompanyModule.compname,
                    .computername = My.Computer.Name,
                    .username = currentuserNAME,
                    .task = "delete",
                    .branchname = compshort,
                    .selectedyear = Year(financialyearfrom) & "-" & Year(financialyearto),
                    .vouchertype = txtVchType.Text,
                    .voucherdate = txtDate.Text,
                    .vouchernumber = txtVchNo.Text,
                    .voucherparty = DGV.Rows(0).Cells("pname").Value,
                    .voucherpartycity = (DGV.Rows(0).Cells("city").Value & String.Empty),
                    .voucheramount = lblTotalCr.Text
                    }
                    }
                    ' Runs modally, so otpValidation is read only after the OTP dialog has closed,
                    ' or straight away when no dialog was shown.
                    VerifyFromAndroidApp(myJson, jsonDat)

                    ' VerifyFromAndroidApp resets otpValidation to False first, so a failed or
                    ' refused request lands in the Permission Denied branch.
                    If transactionmodule.otpValidation = True Then
                        If meVoucherType <> "B" Then
                            ' Only type "A" vouchers other than FEES open the confirmation panel;
                            ' the button panel is disabled until the user answers Yes or No.
                            If (Trim(txtVchType.Text) = "FEES") = False And meVoucherType = "A" Then
                                panelButtons.Enabled = False
                                Shadow("delete")
                                btnDeleteNo.Focus()
                            Else
                                MsgBox(txtVchType.Text & " Voucher can't DELETE here Go through " & txtVchType.Text & " Modify ", MsgBoxStyle.Information)
                            End If
                        Else
                            MsgBox(txtVchType.Text & " Voucher can't DELETE here Go through " & txtVchType.Text & " Modify ", MsgBoxStyle.Information)
                        End If
                    Else
                        ' The form is disabled while StopForm is shown, and btnDelete is recorded
                        ' as meFocusTo.
                        Me.Enabled = False
                        Me.Focus()
                        WaitShadow.Close()
                        WaitShadow.Show()
                        StopForm.meLoadFrom = Me
                        StopForm.lblMsg1.Text = "Permission Denied"
                        StopForm.lblMsg2.Text = "You can't Modify"
                        StopForm.meFocusTo = btnDelete
                        WaitShadow.ShadoAlign(StopForm)
                    End If
                Else
                    ' Reached for an "H" right within its day limit, or when notifications are
                    ' off.
                    Me.Enabled = False
                    Me.Focus()
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.lblMsg1.Text = "You Dont have permission"

                    StopForm.lblMsg2.Text = "You can't Delete"
                    StopForm.meFocusTo = btnDelete
                    WaitShadow.ShadoAlign(StopForm)
                End If
            Else
                ' Unrestricted path: same voucher-type checks as after a successful verification,
                ' without any OTP step.
                If meVoucherType <> "B" Then
                    If (Trim(txtVchType.Text) = "FEES") = False And meVoucherType = "A" Then
                        panelButtons.Enabled = False
                        Shadow("delete")
                        btnDeleteNo.Focus()
                    Else
                        MsgBox(txtVchType.Text & " Voucher can't DELETE here Go through " & txtVchType.Text & " Modify ", MsgBoxStyle.Information)
                    End If
                Else
                    MsgBox(txtVchType.Text & " Voucher can't DELETE here Go through " & txtVchType.Text & " Modify ", MsgBoxStyle.Information)
                End If
            End If
        Else
            ' Freeze-date refusal; the second message line shows the freeze date in dd-MMM-yyyy
            ' form.
            Me.Enabled = False
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.lblMsg1.Text = "Freezed Upto"
            StopForm.lblMsg2.Text = Format(setupmodule.Setting.FreezeSalesPurchaseDate, "dd-MMM-yyyy")
            StopForm.meFocusTo = btnDelete
            WaitShadow.ShadoAlign(StopForm)
        End If
    End Sub

    ''' <summary>
    ''' Cancels the confirmation by hiding both overlay panels and re-enabling the buttons that
    ''' butDelete_Click disabled.
    ''' </summary>
    Private Sub btnDeleteNo_Click(sender As Object, e As EventArgs) Handles btnDeleteNo.Click
        panelDelete.Visible = False
        panelShadow.Visible = False
        panelButtons.Enabled = True
        btnDelete.Focus()
    End Sub
    ''' <summary>
    ''' Hides the confirmation overlay before any work, so the please-wait form is the only overlay
    ''' shown while deleting.
    ''' </summary>
    Private Sub btnDeleteYes_Click(sender As Object, e As EventArgs) Handles btnDeleteYes.Click
        panelDelete.Visible = False
        panelShadow.Visible = False
        ' Repeats the type checks and also refuses vouchers whose first remark begins with
        ' "BRICKS"; such vouchers only get a message pointing to their own modify screen.
        If (Trim(txtVchType.Text) = "FEES") = False And meVoucherType = "A" And Strings.Left(txtRemark1.Text, 6) <> "BRICKS" Then
            ' -----------SHADOW and pleasewaitform---------------------------------
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = ("Deleting Voucher")
            ' The explicit Refresh calls repaint the wait message before the delete blocks the UI
            ' thread.
            WaitShadow.Refresh()
            pleasewaitform.Refresh()
            Me.Refresh()

            ' Deletes the stored voucher by number, then dataTable_Ledgers is called straight
            ' after, before the calling form reloads.
            Delete_Old_Voucherentry(myVoucherNo, False)
            dataTable_Ledgers()

            '-----------End Shadow and pleasewaitform---------------------------------
            pleasewaitform.Close()
            WaitShadow.Close()
            ' meLoadAs names the form that opened this voucher; each branch closes the voucher
            ' form and reloads that caller so the deleted entry disappears, and an unlisted value
            ' leaves this form open.
            If meLoadAs = "MainForm" Then
                Module1.loadframe()
                Me.Close()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            ElseIf meLoadAs = "Ledger" Then
                ' newVchForm works as a stack indexed by VFindex: the current slot is closed
                ' before the index is decreased, and reversing the order would close the wrong
                ' form.
                newVchForm(VFindex).Close()
                VFindex -= 1
                newSingleLedgerDisplayForm(slIndex).Visible = True
                ' myPosFilt "pdc" means the ledger was showing post-dated entries, so that list is
                ' reloaded instead of the normal one.
                If newSingleLedgerDisplayForm(slIndex).myPosFilt = "pdc" Then
                    newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger_PDC()
                Else
                    newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
                End If
                newSingleLedgerDisplayForm(slIndex).align()
                newSingleLedgerDisplayForm(slIndex).DGV.Focus()

            ElseIf meLoadAs = "OutStanding" Then
                newVchForm(VFindex).Close()
                VFindex -= 1

                ' The outstanding form is shown, aligned, refilled and re-enabled in that order
                ' before it takes focus.
                newOutStandingForm(OutIndex).Visible = True
                newOutStandingForm(OutIndex).AlignMe()
                newOutStandingForm(OutIndex).Fill()
                newOutStandingForm(OutIndex).Enabled = True
                newOutStandingForm(OutIndex).DGV.Focus()

            ElseIf meLoadAs = "DayBook" Then
                newVchForm(VFindex).Close()
                VFindex -= 1
                ' Day book callers are reloaded through the single Entrybookform instance rather
                ' than an indexed array.
                Entrybookform.Visible = True
                Entrybookform.AlignMe()
                Entrybookform.loadlistOf_entrybooks()
                Entrybookform.DGV.Focus()
            End If
        Else
            ' A message distinct from the type-based one is used when the remark marks a BRICKS
            ' voucher.
            If Strings.Left(txtRemark1.Text, 6) = "BRICKS" Then
                MsgBox("BRICKS Voucher can't DELETE here Go through BRICKS Modify ", MsgBoxStyle.Information)
            Else
                MsgBox(Trim(txtVchType.Text) & " Voucher can't DELETE here Go through " & Trim(txtVchType.Text) & " Modify ", MsgBoxStyle.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same verification flow as VerifyFromAndroidApp but without the extra user JSON, so the
    ''' dialog message does not name who was notified.
    ''' </summary>
    Private Sub VerifyFromAndroidApp_oLD(ByVal data As Object)
        transactionmodule.otpValidation = False
        Dim gotBuddy As Boolean = False
        Dim mailSent As String = "Yes"
        Dim unid As String = String.Empty
        Dim jsonDat As String = String.Empty
        Try
            Dim jsonSerial As JavaScriptSerializer = New JavaScriptSerializer()
            Dim jsonSerial1 As JavaScriptSerializer = New JavaScriptSerializer()
            jsonDat = jsonSerial1.Serialize(data)
            Dim jsonResponse As String
            Dim app0 As New appLoginSer.appLoginSer1
            jsonResponse = String.Empty
            ' The service returns "NO" when no verifier is available; any other reply is kept as
            ' the request id (unid) for the OTP dialog.
            jsonResponse = app0.WOTPVerifyPermission(jsonDat)
            If jsonResponse = "NO" Then
                gotBuddy = False
            Else
                unid = jsonResponse
                gotBuddy = True

            End If
        Catch ex As Exception
            transactionmodule.otpValidation = False
        End Try
        ' An exception or a "NO" reply leaves gotBuddy False, so no dialog appears and
        ' otpValidation stays False.
        If gotBuddy = True Then
            Dim myotp As New OtpValidationForm
            myotp.MdiParent = Nothing
            myotp.meLoadFor = "vouchermodify"
            myotp.meLoadAs = "vouchermodify"
            myotp.meLoadFrom = Me.Name
            myotp.meLoadFromForm = Me
            myotp.meFocusTo = mainform
            myotp.myDriverSerial = ""
            myotp.myJson = jsonDat
            myotp.pwdText = mailSent
            myotp.Label2.Text = mailSent
            myotp.unid = unid
            myotp.lblTitle.Text = "VERIFICATION"
            myotp.Label3.Text = "Permission Required"
            myotp.LblMessage.Text = "Please click on Notification or" & vbCrLf & "Ask your senior to Verify"
            ' Shows a masked mobile number: characters 1-3, then "XX X", then characters 7-10, so
            ' "ABCDEFGHIJ" shows as "ABCXX XGHIJ"; the company mobile, with its "Mobile :" label
            ' stripped, is used only when the user's number is Nothing.
            If CuInfo.phone.Mobile IsNot Nothing AndAlso CuInfo.phone.Mobile.Length > 0 Then
                myotp.textToDisplay = myotp.textToDisplay & Mid(CuInfo.phone.Mobile, 1, 3) + "XX X" + Mid(CuInfo.phone.Mobile, 7, 4)
            ElseIf CuInfo.phone.Mobile Is Nothing AndAlso Replace(compMobile, "Mobile :", "").Trim.Length > 0 Then

                myotp.textToDisplay = myotp.textToDisplay & Mid(Replace(compMobile, "Mobile :", "").Trim, 1, 3) + "XX X" + Mid(Replace(compMobile, "Mobile :", "").Trim, 7, 4)
            End If
            myotp.Label1.Text = "Type OTP   :"
            myotp.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Sends the serialized voucher details for remote approval and, when the service accepts them,
    ''' opens OtpValidationForm modally; MyUser is the JSON user record whose Name is added to the
    ''' message.
    ''' </summary>
    Private Sub VerifyFromAndroidApp(ByVal data As Object, MyUser As String)
        ' Reset before anything else, so every early exit reports "not verified" to
        ' butDelete_Click.
        transactionmodule.otpValidation = False
        Dim gotBuddy As Boolean = False
        Dim mailSent As String = "Yes"
        Dim unid As String = String.Empty
        Dim jsonDat As String = String.Empty
        Dim jsonSerial As JavaScriptSerializer = New JavaScriptSerializer()
        Try
            ' Serializing inside the Try means a failure here is handled like a refused request.
            jsonDat = jsonSerial.Serialize(data)
            Dim jsonResponse As String
            Dim app0 As New appLoginSer.appLoginSer1
            jsonResponse = String.Empty
            jsonResponse = app0.WOTPVerifyPermission(jsonDat)
            If jsonResponse = "NO" Then
                gotBuddy = False
            Else
                unid = jsonResponse
                gotBuddy = True

            End If
        Catch ex As Exception
            transactionmodule.otpValidation = False
        End Try
        If gotBuddy = True Then
            Dim user As New UserModels.UserClass
            ' Deserialized only after a successful reply, using the same serializer that built the
            ' request JSON.
            user = jsonSerial.Deserialize(Of UserModels.UserClass)(MyUser)
            Dim myotp As New OtpValidationForm
            myotp.MdiParent = Nothing
            myotp.meLoadFor = "vouchermodify"
            myotp.meLoadAs = "vouchermodify"
            myotp.meLoadFrom = Me.Name
            myotp.meLoadFromForm = Me
            myotp.meFocusTo = mainform
            myotp.myDriverSerial = ""
            myotp.myJson = jsonDat
            myotp.pwdText = mailSent
            myotp.Label2.Text = mailSent
            myotp.unid = unid
            myotp.lblTitle.Text = "VERIFICATION"
            myotp.Label3.Text = "Permission Required"
            myotp.LblMessage.Text = "Please click on Notification or" & vbCrLf & "Ask your senior to Verify"
            ' Tells the user who received the notification, taken from the record passed in as
            ' MyUser.
            myotp.LblMessage.Text &= vbCrLf & "Notification sent to " & user.Name
            If CuInfo.phone.Mobile IsNot Nothing AndAlso CuInfo.phone.Mobile.Length > 0 Then
                myotp.textToDisplay = myotp.textToDisplay & Mid(CuInfo.phone.Mobile, 1, 3) + "XX X" + Mid(CuInfo.phone.Mobile, 7, 4)
            ElseIf CuInfo.phone.Mobile Is Nothing AndAlso Replace(compMobile, "Mobile :", "").Trim.Length > 0 Then

                myotp.textToDisplay = myotp.textToDisplay & Mid(Replace(compMobile, "Mobile :", "").Trim, 1, 3) + "XX X" + Mid(Replace(compMobile, "Mobile :", "").Trim, 7, 4)
            End If
            myotp.Label1.Text = "Type OTP   :"
            ' ShowDialog blocks until the OTP form closes, so the caller reads otpValidation only
            ' afterwards.
            myotp.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Disables this form and opens VoucherPrintingForm over ShadowForm3 in "receipt" mode; the
    ''' next two handlers differ only in meLoadAs and in the button given focus on return.
    ''' </summary>
    Private Sub butPrintReceipt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrintReceipt.Click
        Me.Enabled = False
        ' ShadowForm3 is closed before being shown, so the shadow is reopened rather than left in
        ' its previous state.
        ShadowForm3.Close()
        ShadowForm3.Show()
        VoucherPrintingForm.myVoucherNo = myVoucherNo
        VoucherPrintingForm.myUnId = myUniqueId
        VoucherPrintingForm.myPartyMobile = myPartyMobile
        VoucherPrintingForm.meLoadFrom = Me.Name
        VoucherPrintingForm.meFocusTo = btnPrintReceipt
        VoucherPrintingForm.meLoadAs = "receipt"
        ShadowForm3.ShadoAlign(VoucherPrintingForm)
        VoucherPrintingForm.txtFormatName.Focus()
    End Sub
    Private Sub butPrintVoucher_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrintVoucher.Click
        Me.Enabled = False
        ShadowForm3.Close()
        ShadowForm3.Show()
        VoucherPrintingForm.myVoucherNo = myVoucherNo
        VoucherPrintingForm.myUnId = myUniqueId
        VoucherPrintingForm.myPartyMobile = myPartyMobile
        VoucherPrintingForm.meLoadFrom = Me.Name
        VoucherPrintingForm.meFocusTo = btnPrintVoucher
        ' "voucher" mode; the same voucher number, unique id and party mobile are passed as for
        ' the receipt print.
        VoucherPrintingForm.meLoadAs = "voucher"
        ShadowForm3.ShadoAlign(VoucherPrintingForm)
        VoucherPrintingForm.txtFormatName.Focus()
    End Sub
    Private Sub butPrintAdvise_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrintAdvise.Click
        Me.Enabled = False
        ShadowForm3.Close()
        ShadowForm3.Show()
        VoucherPrintingForm.myVoucherNo = myVoucherNo
        VoucherPrintingForm.myUnId = myUniqueId
        VoucherPrintingForm.myPartyMobile = myPartyMobile
        VoucherPrintingForm.meLoadFrom = Me.Name
        VoucherPrintingForm.meFocusTo = btnPrintAdvise
        ' "advise" mode, with btnPrintAdvise as the control to refocus.
        VoucherPrintingForm.meLoadAs = "advise"

        ShadowForm3.ShadoAlign(VoucherPrintingForm)
        VoucherPrintingForm.txtFormatName.Focus()
    End Sub

End Class
