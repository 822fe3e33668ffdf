' Handles the modify, print and view buttons of the transaction form, each deciding whether to
' unlock the item grid or open a print panel for the loaded voucher. Modify first checks the
' freeze date, then picks a day limit and a menu flag from UserPower by voucher type
' (mdistype(TFindex)) and by MeAsChallan, and may ask a senior for approval through the mobile app
' before unlocking. Print refuses when an old bill amount is pending, applies a day limit only to
' sales, and then opens either the print-all panel or the single print panel depending on
' setupmodule.Setting.PrintAll. Every refusal uses the same pattern: disable the form, show the
' WaitShadow overlay and a StopForm with two message lines, and set meFocusTo to the pressed
' button. The day-limit checks in modify and print share one rule measured against the later of
' the last bill and last challan dates.
Imports CyvaVio
Imports System.Web.Script.Serialization
Imports WavesWhatsApp
Imports Google.Apis.Gmail.v1.Data

Partial Class transactionform
    Inherits System.Windows.Forms.Form


    'Challan & Wholesale

    'Branch Transfer

    'Print Transaction

    Private Sub btnModifyTransaction_Click(sender As Object, e As EventArgs) Handles btnModifyTransaction.Click

        ' Modifying is allowed only when no freeze date is set, or when the bill date is strictly
        ' later than it. A bill dated on the freeze day itself falls to the Else branch, which
        ' shows the freeze date. Because Or does not short-circuit, both sides are always
        ' evaluated.
        If setupmodule.Setting.FreezeSalesPurchaseDate = Nothing Or
            (Not setupmodule.Setting.FreezeSalesPurchaseDate = Nothing AndAlso IsDate(setupmodule.Setting.FreezeSalesPurchaseDate) AndAlso setupmodule.Setting.FreezeSalesPurchaseDate < Convert.ToDateTime(txtBillDate.Text)) Then

            'User Power Modify Uptodays block
            Dim userPowerUptoDays As Integer = 999
            ' A limit of 999 means unlimited, and an empty menu name matches neither "N" nor "H".
            ' So a voucher type not matched below is allowed to be modified without any check.
            Dim userPowerMenuName As String = String.Empty
            ' The bill branch has no cases for L, D, V and X; those types get limits only when the
            ' form runs as a challan.
            If Not MeAsChallan Then

                If mdistype(TFindex) = "S" Then
                    ' Val turns the setting text into a number, and non-numeric text becomes 0. At
                    ' 165 a limit of 0 is reported as no permission at all.
                    userPowerUptoDays = Val(UserPower.SaleBillModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.SaleBillModify
                ElseIf mdistype(TFindex) = "P" Then
                    userPowerUptoDays = Val(UserPower.PurchaseBillModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.PurchaseBillModify
                ElseIf mdistype(TFindex) = "R" Then
                    userPowerUptoDays = Val(UserPower.SaleRetBillModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.SRBillModify
                ElseIf mdistype(TFindex) = "B" Then
                    userPowerUptoDays = Val(UserPower.PurchaseRetBillModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.PRBillModify
                ElseIf mdistype(TFindex) = "W" Then
                    userPowerUptoDays = Val(UserPower.SaleRetExpBillModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.SRWSBillModify
                ElseIf mdistype(TFindex) = "Q" Then
                    userPowerUptoDays = Val(UserPower.PurchaseRetExpBillModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.PRWSBillModify
                ElseIf mdistype(TFindex) = "O" Then 'RepIssu
                    userPowerUptoDays = Val(UserPower.RepIssuBillModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.ReplaceIssueModify
                ElseIf mdistype(TFindex) = "C" Then 'RepRec
                    userPowerUptoDays = Val(UserPower.RepRecBillModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.ReplaceReceiveModify

                End If
            ElseIf MeAsChallan Then
                If mdistype(TFindex) = "S" Then
                    userPowerUptoDays = Val(UserPower.SaleChallanModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.SaleChallanModify
                ElseIf mdistype(TFindex) = "P" Then
                    userPowerUptoDays = Val(UserPower.PurchaseChallanModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.PurchaseChallanModify
                ElseIf mdistype(TFindex) = "R" Then
                    userPowerUptoDays = Val(UserPower.SaleRetChallanModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.SRChallanModify
                ElseIf mdistype(TFindex) = "B" Then
                    userPowerUptoDays = Val(UserPower.PurchaseRetChallanModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.PRChallanModify
                ElseIf mdistype(TFindex) = "W" Then
                    userPowerUptoDays = Val(UserPower.SaleRetExpChallanModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.SRWSChallanModify
                ElseIf mdistype(TFindex) = "Q" Then
                    userPowerUptoDays = Val(UserPower.PurchaseRetExpChallanModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.PRWSChallanModify
                ElseIf mdistype(TFindex) = "O" Then 'RepIssu
                    userPowerUptoDays = Val(UserPower.RepIssuChallanModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.ReplaceIssueChallanModify
                ElseIf mdistype(TFindex) = "C" Then 'RepRec
                    userPowerUptoDays = Val(UserPower.RepRecChallanModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.ReplaceReceiveChallanModify

                ElseIf mdistype(TFindex) = "L" Then
                    userPowerUptoDays = Val(UserPower.OtherIssueModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.OtherIssueModify
                ElseIf mdistype(TFindex) = "D" Then
                    userPowerUptoDays = Val(UserPower.OtherRecModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.OtherReceiveModify
                ElseIf mdistype(TFindex) = "V" Then
                    userPowerUptoDays = Val(UserPower.SaleOrderModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.SaleOrderModify
                ElseIf mdistype(TFindex) = "X" Then
                    userPowerUptoDays = Val(UserPower.PurchaseOrderModifyUptoDays)
                    userPowerMenuName = UserPower.TransactionMenu.PurchaseOrderModify


                End If
            End If
            ' OldBillNotAllowed becomes True only when a real limit (below 999) is reached by the
            ' bill's age.
            Dim OldBillNotAllowed As Boolean = False
            ' The reference date is the later of the last inventory challan date and the last
            ' inventory bill date, so the bill's age is measured against the most recent entry of
            ' either kind.
            Dim MyLastTransactionDate As Date
            MyLastTransactionDate = myLastTransactionDateInventoryChallan
            If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
                MyLastTransactionDate = myLastTransactionDateInventoryBills
            End If
            ' Age is counted in days from the bill date, parsed with DateCulture, to the reference
            ' date. For example, with a limit of 7 and a reference day 10, a bill on day 3 is 7
            ' days old and is blocked, while a bill on day 4 is 6 days old and is allowed. A limit
            ' of 0 blocks any bill not dated after the reference date.
            If Val(userPowerUptoDays) < 999 AndAlso Val(userPowerUptoDays) <= DateDiff(DateInterval.Day, Convert.ToDateTime(txtBillDate.Text, DateCulture), MyLastTransactionDate) Then OldBillNotAllowed = True

            ' Refusal comes from the menu flag ("N" or "H") or from the age limit. Anything else
            ' goes straight to the unlock branch at 181.
            If userPowerMenuName = "N" Or userPowerMenuName = "H" Or (Val(userPowerUptoDays) < 999 And OldBillNotAllowed = True) Then

                ''Power Block Finish
                ' sever call 
                If ((Val(userPowerUptoDays) < 999 And OldBillNotAllowed = True) Or userPowerMenuName = "N") AndAlso UserPower.NotificationInventoryModify = "Y" Then
                    ' This is reached only when notification is switched on and the refusal comes
                    ' from "N" or the age limit. An "H" flag, or notification switched off, goes
                    ' directly to the denial at 160.
                    Dim me2user As New UserModels.UserClass
                    Dim usersr As New JavaScriptSerializer
                    ' GetSeniorMobile returns a JSON string that is deserialized into a UserClass
                    ' for the senior's mobile number. The raw string itself is also passed on to
                    ' VerifyFromAndroidApp.
                    Dim gmobil As String = GetSeniorMobile(currentuserID, 0)
                    me2user = usersr.Deserialize(Of UserModels.UserClass)(gmobil)

                    ' The license name from CuInfo is sent as the request title.
                    Dim mytitle As String = CuInfo.Name

                    ' The payload nests under eKyc and describes who is asking and which voucher
                    ' is involved. The voucher type is the form title with "MODIFY" removed. The
                    ' year is the start year and the end year of the financial year joined with a
                    ' hyphen. The party string adds the two general text boxes in parentheses.
                    Dim myid = New With {.eKyc = New With {
                                             .mobileno = me2user.Mobile,
                                             .mcode = "Yes",
                                             .licenseName = mytitle,
                                             .loginid = CuInfo.licNo,
                                             .branch = compid,
                                             .compname = compname,
                                             .computername = My.Computer.Name,
                                             .username = currentusername,
                                             .task = "modify",
                                             .branchname = compshort,
                                             .selectedyear = CStr(Year(financialyearfrom)) + "-" + CStr(Year(financialyearto)),
                                             .vouchertype = Trim(Replace(lblTitle.Text, "MODIFY", "")),
                                             .voucherdate = txtBillDate.Text,
                                             .vouchernumber = txtBillNo.Text,
                                             .voucherparty = MyPartyName + "(" + txtGeneral1.Text + " " + txtGeneral2.Text + ")",
                                             .voucherpartycity = MyPartyCity,
                                             .voucheramount = lblNetAmount.Text}}
                    ' otpValidation is read right after this call, so the approval result must be
                    ' settled by the time the call returns.
                    VerifyFromAndroidApp(myid, gmobil)


                    If otpValidation = True Then
                        ' On approval the form is unlocked exactly as in the allowed branch at
                        ' 181.
                        RemoveRemarkLine()
                        lblChallanMulit.Visible = False
                        panelItemDetail.Enabled = True
                        panelItemBatchDetail.Enabled = True
                        panelModify.Visible = False
                        panelAdjustment.Visible = False
                        DGV.Enabled = True
                        DGV.Focus()
                        Exit Sub
                    Else
                        ' On rejection the form is disabled and StopForm shows the denial.
                        ' meFocusTo sends focus back to the modify button once the message closes.
                        Me.Enabled = False
                        Me.Focus()
                        WaitShadow.Close()
                        WaitShadow.Show()
                        StopForm.meLoadFrom = Me
                        StopForm.lblMsg1.Text = "Permission Denied"
                        StopForm.lblMsg2.Text = "You can't Modify"
                        StopForm.meFocusTo = btnModifyTransaction
                        WaitShadow.ShadoAlign(StopForm) : StopForm.Show()
                        Exit Sub
                    End If

                Else
                    ' This is a direct denial with no approval request, used for the "H" flag or
                    ' when notification is off.
                    Me.Enabled = False
                    Me.Focus()
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    ' A limit of 0, or either blocking flag, gets a plain no-permission message.
                    ' Otherwise the user is told the earliest bill date that is still allowed.
                    If Val(userPowerUptoDays) = 0 Or userPowerMenuName = "N" Or userPowerMenuName = "H" Then
                        StopForm.lblMsg1.Text = "You Dont have permission"
                    Else
                        ' The earliest allowed date is the reference date minus the limit plus
                        ' one. With a limit of 7 and a reference day 10 this gives day 4, which
                        ' matches the boundary at 101.
                        StopForm.lblMsg1.Text = "Allowed upto " & CStr(DateAdd(DateInterval.Day, -1 * Val(userPowerUptoDays) + 1, MyLastTransactionDate))
                    End If
                    StopForm.lblMsg2.Text = "You can't Modify"
                    StopForm.meFocusTo = btnModifyTransaction
                    WaitShadow.ShadoAlign(StopForm) : StopForm.Show()
                    Exit Sub

                End If
            Else

                '' The bill is allowed. 

                RemoveRemarkLine()
                ' Unlocking hides the challan-multi label and the modify and adjustment panels,
                ' enables both item panels and the grid, and moves focus to the grid so editing
                ' can start.
                lblChallanMulit.Visible = False
                panelItemDetail.Enabled = True
                panelItemBatchDetail.Enabled = True
                panelModify.Visible = False
                panelAdjustment.Visible = False
                DGV.Enabled = True
                DGV.Focus()
                Exit Sub
            End If
        Else
            ' Bills on or before the freeze date end here, and the second message line shows that
            ' date.
            Me.Enabled = False
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.lblMsg1.Text = "Freezed Upto"
            ' The freeze date is formatted as day, short month name and four-digit year.
            StopForm.lblMsg2.Text = Format(setupmodule.Setting.FreezeSalesPurchaseDate, "dd-MMM-yyyy")
            StopForm.meFocusTo = btnModifyTransaction
            WaitShadow.ShadoAlign(StopForm) : StopForm.Show()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Opens the print panel for the loaded voucher after checking that it has been saved and that
    ''' the user may print it.
    ''' </summary>
    Private Sub btnPrintTransation_Click(sender As Object, e As EventArgs) Handles btnPrintTransation.Click

        ' Printing goes ahead only when the old-bill-amount label is blank, or when
        ' meChallanConverted is "C". Otherwise the user is told to re-save first (334).
        If lblOldBillAmountAmt.Text.Trim.Length = 0 Or meChallanConverted = "C" Then
            'PRINT
            'Print aCCESS  Check
            panelModify.Visible = False

            ' Only sales vouchers apply a print-day limit; every other type goes straight to the
            ' choice between print-all and single print.
            If mdistype(TFindex) = "S" Then



                'User Power Print Uptodays block
                Dim userPowerUptoDays As Integer = 999
                ' Appending String.Empty lets a Nothing setting be trimmed without error. A blank
                ' setting leaves the limit at 999, which means unlimited.
                If Trim(UserPower.SalesPrintUptoDays & String.Empty).Length > 0 Then
                    userPowerUptoDays = Val(UserPower.SalesPrintUptoDays & String.Empty)
                End If
                ' The age check and reference date follow the same rule as the modify handler. For
                ' example, with a limit of 7 and a reference day 10, a bill on day 3 cannot be
                ' printed.
                Dim OldBillNotAllowed As Boolean = False
                Dim MyLastTransactionDate As Date
                MyLastTransactionDate = myLastTransactionDateInventoryChallan
                If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
                    MyLastTransactionDate = myLastTransactionDateInventoryBills
                End If
                If Val(userPowerUptoDays) < 999 AndAlso Val(userPowerUptoDays) <= DateDiff(DateInterval.Day, Convert.ToDateTime(txtBillDate.Text, DateCulture), MyLastTransactionDate) Then OldBillNotAllowed = True
                If Val(userPowerUptoDays) < 999 And OldBillNotAllowed = True Then
                    ' panelModify is shown again so the modify, print and view buttons stay on
                    ' screen behind the refusal.
                    panelModify.Visible = True
                    Me.Enabled = False
                    Me.Focus()
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    ' A limit of 0 is reported as no permission; any other limit shows the
                    ' earliest printable date, which is the reference date minus the limit plus
                    ' one.
                    If Val(userPowerUptoDays) = 0 Then
                        StopForm.lblMsg1.Text = "You Dont have permission"
                    Else
                        StopForm.lblMsg1.Text = "Allowed upto " & CStr(DateAdd(DateInterval.Day, -1 * Val(userPowerUptoDays) + 1, MyLastTransactionDate))
                    End If
                    StopForm.lblMsg2.Text = "You can't Print"
                    StopForm.meFocusTo = btnPrintTransation
                    WaitShadow.ShadoAlign(StopForm) : StopForm.Show()
                    Exit Sub

                Else
                    ' For sales, PrintAll values "S", "Y" and "I" open the print-all panel. Any
                    ' other value opens the single print panel with printWhat set to "invoice".
                    If setupmodule.Setting.PrintAll = "S" Or setupmodule.Setting.PrintAll = "Y" Or setupmodule.Setting.PrintAll = "I" Then
                        Me.Enabled = True : shado("PrintAll")
                        panelPrintAll.Visible = True
                        btnPrintAllTransaction.Focus()
                    Else : Me.Enabled = True : shado("Print")
                        printWhat = "invoice"
                        panelPrint.Visible = True
                        ' When PrintFormatAsk is "Y", the format combo is filled and focused so a
                        ' layout is chosen before printing. Otherwise focus goes straight to the
                        ' print button.
                        If setupmodule.Setting.PrintFormatAsk = "Y" Then
                            getFormatName_Combo()
                            cmbFormat.Visible = True

                            cmbFormat.Focus()
                        Else
                            But_Print.Focus()
                        End If
                    End If
                End If
            ElseIf mdistype(TFindex) = "P" Then
                ' Purchases use the print-all panel for PrintAll values "P", "Y" and "R".
                If setupmodule.Setting.PrintAll = "P" Or setupmodule.Setting.PrintAll = "Y" Or setupmodule.Setting.PrintAll = "R" Then
                    Me.Enabled = True : shado("PrintAll")
                    panelPrintAll.Visible = True
                    btnPrintAllTransaction.Focus()
                Else : Me.Enabled = True : shado("Print")
                    printWhat = "invoice"
                    panelPrint.Visible = True
                    If setupmodule.Setting.PrintFormatAsk = "Y" Then
                        getFormatName_Combo()
                        cmbFormat.Visible = True

                        cmbFormat.Focus()
                    Else
                        But_Print.Focus()
                    End If
                End If
            ElseIf mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "CP" Or mdistype(TFindex) = "DP" Or mdistype(TFindex) = "D" Then

                ' This return and receipt group, which includes the two-letter codes "CP" and
                ' "DP", uses the print-all panel only for PrintAll values "Y" and "R".
                If setupmodule.Setting.PrintAll = "Y" Or setupmodule.Setting.PrintAll = "R" Then
                    Me.Enabled = True : shado("PrintAll")
                    panelPrintAll.Visible = True
                    btnPrintAllTransaction.Focus()
                Else : Me.Enabled = True : shado("Print")
                    printWhat = "invoice"
                    panelPrint.Visible = True
                    If setupmodule.Setting.PrintFormatAsk = "Y" Then
                        getFormatName_Combo()
                        cmbFormat.Visible = True

                        cmbFormat.Focus()
                    Else
                        But_Print.Focus()
                    End If
                End If
            ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "DS" Or mdistype(TFindex) = "CS" Or mdistype(TFindex) = "L" Then
                ' This issue group uses "Y" and "I". Type "L" with party code "165" also gets the
                ' print-all panel for any PrintAll value except "N".
                If setupmodule.Setting.PrintAll = "Y" Or setupmodule.Setting.PrintAll = "I" Or (mdistype(TFindex) = "L" AndAlso MyPartyCode = "165" AndAlso setupmodule.Setting.PrintAll <> "N") Then
                    Me.Enabled = True : shado("PrintAll")
                    panelPrintAll.Visible = True
                    btnPrintAllTransaction.Focus()
                Else : Me.Enabled = True : shado("Print")
                    printWhat = "invoice"
                    panelPrint.Visible = True
                    If setupmodule.Setting.PrintFormatAsk = "Y" Then
                        getFormatName_Combo()
                        cmbFormat.Visible = True

                        cmbFormat.Focus()
                    Else
                        But_Print.Focus()
                    End If
                End If
            ElseIf mdistype(TFindex) = "V" Or mdistype(TFindex) = "X" Then
                ' Types "V" and "X" use the print-all panel for PrintAll values "Y" and "O".
                If setupmodule.Setting.PrintAll = "Y" Or setupmodule.Setting.PrintAll = "O" Then
                    Me.Enabled = True : shado("PrintAll")
                    panelPrintAll.Visible = True
                    btnPrintAllTransaction.Focus()
                Else : Me.Enabled = True : shado("Print")
                    printWhat = "invoice"
                    panelPrint.Visible = True
                    If setupmodule.Setting.PrintFormatAsk = "Y" Then
                        getFormatName_Combo()
                        cmbFormat.Visible = True

                        cmbFormat.Focus()
                    Else
                        But_Print.Focus()
                    End If
                End If
            End If
        Else
            ' panelModify stays visible so the user can go back, re-save the entry and then press
            ' print again.
            panelModify.Visible = True

            Me.Enabled = False
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.lblMsg1.Text = "Please RE-SAVE entry and"
            StopForm.lblMsg2.Text = "than Print"
            StopForm.meFocusTo = btnPrintTransation
            WaitShadow.ShadoAlign(StopForm) : StopForm.Show()
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Opens the voucher for browsing only, without the freeze, day-limit and menu-flag checks of
    ''' the modify button.
    ''' </summary>
    Private Sub BtnViewTransaction_Click(sender As Object, e As EventArgs) Handles BtnViewTransaction.Click

        ' The title gets " (View Only)" added to it, and MeAsViewOnly is set for other code on the
        ' form to read.
        lblTitle.Text += " (View Only)"
        MeAsViewOnly = True


        ' The same panels are unlocked as in the modify path, but RemoveRemarkLine is not called
        ' here.
        lblChallanMulit.Visible = False
        panelItemDetail.Enabled = True
        panelItemBatchDetail.Enabled = True
        panelModify.Visible = False
        panelAdjustment.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub
End Class
