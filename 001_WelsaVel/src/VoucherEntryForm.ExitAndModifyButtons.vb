' Runs the exit and modify buttons of the voucher entry form. Exit closes the form and gives focus
' back to the screen named by meLoadAs. For forms opened from a list, it first closes the voucher
' form at VFindex and then lowers that shared index. Modify checks in turn the sales/purchase
' freeze date, the user's day limit for this voucher type, and the book setting from
' UserPower.AccountsMenu. A voucher inside those limits goes straight into edit mode. A restricted
' one needs approval through VerifyFromAndroidApp or is refused through StopForm.
Imports System.Web.Script.Serialization

Partial Friend Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that procedures in this class can bind to their events through
    ''' Handles clauses.
    ''' </summary>
    Public WithEvents btnPrintVoucherYes As System.Windows.Forms.Button
    Public WithEvents btnPrintReceipt As System.Windows.Forms.Button
    Public WithEvents btnPrintReceiptYes As System.Windows.Forms.Button
    Public WithEvents btnPrintAdviseYes As System.Windows.Forms.Button
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents txtBankBranch As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents txtBankName As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents LblBankReco As System.Windows.Forms.Label
    Public WithEvents BtnWhatsApp As System.Windows.Forms.Button

    ''' <summary>
    ''' Each caller value restores a different screen. If meLoadAs matches none of them, the click
    ''' does nothing and the form stays open.
    ''' </summary>
    Private Sub butExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExit.Click
        If meLoadAs = "MainForm" Then
            loadframe()
            Me.Close()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()

        ElseIf meLoadAs = "Ledger" Then
            ' The close comes before the decrement, so VFindex still points at this slot when it
            ' is closed. After the decrement it points at the previous voucher form.
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1
            newSingleLedgerDisplayForm(slIndex).Visible = True
            newSingleLedgerDisplayForm(slIndex).align()
            newSingleLedgerDisplayForm(slIndex).DGV.Focus()

        ElseIf meLoadAs = "OutStanding" Then
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1

            newOutStandingForm(OutIndex).Enabled = True
            newOutStandingForm(OutIndex).Visible = True
            newOutStandingForm(OutIndex).AlignMe()
            newOutStandingForm(OutIndex).Enabled = True
            newOutStandingForm(OutIndex).DGV.Focus()

        ElseIf meLoadAs = "DayBook" Then
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1

            Entrybookform.Visible = True
            Entrybookform.AlignMe()
            Entrybookform.DGV.Focus()

        ElseIf meLoadAs = modifyTransactionform.Name Then
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1
            modTranForm(mTFind).Visible = True
            modTranForm(mTFind).alignform()
            modTranForm(mTFind).Align_DGV_column()
            modTranForm(mTFind).Focus()
            modTranForm(mTFind).panelSearch.Enabled = True
        ElseIf meLoadAs = "taxClubing" Then
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1
            VatAndSTListForm.Enabled = True
            VatAndSTListForm.DGV.Focus()
        End If
    End Sub

    Private Sub butModify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnModify.Click
        ' Modify goes ahead when no freeze date is set, or when the setting holds a valid date
        ' earlier than the voucher date and the book check passes. Any other case falls to the
        ' "Freezed Upto" message at the end.
        If Setting.FreezeSalesPurchaseDate = Nothing = True Or (Setting.FreezeSalesPurchaseDate <> Nothing = True AndAlso IsDate(Setting.FreezeSalesPurchaseDate) = True AndAlso Setting.FreezeSalesPurchaseDate < Convert.ToDateTime(txtDate.Text) = True AndAlso (myBook <> "I" = True Or myBook <> "O" = True)) Then

            ' 999 means no day limit. Voucher types not listed below, such as FEES, keep 999 and
            ' an empty book, so they skip the restricted branch entirely.
            Dim allowdays As Integer = 999, mmBook As String = String.Empty

            If Trim(txtVchType.Text) = "RECEIPT" Then
                allowdays = Val(UserPower.AccountsMenu.ReceiptDays)
                mmBook = UserPower.AccountsMenu.ReceiptBook
            ElseIf Trim(txtVchType.Text) = "PAYMENT" Then
                allowdays = Val(UserPower.AccountsMenu.PaymentDays)
                mmBook = UserPower.AccountsMenu.PaymentBook
            ElseIf Trim(txtVchType.Text) = "CONTRA" Then
                allowdays = Val(UserPower.AccountsMenu.ContraDays)
                mmBook = UserPower.AccountsMenu.ContraBook
            ElseIf Trim(txtVchType.Text) = "JOURNAL" Then
                allowdays = Val(UserPower.AccountsMenu.JournalDays)
                mmBook = UserPower.AccountsMenu.JournalBook
            ElseIf Trim(txtVchType.Text) = "DEBIT NOTE" Then
                allowdays = Val(UserPower.AccountsMenu.DebitNoteDays)
                mmBook = UserPower.AccountsMenu.DebitNoteBook
            ElseIf Trim(txtVchType.Text) = "CREDIT NOTE" Then
                allowdays = Val(UserPower.AccountsMenu.CreditNoteDays)
                mmBook = UserPower.AccountsMenu.CreditNoteBook
            ElseIf Trim(txtVchType.Text) = "SALES" Then
                allowdays = Val(UserPower.AccountsMenu.SalesDays)
                mmBook = UserPower.AccountsMenu.SalesBook
            ElseIf Trim(txtVchType.Text) = "PURCHASE" Then
                allowdays = Val(UserPower.AccountsMenu.PurchaseDays)
                mmBook = UserPower.AccountsMenu.PurchaseBook
            ElseIf Trim(txtVchType.Text) = "TDS JOURNAL" Then
                allowdays = Val(UserPower.AccountsMenu.TDSJourDays)
                mmBook = UserPower.AccountsMenu.TDSJourBook
            ElseIf Trim(txtVchType.Text) = "INTEREST JOURNAL" Then
                allowdays = Val(UserPower.AccountsMenu.InterestJourDays)
                mmBook = UserPower.AccountsMenu.InterestJourBook
            End If

            Dim gonext As Boolean = False

            ' The age check is skipped at 999. Otherwise the voucher counts as too old when the
            ' limit is no more than its age in days before myLastTransactionDateAccounts. Example:
            ' with a limit of 5 and a voucher dated 9 days before that date, 5 <= 9, so gonext is
            ' True.
            If Val(allowdays) < 999 Then
                If Val(allowdays) <= DateDiff(DateInterval.Day, Convert.ToDateTime(txtDate.Text, DateCulture), myLastTransactionDateAccounts) Then
                    gonext = True
                End If
            End If

            ' And binds tighter than Or here, so this reads as (limit set and too old) or book "N"
            ' or book "H".
            If Val(allowdays) < 999 And gonext = True Or mmBook = "N" Or mmBook = "H" Then

                ' Approval is only offered when the voucher is too old or the book is "N", and
                ' only if modify notifications are on. A "H" book that is within the day limit
                ' always lands in the plain refusal below.
                If (Val(allowdays) < 999 And gonext = True Or mmBook = "N") AndAlso UserPower.NotificationAccountsModify = "Y" Then

                    Dim UserClass As UserModels.UserClass = New UserModels.UserClass()
                    Dim serializer As New JavaScriptSerializer()
                    ' The same JSON is deserialized here for the senior's mobile number and then
                    ' passed unchanged to VerifyFromAndroidApp.
                    Dim JsonData As String = GetSeniorMobile(currentuserID, 0)
                    UserClass = serializer. _
                        Deserialize(Of UserModels.UserClass)(JsonData)

                    Dim apireq = New With {.eKyc = _
                             New With {.mobileno = UserClass.Mobile, .mcode = "Yes", .licenseName = CuInfo.Name, .loginid = CuInfo.licNo, _
                                   .branch = compid, .compname = compname, .computername = My.Computer.Name, _
                                   .username = currentuserNAME, .task = "modify", .branchname = compshort, _
                                   .selectedyear = CStr(Year(financialyearfrom)) + "-" + CStr(Year(financialyearto)), _
                                   .vouchertype = txtVchType.Text, .voucherdate = txtDate.Text, .vouchernumber = txtVchNo.Text, _
                                   .voucherparty = DGV.Rows(0).Cells("pname").Value, .voucherpartycity = DGV.Rows(0).Cells("city").Value & String.Empty, _
                                   .voucheramount = lblTotalCr.Text}}

                    VerifyFromAndroidApp(apireq, JsonData)

                    ' otpValidation is read right after VerifyFromAndroidApp returns, so the
                    ' approval decision has to be stored there first.
                    If otpValidation = True Then
                        ' This is the same edit-mode path as the unrestricted branch further down.
                        ' Vouchers of type "B", and FEES vouchers or any type other than "A", are
                        ' sent to their own modify screens.
                        If meVoucherType <> "B" Then
                            If Trim(txtVchType.Text) <> "FEES" And meVoucherType = "A" Then
                                ' Rows whose e_no is -1 are removed before editing, and i is
                                ' stepped back so the row that shifts up is checked too. The For
                                ' bound is fixed when the loop starts, so after a removal the last
                                ' indices can run past the end. The empty Catch absorbs the error
                                ' that results.
                                For i As Integer = 0 To DGV.Rows.Count - 1
                                    Try
                                        If DGV.Rows(i).Cells("e_no").Value = -1 Then
                                            DGV.Rows.RemoveAt(i)
                                            i = i - 1
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Next
                                ' Hiding the button panel and enabling the top and remark panels
                                ' is what puts the form into edit mode, starting at the date
                                ' field.
                                panelButtons.Visible = False
                                panelTop.Enabled = True
                                panelRemark.Enabled = True
                                txtDate.Focus()
                            Else
                                MsgBox(txtVchType.Text + " Voucher can't modify here Go through " + txtVchType.Text + " Modify ", MsgBoxStyle.Information)
                            End If
                        Else
                            MsgBox(txtVchType.Text + " Voucher can't modify here Go through " + txtVchType.Text + " Modify ", MsgBoxStyle.Information)
                        End If
                    Else

                        ' The refusal pattern disables this form and reopens WaitShadow. It hands
                        ' StopForm this form and btnModify as meLoadFrom and meFocusTo, then
                        ' aligns StopForm through WaitShadow.
                        Me.Enabled = False
                        Me.Focus()
                        WaitShadow.Close()
                        WaitShadow.Show()
                        StopForm.meLoadFrom = Me

                        StopForm.lblMsg1.Text = "Permission Denied"
                        StopForm.lblMsg2.Text = "You can't Modify"
                        StopForm.meFocusTo = btnModify

                        WaitShadow.ShadoAlign(StopForm)
                    End If
                Else
                    Me.Enabled = False
                    Me.Focus()
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    ' A zero limit, or a "N" or "H" book, is reported as no permission. Otherwise
                    ' the message shows the oldest date still allowed. Example: a limit of 5 shows
                    ' the date 5 days before myLastTransactionDateAccounts.
                    If Val(allowdays) = 0 Or mmBook = "N" Or mmBook = "H" Then
                        StopForm.lblMsg1.Text = "You Dont have permission"
                    Else
                        StopForm.lblMsg1.Text = "Allowed upto " & DateAdd(DateInterval.Day, Val(allowdays) * -1, myLastTransactionDateAccounts)
                    End If
                    StopForm.lblMsg2.Text = "You can't Modify"
                    StopForm.meFocusTo = btnModify

                    WaitShadow.ShadoAlign(StopForm)
                End If
            Else
                ' This is the unrestricted path, with no day-limit or book restriction, so it goes
                ' straight to edit mode under the same voucher-type rules as the approved path.
                If meVoucherType <> "B" Then
                    If Trim(txtVchType.Text) <> "FEES" And meVoucherType = "A" Then
                        For i As Integer = 0 To DGV.Rows.Count - 1
                            Try
                                If DGV.Rows(i).Cells("e_no").Value = -1 Then
                                    DGV.Rows.RemoveAt(i)
                                    i = i - 1
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                        panelButtons.Visible = False
                        panelTop.Enabled = True
                        panelRemark.Enabled = True
                        txtDate.Focus()
                    Else
                        MsgBox(txtVchType.Text + " Voucher can't modify here Go through " + txtVchType.Text + " Modify ", MsgBoxStyle.Information)
                    End If
                Else
                    MsgBox(txtVchType.Text + " Voucher can't modify here Go through " + txtVchType.Text + " Modify ", MsgBoxStyle.Information)
                End If
            End If
        Else
            Me.Enabled = False
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            ' The freeze date is shown in dd-MMM-yyyy format beneath this heading.
            StopForm.lblMsg1.Text = "Freezed Upto"
            StopForm.lblMsg2.Text = Format(Setting.FreezeSalesPurchaseDate, "dd-MMM-yyyy")
            StopForm.meFocusTo = btnModify
            WaitShadow.ShadoAlign(StopForm)
        End If
    End Sub


End Class
