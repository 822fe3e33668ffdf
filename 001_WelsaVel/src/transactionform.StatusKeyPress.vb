' Handles keys typed into the status box of the transaction form. It builds the comma-separated
' list of status values passed to ChangeTextForAll from the party status, the user's permission,
' the modify mode, the company type and the settings, and a sales series can then override the
' result. Escape (27) backs out of the status step, and Enter (13) confirms it and moves on to the
' next header step. The handler works through shared state, mainly ModifyDirectType, oldStatus,
' TFindex and MyCheckTransaction, and relies on oldStatus holding the status from before the edit.
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    Private Sub txtStatus_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtStatus.KeyPress
        ' The key is kept as a numeric code so the Escape (27) and Enter (13) checks below can
        ' compare it, and it is written back to the event at the end.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' A list of choices is offered only when the party status is "Default" or the user may
        ' change cash/credit; otherwise the party's own status string is the only value passed.
        If myPartyStatus = "Default" Or UserPower.ChangeStatusCashCredit = "Y" Then
            ' In direct status-modify mode a SPLIT bill is offered only SPLIT, and any other bill
            ' only CASH or CREDIT, so a modify cannot move a bill to the card or cheque types.
            If ModifyDirectType = "status" Then
                If Me.txtStatus.Text = "SPLIT" Then
                    ChangeTextForAll(Me, KeyAscii, Me.txtStatus, "SPLIT")
                Else
                    ChangeTextForAll(Me, KeyAscii, Me.txtStatus, "CASH,CREDIT")
                End If
            Else
                ' InStr returns 0 when the text is absent. Petrol pump companies get the widest
                ' list, including PUMPCARD, and this test comes before
                ' MultiAdjustmentCashReceived, so it wins when both apply.
                If InStr(comptype, "PETROL PUMP") > 0 Then
                    ChangeTextForAll(Me, KeyAscii, Me.txtStatus, "CASH,CREDIT,SPLIT,CARD-1,CARD-2,CHEQUE,PUMPCARD")
                ElseIf Setting.MultiAdjustmentCashReceived = "Y" Then
                    ChangeTextForAll(Me, KeyAscii, Me.txtStatus, "CASH,CREDIT,SPLIT,CARD-1,CARD-2,CHEQUE")
                Else
                    ChangeTextForAll(Me, KeyAscii, Me.txtStatus, "CASH,CREDIT,SPLIT")
                End If
            End If
        Else
            ChangeTextForAll(Me, KeyAscii, Me.txtStatus, myPartyStatus)
        End If
        ' Runs after the list handling above, so for type "S" with StatusfromSeries on, a series
        ' status other than "BOTH" replaces whatever the status box holds. The value is written
        ' through newTranForm(TFindex).
        If Setting.StatusfromSeries = "Y" And mdistype(TFindex) = "S" And MySeries.CashCreditStatus <> "BOTH" And MySeries.CashCreditStatus IsNot Nothing Then
            newTranForm(TFindex).txtStatus.Text = MySeries.CashCreditStatus
        End If
        If KeyAscii = 27 Then
            ' In "status" mode, Escape restores the old status, locks the header and the status
            ' box, and returns control to the modify panel.
            If ModifyDirectType = "status" Then
                txtStatus.Text = oldStatus
                Me.panelHeader.Enabled = False
                txtStatus.Enabled = False
                panelModify.Enabled = True
                btnModifyStatusTransaction.Focus()
            ElseIf ModifyDirectType = "all" Then
                txtStatus.Text = oldStatus
                newTranForm(TFindex).DGV.Enabled = True
                newTranForm(TFindex).panelHeader.Enabled = False
                newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                newTranForm(TFindex).DGV.Focus()
                ModifyDirectType = ""
            Else
                ' When not modifying, Escape steps back to salesman or bill number if those are
                ' asked; otherwise it opens a ledger list for picking a party.
                If Setting.AskSalesman = "Y" Then
                    txtSalesMan.Focus()
                ElseIf Setting.AskBillno = "Y" Then
                    txtBillNo.Focus()
                Else
                    Me.Enabled = False
                    Me.Focus()
                    ' Chooses the filter passed to saveformload. For types S, R, W, O, L and V it
                    ' is "C6" when Realcust is "Y"; for other types it is "D31"; with Realcust off
                    ' it is "All". For example, type "P" with Realcust "Y" gives "D31".
                    If mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                        If Setting.Realcust = "Y" Then
                            real = "C6"
                        Else
                            real = "All"
                        End If
                    ElseIf Setting.Realcust = "Y" Then
                        real = "D31"
                    Else
                        real = "All"
                    End If
                    ShadowForm.Close()
                    ShadowForm.Show()
                    ' ledIndex is raised before the form is created, so each ledger form gets a
                    ' new slot in newLedgerForm.
                    ledIndex = ledIndex + 1
                    newLedgerForm(ledIndex) = New ledgerform
                    newLedgerForm(ledIndex).meLoadAs = "transaction"
                    ' Only one of the two code lists is placed in MyLedgerFilterClass, chosen by
                    ' BillToAreaRout, and this happens before saveformload is called.
                    If Setting.BillToAreaRout = "A" Then
                        MyLedgerFilterClass.AreaCodeList = myBillToAreaCodeList
                    ElseIf Setting.BillToAreaRout = "R" Then
                        MyLedgerFilterClass.RoutCodeList = myBillToRoutCodeList
                    End If
                    ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                    newLedgerForm(ledIndex).saveformload(Trim(real))
                    newLedgerForm(ledIndex).DGV.Focus()
                End If

            End If
        End If
        If KeyAscii = 13 Then
            If ModifyDirectType = "status" Then
                ' A confirmation is asked only when the text differs from oldStatus, and 6 is the
                ' Yes result. Yes saves through Update_ModifyBill_Status; No or no change restores
                ' oldStatus. Every path then locks the header and returns to the modify button.
                If txtStatus.Text <> oldStatus Then
                    reply = MsgBox("Confirm ? Status change", vbYesNo)
                    If reply = 6 Then
                        Update_ModifyBill_Status()
                        Me.panelHeader.Enabled = False
                        txtStatus.Enabled = False
                        panelModify.Enabled = True
                        btnModifyStatusTransaction.Focus()
                    Else
                        txtStatus.Text = oldStatus
                        Me.panelHeader.Enabled = False
                        txtStatus.Enabled = False
                        panelModify.Enabled = True
                        btnModifyStatusTransaction.Focus()
                    End If
                Else
                    txtStatus.Text = oldStatus
                    Me.panelHeader.Enabled = False
                    txtStatus.Enabled = False
                    panelModify.Enabled = True
                    btnModifyStatusTransaction.Focus()
                End If

            Else
                If ModifyDirectType = "all" Then
                    ' In "all" mode, Yes saves at once. No restores the status and refocuses the
                    ' box, but the next-step chain below still runs.
                    If txtStatus.Text <> oldStatus Then
                        reply = MsgBox("Confirm ? Status change", vbYesNo)
                        If reply = 6 Then
                            Update_ModifyBill_datepartybillnosalman()
                        Else
                            txtStatus.Text = oldStatus
                            txtStatus.Focus()
                        End If
                    ElseIf oldStatus.Length > 0 Then
                        txtStatus.Text = oldStatus
                    End If
                    ' The next header step is picked in priority order: VAT type, challan number,
                    ' store, customer detail, and finally the item grid.
                    If Setting.AskVatType = "Y" Or mdistype(TFindex) = Setting.AskVatType Then
                        txtType.Enabled = True
                        txtType.Focus()
                    ElseIf Setting.AskChlNo = "Y" Then
                        shado("chlno")
                        txtChlno.Focus()
                        panelHeader.Enabled = False
                    ElseIf Setting.Store <> "01" And Setting.StoreAsk = "I" And mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" Then
                        If mdistype(TFindex) = "L" And MyPartyCode = "165" Then
                            shado("Store")
                            panelStore.Visible = True
                            If txtStoreFrom.Text.Length = 0 Then
                                ' In VB a string compared = Nothing is also true for "", so an
                                ' empty myStoreFrom is refilled too.
                                If myStoreFrom = Nothing Then
                                    myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                                End If
                                txtStoreFrom.Text = GetStoreName(myStoreFrom)
                            End If
                            txtStoreFrom.Focus()
                            Label21.Visible = True
                            txtStoreTo.Visible = True
                            panelHeader.Enabled = False
                        Else
                            shado("Store")
                            panelStore.Visible = True
                            If txtStoreFrom.Text.Length = 0 Then
                                If myStoreFrom = Nothing Then
                                    myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                                End If
                                txtStoreFrom.Text = GetStoreName(myStoreFrom)
                            End If
                            txtStoreFrom.Focus()
                            Label21.Visible = False
                            txtStoreTo.Visible = False
                            panelHeader.Enabled = False
                        End If
                    ElseIf Setting.AskPatient = "Y" And InStr(comptype, "PETROL PUMP") = 0 And ((mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") Or Setting.CustomerDetailInReceive = "Y") Then
                        If Setting.CustomerMobileFirst = "Y" Then
                            txtGeneral2.Focus()
                        Else
                            txtGeneral1.Focus()
                        End If
                    Else
                        ' Focus goes to the last grid row, or one row is added when the grid is
                        ' empty. When Excise and ExciseAsk are both "Y", the grid is disabled
                        ' again and the excise panel takes focus instead.
                        If DGV.Rows.Count > 0 Then
                            DGV.Enabled = True
                            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                            DGV.Focus()
                            If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                DGV.Enabled = False
                                shado("ExciseDetail")
                                panelExciseDetail.Visible = True
                                txtExciseOn.Focus()
                            End If
                        Else
                            DGV.Enabled = True
                            DGV.Rows.Add(1)
                            DGV.CurrentCell = DGV.Rows(0).Cells(myDgvCurrentCellName)
                            DGV.Focus()
                            If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                DGV.Enabled = False
                                shado("ExciseDetail")
                                panelExciseDetail.Visible = True
                                txtExciseOn.Focus()
                            End If
                        End If
                        ' Party code "2001" always ends with CASH, set after the grid step so it
                        ' overrides the choice made above.
                        If MyPartyCode = "2001" Then
                            txtStatus.Text = "CASH"
                        End If
                        panelHeader.Enabled = False
                    End If
                ElseIf MyCheckTransaction = "modify" Or MyCheckTransaction = "modify_fromNew" Or MyCheckTransaction = "Ledger" Or MyCheckTransaction = "DayBook" Or MyCheckTransaction = "ItemLedger" Or MyCheckTransaction = "GrossProfit" Or MyCheckTransaction = "OutStanding" Or MyCheckTransaction = SalePurchaseRegisterForm.Name Then
                    panelHeader.Enabled = False
                    DGV.Rows.Add(1)
                    DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                ElseIf Setting.AskVatType = "Y" Or mdistype(TFindex) = Setting.AskVatType Then
                    txtType.Enabled = True
                    txtType.Focus()
                ElseIf mdistype(TFindex) = "S" And Setting.AutoImportAutomation = "Y" And transactionmodule.AutoImportSaleAutomation = "yes" Then
                    Me.Enabled = False
                    IOCLImportInTransactionForm.meLoadAs = "status"
                    IOCLImportInTransactionForm.meLoadFrom = Me.Name
                    IOCLImportInTransactionForm.Show()
                ElseIf Setting.AskRateABC = "Y" Then
                    shado("rateABC")
                    txtRateABC.Focus()
                    panelHeader.Enabled = False
                ElseIf Setting.AskChlNo = "Y" Then
                    shado("chlno")
                    txtChlno.Focus()
                    panelHeader.Enabled = False
                ElseIf Setting.Store <> "01" And Setting.StoreAsk = "I" And mdistype(TFindex) <> "V" And (mdistype(TFindex) <> "X" Or (mdistype(TFindex) = "X" And Setting.PurchaseOrderGodwonWise = "Y")) Then
                    If mdistype(TFindex) = "L" And MyPartyCode = "165" Then
                        shado("Store")
                        panelStore.Visible = True
                        If txtStoreFrom.Text.Length = 0 Then
                            If myStoreFrom = Nothing Then
                                myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                            End If
                            txtStoreFrom.Text = GetStoreName(myStoreFrom)
                        End If
                        txtStoreFrom.Focus()
                        Label21.Visible = True
                        txtStoreTo.Visible = True
                        panelHeader.Enabled = False
                    Else
                        shado("Store")
                        panelStore.Visible = True
                        If txtStoreFrom.Text.Length = 0 Then
                            If myStoreFrom = Nothing Then
                                myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                            End If
                            txtStoreFrom.Text = GetStoreName(myStoreFrom)
                        End If
                        txtStoreFrom.Focus()
                        Label21.Visible = False
                        txtStoreTo.Visible = False
                        panelHeader.Enabled = False
                    End If
                ElseIf Setting.AskPatient = "Y" And InStr(comptype, "PETROL PUMP") = 0 And ((mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") Or Setting.CustomerDetailInReceive = "Y") Then
                    If Setting.CustomerMobileFirst = "Y" Then
                        txtGeneral2.Focus()
                    Else
                        txtGeneral1.Focus()
                    End If
                Else
                    If DGV.Rows.Count > 0 Then
                        DGV.Enabled = True
                        DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                        DGV.Focus()
                        If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                            DGV.Enabled = False
                            shado("ExciseDetail")
                            panelExciseDetail.Visible = True
                            txtExciseOn.Focus()
                        End If
                    Else
                        ' For an empty grid without the excise step, pending transactions for the
                        ' party and type are selected. Appending String.Empty turns a Nothing
                        ' challan list into "" before the call.
                        DGV.Enabled = True
                        DGV.Rows.Add(1)
                        DGV.CurrentCell = DGV.Rows(0).Cells(myDgvCurrentCellName)
                        If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                            DGV.Enabled = False
                            shado("ExciseDetail")
                            panelExciseDetail.Visible = True
                            txtExciseOn.Focus()
                        Else
                            DGV.Focus()
                            Select_Pending_Transactions(MyPartyCode, mdistype(TFindex), myChallanToBill_ChallanNumbers & String.Empty)
                        End If
                    End If
                    If MyPartyCode = "2001" Then
                        txtStatus.Text = "CASH"
                    End If
                    panelHeader.Enabled = False
                End If
                ' Runs after every Enter outside "status" mode, whichever next step was chosen. In
                ' "all" mode it can run a second time after the save at the confirmation.
                Update_ModifyBill_datepartybillnosalman()
            End If
        End If
        ' Whatever KeyAscii holds here becomes the typed character; 0 marks the key as handled so
        ' the box does not insert it.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

End Class
