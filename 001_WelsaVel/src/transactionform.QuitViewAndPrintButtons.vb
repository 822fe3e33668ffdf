' Handles the closing, preview, SMS, WhatsApp and optical-matrix buttons of a transaction form.
' Quit looks at MyCheckTransaction, the name of the screen that opened this form. It either resets
' the form for the next new bill or closes the form and brings the calling screen back, refreshing
' that screen when the transaction changed. View and WhatsApp run the same day-limit permission
' check, which depends on mePrintOneTime and the later of the two last-transaction dates. They
' then pass the printWhat document to its print routine with a mode string. SMS and matrix show
' the shared WaitShadow/pleasewaitform overlay while their work runs on the UI thread.
Imports System.Data.Common
Imports Microsoft.Win32
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports System.Net.Mail
Imports System.Net.Http
Imports MimeKit
Imports Ionic.Zip
Imports Newtonsoft.Json.Linq
Imports System.Drawing.Printing
Imports System.Xml.Serialization
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

#Region "Delegates"
    ''' <summary>
    ''' Every branch except "new" closes newTranForm(TFindex) before decrementing TFindex, so the
    ''' slot that is closed is the current one and the index then points at the previous transaction
    ''' form.
    ''' </summary>
    Sub But_Quit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles But_Quit.Click
        If MyCheckTransaction = "new" Then
            myListModify = False
            ' The two general text boxes are blanked only when a WeldaLio discount of either kind
            ' was applied. Otherwise their contents carry over to the next bill.
            If WeldaLioDiscount <> 0 Or WeldaLioDiscountScotch <> 0 Then
                txtGeneral1.Text = String.Empty
                txtGeneral2.Text = String.Empty
            End If
            isWeldaLioInvoice = False
            WeldaLioCardno = String.Empty
            WeldaLioDiscount = 0
            WeldaLioDiscountScotch = 0
            panelPrint.Visible = False
            panelShadow.Visible = False
            ' When the form was opened from the pending challan/bill screen, loop mode keeps this
            ' form open for another bill. Otherwise the form closes and the pending screen at
            ' pcbIndex is re-enabled and both of its lists are reloaded.
            If meLoadFrom = "PendingChallanBillForm" Then
                ' Loop mode is on when either the global setting or this user's power flag is "Y".
                If (Setting.TransactionInLoop = "Y" Or UserPowerModule.UserPower.UserInLoop = "Y") Then
                    myBaseLoad_Loop()
                    Update_Netamounts()
                    Bill_Calculations()
                    DGV.Rows.Clear()
                    panelHeader.Enabled = True
                    DGV.Enabled = False
                    Get_LedgerDetail(MyPartyCode)
                    txtBillDis1Per.Text = "0.000"
                    txtBillDis2Per.Text = "0.000"
                Else
                    TFindex = 0
                    checksalesnew = 0
                    checknewbatch = 0
                    Me.Close()
                    newPendingChallanBillForm(pcbIndex).Enabled = True
                    newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Enabled = True
                    newPendingChallanBillForm(pcbIndex).LoadPending_Challan()
                    newPendingChallanBillForm(pcbIndex).LoadPending_Bill()
                    newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
                End If

            Else
                ' When the form was opened from the single-ledger screen, this form slot is closed
                ' and that ledger display is shown and re-enabled. Its vouchers are reloaded only
                ' when meChanged is set.
                If meLoadFrom = singleledgerform.Name Then
                    newTranForm(TFindex).Close()
                    TFindex = TFindex - 1
                    newSingleLedgerDisplayForm(slIndex).Visible = True
                    If meChanged Then
                        newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
                    End If
                    newSingleLedgerDisplayForm(slIndex).LoadColor = False
                    newSingleLedgerDisplayForm(slIndex).align()
                    newSingleLedgerDisplayForm(slIndex).Enabled = True
                    newSingleLedgerDisplayForm(slIndex).DGV.Focus()
                Else
                    ' Keeps the bill date, series and salesman so the next new bill starts with
                    ' them. Convert.ToDateTime throws if the date text does not parse under
                    ' DateCulture.
                    ContinueBillDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)
                    ContinueSeries = MySeries.Series
                    salesManInLoop = MyPartyMr
                    salesManInLoopName = txtSalesMan.Text
                    ' Resets the discount types for this slot. Type "S" gets "G"/"9", type "P"
                    ' gets "P"/"5", and any other type keeps its current values.
                    If mdistype(TFindex) = "S" Then
                        disType1(TFindex) = "G"
                        disType2(TFindex) = "9"
                    ElseIf mdistype(TFindex) = "P" Then
                        disType1(TFindex) = "P"
                        disType2(TFindex) = "5"
                    End If
                    panelSave.Visible = False
                    panelShadow.Visible = False
                    DGV.Rows.Clear()
                    panelHeader.Enabled = True
                    txtBillDis1Per.Text = "0.000"
                    txtBillDis1Amount.Text = "0.00"
                    txtBillDis2Per.Text = "0.000"
                    txtBillDis2Amount.Text = "0.00"
                    txtOtherAddLess1Per.Text = "0.00"
                    txtOther1Amount.Text = "0.00"
                    txtOtherAddLess2Per.Text = "0.00"
                    txtOther2Amount.Text = "0.00"
                    txtOtherAddLess3Per.Text = "0.00"
                    txtOther3Amount.Text = "0.00"
                    lblInfo1.Text = ""
                    lblInfo2.Text = ""
                    lblInfo3.Text = ""
                    lblInfo4.Text = ""
                    lblInfo5.Text = ""
                    lblInfo6.Text = ""
                    lblCentre.Text = String.Empty
                    ' In loop mode the form is reloaded in place and keeps the same party through
                    ' Get_LedgerDetail(MyPartyCode). The grid stays disabled.
                    If (Setting.TransactionInLoop = "Y" Or UserPowerModule.UserPower.UserInLoop = "Y") Then
                        myBaseLoad_Loop()
                        DGV.Rows.Clear()
                        panelHeader.Enabled = True
                        DGV.Enabled = False
                        Get_LedgerDetail(MyPartyCode)
                        Update_Netamounts()
                    Else
                        ' Outside loop mode the form is fully reloaded, and the saved date and
                        ' series are then written into the form at slot TFindex.
                        myBaseLoad()
                        Update_Netamounts()
                        Me.Width = mainwidth
                        Me.Refresh()
                        newTranForm(TFindex).txtBillDate.Text = Format(ContinueBillDate, "dd-MM-yyyy")
                        newTranForm(TFindex).MySeries.Series = ContinueSeries
                        ' The salesman is carried over only when SalesManInLoop is "L" and
                        ' AskSalesman is "Y".
                        If Setting.SalesManInLoop = "L" And Setting.AskSalesman = "Y" Then
                            newTranForm(TFindex).MyPartyMr = salesManInLoop
                            newTranForm(TFindex).txtSalesMan.Text = salesManInLoopName
                        End If

                        ' Purchase menus stop here with the bill number blank and focus on the
                        ' bill date. No bill number is generated and no party picker opens.
                        If myMenuMainform = "newPurchaseMenu_click" Or myMenuMainform = "newPurchaseChallanMenu_click" Then
                            Me.Enabled = True
                            panelHeader.Enabled = True
                            newTranForm(TFindex).txtBillDate.Enabled = True
                            newTranForm(TFindex).txtBillNo.Text = String.Empty
                            newTranForm(TFindex).txtBillDate.Focus()
                            Exit Sub
                        End If

                        ' Gets the next bill number for this slot's type, challan flag and current
                        ' series, and shows it in the bill number box.
                        newTranForm(TFindex).MyTransNo = GetNewBillNo(mdistype(TFindex), MeAsChallan, "no", MySeries.Series)
                        newTranForm(TFindex).txtBillNo.Text = newTranForm(TFindex).MyTransNo



                        ' InStr returns a position above zero when "PETROL PUMP" occurs in
                        ' comptype. In that case, with txtGeneral1 visible, focus goes to
                        ' txtGeneral1 and the ledger picker is skipped.
                        If InStr(comptype, "PETROL PUMP") > 0 And txtGeneral1.Visible = True Then
                            newTranForm(TFindex).Enabled = True
                            newTranForm(TFindex).Focus()
                            newTranForm(TFindex).txtBillDate.Enabled = True
                            newTranForm(TFindex).txtGeneral1.Focus()
                            Exit Sub
                        End If

                        ' When VAT type must be asked, focus goes back to the bill date and the
                        ' ledger picker is skipped.
                        If (Setting.AskVatType = "Y") Then
                            newTranForm(TFindex).Enabled = True
                            newTranForm(TFindex).Focus()
                            newTranForm(TFindex).txtBillDate.Enabled = True
                            newTranForm(TFindex).txtBillDate.Focus()
                            Exit Sub
                        End If

                        ' Picks the filter code passed to the ledger picker. Types S, R, W, O, L
                        ' and V use "C6" and every other type uses "D31", but only when Realcust
                        ' is "Y"; otherwise the code is "All". For example, type "P" with Realcust
                        ' "Y" gives "D31".
                        If mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                            If Setting.Realcust = "Y" Then
                                real = "C6"
                            Else
                                real = "All"
                            End If
                        Else
                            If Setting.Realcust = "Y" Then
                                real = "D31"
                            Else
                                real = "All"
                            End If
                        End If
                        newTranForm(TFindex).Focus()
                        ' ShadowForm is closed and shown again so it is fresh before the new
                        ' ledger form is aligned over it.
                        ShadowForm.Close()

                        ShadowForm.Show()
                        ' ledIndex is advanced before the new ledgerform is stored, so the new
                        ' picker occupies the next slot. The transaction form is disabled at the
                        ' end while the picker has focus.
                        ledIndex = ledIndex + 1
                        newLedgerForm(ledIndex) = New ledgerform
                        newLedgerForm(ledIndex).meLoadAs = "transaction"
                        ' BillToAreaRout "A" passes the area code list and "R" passes the route
                        ' code list. Any other value sets neither list.
                        If Setting.BillToAreaRout = "A" Then
                            MyLedgerFilterClass.AreaCodeList = myBillToAreaCodeList
                        ElseIf Setting.BillToAreaRout = "R" Then
                            MyLedgerFilterClass.RoutCodeList = myBillToRoutCodeList
                        End If
                        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                        newLedgerForm(ledIndex).saveformload(Trim(real))
                        newLedgerForm(ledIndex).DGV.Focus()
                        newTranForm(TFindex).Enabled = False
                    End If
                End If
            End If

        ElseIf MyCheckTransaction = "Ledger" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            newSingleLedgerDisplayForm(slIndex).Visible = True
            If meChanged Then
                newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
            End If
            newSingleLedgerDisplayForm(slIndex).LoadColor = False
            newSingleLedgerDisplayForm(slIndex).align()
            newSingleLedgerDisplayForm(slIndex).DGV.Focus()
        ElseIf MyCheckTransaction = SalePurchaseRegisterForm.Name Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            SalePurchaseRegisterForm.Enabled = True
            If meModifyOrNot Then
                SalePurchaseRegisterForm.ComeFrom_Bill()
            End If
            SalePurchaseRegisterForm.DGVN.Focus()

        ElseIf MyCheckTransaction = "modify" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            modTranForm(mTFind).Visible = True
            modTranForm(mTFind).alignform()
            If meChanged Then
                modTranForm(mTFind).Fill(modTranForm(mTFind).MySeries.Series)
            Else
                modTranForm(mTFind).Align_DGV_column()
            End If
            ' Any exception from focusing, enabling search or GetBillDetail is caught and ignored,
            ' so Quit still finishes.
            Try
                modTranForm(mTFind).Focus()
                modTranForm(mTFind).panelSearch.Enabled = True
                modTranForm(mTFind).GetBillDetail()
            Catch ex As Exception

            End Try

        ElseIf MyCheckTransaction = "modify_fromNew" Then
            ' In this branch the form was opened over another new-transaction form. The earlier
            ' mode is restored from MyCheckTransaction_Old, and the form now at TFindex is
            ' re-enabled.
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            MyCheckTransaction = MyCheckTransaction_Old
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).Focus()

        ElseIf MyCheckTransaction = "DayBook" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            Entrybookform.Visible = True
            Entrybookform.AlignMe()
            If meChanged Then
                Entrybookform.loadlistOf_entrybooks()
            End If
            Entrybookform.DGV.Focus()

        ElseIf MyCheckTransaction = "ItemLedger" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            ' When nothing changed, the current cell is reset to the "lName" cell of row 0, which
            ' assumes the grid has at least one row.
            newSingleItemLedgerForm(silIndex).Visible = True
            If meChanged Then
                newSingleItemLedgerForm(silIndex).loadVoucherOf_Single_ledgerItem()
            Else
                newSingleItemLedgerForm(silIndex).align()
                newSingleItemLedgerForm(silIndex).SetDefaultsControlStates()
                newSingleItemLedgerForm(silIndex).DGV.CurrentCell = newSingleItemLedgerForm(silIndex).DGV.Rows(0).Cells("lName")
            End If
            newSingleItemLedgerForm(silIndex).DGV.Focus()
        ElseIf MyCheckTransaction = "GrossProfit" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            GPreportForm.Enabled = True
            GPreportForm.Visible = True
            GPreportForm.AlignMe()
            ' Reloading depends on the report's meLoadAs. "month" calls the bill-wise fill and
            ' "company" calls the company fill. Any other value, or no change, skips the reload.
            If meChanged And GPreportForm.meLoadAs = "month" Then
                GPreportForm.FillDGV_BillWise()
            ElseIf meChanged And GPreportForm.meLoadAs = "company" Then
                GPreportForm.FillDGV_BillWise_COMPANY()
            End If
            GPreportForm.DGV.Focus()
        ElseIf MyCheckTransaction = "OutStanding" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            newOutStandingForm(OutIndex).Enabled = True
            newOutStandingForm(OutIndex).Focus()
            newOutStandingForm(OutIndex).AlignMe()
            ' The outstanding list is refilled when meChanged is set. Otherwise only its columns
            ' are realigned.
            If meChanged Then
                newOutStandingForm(OutIndex).Fill()
            Else
                newOutStandingForm(OutIndex).Align_DGV_column()
            End If
            newOutStandingForm(OutIndex).DGV.Focus()
        End If

    End Sub

    Private Sub But_View_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles But_View.Click
        ' 999 means no day limit. Concatenating String.Empty turns a Nothing setting into ""
        ' before Trim, and Val turns non-numeric text into 0.
        Dim NoOfDaysToPrint As Integer = 999
        If Trim(UserPowerModule.UserPower.SalesPrintUptoDays + String.Empty).Length > 0 Then
            NoOfDaysToPrint = Val(UserPowerModule.UserPower.SalesPrintUptoDays + String.Empty)
        End If
        Dim StopPrinting As Boolean = False
        Dim myLastTransactionDate As Date = myLastTransactionDateInventoryChallan
        ' Uses the later of the last challan date and the last bill date as the reference date.
        If (myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan) Then myLastTransactionDate = myLastTransactionDateInventoryBills
        If Val(NoOfDaysToPrint) < 999 Then
            ' Example: with a limit of 3 and a last transaction on the 10th, a bill dated the 7th
            ' gives DateDiff 3, and 3 <= 3 blocks it. A bill dated the 8th gives 2 and is allowed.
            If Val(NoOfDaysToPrint) <= DateDiff(DateInterval.Day, Convert.ToDateTime(txtBillDate.Text, DateCulture), myLastTransactionDate) Then
                StopPrinting = True
            End If
        End If

        ' The limit blocks only once mePrintOneTime is already 1. The else branch sets it to 1, so
        ' the first view of this bill is never blocked.
        If mePrintOneTime = 1 And Val(NoOfDaysToPrint) < 999 And StopPrinting = True Then
            panelModify.Visible = True
            Me.Enabled = False
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            ' A limit of 0 means no print permission at all. Otherwise the message shows the last
            ' allowed date, last date minus (limit - 1) days; with limit 3 and the 10th that is
            ' the 8th.
            If Val(NoOfDaysToPrint) = 0 Then
                StopForm.lblMsg1.Text = "You Dont have permission"
            Else
                StopForm.lblMsg1.Text = "Allowed upto " & DateAdd(DateInterval.Day, (Val(NoOfDaysToPrint) - 1) * (-1), myLastTransactionDate)
            End If
            StopForm.lblMsg2.Text = "You can't Print"
            ' StopForm is told which control gets focus after the message is dismissed.
            StopForm.meFocusTo = btnPrintTransation
            WaitShadow.ShadoAlign(StopForm)
        Else
            mePrintOneTime = 1
            ' printWhat selects the print routine, called in "view" mode. Any other value prints
            ' nothing but still sets mePrintOneTime.
            If printWhat = "invoice" Then
                Print_Transaction("view", 1)
            ElseIf printWhat = "estimate" Then
                Print_Estimate("view", 1)
            ElseIf printWhat = "bankletter" Then
                Print_BankLetter("view", 1)
            ElseIf printWhat = "covernote" Then
                Print_CoverNote("view", 1)
            End If
        End If
        ' With a limit of 0, Print and View are disabled after this click whether or not anything
        ' was shown.
        If Val(NoOfDaysToPrint) = 0 Then
            But_Print.Enabled = False
            But_View.Enabled = False
        End If
    End Sub

    Private Sub btnPrint_Msg_Click(sender As Object, e As EventArgs) Handles btnPrint_Msg.Click
        ' SendSmsBill runs synchronously on the UI thread, so the overlay and message are
        ' refreshed first to make them paint before the call blocks.
        WaitShadow.Close()
        WaitShadow.Show()
        pleasewaitform.lblMsg1.Text = "Sending SMS"
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.Refresh()
        Me.Refresh()
        SendSmsBill(True)
        WaitShadow.Close()
        pleasewaitform.Close()
    End Sub
    Private Sub btnPrint_WhtApp_Click(sender As Object, e As EventArgs) Handles btnPrint_WhtApp.Click
        Dim PnoForWApp As String = String.Empty
        ' Sends to the number in txtGeneral2 when the setting is "Y" or "S", that box is visible
        ' and non-blank, and the patient mobile header is "MOBILE" in any case. Otherwise it uses
        ' the party's mobile, except for party order codes "C1" and "C2".
        If (Setting.WhatsAppToBillToShippedToAuto = "Y" Or Setting.WhatsAppToBillToShippedToAuto = "S") AndAlso txtGeneral2.Visible = True AndAlso txtGeneral2.Text.Trim.Length > 0 AndAlso UCase(Setting.PatientMobileHed) = "MOBILE" Then
            PnoForWApp = txtGeneral2.Text
        ElseIf MyPartyOrdno <> "C2" AndAlso MyPartyOrdno <> "C1" Then
            PnoForWApp = myPartyMobileNo
        End If

        ' Continues when a number was found, or when no number was found and the mode is not "B".
        ' With "B", a blank number does nothing.
        If PnoForWApp.Trim.Length > 0 Or (PnoForWApp.Trim.Length = 0 And Setting.WhatsAppUsingWebOrDesktop <> "B") Then
            ' Applies the same day-limit check as View, with a different refusal message.
            Dim NoOfDaysToPrint As Integer = 999
            If Trim(UserPowerModule.UserPower.SalesPrintUptoDays + String.Empty).Length > 0 Then
                NoOfDaysToPrint = Val(UserPowerModule.UserPower.SalesPrintUptoDays + String.Empty)
            End If
            Dim StopPrinting As Boolean = False
            Dim myLastTransactionDate As Date = myLastTransactionDateInventoryChallan
            If (myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan) Then myLastTransactionDate = myLastTransactionDateInventoryBills
            If Val(NoOfDaysToPrint) < 999 Then
                If Val(NoOfDaysToPrint) <= DateDiff(DateInterval.Day, Convert.ToDateTime(txtBillDate.Text, DateCulture), myLastTransactionDate) Then
                    StopPrinting = True
                End If
            End If

            If mePrintOneTime = 1 And Val(NoOfDaysToPrint) < 999 And StopPrinting = True Then
                panelModify.Visible = True
                Me.Enabled = False
                Me.Focus()
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                If Val(NoOfDaysToPrint) = 0 Then
                    StopForm.lblMsg1.Text = "You Dont have permission"
                Else
                    StopForm.lblMsg1.Text = "Allowed upto " & DateAdd(DateInterval.Day, (Val(NoOfDaysToPrint) - 1) * (-1), myLastTransactionDate)
                End If
                StopForm.lblMsg2.Text = "You can't do this"
                StopForm.meFocusTo = btnPrintTransation
                WaitShadow.ShadoAlign(StopForm)
            Else
                mePrintOneTime = 1
                ' Calls the same print routines as View, but in "wapp" mode.
                If printWhat = "invoice" Then
                    Print_Transaction("wapp", 1)
                ElseIf printWhat = "estimate" Then
                    Print_Estimate("wapp", 1)
                ElseIf printWhat = "bankletter" Then
                    Print_BankLetter("wapp", 1)
                ElseIf printWhat = "covernote" Then
                    Print_CoverNote("wapp", 1)
                End If
            End If
            If Val(NoOfDaysToPrint) = 0 Then
                But_Print.Enabled = False
                But_View.Enabled = False
            End If
        End If
    End Sub
    Private Sub btnPrintMatix_Click(sender As Object, e As EventArgs) Handles btnPrintMatrix.Click
        ' This form is disabled and left disabled here. The matrix form receives this form as
        ' meLoadFrom and But_Quit as the control to focus.
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Creating Stock"
        pleasewaitform.lblMsg2.Text = "into Grid"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        OpticalMatirxForm.meLoadAs = "purOrder"
        OpticalMatirxForm.meLoadFrom = Me
        OpticalMatirxForm.meFocusTo = But_Quit
        ' Uses the code in the first row of dtDis, so dtDis must hold at least one row or Rows(0)
        ' throws.
        OpticalMatirxForm.myItemCode = dtDis.Rows(0)("code")
        OpticalMatirxForm.myItemRateName = "prate"
        OpticalMatirxForm.myVoucher = MyVoucherNo
        OpticalMatirxForm.Matrix_withStock()
        OpticalMatirxForm.Show()
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

#End Region

End Class
