' Guards the Cancel and Delete buttons of a transaction form. Each click handler first blocks a
' voucher dated on or before the sales/purchase freeze date. It then looks up the user's day limit
' and delete permission for the current voucher type, which differs for bills and challans. A
' voucher past that day window, or a permission of "N" or "H", goes either to an approval request
' sent through VerifyFromAndroidApp to a senior's mobile or to a denial shown through StopForm and
' WaitShadow. Any other case opens the matching confirmation panel directly. Both handlers read
' the same form state: MeAsChallan, mdistype(TFindex), the two last inventory transaction dates
' and otpValidation.
Imports System.Web.Script.Serialization

Partial Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Decides whether the cancel confirmation panel may open for the loaded voucher. It only shows
    ''' panelCancel or a blocking message; the cancellation itself happens elsewhere, after the user
    ''' answers that panel.
    ''' </summary>
    Private Sub btnCancelTransaction_Click(sender As Object, e As EventArgs) Handles btnCancelTransaction.Click
        ' The bill date must be strictly later than the freeze date, so a bill dated on the freeze
        ' day itself is refused. When no freeze date is set, every bill date passes.
        If (Setting.FreezeSalesPurchaseDate = Nothing) Or (Setting.FreezeSalesPurchaseDate <> Nothing AndAlso IsDate(Setting.FreezeSalesPurchaseDate) AndAlso Setting.FreezeSalesPurchaseDate < Convert.ToDateTime(txtBillDate.Text)) Then
            ' 999 means no day limit: the window check below only applies when a looked-up limit
            ' is under 999. If the voucher type matches no branch, 999 and an empty permission
            ' stay, and the confirmation panel opens without checks.
            Dim myDays As Integer = 999
            Dim myPerm As String = String.Empty
            ' The voucher type code picks both the day limit and the delete permission field.
            ' Bills and challans read separate settings for the same code.
            If MeAsChallan = False Then
                If mdistype(TFindex) = "S" Then
                    myDays = Val(UserPower.SaleBillModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.SaleBillDelete
                ElseIf mdistype(TFindex) = "P" Then
                    myDays = Val(UserPower.PurchaseBillModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.PurchaseBillDelete
                ElseIf mdistype(TFindex) = "R" Then
                    myDays = Val(UserPower.SaleRetBillModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.SrBillDelete
                ElseIf mdistype(TFindex) = "B" Then
                    myDays = Val(UserPower.PurchaseRetBillModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.PrBillDelete
                ElseIf mdistype(TFindex) = "W" Then
                    myDays = Val(UserPower.SaleRetExpBillModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.SrWsBillDelete
                ElseIf mdistype(TFindex) = "Q" Then
                    myDays = Val(UserPower.PurchaseRetExpBillModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.PrWsBillDelete
                ElseIf mdistype(TFindex) = "O" Then
                    myDays = Val(UserPower.RepIssuBillModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.RpIsBillDelete
                ElseIf mdistype(TFindex) = "C" Then
                    myDays = Val(UserPower.RepRecBillModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.RpRcBillDelete
                End If
            ElseIf MeAsChallan = True Then
                ' Challans also accept L, D, V and X, which the bill branch lacks. With
                ' MeAsChallan False those four codes keep the defaults.
                If mdistype(TFindex) = "S" Then
                    myDays = Val(UserPower.SaleChallanModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.SaleChallaDelete
                ElseIf mdistype(TFindex) = "P" Then
                    myDays = Val(UserPower.PurchaseChallanModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.PurchaseChallanDelete
                ElseIf mdistype(TFindex) = "R" Then
                    myDays = Val(UserPower.SaleRetChallanModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.SrChallanDelete
                ElseIf mdistype(TFindex) = "B" Then
                    myDays = Val(UserPower.PurchaseRetChallanModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.PrChallanDelete
                ElseIf mdistype(TFindex) = "W" Then
                    myDays = Val(UserPower.SaleRetExpChallanModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.SrWsChallanDelete
                ElseIf mdistype(TFindex) = "Q" Then
                    myDays = Val(UserPower.PurchaseRetExpChallanModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.PrWsChallanDelete
                ElseIf mdistype(TFindex) = "O" Then
                    myDays = Val(UserPower.RepIssuChallanModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.RpIsChallanDelete
                ElseIf mdistype(TFindex) = "C" Then
                    myDays = Val(UserPower.RepRecChallanModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.RpRcChallanDelete
                ElseIf mdistype(TFindex) = "L" Then
                    myDays = Val(UserPower.OtherIssueModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.OtherIssueDelete
                ElseIf mdistype(TFindex) = "D" Then
                    myDays = Val(UserPower.OtherRecModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.OtherReceiveDelete
                ElseIf mdistype(TFindex) = "V" Then
                    myDays = Val(UserPower.SaleOrderModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.SaleOrderDelete
                ElseIf mdistype(TFindex) = "X" Then
                    myDays = Val(UserPower.PurchaseOrderModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.PurchaseOrderDelete
                End If
            End If
            ' The window is measured against the newer of the two last inventory transaction
            ' dates, so activity on either bills or challans ages the voucher. On equal dates the
            ' bill date is used, which is the same value.
            Dim myValidation As Boolean = False
            Dim myLatestTransactionDateInventory As Date = myLastTransactionDateInventoryChallan
            If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
                myLatestTransactionDateInventory = myLastTransactionDateInventoryBills
            End If
            ' DateDiff counts the days from the bill date forward to the latest transaction date.
            ' Example: a bill on day 1 with latest activity on day 10 gives 9, so a limit of 7 (7
            ' <= 9) marks the voucher as outside its window, while a limit of 12 does not.
            If Val(myDays) < 999 AndAlso Val(myDays) <= DateDiff(DateInterval.Day, Convert.ToDateTime(txtBillDate.Text, DateCulture), myLatestTransactionDateInventory) Then
                myValidation = True
            End If
            ' And binds tighter than Or here, so this reads: permission "N", or permission "H", or
            ' (limit under 999 and outside the window). When none of these hold, the user may
            ' cancel directly.
            If myPerm = "N" Or myPerm = "H" Or Val(myDays) < 999 And myValidation = True Then
                ' Only an exceeded window or permission "N" can be escalated, and only when
                ' NotificationInventoryModify is "Y". Permission "H" on a voucher still inside its
                ' window always falls to the plain denial below.
                If ((Val(myDays) < 999 And myValidation = True) Or myPerm = "N") AndAlso UserPower.NotificationInventoryModify = "Y" Then
                    Dim cu As New UserModels.UserClass
                    Dim js As JavaScriptSerializer = New JavaScriptSerializer()
                    ' GetSeniorMobile returns a JSON string. It is deserialized into a UserClass
                    ' for the Mobile number, and the raw string is also passed on to
                    ' VerifyFromAndroidApp.
                    Dim m As String = GetSeniorMobile(currentuserID, 0)
                    cu = js.Deserialize(Of UserModels.UserClass)(m)
                    ' Builds the approval payload describing this voucher with task "delete".
                    ' vouchertype is the form title with "MODIFY" removed and trimmed.
                    ' selectedyear joins the calendar years of the financial year start and end
                    ' with a dash.
                    Dim A = New With {.eKyc = New With {.mobileno = cu.Mobile, .mcode = "Yes", .licenseName = CuInfo.Name, .loginid = CuInfo.licNo, .branch = compid, .compname = compname, .computername = My.Computer.Name, .username = currentuserNAME, .task = "delete", .branchname = compshort, .selectedyear = Year(financialyearfrom) & "-" & Year(financialyearto), .vouchertype = Trim(Replace(lblTitle.Text, "MODIFY", "")), .voucherdate = txtBillDate.Text, .vouchernumber = txtBillNo.Text, .voucherparty = MyPartyName, .voucherpartycity = MyPartyCity, .voucheramount = lblNetAmount.Text}}
                    VerifyFromAndroidApp(A, m)
                    ' The outcome of the approval request is read from otpValidation after the
                    ' call. A passed approval leads to the same panel as an unrestricted user.
                    If otpValidation = True Then
                        panelModify.Enabled = False
                        panelCancel.Visible = True
                        shado("Cancel")
                        btnCancelNo.Focus()
                    Else
                        ' Rejected approval: the form is disabled and StopForm is configured with
                        ' its caller, messages and the control to focus. It is then handed to
                        ' WaitShadow.ShadoAlign. WaitShadow is closed before being shown so it
                        ' opens fresh each time.
                        Me.Enabled = False
                        Me.Focus()
                        WaitShadow.Close()
                        WaitShadow.Show()
                        StopForm.meLoadFrom = Me
                        StopForm.lblMsg1.Text = "Permission Denied"
                        StopForm.lblMsg2.Text = "You can't Modify"
                        StopForm.meFocusTo = btnModifyTransaction
                        WaitShadow.ShadoAlign(StopForm)
                    End If
                Else
                    ' Reached for permission "H" inside the window, or when escalation is turned
                    ' off. Focus is set to return to the Delete button.
                    Me.Enabled = False
                    Me.Focus()
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.lblMsg1.Text = "You Dont have permission"
                    StopForm.lblMsg2.Text = "You can't Delete"
                    StopForm.meFocusTo = btnDeleteTransaction
                    WaitShadow.ShadoAlign(StopForm)
                End If
            Else
                ' Disabling panelModify stops edits while the confirmation is open. Focus goes to
                ' the "No" button so an accidental Enter does not confirm.
                panelModify.Enabled = False
                panelCancel.Visible = True
                shado("Cancel")
                btnCancelNo.Focus()
            End If
        Else
            ' The freeze date is shown in dd-MMM-yyyy form so the user sees the cutoff that
            ' blocked them.
            Me.Enabled = False
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.lblMsg1.Text = "Freezed Upto"
            StopForm.lblMsg2.Text = Format(Setting.FreezeSalesPurchaseDate, "dd-MMM-yyyy")
            StopForm.meFocusTo = btnDeleteTransaction
            WaitShadow.ShadoAlign(StopForm)
        End If
    End Sub

    ''' <summary>
    ''' Same gatekeeping as the cancel handler, but a successful check opens panelDelete with
    ''' shado("Delete") instead of the cancel panel. As before, nothing is deleted here.
    ''' </summary>
    Private Sub btnDeleteTransaction_Click(sender As Object, e As EventArgs) Handles btnDeleteTransaction.Click
        ' A bill dated on or before a set freeze date is refused before any permission lookup.
        If (Setting.FreezeSalesPurchaseDate = Nothing) Or (Setting.FreezeSalesPurchaseDate <> Nothing AndAlso IsDate(Setting.FreezeSalesPurchaseDate) AndAlso Setting.FreezeSalesPurchaseDate < Convert.ToDateTime(txtBillDate.Text)) Then

            ' 999 is the no-limit sentinel. Unmatched type codes leave it and an empty permission,
            ' which opens the delete panel without checks.
            Dim myDays As Integer = 999
            Dim myPerm As String = String.Empty
            ' The bill table covers S, P, R, B, W, Q, O and C. The challan table below adds L, D,
            ' V and X. Each code maps to its own day limit and delete permission.
            If MeAsChallan = False Then
                If mdistype(TFindex) = "S" Then
                    myDays = Val(UserPower.SaleBillModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.SaleBillDelete
                ElseIf mdistype(TFindex) = "P" Then
                    myDays = Val(UserPower.PurchaseBillModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.PurchaseBillDelete
                ElseIf mdistype(TFindex) = "R" Then
                    myDays = Val(UserPower.SaleRetBillModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.SrBillDelete
                ElseIf mdistype(TFindex) = "B" Then
                    myDays = Val(UserPower.PurchaseRetBillModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.PrBillDelete
                ElseIf mdistype(TFindex) = "W" Then
                    myDays = Val(UserPower.SaleRetExpBillModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.SrWsBillDelete
                ElseIf mdistype(TFindex) = "Q" Then
                    myDays = Val(UserPower.PurchaseRetExpBillModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.PrWsBillDelete
                ElseIf mdistype(TFindex) = "O" Then
                    myDays = Val(UserPower.RepIssuBillModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.RpIsBillDelete
                ElseIf mdistype(TFindex) = "C" Then
                    myDays = Val(UserPower.RepRecBillModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.RpRcBillDelete
                End If
            ElseIf MeAsChallan = True Then
                If mdistype(TFindex) = "S" Then
                    myDays = Val(UserPower.SaleChallanModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.SaleChallaDelete
                ElseIf mdistype(TFindex) = "P" Then
                    myDays = Val(UserPower.PurchaseChallanModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.PurchaseChallanDelete
                ElseIf mdistype(TFindex) = "R" Then
                    myDays = Val(UserPower.SaleRetChallanModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.SrChallanDelete
                ElseIf mdistype(TFindex) = "B" Then
                    myDays = Val(UserPower.PurchaseRetChallanModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.PrChallanDelete
                ElseIf mdistype(TFindex) = "W" Then
                    myDays = Val(UserPower.SaleRetExpChallanModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.SrWsChallanDelete
                ElseIf mdistype(TFindex) = "Q" Then
                    myDays = Val(UserPower.PurchaseRetExpChallanModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.PrWsChallanDelete
                ElseIf mdistype(TFindex) = "O" Then
                    myDays = Val(UserPower.RepIssuChallanModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.RpIsChallanDelete
                ElseIf mdistype(TFindex) = "C" Then
                    myDays = Val(UserPower.RepRecChallanModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.RpRcChallanDelete
                ElseIf mdistype(TFindex) = "L" Then
                    myDays = Val(UserPower.OtherIssueModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.OtherIssueDelete
                ElseIf mdistype(TFindex) = "D" Then
                    myDays = Val(UserPower.OtherRecModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.OtherReceiveDelete
                ElseIf mdistype(TFindex) = "V" Then
                    myDays = Val(UserPower.SaleOrderModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.SaleOrderDelete
                ElseIf mdistype(TFindex) = "X" Then
                    myDays = Val(UserPower.PurchaseOrderModifyUptoDays)
                    myPerm = UserPower.TransactionMenu.PurchaseOrderDelete
                End If
            End If
            ' The newer of the bill and challan last transaction dates is the reference point for
            ' the day window.
            Dim myValidation As Boolean = False
            Dim myLatestTransactionDateInventory As Date = myLastTransactionDateInventoryChallan
            If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
                myLatestTransactionDateInventory = myLastTransactionDateInventoryBills
            End If
            ' Outside the window when the limit is under 999 and no larger than the days from the
            ' bill date to that reference date. Example: limit 0 marks any voucher whose bill date
            ' is on or before the reference date.
            If Val(myDays) < 999 AndAlso Val(myDays) <= DateDiff(DateInterval.Day, Convert.ToDateTime(txtBillDate.Text, DateCulture), myLatestTransactionDateInventory) Then
                myValidation = True
            End If
            ' Evaluated as "N" Or "H" Or (limit under 999 And outside window) because And binds
            ' before Or. A user matching none of these reaches the delete panel directly.
            If myPerm = "N" Or myPerm = "H" Or Val(myDays) < 999 And myValidation = True Then
                ' Escalation to a senior needs an exceeded window or permission "N", plus
                ' NotificationInventoryModify set to "Y". Any other restricted case is denied
                ' outright.
                If ((Val(myDays) < 999 And myValidation = True) Or myPerm = "N") AndAlso UserPower.NotificationInventoryModify = "Y" Then
                    Dim cu As New UserModels.UserClass
                    Dim js As JavaScriptSerializer = New JavaScriptSerializer()
                    ' The senior's details arrive as JSON. Only Mobile is taken from the
                    ' deserialized object, while the raw string goes to VerifyFromAndroidApp.
                    Dim m As String = GetSeniorMobile(currentuserID, 0)
                    cu = js.Deserialize(Of UserModels.UserClass)(m)
                    ' Same payload as for cancel, with task "delete". It carries the company,
                    ' branch, machine, user, financial year and voucher details shown on the form.
                    Dim A = New With {.eKyc = New With {.mobileno = cu.Mobile, .mcode = "Yes", .licenseName = CuInfo.Name, .loginid = CuInfo.licNo, .branch = compid, .compname = compname, .computername = My.Computer.Name, .username = currentuserNAME, .task = "delete", .branchname = compshort, .selectedyear = Year(financialyearfrom) & "-" & Year(financialyearto), .vouchertype = Trim(Replace(lblTitle.Text, "MODIFY", "")), .voucherdate = txtBillDate.Text, .vouchernumber = txtBillNo.Text, .voucherparty = MyPartyName, .voucherpartycity = MyPartyCity, .voucheramount = lblNetAmount.Text}}
                    VerifyFromAndroidApp(A, m)
                    ' otpValidation, read after the approval call, decides between the delete
                    ' panel and the "Permission Denied" message.
                    If otpValidation = True Then
                        panelModify.Enabled = False
                        panelDelete.Visible = True
                        shado("Delete")
                        btnDeleteNo.Focus()
                    Else
                        ' Failed approval shows StopForm over a freshly reopened WaitShadow. The
                        ' form stays disabled while the message is up.
                        Me.Enabled = False
                        Me.Focus()
                        WaitShadow.Close()
                        WaitShadow.Show()
                        StopForm.meLoadFrom = Me
                        StopForm.lblMsg1.Text = "Permission Denied"
                        StopForm.lblMsg2.Text = "You can't Modify"
                        StopForm.meFocusTo = btnModifyTransaction
                        WaitShadow.ShadoAlign(StopForm)
                    End If
                Else
                    ' Denial without escalation. StopForm is told to return focus to the Delete
                    ' button.
                    Me.Enabled = False
                    Me.Focus()
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.lblMsg1.Text = "You Dont have permission"
                    StopForm.lblMsg2.Text = "You can't Delete"
                    StopForm.meFocusTo = btnDeleteTransaction
                    WaitShadow.ShadoAlign(StopForm)
                End If
            Else
                ' panelModify is disabled while panelDelete is open, and focus starts on the "No"
                ' button.
                panelModify.Enabled = False
                panelDelete.Visible = True
                shado("Delete")
                btnDeleteNo.Focus()
            End If
        Else
            ' Freeze block: StopForm shows the freeze cutoff date in dd-MMM-yyyy form and returns
            ' focus to the Delete button.
            Me.Enabled = False
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.lblMsg1.Text = "Freezed Upto"
            StopForm.lblMsg2.Text = Format(Setting.FreezeSalesPurchaseDate, "dd-MMM-yyyy")
            StopForm.meFocusTo = btnDeleteTransaction
            WaitShadow.ShadoAlign(StopForm)
        End If
    End Sub

End Class
