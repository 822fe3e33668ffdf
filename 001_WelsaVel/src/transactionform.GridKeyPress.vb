' Turns keystrokes in the transaction item grid (DGV) into commands for the transaction form.
' DGV_KeyPress reads the character code and passes every key to JetLoad_KeyPress first. An ordered
' If/ElseIf chain then picks one action: open a search or detail panel, open a child form, check
' and save the bill, or start item entry. Most actions disable the grid or the form and move focus
' to the new panel or form. Every key that reaches the end of the chain is marked handled, so the
' grid never processes it itself.
Imports System.Runtime.InteropServices
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Gmail.v1
Imports WavesControlsLib
Imports WelsaVel.AI
Imports CaldaTro
Imports Formatting = Newtonsoft.Json.Formatting
Partial Class transactionform
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Holding Ctrl with a letter arrives as a control character (Ctrl+A = 1 … Ctrl+Z = 26), and
    ''' the branches test those codes. Only the first matching branch runs. So the later Ctrl+B (2)
    ''' and Ctrl+E (5) branches are reached only when the earlier branches with the same code have
    ''' their extra conditions fail.
    ''' </summary>
    Private Sub DGV_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress

        Dim keyChar As Short = Asc(e.KeyChar)
        ' Runs for every key, including the four characters that leave the method on the next
        ' line.
        JetLoad_KeyPress(keyChar, sender, Me)

        ' The characters &, (, " and ! leave before e.Handled is set and before the textbox
        ' repositioning, so the grid still receives them.
        If keyChar = 38 Or keyChar = 40 Or keyChar = 34 Or keyChar = 33 Then Exit Sub
        If keyChar = 63 Then
            ' "?" opens the search panel, and the grid stays disabled while the search box has
            ' focus.
            DGV.Enabled = False : shado("Search")
            txtSearchText.Focus()

        ElseIf keyChar = 2 AndAlso MyCheckTransaction = "new" Then
            DGV.Enabled = False : shado("weldalio")
            txtBachatScan.Focus()

        ElseIf keyChar = 17 AndAlso MyCheckTransaction = "new" Then
            DGV.Enabled = False : shado("qrscan")

        ElseIf keyChar = 3 AndAlso MeAsViewOnly = False Then
            DGV.Enabled = False : shado("importexport")

        ElseIf keyChar = 7 AndAlso MeAsViewOnly = False Then

            ' Ctrl+G disables the whole form and opens the group list in "selectgroup" mode,
            ' tagged with this form's name plus "issueAll".
            Me.Enabled = False
            panelPurOrder.Visible = False : panelShadow.Visible = False
            ShadowForm2.Close() : ShadowForm2.Show()
            ItemGroupListForm.loadFor = "selectgroup"
            ItemGroupListForm.meCallFrom = Me.Name + "issueAll"
            ShadowForm2.ShadoAlign(ItemGroupListForm)
            ItemGroupListForm.DGV.Focus()
            ' When the group list has no rows, it closes at once and the form and grid are
            ' re-enabled, so the user is not left on a disabled form.
            If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                ItemGroupListForm.Close() : Me.Enabled = True : DGV.Enabled = True : DGV.Focus()
            End If

        ElseIf keyChar = 4 And DGV("misc1", DGV.CurrentRow.Index).Value <> Nothing Then
            RowIndex = DGV.CurrentRow.Index
            myItemTaxDetailModify = "direct"
            panelItemTaxDetail.Visible = True
            shado("ItemTaxDetailDirect")
            txtItemDetailTax.Focus()
            DGV.Enabled = False
        ElseIf keyChar = 18 And DGV("misc1", DGV.CurrentRow.Index).Value <> Nothing Then

            RowIndex = DGV.CurrentRow.Index
            panelItemTaxDetail.Visible = True
            shado("ItemTaxDetailDirectRemark")
            myItemTaxDetailModify = "direct"
            txtItemDetailRemark1.Focus()
            DGV.Enabled = False
        ElseIf keyChar = 5 And setupmodule.Setting.TestReportItemWise <> "N" And DGV("misc1", DGV.CurrentRow.Index).Value <> Nothing Then

            ShadowForm.Close()
            ITRindex = ITRindex + 1
            newTestReportWiseForm(ITRindex) = New ItemWiseTestReportForm
            newTestReportWiseForm(ITRindex).myDt = testRptDt
            newTestReportWiseForm(ITRindex).meLoadFrom = "direct"
            newTestReportWiseForm(ITRindex).myReportType = "1 Report"
            newTestReportWiseForm(ITRindex).myVoucherNo = MyVoucherNo
            newTestReportWiseForm(ITRindex).myPartyCode = MyPartyCode
            newTestReportWiseForm(ITRindex).myItemCode = DGV("code", DGV.CurrentRow.Index).Value
            ' The item serial number is 1-based: grid row 0 is sent as 1.
            newTestReportWiseForm(ITRindex).myItemSrno = DGV.CurrentRow.Index + 1
            ' Concatenating with String.Empty turns a Nothing cell value into "".
            newTestReportWiseForm(ITRindex).myItemName = DGV("billname", DGV.CurrentRow.Index).Value & String.Empty
            newTestReportWiseForm(ITRindex).myItemCodeName = DGV("name", DGV.CurrentRow.Index).Value & String.Empty
            newTestReportWiseForm(ITRindex).myItemBatch = DGV("batch", DGV.CurrentRow.Index).Value & String.Empty
            ShadowForm.Show() : ShadowForm.ShadoAlign(newTestReportWiseForm(ITRindex))
            newTestReportWiseForm(ITRindex).txtReportType.Focus()
            Me.Enabled = False
        ElseIf keyChar = 1 AndAlso MeAsViewOnly = False Then
            Me.Enabled = False
            ImportFormatListForm.meLoadAs = Me.Name
            ImportFormatListForm.myFormatFor = "TRANSACTION"
            ImportFormatListForm.myWork = "import"
            ImportFormatListForm.Show()
            ImportFormatListForm.DGV.Focus()

        ElseIf keyChar = 22 AndAlso MeAsViewOnly = False Then
            ' Ctrl+V acts as if the voucher label had been clicked.
            LblVoucherCmd_Click(LblVoucherCmd, New System.EventArgs)

        ElseIf keyChar = 19 AndAlso MeAsViewOnly = False Then


            If MeAsViewOnly = True Then
                btnExitWOsaveYES_Click(btnSaveQuit, New System.EventArgs)
            Else

                ' Ctrl+S save check. It counts live rows, flags any row whose sstatax cell is
                ' painted red, and collects serial numbers of rows with zero rate. A row counts
                ' when its rate cell is Nothing or holds anything other than "DELETE" or "CANCEL".
                ' Example: rows with rates 50, DELETE and Nothing give cnt = 2.
                ModifyDirectType = ""
                Dim cnt As Integer = 0
                Dim sstaxRedData As Boolean = False
                Dim blankRateData As Boolean = False
                Dim blankRateSrno As String = String.Empty
                For Each dro As DataGridViewRow In DGV.Rows
                    If dro.Cells("rate").Value Is Nothing Or (dro.Cells("rate").Value IsNot Nothing AndAlso dro.Cells("rate").Value.ToString <> "DELETE" AndAlso dro.Cells("rate").Value.ToString <> "CANCEL") Then
                        cnt = cnt + 1
                        If dro.Cells("sstatax").Style.BackColor = Color.Red Then sstaxRedData = True
                    End If

                    ' A zero rate means Val returns 0, so non-numeric text is listed too. Example:
                    ' rows with sno 3 and 7 and rate "0" give "3", newline, "7", newline in the
                    ' message.
                    If dro.Cells("rate").Value IsNot Nothing AndAlso Val(dro.Cells("rate").Value) = 0 AndAlso dro.Cells("rate").Value.ToString <> "DELETE" AndAlso dro.Cells("rate").Value.ToString <> "CANCEL" Then
                        blankRateData = True
                        blankRateSrno += dro.Cells("sno").Value & vbNewLine
                    End If
                Next

                ' The zero-rate prompt appears only when RateZeroInTransaction is "Y". Any answer
                ' other than Yes stops the save.
                If setupmodule.Setting.RateZeroInTransaction = "Y" Then
                    If blankRateData Then
                        Module1.reply = MsgBox("Please check rate on below mentioned serial no's" & vbNewLine & blankRateSrno, MsgBoxStyle.YesNoCancel, "RATE=0")
                        If Module1.reply <> vbYes Then Exit Sub
                    End If
                End If


                ' Credit check, for sales ("S") with a positive limit only. A Cr balance has the
                ' old bill amount taken off and is then negated. Example: balance 10,000 Dr, old
                ' bill 2,000, net 5,000 gives 8,000 + 5,000 = 13,000. Against a 12,000 limit that
                ' warns. It blocks the save only when the party condition is "Stop Billing".
                If MyPartyCreditAmount > 0 AndAlso transactionmodule.mdistype(TFindex) = "S" AndAlso (IIf(MyPartyBalType = "Cr", ((MyPartyBalance - oldBillamount) * -1), MyPartyBalance - oldBillamount) + Val(lblNetAmount.Text.Replace(",", ""))) > MyPartyCreditAmount Then

                    MsgBox("Party Credit Limit Crossed")
                    If MyPartyCondition = "Stop Billing" Then Exit Sub

                End If


                ' The save runs only with more than one counted row and no red tax cell. A red tax
                ' cell instead opens the save panel with Save and Challan-to-bill disabled,
                ' leaving only quit.
                If cnt > 1 AndAlso Not sstaxRedData Then
                    End_PGDN = "no"
                    DGV.Enabled = False
                    btnSaveBill.Enabled = True
                    Going_ToSave()
                    OldDeal_DGV.Visible = False : lblInformation.Text = ""
                ElseIf sstaxRedData Then
                    MsgBox("Please Feed Correct Tax")
                    End_PGDN = "no"
                    panelSave.Visible = True : panelTotals.Enabled = False : panelSave.Width = 260
                    btnChallanToBill.Visible = False
                    shado("Save")
                    btnSaveBill.Enabled = False : btnChallanToBill.Enabled = False : btnSaveQuit.Focus()
                End If
            End If

        ElseIf keyChar = 42 AndAlso (transactionmodule.mdistype(TFindex) = "S" Or transactionmodule.mdistype(TFindex) = "P" Or transactionmodule.mdistype(TFindex) = "L" Or transactionmodule.mdistype(TFindex) = "D") AndAlso MyPartyCode <> "165" AndAlso MeAsViewOnly = False Then
            cmbReturn.Visible = True : cmbReturn.DroppedDown = True : cmbReturn.Focus()
        ElseIf MeAsViewOnly = False AndAlso LimitedItemsInSales = False AndAlso ((keyChar >= 65 And keyChar <= 90) Or (keyChar >= 97 And keyChar <= 122) Or (keyChar >= 48 And keyChar <= 57 And keyChar <> 42)) And Val(DGV("misc1", DGV.CurrentRow.Index).Value) = 0 Then
            DGV_GSTS.Visible = False : myListModify = False
            ' When the Itmcode setting is "N", items are picked from the item list form. Otherwise
            ' they are typed into the inline txtItemCode box.
            If Microsoft.VisualBasic.Trim(setupmodule.Setting.Itmcode) = "N" Then
                ' The store is asked first when store is not "01", StoreAsk is "E", and
                ' auto-selection is off or the type is not sales.
                If setupmodule.Setting.Store <> "01" And setupmodule.Setting.StoreAsk = "E" And (setupmodule.Setting.StoreItemWise_AutoSelection = "N" Or transactionmodule.mdistype(TFindex) <> "S") Then

                    Ask_ItemWiseStore()

                Else
                    ' The item list opens only when the current row has no bill name yet. Typing
                    ' on a filled row does nothing here.
                    If Len(Microsoft.VisualBasic.Trim(DGV("billname", DGV.CurrentRow.Index).Value)) = 0 Then
                        RowIndex = DGV.CurrentRow.Index : Me.Enabled = False : Me.Focus() : ShadowForm.Close()
                        ShadowForm.Show()
                        newItemListForm(ifIndex).meLoadAs = "transaction"
                        ' For sales with item-wise store auto-selection, no store is preset on the
                        ' list.
                        If Not (transactionmodule.mdistype(TFindex) = "S" And setupmodule.Setting.StoreItemWise_AutoSelection = "Y") Then
                            newItemListForm(ifIndex).myStore = myStoreFrom : newItemListForm(ifIndex).myStoreName = txtStoreFrom.Text
                        End If

                        newItemListForm(ifIndex).myLoadRate = MyPartyRate
                        newItemListForm(ifIndex).transactionGST = meAsGst : newItemListForm(ifIndex).Show()
                        newItemListForm(ifIndex).AlignMe_TransactionFrom() : newItemListForm(ifIndex).DGV.Focus()
                        ' The typed character seeds the list search and runs Item_DirectSearch at
                        ' once. The label is set again after a successful direct search.
                        newItemListForm(ifIndex).lblSearch.Text = UCase(Chr(keyChar)) : newItemListForm(ifIndex).Item_DirectSearch()
                        If newItemListForm(ifIndex).directSearchResult Then newItemListForm(ifIndex).lblSearch.Text = UCase(Chr(keyChar))

                    End If
                End If
            Else
                If setupmodule.Setting.Store <> "01" And setupmodule.Setting.StoreAsk = "E" And (setupmodule.Setting.StoreItemWise_AutoSelection = "N" Or transactionmodule.mdistype(TFindex) <> "S") Then
                    RowIndex = DGV.CurrentRow.Index : txtItemCode.Visible = True : txtItemCode.Text = UCase(Chr(keyChar)) : SeleBRC = UCase(Chr(keyChar))
                    Ask_ItemWiseStore()

                Else
                    ' The typed character is placed in the code box and also kept in SeleBRC.
                    ' {End} moves the caret after it, so further typing appends.
                    RowIndex = DGV.CurrentRow.Index : txtItemCode.Visible = True : txtItemCode.Text = UCase(Chr(keyChar)) : SeleBRC = UCase(Chr(keyChar))
                    txtItemCode.Focus() : SendKeys.Send("{End}")
                End If

            End If

        ElseIf keyChar = 27 Or (keyChar = 13 And (setupmodule.Setting.OnEnterKeyInBillGoToSave = "Y" Or UserPower.OnEnterSave = "Y")) Then

            If MeAsViewOnly = True Then
                btnExitWOsaveYES_Click(btnSaveQuit, New System.EventArgs)
            Else

                ' Same row count, red-tax and zero-rate scan, prompt and credit check as the
                ' Ctrl+S branch.
                ModifyDirectType = ""
                Dim cnt As Integer = 0
                Dim sstaxRedData As Boolean = False
                Dim blankRateData As Boolean = False
                Dim blankRateSrno As String = String.Empty
                For Each dro As DataGridViewRow In DGV.Rows
                    If dro.Cells("rate").Value Is Nothing Or (dro.Cells("rate").Value IsNot Nothing AndAlso dro.Cells("rate").Value.ToString <> "DELETE" AndAlso dro.Cells("rate").Value.ToString <> "CANCEL") Then
                        cnt = cnt + 1
                        If dro.Cells("sstatax").Style.BackColor = Color.Red Then sstaxRedData = True
                    End If

                    If dro.Cells("rate").Value IsNot Nothing AndAlso Val(dro.Cells("rate").Value) = 0 AndAlso dro.Cells("rate").Value.ToString <> "DELETE" AndAlso dro.Cells("rate").Value.ToString <> "CANCEL" Then
                        blankRateData = True
                        blankRateSrno += dro.Cells("sno").Value & vbNewLine
                    End If
                Next

                If setupmodule.Setting.RateZeroInTransaction = "Y" Then
                    If blankRateData Then
                        Module1.reply = MsgBox("Please check rate on below mentioned serial no's" & vbNewLine & blankRateSrno, MsgBoxStyle.YesNoCancel, "RATE=0")
                        If Module1.reply <> vbYes Then Exit Sub
                    End If
                End If


                If MyPartyCreditAmount > 0 AndAlso transactionmodule.mdistype(TFindex) = "S" AndAlso (IIf(MyPartyBalType = "Cr", ((MyPartyBalance - oldBillamount) * -1), MyPartyBalance - oldBillamount) + Val(lblNetAmount.Text.Replace(",", ""))) > MyPartyCreditAmount Then

                    MsgBox("Party Credit Limit Crossed")
                    If MyPartyCondition = "Stop Billing" Then Exit Sub

                End If


                ' With at most one counted row, Esc (never Enter) backs out instead of saving.
                ' Enter with at most one row does nothing.
                If (cnt <= 1 And Not keyChar = 13 And Not sstaxRedData) Then
                    If meLoadFrom = "PendingChallanBillForm" Then

                        ' Opened from the pending challan form: TFindex is decremented, this form
                        ' closes, and the pending lists reload. Bills reload only when
                        ' MarkCheckBill is not "N".
                        TFindex = TFindex - 1 : checksalesnew = 0 : checknewbatch = 0 : Me.Close()
                        newPendingChallanBillForm(pcbIndex).Enabled = True : newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Enabled = True
                        newPendingChallanBillForm(pcbIndex).LoadPending_Challan()
                        If setupmodule.Setting.MarkCheckBill <> "N" Then
                            newPendingChallanBillForm(pcbIndex).LoadPending_Bill()
                        End If
                        newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
                    ElseIf MyCheckTransaction <> "new" Then
                        End_PGDN = "no"
                        panelSave.Visible = True : panelTotals.Enabled = False : panelSave.Width = 260
                        btnChallanToBill.Visible = False
                        shado("Save")
                        btnSaveBill.Enabled = False : btnChallanToBill.Enabled = False : btnSaveQuit.Focus()
                    Else
                        ' A new transaction is reset for another bill. The WeldaLio card and
                        ' discounts are cleared, and txtGeneral1/2 are cleared only if a discount
                        ' had been applied.
                        isWeldaLioInvoice = False
                        If WeldaLioDiscount <> 0 Or WeldaLioDiscountScotch <> 0 Then
                            txtGeneral1.Text = String.Empty
                            txtGeneral2.Text = String.Empty
                        End If
                        WeldaLioCardno = String.Empty
                        WeldaLioDiscount = 0 : WeldaLioDiscountScotch = 0

                        DGV.Rows.Clear() : DGV.Enabled = False : panelHeader.Enabled = True
                        ModifyDirectType = ""
                        ' Focus goes back to the first header field that applies, in order: mobile
                        ' or customer field, type, status (when the party order number is not
                        ' "C2"), salesman, bill number, bill-to name.
                        If txtGeneral1.Visible Then
                            If setupmodule.Setting.CustomerMobileFirst = "Y" Then
                                txtGeneral2.Focus()
                            Else
                                txtGeneral1.Focus()
                            End If
                        Else
                            If setupmodule.Setting.AskVatType = "Y" Or transactionmodule.mdistype(TFindex) = setupmodule.Setting.AskVatType Then
                                txtType.Enabled = True : txtType.Focus()
                            Else
                                If Microsoft.VisualBasic.Trim(MyPartyOrdno) <> "C2" Then
                                    txtStatus.Focus()
                                Else
                                    If txtSalesMan.Visible Then
                                        txtSalesMan.Focus()
                                    Else
                                        If setupmodule.Setting.AskBillno = "Y" Or transactionmodule.mdistype(TFindex) <> "S" Then
                                            txtBillNo.Focus()
                                        Else
                                            txtBillToName.Focus()
                                        End If

                                    End If

                                End If
                            End If
                        End If


                        ' For a sales bill that is not a challan, an enabled customer display is
                        ' reset by sending an empty item list, serialized to JSON, with total 0.
                        If transactionmodule.mdistype(TFindex) = "S" Then
                            If Not MeAsChallan Then
                                If transactionmodule.CustomerDisplay AndAlso transactionmodule.CustomerDisplayScreen > 0 Then
                                    MyCustomerDisplayForm.Show()
                                    CustomerDisplayItemList = New List(Of CustomerDisplayItemClass)
                                    Dim js = New System.Web.Script.Serialization.JavaScriptSerializer()
                                    MyCustomerDisplayForm.UpdateItems(js.Serialize(CustomerDisplayItemList), 0)
                                End If
                            End If
                        End If
                    End If

                ElseIf (cnt > 1 AndAlso Not sstaxRedData) Then
                    End_PGDN = "no"
                    DGV.Enabled = False
                    btnSaveBill.Enabled = True
                    Going_ToSave()
                    OldDeal_DGV.Visible = False : lblInformation.Text = ""
                ElseIf sstaxRedData Then
                    MsgBox("Please Feed Correct Tax")
                    End_PGDN = "no"
                    panelSave.Visible = True : panelTotals.Enabled = False : panelSave.Width = 260
                    btnChallanToBill.Visible = False
                    shado("Save")
                    btnSaveBill.Enabled = False : btnChallanToBill.Enabled = False : btnSaveQuit.Focus()
                End If
            End If
        ElseIf keyChar = 16 AndAlso UserPower.UserCanDirectPrintFromModify = "Y" AndAlso MeAsViewOnly = False Then

            ' Ctrl+P direct print. The header values are written to the data table before the
            ' print lock is checked.
            Update_DataTable_Mdis(transactionmodule.mdistype(TFindex), txtBillNo.Text, Convert.ToDateTime(txtBillDate.Text), txtStatus.Text, Val(Replace(lblNetAmount.Text, ",", "")), Val(txtRoundOff.Text))
            Dim mySalesPrintValidDays As Integer = 999
            ' A blank SalesPrintUptoDays keeps 999, which means no limit.
            If Microsoft.VisualBasic.Trim(UserPower.SalesPrintUptoDays + String.Empty).Length > 0 Then mySalesPrintValidDays = Val(UserPower.SalesPrintUptoDays & String.Empty)
            ' The lock is measured from the later of the last bill date and the last challan date.
            Dim meSalesBillLocked As Boolean = False : Dim myDate As DateTime = myLastTransactionDateInventoryChallan
            If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then myDate = myLastTransactionDateInventoryBills
            ' The bill is locked when the days from the bill date to that date reach the limit.
            ' Example: limit 3, bill on day 1, latest on day 5 gives 4 ≥ 3, so locked.
            If Val(mySalesPrintValidDays) < 999 AndAlso Val(mySalesPrintValidDays) <= DateDiff(DateInterval.Day, Convert.ToDateTime(txtBillDate.Text, DateCulture), myDate) Then meSalesBillLocked = True

            ' The lock applies only once mePrintOneTime is 1. The first print always goes through
            ' and sets it.
            If mePrintOneTime = 1 And Val(mySalesPrintValidDays) < 999 And meSalesBillLocked Then
                panelModify.Visible = True : Me.Enabled = False : Me.Focus() : WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me
                If Val(mySalesPrintValidDays) = 0 Then
                    StopForm.lblMsg1.Text = "You Dont have permission"
                Else
                    ' The shown limit is the latest date minus (limit − 1) days. With limit 3 that
                    ' is two days before the latest date.
                    StopForm.lblMsg1.Text = "Allowed upto " & DateAdd(DateInterval.Day, (Val(mySalesPrintValidDays) - 1) * -1, myDate)
                End If
                StopForm.lblMsg2.Text = "You can't Print"
                StopForm.meFocusTo = btnPrintTransation
                WaitShadow.ShadoAlign(StopForm)
            Else
                mePrintOneTime = 1 : printWhat = "invoice" : Print_Transaction("view", 1)
                PrintPriviewForm.FromFormFocus = DGV : Me.Enabled = False
            End If
        ElseIf keyChar = 2 And pcbIndex > 0 Then
            If pcbIndex > 0 AndAlso newPendingChallanBillForm(pcbIndex).DGV_BILL.Rows.Count > 0 Then
                Me.Enabled = False
                If meLoadFrom = "PendingChallanBillForm" Then
                    pcbIndex += 1 : newPendingChallanBillForm(pcbIndex) = New PendingChallanBillForm : newPendingChallanBillForm(pcbIndex).Show()
                End If
                newPendingChallanBillForm(pcbIndex).Enabled = True : newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Enabled = False
                newPendingChallanBillForm(pcbIndex).DGV_BILL.Enabled = True : newPendingChallanBillForm(pcbIndex).meLoadAs = "transaction"
                newPendingChallanBillForm(pcbIndex).ReAlignMe() : newPendingChallanBillForm(pcbIndex).meFocusTo = DGV
                ' The selection-changed handler is called directly so the bill detail loads before
                ' the user moves.
                newPendingChallanBillForm(pcbIndex).DGV_BILL.Focus() : newPendingChallanBillForm(pcbIndex).DGV_BILL_SelectionChanged(newPendingChallanBillForm(pcbIndex).DGV_BILL, New System.EventArgs)
                newPendingChallanBillForm(pcbIndex).BringToFront()

            End If
        ElseIf keyChar = 11 And comptype = "RESTAURANTS" AndAlso MeAsViewOnly = False Then
            If pcbIndex > 0 AndAlso newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Rows.Count > 0 Then
                Me.Enabled = False
                If meLoadFrom = "PendingChallanBillForm" Then
                    pcbIndex += 1 : newPendingChallanBillForm(pcbIndex) = New PendingChallanBillForm : newPendingChallanBillForm(pcbIndex).Show()
                End If
                newPendingChallanBillForm(pcbIndex).Enabled = True : newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Enabled = True
                newPendingChallanBillForm(pcbIndex).DGV_BILL.Enabled = False : newPendingChallanBillForm(pcbIndex).meLoadAs = "transaction"
                newPendingChallanBillForm(pcbIndex).ReAlignMe() : newPendingChallanBillForm(pcbIndex).meFocusTo = DGV
                newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus() : newPendingChallanBillForm(pcbIndex).BringToFront()
            End If
        ElseIf keyChar = 12 And Val(DGV("misc1", DGV.CurrentRow.Index).Value) = 0 AndAlso MeAsViewOnly = False Then
            If transactionmodule.mdistype(TFindex) = "X" Then
                DGV.Enabled = False : shado("purOrder") : TxtPOPendingPO.Focus()
            Else
                Me.Enabled = False : Me.Focus()
                ShadowForm.Show() : PendingTransationsForm.myPartyCode = MyPartyCode
                myRowNo = DGV.CurrentRow.Index + 1 : PendingTransationsForm.myTransType = transactionmodule.mdistype(TFindex) : PendingTransationsForm.myMenu = "yes"
                PendingTransationsForm.meLoadInChallan = MeAsChallan : ShadowForm.ShadoAlign(PendingTransationsForm)
                PendingTransationsForm.DGV_MenuPend.Focus()
            End If

        ElseIf keyChar = 5 And comptype = "ELECTRIC SERVICE" AndAlso MeAsViewOnly = False Then

            Me.Enabled = False : Me.Focus()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(ElectricOtherForm)
            ElectricOtherForm.Load_Details(MyVoucherNo, txtBillNo.Text)
            ElectricOtherForm.txtSerial.Focus()
            'Transaction Other Detail Form
        ElseIf keyChar = 20 AndAlso MeAsViewOnly = False Then
            Me.Enabled = False
            Me.Focus()
            DGV.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()
            transaction_OtherDetailform.meLoadAs = "transaction"
            transaction_OtherDetailform.myVoucher = MyVoucherNo
            transaction_OtherDetailform.myEntryno = txtBillNo.Text
            transaction_OtherDetailform.myDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)
            transaction_OtherDetailform.meChallan = MeAsChallan
            transaction_OtherDetailform.meEnabledTo = DGV
            transaction_OtherDetailform.meFocusTo = DGV
            ShadowForm.ShadoAlign(transaction_OtherDetailform)
            transaction_OtherDetailform.panelMain.Enabled = True
            transaction_OtherDetailform.txtDueDays.Focus()
        ElseIf keyChar = 15 AndAlso MeAsViewOnly = False Then
            DGV.Enabled = False

            panelLoadBillDetail.Visible = True
            shado("LoadDetail")
            txtLoadRate.Focus()
        End If
        ' Runs after every branch except the early exit above.
        Update_TopPositionof_TextBox()
        ' keyChar is zeroed just before the test, so every key that reaches here is marked
        ' handled.
        keyChar = 0
        If keyChar = 0 Then e.Handled = True

    End Sub
End Class
