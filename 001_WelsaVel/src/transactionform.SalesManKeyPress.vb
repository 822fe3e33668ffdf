' Handles keystrokes in the transaction header's salesman box and picks one of three paths by key.
' Escape either steps back to the bill-number box or disables this form and opens a fresh ledger
' (party) picker, filtered by transaction type and settings. Enter moves focus to the next header
' input that the settings require (rate class, challan number, store panel, patient or mobile
' field), or else into the item grid. It then saves the header through
' Update_ModifyBill_datepartybillnosalman. Any other key disables this form and opens the salesman
' search, seeded with the typed character, over a shadow form.
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form


    Private Sub txtSalesMan_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSalesMan.KeyPress
        ' Asc turns the key character into its code; Escape (27) and Return (13) match the numeric
        ' values of the Keys members they are compared with.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Escape Then
            ' With AskBillno "Y", Escape only goes back to the bill number and opens no picker.
            If Setting.AskBillno = "Y" Then
                txtBillNo.Focus()
            Else

                ' Disabling and focusing this form first keeps input away from the header while
                ' the ledger picker is open.
                Me.Enabled = False
                Me.Focus()
                ' Types S, R, W, O, L and V use filter "C6" when Realcust is "Y", and other types
                ' use "D31"; with Realcust off, every type gets "All". The chosen string is what
                ' saveformload receives.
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


                ' Closing and then showing the shadow form again gives ShadoAlign a freshly shown
                ' form to place the picker over.
                ShadowForm.Close()
                ShadowForm.Show()

                ' Incrementing ledIndex first puts each new picker in its own slot of
                ' newLedgerForm, and meLoadAs is set before saveformload runs.
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "transaction"

                ' "A" passes the bill-to area list and "R" the route list to the shared filter;
                ' any other value leaves MyLedgerFilterClass as it was.
                If Setting.BillToAreaRout = "A" Then
                    MyLedgerFilterClass.AreaCodeList = myBillToAreaCodeList
                Else
                    If Setting.BillToAreaRout = "R" Then
                        MyLedgerFilterClass.RoutCodeList = myBillToRoutCodeList
                    End If
                End If

                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))

                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
            End If
        Else
            If KeyAscii = System.Windows.Forms.Keys.Return Then


                ' The two branches differ in three ways. "all" writes CASH into the status before
                ' moving on, and offers the patient fields for any type. The other branch limits
                ' those fields to types S, R, W, O and L, and sets CASH afterwards only for party
                ' "2001".
                If ModifyDirectType = "all" Then
                    ' Only a party whose trimmed order code is "C2" goes past the status box;
                    ' every other party is sent to txtStatus.
                    If Trim(MyPartyOrdno) = "C2" Then
                        txtStatus.Text = "CASH"
                        ' The first prompt whose setting is on wins. Each prompt that opens a
                        ' panel also disables panelHeader so the header can't be edited meanwhile.
                        If Setting.AskRateABC = "Y" Then
                            shado("rateABC")

                            txtRateABC.Focus()
                            panelHeader.Enabled = False
                        ElseIf Setting.AskChlNo = "Y" Then
                            shado("chlno")
                            txtChlno.Focus()
                            panelHeader.Enabled = False

                        ElseIf Setting.Store <> "01" And Setting.StoreAsk = "I" And mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" Then

                            ' The destination store box and its label are shown only for type L
                            ' with party code "165"; otherwise only the source store is asked.
                            If mdistype(TFindex) = "L" And MyPartyCode = "165" Then
                                shado("Store")
                                panelStore.Visible = True
                                If txtStoreFrom.Text.Length = 0 Then
                                    ' In VB a string compared with Nothing is also equal when it
                                    ' is "", so an empty myStoreFrom is refilled too. It takes the
                                    ' user's Godwon, or "A" when Godwon is "Z", and only when the
                                    ' store box is empty.
                                    If myStoreFrom = Nothing Then myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                                    txtStoreFrom.Text = GetStoreName(myStoreFrom)
                                End If
                                txtStoreFrom.Focus()
                                Label21.Visible = True
                                txtStoreTo.Visible = True
                            Else
                                shado("Store")
                                panelStore.Visible = True
                                If txtStoreFrom.Text.Length = 0 Then
                                    If myStoreFrom = Nothing Then myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                                    txtStoreFrom.Text = GetStoreName(myStoreFrom)
                                End If
                                txtStoreFrom.Focus()
                                Label21.Visible = False
                                txtStoreTo.Visible = False
                            End If
                            panelHeader.Enabled = False

                        ElseIf Setting.AskPatient = "Y" And InStr(comptype, "PETROL PUMP") = 0 Then
                            If Setting.CustomerMobileFirst = "Y" Then
                                txtGeneral2.Focus()
                            Else
                                txtGeneral1.Focus()
                            End If
                        Else
                            ' The cursor goes to the last row in the column named by
                            ' myDgvCurrentCellName. An empty grid first gets one row added so that
                            ' the cell exists.
                            If DGV.Rows.Count > 0 Then
                                DGV.Enabled = True
                                DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                                DGV.Focus()

                                ' When excise details are asked for, the grid is disabled again
                                ' and the excise panel takes focus ahead of item entry.
                                If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                    DGV.Enabled = False
                                    shado("ExciseDetail")
                                    panelExciseDetail.Visible = True
                                    txtExciseOn.Focus()
                                End If
                            Else
                                DGV.Rows.Add(1)
                                DGV.Enabled = True
                                DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                                DGV.Focus()

                                If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                    DGV.Enabled = False
                                    shado("ExciseDetail")
                                    panelExciseDetail.Visible = True
                                    txtExciseOn.Focus()
                                End If
                            End If

                            panelHeader.Enabled = False
                        End If
                    Else
                        txtStatus.Focus()
                    End If
                    ' The header is saved whether focus moved on or went back to the status box.
                    Update_ModifyBill_datepartybillnosalman()
                Else
                    If Trim(MyPartyOrdno) = "C2" Then
                        If Setting.AskRateABC = "Y" Then
                            shado("rateABC")
                            txtRateABC.Focus()
                            panelHeader.Enabled = False
                        ElseIf Setting.AskChlNo = "Y" Then
                            shado("chlno")
                            txtChlno.Focus()
                            panelHeader.Enabled = False
                        ElseIf Setting.Store <> "01" And Setting.StoreAsk = "I" And mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" Then

                            ' Same store-panel rule as in the "all" branch: type L with party
                            ' "165" also shows the destination store.
                            If mdistype(TFindex) = "L" And MyPartyCode = "165" Then
                                shado("Store")
                                panelStore.Visible = True
                                If txtStoreFrom.Text.Length = 0 Then
                                    If myStoreFrom = Nothing Then myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                                    txtStoreFrom.Text = GetStoreName(myStoreFrom)
                                End If
                                txtStoreFrom.Focus()
                                Label21.Visible = True
                                txtStoreTo.Visible = True
                            Else
                                shado("Store")
                                panelStore.Visible = True

                                If txtStoreFrom.Text.Length = 0 Then
                                    If myStoreFrom = Nothing Then myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                                    txtStoreFrom.Text = GetStoreName(myStoreFrom)
                                End If
                                txtStoreFrom.Focus()
                                Label21.Visible = False
                                txtStoreTo.Visible = False
                            End If

                            panelHeader.Enabled = False
                        ElseIf Setting.AskPatient = "Y" And InStr(comptype, "PETROL PUMP") = 0 And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") Then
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
                                DGV.Rows.Add(1)
                                DGV.Enabled = True
                                DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                                DGV.Focus()


                                If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                    DGV.Enabled = False
                                    shado("ExciseDetail")
                                    panelExciseDetail.Visible = True
                                    txtExciseOn.Focus()
                                End If
                            End If

                            panelHeader.Enabled = False
                        End If
                    Else
                        txtStatus.Focus()
                    End If
                    Update_ModifyBill_datepartybillnosalman()
                    ' For party "2001" the status is set to CASH only after the header update has
                    ' been called.
                    If MyPartyCode = "2001" Then
                        txtStatus.Text = "CASH"
                    End If
                End If
            Else
                ' Any other key starts a salesman search, with this form disabled while the search
                ' form is in front.
                Me.Enabled = False
                Me.Focus()

                ShadowForm3.Close()
                ShadowForm3.Show()

                SalesManForm.meLoadAs = "transactionHeader"
                ShadowForm3.ShadoAlign(SalesManForm)
                ' The typed character becomes the search text before DirectSerch runs, so the
                ' first keystroke is not lost.
                SalesManForm.lblSearch.Text = eventArgs.KeyChar
                SalesManForm.DirectSerch()
                SalesManForm.DGV.Focus()
            End If
        End If
        ' KeyAscii is not changed anywhere above, so the key is marked handled only when its code
        ' was already 0.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

End Class
