' Keyboard handling for the type box and the first general box of the transaction form decides
' which field, panel or lookup form gets focus next. Enter in the type box does one of two things.
' In direct-modify mode it confirms a type change, recalculating the bill and refreshing the list.
' Otherwise it hands off to GoFromType, which walks a chain of optional steps driven by Setting
' flags: rate ABC, challan number, store panel, customer details and then the item grid. Escape
' moves focus backwards, and other keys open a lookup form while this form is disabled. The steps
' share mdistype(TFindex), MyPartyCode, ModifyDirectType and myDgvCurrentCellName, and several
' branches disable panelHeader once focus moves past the header.
Imports WelsaVel.setupmodule
Imports WelsaVel.transactionmodule
Partial Class transactionform
    Inherits System.Windows.Forms.Form

    Private Sub txtType_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtType.KeyPress
        ' Asc gives the character code of the key: 13 is Enter, 27 is Escape and 9 is Tab, which
        ' does nothing here; every other key falls to the last branch.
        Dim asci As Integer = Asc(e.KeyChar)
        If asci = 13 Then
            ' In direct-modify mode ("all") Enter checks the type against oldType instead of
            ' running GoFromType. The step chain below mirrors GoFromType's, but it has no rate
            ' ABC step, no automation import and no pending-transaction lookup, and its store
            ' condition excludes type X outright.
            If ModifyDirectType = "all" Then

                If oldType <> txtType.Text Then
                    ' Only a Yes writes the change through Update_ModifyBill_datepartybillnosalman
                    ' and then recalculates and refreshes list 1; No puts oldType back so the box
                    ' does not keep an unsaved type.
                    reply = MsgBox("Confirm ? Type change", vbYesNo)
                    If reply = vbYes Then
                        Update_ModifyBill_datepartybillnosalman()

                        Bill_Calculations()
                        list1_refresh("1")
                    Else
                        txtType.Text = oldType
                    End If
                Else
                    txtType.Text = oldType
                End If

                If Setting.AskChlNo = "Y" Then
                    shado("chlno")
                    txtChlno.Focus()
                    panelHeader.Enabled = False
                ElseIf Setting.Store <> "01" And Setting.StoreAsk = "I" And transactionmodule.mdistype(TFindex) <> "V" And transactionmodule.mdistype(TFindex) <> "X" Then
                    ' Type L with party 165 also shows the destination store (txtStoreTo and
                    ' Label21); every other case hides it and asks only for the source store.
                    If (transactionmodule.mdistype(TFindex)) = "L" And MyPartyCode = "165" Then
                        shado("Store")
                        panelStore.Visible = True
                        If txtStoreFrom.Text.Length = 0 Then
                            ' A store already chosen is kept; otherwise the user's Godwon is the
                            ' default unless it is "Z", in which case "A" is used.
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
                ElseIf setupmodule.Setting.AskPatient = "Y" And InStr(CompanyModule.comptype, "PETROL PUMP") = 0 And (mdistype(transactionmodule.TFindex) = "S" Or mdistype(transactionmodule.TFindex) = "R" Or mdistype(transactionmodule.TFindex) = "W" Or mdistype(transactionmodule.TFindex) = "O" Or mdistype(transactionmodule.TFindex) = "L" Or Setting.CustomerDetailInReceive = "Y") Then
                    If Setting.CustomerMobileFirst = "Y" Then
                        txtGeneral2.Focus()
                    Else
                        txtGeneral1.Focus()
                    End If
                Else
                    ' With rows present the cursor goes to the named column of the last row, so
                    ' existing lines are kept; an empty grid gets one new row first. When excise
                    ' is both enabled and asked, the grid is disabled again and the excise panel
                    ' takes focus.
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
                    ' Party code 2001 sets the status box to "CASH".
                    If MyPartyCode = "2001" Then
                        txtStatus.Text = "CASH"
                    End If
                    panelHeader.Enabled = False
                End If


            Else

                ' When MyCheckTransaction is a modify mode or names a report or ledger source
                ' (including SalePurchaseRegisterForm's name), Enter skips the step chain: the
                ' header is locked and a blank row is appended with the cursor in it.
                If MyCheckTransaction = "modify" Or MyCheckTransaction = "modify_fromNew" Or MyCheckTransaction = "Ledger" Or MyCheckTransaction = "DayBook" Or MyCheckTransaction = "ItemLedger" Or MyCheckTransaction = "GrossProfit" Or MyCheckTransaction = "OutStanding" Or MyCheckTransaction = SalePurchaseRegisterForm.Name Then

                    panelHeader.Enabled = False

                    DGV.Rows.Add(1)
                    DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                Else
                    GoFromType()
                End If


            End If
        ElseIf asci = 27 Then
            ' Escape moves backwards: to txtStatus unless the trimmed MyPartyOrdno is "C2", then
            ' to the salesman box if visible, else the bill number (when AskBillno is "Y" or the
            ' type is not S) or the bill-to name.
            If Trim(MyPartyOrdno) <> "C2" Then
                txtStatus.Focus()
            Else
                If txtSalesMan.Visible = True Then
                    txtSalesMan.Focus()
                Else
                    If Setting.AskBillno = "Y" Or mdistype(TFindex) <> "S" Then
                        txtBillNo.Focus()
                    Else
                        txtBillToName.Focus()
                    End If
                End If
            End If

        ElseIf asci = 9 Then


        Else
            ' Any other key disables this form and opens the sale/purchase list form in "single"
            ' mode for choosing the type; ShadowForm3 is closed and shown again before ShadoAlign
            ' places the list form with it.
            Me.Enabled = False
            Me.Focus()
            ShadowForm3.Close()
            ShadowForm3.Show()
            SalePurchaseLedgerListForm.meLoadFrom = "transaction"
            SalePurchaseLedgerListForm.meLoadAs = "single"
            ' Types S, R, W, O and L load the list as "sale"; all others load it as "purchase".
            If (mdistype(TFindex)) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Then
                SalePurchaseLedgerListForm.meLoadFor = "sale"
            Else
                SalePurchaseLedgerListForm.meLoadFor = "purchase"
            End If
            SalePurchaseLedgerListForm.meAsGst = meAsGst
            ShadowForm3.ShadoAlign(SalePurchaseLedgerListForm)
            SalePurchaseLedgerListForm.DGV.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Re-enables the form, then runs the first step that applies, in this order: automation
    ''' import, rate ABC, challan number, store, customer details, grid.
    ''' </summary>
    Sub GoFromType()

        Me.Enabled = True

        ' A sale type with both automation flags set hands control to IOCLImportInTransactionForm
        ' in "status" mode and leaves this form disabled; none of the header steps below run.
        If mdistype(TFindex) = "S" And Setting.AutoImportAutomation = "Y" And transactionmodule.AutoImportSaleAutomation = "yes" Then


            Me.Enabled = False
            IOCLImportInTransactionForm.meLoadAs = "status"
            IOCLImportInTransactionForm.meLoadFrom = Me.Name
            IOCLImportInTransactionForm.Show()

        Else

            If Setting.AskRateABC = "Y" Then
                shado("rateABC")
                txtRateABC.Focus()
                panelHeader.Enabled = False
            ElseIf Setting.AskChlNo = "Y" Then
                shado("chlno")
                txtChlno.Focus()
                panelHeader.Enabled = False
            ElseIf Setting.Store <> "01" And Setting.StoreAsk = "I" And transactionmodule.mdistype(TFindex) <> "V" And (transactionmodule.mdistype(TFindex) <> "X" Or (transactionmodule.mdistype(TFindex) = "X" And Setting.PurchaseOrderGodwonWise = "Y")) Then
                If (transactionmodule.mdistype(TFindex)) = "L" And MyPartyCode = "165" Then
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
            ElseIf setupmodule.Setting.AskPatient = "Y" And InStr(CompanyModule.comptype, "PETROL PUMP") = 0 And (mdistype(transactionmodule.TFindex) = "S" Or mdistype(transactionmodule.TFindex) = "R" Or mdistype(transactionmodule.TFindex) = "W" Or mdistype(transactionmodule.TFindex) = "O" Or mdistype(transactionmodule.TFindex) = "L" Or Setting.CustomerDetailInReceive = "Y") Then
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
                    DGV.Enabled = True
                    DGV.Rows.Add(1)
                    DGV.CurrentCell = DGV.Rows(0).Cells(myDgvCurrentCellName)
                    ' Only the empty-grid path without an excise prompt looks up pending
                    ' transactions for the party and type; & String.Empty turns a Nothing challan
                    ' list into an empty string.
                    If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                        DGV.Enabled = False
                        shado("ExciseDetail")
                        panelExciseDetail.Visible = True
                        txtExciseOn.Focus()
                    Else
                        DGV.Focus()
                        transactionmodule.Select_Pending_Transactions(MyPartyCode, transactionmodule.mdistype(TFindex), myChallanToBill_ChallanNumbers & String.Empty)
                    End If
                End If
                If MyPartyCode = "2001" Then
                    txtStatus.Text = "CASH"
                End If
                panelHeader.Enabled = False
            End If

        End If

    End Sub

    Private Sub txtGeneral1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGeneral1.KeyDown
        ' And binds tighter than Or, so Space opens the lookup only when the box is blank, while
        ' F3 opens it whatever the box holds.
        If e.KeyCode = Keys.Space And txtGeneral1.Text.Trim.Length = 0 Or e.KeyCode = Keys.F3 Then
            ' Companies whose type contains "TRANSPORT" pick from a new ledgerform; all others use
            ' the CRM customer list.
            If InStr(CompanyModule.comptype, "TRANSPORT") > 0 Then
                Me.Enabled = False
                Me.Focus()
                ' The filter passed to saveformload depends on Realcust: types S, R, W, O, L and V
                ' use "C6", the rest use "D31", and both use "All" when Realcust is not "Y".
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
                ShadowForm.Close()
                ShadowForm.Show()
                ' Each lookup gets a fresh slot in newLedgerForm, so ledIndex grows by one every
                ' time the list is opened.
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "transactionGene1"
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                newLedgerForm(ledIndex).lblSearch.Text = ""
                ' After loading, the list is positioned on the current MyPartyCode by id; the
                ' search label is blanked both before and after the seek.
                newLedgerForm(ledIndex).DGV_DirectSeek(MyPartyCode, "id")
                newLedgerForm(ledIndex).lblSearch.Text = String.Empty
            Else
                Me.Enabled = False
                CrmCustomerListForm.meLoadFrom = Me.Name
                CrmCustomerListForm.Show()
                CrmCustomerListForm.DGV.Focus()
            End If
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 opens a new CRM customer form in "new" mode, but for transport companies it does
            ' nothing.
            If InStr(CompanyModule.comptype, "TRANSPORT") = 0 Then
                Me.Enabled = False
                ShadowForm3.Close()
                ShadowForm3.Show()
                CrmCustomerNewForm.meLoadAs = "new"
                CrmCustomerNewForm.meLoadFrom = Me.Name
                ShadowForm3.ShadoAlign(CrmCustomerNewForm)
                CrmCustomerNewForm.txtStatus.Focus()
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape in direct-modify mode returns to the last grid row of newTranForm(TFindex)
            ' and clears ModifyDirectType, which ends that mode.
            If ModifyDirectType = "all" Then

                newTranForm(TFindex).DGV.Enabled = True
                newTranForm(TFindex).panelHeader.Enabled = False
                newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                newTranForm(TFindex).DGV.Focus()
                ModifyDirectType = ""

            ElseIf InStr(CompanyModule.comptype, "PETROL PUMP") > 0 Then
                txtBillDate.Enabled = True
                txtBillDate.Focus()

            Else
                If Setting.CustomerMobileFirst = "Y" Then
                    txtGeneral2.Focus()
                ElseIf Setting.AskVatType = "Y" Or mdistype(TFindex) = Setting.AskVatType Then
                    txtType.Enabled = True
                    txtType.Focus()
                Else
                    If MyPartyOrdno <> "C2" Then
                        txtStatus.Focus()
                    Else
                        If txtSalesMan.Visible = True Then
                            txtSalesMan.Focus()
                        Else
                            txtBillToName.Focus()
                        End If
                    End If
                End If
            End If


        ElseIf e.KeyCode = Keys.Return Then

            ' Enter loads the typed value as a vehicle for new petrol pump entries, and as a
            ' customer otherwise; an empty box loads nothing.
            If InStr(CompanyModule.comptype, "PETROL PUMP") > 0 And txtGeneral1.Text.Trim.Length > 0 And MyCheckTransaction = "new" Then
                myVehicle_LoadPartyinTransactio(True)
            ElseIf txtGeneral1.Text.Trim.Length > 0 Then
                myCustomer_LoadinTransaction_FromGene1(True)
            End If
            ' A filled box moves to the next general box; an empty one clears txtGeneral2 and
            ' txtGeneral3 and leaves the customer section.
            If txtGeneral1.TextLength > 0 Then
                If Setting.CustomerMobileFirst = "Y" Then
                    txtGeneral3.Focus()
                Else
                    txtGeneral2.Focus()
                End If
            Else
                txtGeneral2.Text = String.Empty
                txtGeneral3.Text = String.Empty

                If InStr(CompanyModule.comptype, "PETROL PUMP") > 0 Then

                    ' For a petrol pump company with no bill-to name, this form is disabled and
                    ' CallLedger runs; otherwise focus goes to the bill-to code if shown, else to
                    ' the name.
                    If Trim(txtBillToName.Text) = "" Then
                        Me.Enabled = False
                        Me.Focus()
                        CallLedger()
                    ElseIf txtBillToCode.Visible = True Then
                        txtBillToCode.Focus()

                    Else
                        txtBillToName.Focus()
                    End If
                Else

                    If txtGeneral4.Visible = True Then
                        txtGeneral4.Focus()
                    Else
                        DGV.Enabled = True

                        ' In direct-modify mode the existing rows are kept and none is added;
                        ' otherwise a row is added and row 0 becomes current.
                        If ModifyDirectType <> "all" Then
                            DGV.Rows.Add(1)
                            DGV.CurrentCell = DGV.Rows(0).Cells(myDgvCurrentCellName)
                        End If

                        If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                            DGV.Enabled = False
                            shado("ExciseDetail")
                            panelExciseDetail.Visible = True
                            txtExciseOn.Focus()
                        Else

                            ' Pending transactions are looked up only when no excise prompt is
                            ' shown, as in GoFromType's empty-grid path.
                            transactionmodule.Select_Pending_Transactions(MyPartyCode, transactionmodule.mdistype(TFindex), myChallanToBill_ChallanNumbers & String.Empty)
                            DGV.Focus()
                        End If


                        If MyPartyCode = "2001" Then
                            txtStatus.Text = "CASH"
                        End If
                        panelHeader.Enabled = False
                    End If

                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Keys for this box are handled in txtGeneral1_KeyDown; this handler takes no action.
    ''' </summary>
    Private Sub txtGeneral1_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtGeneral1.KeyPress

    End Sub
End Class
