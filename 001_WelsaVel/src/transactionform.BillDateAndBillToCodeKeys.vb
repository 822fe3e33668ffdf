' Handles the keys pressed in the bill header's date, stock-receipt-date and bill-to code boxes of
' the transaction form. Enter moves on only when dateValidated comes back true after focus leaves
' a date box, and picks the next field from company type and which controls are visible. Escape
' unwinds according to the mode: it restores the saved date or party in the modify modes ("date",
' "party", "all"), or else closes the form and returns to the pending challan/bill form, the
' zoom-in list or the main form. The shared counters TFindex, pcbIndex and ledIndex choose which
' instance in the global form arrays is acted on, so the order of index changes and array accesses
' matters. Ctrl+B and Ctrl+K in the date box open the pending bill or challan grid for restaurant
' companies.
Imports System.Data.SqlClient
Imports System.Drawing.Printing


Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' For restaurant companies, Ctrl+B (character 2) passes control to the pending form's bill
    ''' grid and Ctrl+K (character 11) to its challan grid. Nothing happens when pcbIndex is 0 or
    ''' the chosen grid is empty. This form stays disabled while the pending form is active, and
    ''' meFocusTo tells that form to send focus back to txtBillDate.
    ''' </summary>
    Private Sub txtBillDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBillDate.KeyPress
        If Asc(e.KeyChar) = 2 And comptype = "RESTAURANTS" Then
            If pcbIndex > 0 Then
                If newPendingChallanBillForm(pcbIndex).DGV_BILL.Rows.Count > 0 Then
                    Me.Enabled = False
                    ' If this transaction form was itself opened from a pending form, a new
                    ' pending form is placed at the next index so the one that launched it is left
                    ' untouched. Otherwise the instance already at pcbIndex is reused. Example:
                    ' pcbIndex 1 becomes 2, and slot 2 gets a fresh form.
                    If meLoadFrom = "PendingChallanBillForm" Then
                        pcbIndex += 1
                        newPendingChallanBillForm(pcbIndex) = New PendingChallanBillForm
                        newPendingChallanBillForm(pcbIndex).Show()
                    End If
                    newPendingChallanBillForm(pcbIndex).Enabled = True
                    ' Only the bill grid is enabled, so keyboard input cannot move into the
                    ' challan grid.
                    newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Enabled = False
                    newPendingChallanBillForm(pcbIndex).DGV_BILL.Enabled = True
                    newPendingChallanBillForm(pcbIndex).meLoadAs = "transaction"
                    newPendingChallanBillForm(pcbIndex).ReAlignMe()
                    newPendingChallanBillForm(pcbIndex).meFocusTo = txtBillDate
                    newPendingChallanBillForm(pcbIndex).DGV_BILL.Focus()
                    newPendingChallanBillForm(pcbIndex).BringToFront()
                End If
            End If
        ElseIf Asc(e.KeyChar) = 11 And comptype = "RESTAURANTS" Then
            If pcbIndex > 0 Then
                If newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Rows.Count > 0 Then
                    Me.Enabled = False
                    If meLoadFrom = "PendingChallanBillForm" Then
                        pcbIndex += 1
                        newPendingChallanBillForm(pcbIndex) = New PendingChallanBillForm
                        newPendingChallanBillForm(pcbIndex).Show()
                    End If
                    newPendingChallanBillForm(pcbIndex).Enabled = True
                    ' This mirrors the Ctrl+B branch, but here only the challan grid is enabled
                    ' and focused.
                    newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Enabled = True
                    newPendingChallanBillForm(pcbIndex).DGV_BILL.Enabled = False
                    newPendingChallanBillForm(pcbIndex).meLoadAs = "transaction"
                    newPendingChallanBillForm(pcbIndex).ReAlignMe()
                    newPendingChallanBillForm(pcbIndex).meFocusTo = txtBillDate
                    newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
                    newPendingChallanBillForm(pcbIndex).BringToFront()
                End If
            End If
        End If
    End Sub

    Private Sub txtBillDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBillDate.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' In date-only modify mode, the original date is put back and control returns to the
            ' modify panel without saving.
            If ModifyDirectType = "date" Then
                txtBillDate.Text = Format(oldBillDate, "dd-MM-yyyy")
                panelHeader.Enabled = False
                panelModify.Enabled = True
                btnModifyDateTransaction.Focus()
            ElseIf ModifyDirectType = "all" Then  'modify by all
                txtBillDate.Text = Format(oldBillDate, "dd-MM-yyyy")
                newTranForm(TFindex).DGV.Enabled = True
                newTranForm(TFindex).panelHeader.Enabled = False
                newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                newTranForm(TFindex).DGV.Focus()
                ModifyDirectType = ""
            ElseIf meLoadFrom = "PendingChallanBillForm" Then
                ' TFindex is stepped back before closing so it again points at the previous
                ' transaction form slot. The pending form is then re-enabled and both of its lists
                ' are reloaded, so a bill made here shows up.
                TFindex = TFindex - 1
                checksalesnew = 0
                checknewbatch = 0
                Me.Close()
                newPendingChallanBillForm(pcbIndex).Enabled = True
                newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Enabled = True
                newPendingChallanBillForm(pcbIndex).LoadPending_Challan()
                newPendingChallanBillForm(pcbIndex).LoadPending_Bill()
                newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
            ElseIf TableZoomInList.Rows.Count > 0 Then
                newTranForm(TFindex).Close()
                TFindex = TFindex - 1
                Get_TfIndex()
                ZoomInListForm.meLoadAs = "new"
                ZoomInListForm.meLoadFrom = newTranForm(TFindex).Name
                ZoomInListForm.meLoadFromForm = newTranForm(TFindex)
                ZoomInListForm.meFocusTo = newTranForm(TFindex).DGV
                ZoomInListForm.myMenuCommand = newTranForm(TFindex).myMenuMainform
                ZoomInListForm.Show()
            Else
                ' In the plain new-entry case, the index and counters are reset to 0, the form is
                ' closed, and the main form is re-enabled with focus on its first button.
                TFindex = 0
                checksalesnew = 0
                checknewbatch = 0
                Me.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
                mainform.Buttons.Button0.Focus()
            End If
        ElseIf e.KeyCode = Keys.Enter Then
            If ModifyDirectType = "date" Then
                ' dateValidated is cleared and then focus moves to txtBillToName. These lines
                ' never set it True, so the test below depends on that focus change having set it
                ' again. If it stays False, txtBillToName is disabled again and focus returns to
                ' the date box.
                dateValidated = False
                txtBillToName.Enabled = True
                txtBillToName.Focus()
                If dateValidated Then
                    ' Only a real change to the date, parsed with DateCulture, asks for
                    ' confirmation. An unchanged date just restores the display format and returns
                    ' to the modify panel.
                    If oldBillDate <> Convert.ToDateTime(txtBillDate.Text, DateCulture) Then
                        reply = MsgBox("Confirm ? Date change", vbYesNo)
                        If reply = vbYes Then
                            ' Yes saves the new date through Update_ModifyBill_Date, and No
                            ' restores oldBillDate. Either way the header is locked again and the
                            ' modify panel takes over.
                            Update_ModifyBill_Date()
                            panelHeader.Enabled = False
                            panelModify.Enabled = True
                            btnModifyDateTransaction.Focus()
                        Else
                            txtBillDate.Text = Format(oldBillDate, "dd-MM-yyyy")
                            panelHeader.Enabled = False
                            panelModify.Enabled = True
                            btnModifyDateTransaction.Focus()
                        End If
                    Else
                        txtBillDate.Text = Format(oldBillDate, "dd-MM-yyyy")
                        panelHeader.Enabled = False
                        panelModify.Enabled = True
                        btnModifyDateTransaction.Focus()
                    End If
                Else
                    txtBillToName.Enabled = False
                    txtBillDate.Focus()
                End If
            Else
                dateValidated = False
                ' In modify-all mode a confirmed change is written by the modify-all update
                ' routine. Unlike date mode, the header stays open so the user carries on into the
                ' remaining fields.
                If ModifyDirectType = "all" Then  'modify by all
                    txtBillToName.Enabled = True
                    txtBillToName.Focus()
                    If dateValidated Then
                        If oldBillDate <> Convert.ToDateTime(txtBillDate.Text, DateCulture) Then
                            reply = MsgBox("Confirm ? Date change", vbYesNo)
                            If reply = vbYes Then
                                Update_ModifyBill_datepartybillnosalman()
                            Else
                                txtBillDate.Text = Format(oldBillDate, "dd-MM-yyyy")
                            End If
                        End If
                    Else
                        txtBillDate.Focus()
                    End If
                End If
                ' For modes other than "all", this is the first move out of the date box, and the
                ' dateValidated test right after relies on it.
                txtBillToName.Focus()
                If dateValidated Then
                    ' After a valid date, the next field is chosen in this order: the stock
                    ' receipt date if shown, then General1 for petrol pump companies, then the
                    ' ledger picker when no party is named, then the code box, then the name box.
                    ' MessageForDateMissMatch is called with whichever control receives focus.
                    If txtStockRecDate.Visible Then
                        txtStockRecDate.Focus()
                    ElseIf InStr(comptype, "PETROL PUMP") > 0 And txtGeneral1.Visible Then
                        txtGeneral1.Focus()
                        MessageForDateMissMatch(txtGeneral1)
                    ElseIf Trim(txtBillToName.Text) = "" Then
                        ' With no party yet, the form is disabled and CallLedger opens the ledger
                        ' selection instead of moving focus.
                        Me.Enabled = False
                        Me.Focus()
                        CallLedger()
                    ElseIf txtBillToCode.Visible Then
                        txtBillToCode.Focus()
                        MessageForDateMissMatch(txtBillToCode)
                    Else
                        txtBillToName.Focus()
                        MessageForDateMissMatch(txtBillToName)
                    End If
                Else
                    txtBillDate.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Escape here unwinds the same way as in the date box, with one extra step, described below.
    ''' Enter repeats the date box's validation and field order, without the stock-date step.
    ''' </summary>
    Private Sub txtStockRecDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStockRecDate.KeyDown
        If e.KeyCode = Keys.Escape Then
            If ModifyDirectType = "date" Then
                txtBillDate.Text = Format(oldBillDate, "dd-MM-yyyy")
                panelHeader.Enabled = False
                panelModify.Enabled = True
                btnModifyDateTransaction.Focus()
            ElseIf ModifyDirectType = "all" Then  'modify by all
                txtBillDate.Text = Format(oldBillDate, "dd-MM-yyyy")
                newTranForm(TFindex).DGV.Enabled = True
                newTranForm(TFindex).panelHeader.Enabled = False
                newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                newTranForm(TFindex).DGV.Focus()
                ModifyDirectType = ""
            ElseIf setupmodule.Setting.AskBillno = "Y" Then
                txtBillNo.Focus()
            ElseIf meLoadFrom = "PendingChallanBillForm" Then
                TFindex = TFindex - 1
                checksalesnew = 0
                checknewbatch = 0
                Me.Close()
                newPendingChallanBillForm(pcbIndex).Enabled = True
                newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Enabled = True
                newPendingChallanBillForm(pcbIndex).LoadPending_Challan()
                newPendingChallanBillForm(pcbIndex).LoadPending_Bill()
                newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
            ElseIf TableZoomInList.Rows.Count > 0 Then
                newTranForm(TFindex).Close()
                TFindex = TFindex - 1
                Get_TfIndex()
                ZoomInListForm.meLoadAs = "new"
                ZoomInListForm.meLoadFrom = newTranForm(TFindex).Name
                ZoomInListForm.meLoadFromForm = newTranForm(TFindex)
                ZoomInListForm.meFocusTo = newTranForm(TFindex).DGV
                ZoomInListForm.myMenuCommand = newTranForm(TFindex).myMenuMainform
                ZoomInListForm.Show()
            Else
                TFindex = 0
                checksalesnew = 0
                checknewbatch = 0
                Me.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
                mainform.Buttons.Button0.Focus()
            End If
        End If
        ' dateValidated is cleared, focus is moved, and the flag is read afterwards, exactly as in
        ' the date box. On failure, focus stays on the stock receipt date.
        If e.KeyCode = Keys.Enter Then
            dateValidated = False
            txtBillToName.Focus()
            If dateValidated Then
                If InStr(comptype, "PETROL PUMP") > 0 And txtGeneral1.Visible Then
                    txtGeneral1.Focus()
                    MessageForDateMissMatch(txtGeneral1)
                ElseIf Trim(txtBillToName.Text) = "" Then
                    Me.Enabled = False
                    Me.Focus()
                    CallLedger()
                ElseIf txtBillToCode.Visible Then
                    txtBillToCode.Focus()
                    MessageForDateMissMatch(txtBillToCode)
                Else
                    txtBillToName.Focus()
                    MessageForDateMissMatch(txtBillToName)
                End If
            Else
                txtStockRecDate.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter with text loads the ledger for the typed code. Enter on an empty box, or Space, opens
    ''' the ledger picker. Escape backs out according to the modify mode.
    ''' </summary>
    Private Sub txtBillToCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBillToCode.KeyDown
        Dim KeyCode As Short = e.KeyCode
        If KeyCode = Keys.Enter Then
            If txtBillToCode.Text.Trim.Length > 0 Then
                ' The typed text is turned into a ledger code first, and that code, not the raw
                ' text, is passed to Get_LedgerDetail.
                Dim cCode As String = Get_Ledgercode(txtBillToCode.Text)
                Get_LedgerDetail(cCode)
            Else
                Me.Enabled = False
                Me.Focus()
                ' The filter passed to saveformload depends on the transaction type at
                ' mdistype(TFindex) and on Setting.Realcust. Types S, R, W, O, L and V get "C6"
                ' and all other types get "D31". When Realcust is not "Y", both fall back to
                ' "All".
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
                ' ShadowForm is closed and shown again, then used to align the new ledger form.
                ShadowForm.Close()
                ShadowForm.Show()
                ' ledIndex is advanced so the picker gets its own slot in newLedgerForm and does
                ' not overwrite one still open.
                ledIndex += 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "transaction"
                ' Setting.BillToAreaRout chooses which restriction list goes into
                ' MyLedgerFilterClass: "A" for area codes and "R" for route codes. Any other value
                ' sets neither list.
                If Setting.BillToAreaRout = "A" Then
                    MyLedgerFilterClass.AreaCodeList = myBillToAreaCodeList
                ElseIf Setting.BillToAreaRout = "R" Then
                    MyLedgerFilterClass.RoutCodeList = myBillToRoutCodeList
                End If
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                newLedgerForm(ledIndex).lblSearch.Text = ""
                ' The search label is cleared and the grid is positioned on MyPartyCode by id, so
                ' the current party is preselected.
                newLedgerForm(ledIndex).DGV_DirectSeek(MyPartyCode, "id")
            End If
        ElseIf KeyCode = Keys.Escape Then
            ' Party modify mode puts the old name back and returns to the modify panel. Modify-all
            ' mode drops the edit and returns to the grid's last row. Otherwise Escape steps back
            ' to the date box.
            If ModifyDirectType = "party" Then  'modify by party
                txtBillToName.Text = oldBillToName
                panelHeader.Enabled = False
                txtBillToName.Enabled = False
                panelModify.Enabled = True
                btnModifyPartyTransaction.Focus()
            ElseIf ModifyDirectType = "all" Then  'modify by all
                txtBillToName.Text = oldBillToName
                newTranForm(TFindex).DGV.Enabled = True
                newTranForm(TFindex).panelHeader.Enabled = False
                newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                newTranForm(TFindex).DGV.Focus()
                ModifyDirectType = ""
            Else
                txtBillDate.Enabled = True
                txtBillDate.Focus()
            End If
        ElseIf KeyCode = Keys.Space Then
            ' Space opens the same picker as Enter on an empty box, even when a code has already
            ' been typed.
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
            ShadowForm.Close()
            ShadowForm.Show()
            ledIndex += 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "transaction"
            If Setting.BillToAreaRout = "A" Then
                MyLedgerFilterClass.AreaCodeList = myBillToAreaCodeList
            ElseIf Setting.BillToAreaRout = "R" Then
                MyLedgerFilterClass.RoutCodeList = myBillToRoutCodeList
            End If
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()
            newLedgerForm(ledIndex).lblSearch.Text = ""
            newLedgerForm(ledIndex).DGV_DirectSeek(MyPartyCode, "id")
        End If
    End Sub

End Class
