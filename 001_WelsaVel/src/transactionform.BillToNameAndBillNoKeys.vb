' Handles Enter, Escape and other keys in the bill-to name and bill number boxes of a transaction
' form, moving focus through the header fields and into the item grid. Shared state decides the
' route: ModifyDirectType chooses between editing one field of a saved bill ("party", "no"),
' editing the whole bill ("all") or normal entry, and mdistype(TFindex) together with Setting
' flags picks the next field. Any other key in the name box, or Escape in the bill number box with
' no name entered, opens a ledger form kept in newLedgerForm(ledIndex) so the user can pick a
' party. Escape in the bill number box can also close this form and return to a pending challan
' form or a zoom list.
Imports WelsaVel.ledgermodule
Imports WelsaVel.stockmodule
Imports WelsaVel.setupmodule
Imports WelsaVel.UserPowerModule
Imports WelsaVel.batchModule
Imports WelsaVel.CompanyModule
Imports WelsaVel.expensesModule
Imports WelsaVel.transactionmodule
Imports WelsaVel.GridSearchModule

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form


    Private Sub txtBillToName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBillToName.KeyPress
        ' KeyAscii holds the character code. 13 is Enter and 27 is Escape, following the older VB6
        ' key-handling style.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)


        Select Case KeyAscii
            Case 13
                ' In "party" mode only the party name is being edited. Every path here ends the
                ' same way: the header is locked and focus goes back to the modify panel. The
                ' branches differ only in whether the new name is saved or the old one is put
                ' back.
                If ModifyDirectType = "party" Then
                    If oldBillToName <> txtBillToName.Text Then
                        reply = MsgBox("Confirm ? Party Name Change", vbYesNo)
                        If reply = vbYes Then
                            Update_ModifyBill_Party()
                            panelHeader.Enabled = False
                            txtBillToName.Enabled = False

                            panelModify.Enabled = True
                            btnModifyStatusTransaction.Focus()
                        Else
                            txtBillToName.Text = oldBillToName
                            panelHeader.Enabled = False
                            txtBillToName.Enabled = False
                            panelModify.Enabled = True
                            btnModifyStatusTransaction.Focus()
                        End If
                    Else
                        txtBillToName.Text = oldBillToName
                        panelHeader.Enabled = False
                        txtBillToName.Enabled = False
                        panelModify.Enabled = True
                        btnModifyStatusTransaction.Focus()
                    End If
                Else
                    ' In "all" mode a changed name is saved only after the user confirms. Either
                    ' way, the code then falls through to the normal next-field logic below, so
                    ' the rest of the header can still be edited.
                    If ModifyDirectType = "all" AndAlso oldBillToName <> txtBillToName.Text Then
                        reply = MsgBox("Confirm ? Party Name Change", vbYesNo)
                        If reply = vbYes Then
                            Update_ModifyBill_datepartybillnosalman()


                        Else
                            txtBillToName.Text = oldBillToName
                        End If
                    End If

                    ' The status is settled by an import form instead of being typed in. This form
                    ' stays disabled while that form is open, and that form is told which form to
                    ' come back to through meLoadFrom.
                    If mdistype(TFindex) = "S" And Setting.AutoImportAutomation = "Y" And AutoImportSaleAutomation = "yes" Then
                        Me.Enabled = False
                        My.Forms.IOCLImportInTransactionForm.meLoadAs = "status"
                        My.Forms.IOCLImportInTransactionForm.meLoadFrom = Me.Name
                        My.Forms.IOCLImportInTransactionForm.Show()

                    ElseIf (mdistype(TFindex) = "S" And Setting.AskBillno = "Y") Or mdistype(TFindex) <> "S" Or ModifyDirectType = "all" And txtBillNo.Enabled = True Then
                        txtBillNo.Focus()
                    ElseIf Setting.AskSalesman = "Y" Then
                        txtSalesMan.Focus()
                    Else
                        ' When MyPartyOrdno is "C2", the status is filled with CASH and the status
                        ' field is skipped. Any other value sends focus to txtStatus at the else
                        ' branch below.
                        If Trim(MyPartyOrdno) = "C2" Then
                            txtStatus.Text = "CASH"
                            If Setting.AskChlNo = "Y" Then
                                shado("chlno")
                                With txtChlno
                                    .Focus()
                                End With

                                panelHeader.Enabled = False
                            ElseIf Setting.Store <> "01" And Setting.StoreAsk = "I" And mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" Then
                                ' Only type "L" with party code "165" shows the store-to field and
                                ' its label. Every other case hides them and asks only for the
                                ' store-from field.
                                If mdistype(TFindex) = "L" And MyPartyCode = "165" Then
                                    shado("Store")
                                    panelStore.Visible = True
                                    If txtStoreFrom.Text.Length = 0 Then
                                        ' In VB, comparing a String with = Nothing is also True
                                        ' for an empty string. So the default is filled in
                                        ' whenever no store has been chosen yet. A Godwon of "Z"
                                        ' falls back to store "A".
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
                            Else
                                ' Patient fields are skipped for companies whose comptype contains
                                ' "PETROL PUMP". CustomerMobileFirst decides whether the mobile
                                ' field (txtGeneral2) or the other field (txtGeneral1) gets focus
                                ' first.
                                If Setting.AskPatient = "Y" And InStr(comptype, "PETROL PUMP") = 0 Then
                                    If Setting.CustomerMobileFirst = "Y" Then
                                        txtGeneral2.Focus()
                                    Else
                                        txtGeneral1.Focus()
                                    End If
                                Else
                                    ' Focus always lands on the last grid row, in the column named
                                    ' by myDgvCurrentCellName. An empty grid first gets one blank
                                    ' row so that the cell exists.
                                    If DGV.Rows.Count > 0 Then
                                        DGV.Enabled = True

                                        DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                                        DGV.Focus()

                                        ' When excise details must be asked, the grid is disabled
                                        ' again right after it gets focus, and the excise panel
                                        ' takes over the input.
                                        If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                            DGV.Enabled = False
                                            shado("ExciseDetail")
                                            panelExciseDetail.Visible = True
                                            txtExciseOn.Focus()
                                        End If
                                        panelHeader.Enabled = False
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

                                        panelHeader.Enabled = False
                                    End If
                                End If
                            End If

                        Else
                            txtStatus.Focus()
                        End If
                    End If

                End If

            ' Escape undoes the name edit in both modify modes. "party" returns to the modify
            ' panel. "all" hands focus to the grid of the current transaction form and clears
            ' ModifyDirectType, which ends the modify session. In normal entry, the party is
            ' cleared and the user goes back to the bill date.
            Case 27
                If ModifyDirectType = "party" Then
                    txtBillToName.Text = oldBillToName
                    panelHeader.Enabled = False
                    txtBillToName.Enabled = False
                    panelModify.Enabled = True
                    btnModifyPartyTransaction.Focus()
                ElseIf ModifyDirectType = "all" Then
                    txtBillToName.Text = oldBillToName
                    newTranForm(TFindex).DGV.Enabled = True
                    newTranForm(TFindex).panelHeader.Enabled = False

                    newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                    newTranForm(TFindex).DGV.Focus()
                    ModifyDirectType = ""
                Else
                    txtBillToCode.Text = ""
                    txtBillToName.Text = ""
                    txtBillDate.Enabled = True
                    txtBillDate.Focus()
                End If

            Case Else
                ' Any other key opens the ledger picker. This form is disabled while the picker is
                ' open, so keys cannot reach both forms at once.
                Me.Enabled = False
                Me.Focus()

                ' The filter string passed to saveformload depends on the transaction type group.
                ' Types S, R, W, O, L and V use "C6", and all other types use "D31". When Realcust
                ' is not "Y", both groups use "All".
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
                ' The shadow form is closed and shown again so it sits fresh behind the new
                ' picker. ShadoAlign then positions it against that picker.
                My.Forms.ShadowForm.Close()
                My.Forms.ShadowForm.Show()
                ' Each picker gets the next slot in newLedgerForm. ledIndex must be moved forward
                ' before the form is created and stored, so that forms already open are not
                ' overwritten.
                ledIndex = ledIndex + 1

                newLedgerForm(ledIndex) = New ledgerform

                newLedgerForm(ledIndex).meLoadAs = "transaction"
                ' The area or route code list of the bill-to party is copied into
                ' MyLedgerFilterClass before saveformload runs, so the picker loads with that
                ' filter. Any other BillToAreaRout value leaves the filter lists as they were.
                If Setting.BillToAreaRout = "A" Then
                    MyLedgerFilterClass.AreaCodeList = myBillToAreaCodeList
                ElseIf Setting.BillToAreaRout = "R" Then
                    MyLedgerFilterClass.RoutCodeList = myBillToRoutCodeList
                End If
                My.Forms.ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))

                newLedgerForm(ledIndex).DGV.Focus()
                newLedgerForm(ledIndex).lblSearch.Text = ""
                ' The picker list is moved to the current MyPartyCode by id, so it opens on the
                ' party already chosen. The search label is cleared before and after the seek.
                newLedgerForm(ledIndex).DGV_DirectSeek(MyPartyCode, "id")
                newLedgerForm(ledIndex).lblSearch.Text = String.Empty
        End Select

        ' The key is written back and marked handled only when KeyAscii is 0, following the VB6
        ' convention that a zero code swallows the key.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtBillNo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBillNo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' meEscFromBillNo is reset on every key. It is True only from an Escape press until the
        ' next key in this box.
        meEscFromBillNo = False
        Select Case KeyAscii
            Case 27
                meEscFromBillNo = True
                ' In "no" mode only the bill number is being edited. Escape restores oldBillNo,
                ' locks the header and returns to the modify panel.
                If ModifyDirectType = "no" Then
                    txtBillNo.Text = oldBillNo

                    panelHeader.Enabled = False
                    txtBillNo.Enabled = False


                    panelModify.Enabled = True
                    btnModifyBillNoTransaction.Focus()

                ElseIf ModifyDirectType = "all" Then

                    txtBillNo.Text = oldBillNo
                    newTranForm(TFindex).panelHeader.Enabled = False
                    newTranForm(TFindex).DGV.Enabled = True

                    newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                    newTranForm(TFindex).DGV.Focus()
                    ModifyDirectType = ""

                Else
                    ' When this form was opened from the pending challan form, Escape drops this
                    ' form's slot (TFindex minus one), clears the two check counters and closes
                    ' it. The pending form is then re-enabled and reloads its challan and bill
                    ' lists, so it reflects any change.
                    If meLoadFrom = "PendingChallanBillForm" Then

                        TFindex = TFindex - 1
                        checksalesnew = 0
                        checknewbatch = 0


                        Me.Close()
                        newPendingChallanBillForm(pcbIndex).Enabled = True
                        newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Enabled = True
                        newPendingChallanBillForm(pcbIndex).LoadPending_Challan()
                        newPendingChallanBillForm(pcbIndex).LoadPending_Bill()
                        newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()


                    Else
                        ' If the zoom-in list has rows, the current transaction form is closed and
                        ' its slot released. Get_TfIndex then settles TFindex on the form that is
                        ' now current, and the zoom list reopens pointing at that form's grid and
                        ' menu command.
                        If TableZoomInList.Rows.Count > 0 Then
                            newTranForm(TFindex).Close()
                            TFindex = TFindex - 1
                            Get_TfIndex()

                            My.Forms.ZoomInListForm.meLoadAs = "new"
                            My.Forms.ZoomInListForm.meLoadFrom = newTranForm(TFindex).Name
                            My.Forms.ZoomInListForm.meLoadFromForm = newTranForm(TFindex)
                            My.Forms.ZoomInListForm.meFocusTo = newTranForm(TFindex).DGV
                            My.Forms.ZoomInListForm.myMenuCommand = newTranForm(TFindex).myMenuMainform
                            My.Forms.ZoomInListForm.Show()

                        Else
                            ' With a party already entered, Escape only steps back to the name
                            ' box. Otherwise the ledger picker opens exactly as it does for other
                            ' keys in the name box.
                            If txtBillToName.Text.Trim.Length > 0 Then
                                txtBillToName.Focus()
                            Else
                                Me.Enabled = False
                                Me.Focus()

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
                                My.Forms.ShadowForm.Close()
                                My.Forms.ShadowForm.Show()
                                ledIndex = ledIndex + 1
                                newLedgerForm(ledIndex) = New ledgerform

                                newLedgerForm(ledIndex).meLoadAs = "transaction"
                                If Setting.BillToAreaRout = "A" Then
                                    MyLedgerFilterClass.AreaCodeList = myBillToAreaCodeList
                                ElseIf Setting.BillToAreaRout = "R" Then
                                    MyLedgerFilterClass.RoutCodeList = myBillToRoutCodeList
                                End If
                                My.Forms.ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                                newLedgerForm(ledIndex).saveformload(Trim(real))

                                newLedgerForm(ledIndex).DGV.Focus()

                            End If
                        End If
                    End If

                End If


        End Select


        ' Enter has no case in the Select above. It is handled here, and only when a bill number
        ' was typed: the leave logic of the box is run directly. Enter on an empty bill number
        ' does nothing.
        If KeyAscii = 13 AndAlso txtBillNo.Text.Trim.Length > 0 Then
            Text_Leave(txtBillNo, New System.EventArgs())


        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


End Class
