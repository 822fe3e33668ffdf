' Drives keyboard flow through the challan and store-selection panels of the transaction form.
' Enter in the challan number box hides the challan panel and moves on by priority to one of three
' places: the store panel, the customer detail fields, or the item grid. The grid path may add a
' first row, ask for excise details, or load pending transactions. In the store panel, Enter on
' the store-from box commits through _txtStoreFromKeyPressEvent, which repeats that same routing;
' Space opens MultiStoreForm as a lookup, and Escape backs out to the header or the grid. The
' handlers share myStoreFrom, oldStoreFrom, mdistype(TFindex), MyPartyCode and the enabled state
' of panelHeader.
Partial Class transactionform
    Inherits System.Windows.Forms.Form

    Private Sub txtChlno_KeyDown(sender As Object, e As KeyEventArgs) Handles txtChlno.KeyDown
        If e.KeyCode = Keys.Enter Then
            panelShadow.Visible = False
            panelChallan.Visible = False
            ' The store panel opens only when Setting.Store isn't "01", StoreAsk is "I", and
            ' mdistype(TFindex) is neither "V" nor "X". For example, Store "02", StoreAsk "I" and
            ' type "S" opens it, while type "V" falls through to the customer or grid branches.
            If Setting.Store <> "01" And Setting.StoreAsk = "I" And mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" Then
                ' Only type "L" with party code "165" shows the store-to label and box. Every
                ' other case hides them, so Enter on store-from then closes the panel instead of
                ' moving on to store-to.
                If mdistype(TFindex) = "L" And MyPartyCode = "165" Then
                    shado("Store")
                    panelStore.Visible = True
                    If txtStoreFrom.Text.Length = 0 Then
                        ' myStoreFrom is filled only when it is still unset: it takes
                        ' UserPower.Godwon, unless that is "Z", in which case it takes "A". A
                        ' store-from box that already holds text is left untouched.
                        If myStoreFrom = Nothing Then
                            myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                        End If
                        ' The box shows the name returned by GetStoreName, while the store code
                        ' itself stays in myStoreFrom.
                        txtStoreFrom.Text = GetStoreName(myStoreFrom)
                    End If
                    txtStoreFrom.Focus()
                    Label21.Visible = True
                    txtStoreTo.Visible = True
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
                End If
            ElseIf Setting.AskPatient = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or Setting.CustomerDetailInReceive = "Y") Then 'Patient name from new transaction challan to sale
                panelHeader.Enabled = True
                If Setting.CustomerMobileFirst = "Y" Then
                    txtGeneral2.Focus()
                Else
                    txtGeneral1.Focus()
                End If
            Else
                ' With existing rows, the cursor goes to the last row in column
                ' myDgvCurrentCellName. On an empty grid, a row is added first, because Rows(0)
                ' would otherwise throw an out-of-range error.
                If DGV.Rows.Count > 0 Then
                    DGV.Enabled = True
                    DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                    DGV.Focus()
                    ' When Excise and ExciseAsk are both "Y", the grid is disabled again and the
                    ' excise detail panel takes focus, so item entry waits for that panel.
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
                    ' The same excise check applies here; only when it is skipped does the grid
                    ' take focus and pending transactions load.
                    If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                        DGV.Enabled = False
                        shado("ExciseDetail")
                        panelExciseDetail.Visible = True
                        txtExciseOn.Focus()
                    Else
                        DGV.Focus()
                        ' Pending transactions for the party load only on this empty-grid path.
                        ' Appending String.Empty makes a Nothing value in
                        ' myChallanToBill_ChallanNumbers arrive as an empty string.
                        Call Select_Pending_Transactions(MyPartyCode, mdistype(TFindex), myChallanToBill_ChallanNumbers + String.Empty)
                    End If
                End If
                ' Party code "2001" forces the status text to "CASH". The header is then disabled,
                ' so entry continues in the grid or the excise panel.
                If MyPartyCode = "2001" Then
                    txtStatus.Text = "CASH"
                End If
                panelHeader.Enabled = False
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape goes to txtType when AskVatType is "Y" or equals the type code. A
            ' MyPartyOrdno of "C2" clears the bill-to name, address and outstanding, then goes to
            ' the bill date. Otherwise focus goes to txtStatus.
            If Setting.AskVatType = "Y" Or mdistype(TFindex) = Setting.AskVatType Then
                panelHeader.Enabled = True
                txtType.Enabled = True
                txtType.Focus()
            ElseIf MyPartyOrdno = "C2" Then
                txtBillToName.Text = ""
                lblPartyAddress.Text = ""
                lblPartyOutStanding.Text = ""
                panelHeader.Enabled = True
                txtBillDate.Enabled = True
                txtBillDate.Focus()
            Else
                panelHeader.Enabled = True
                txtStatus.Focus()
            End If
            ' The panels are hidden after focus has been chosen, whichever branch ran.
            panelShadow.Visible = False
            panelChallan.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Both store boxes share this handler, which recolors whichever box raised the event through
    ''' the late-bound Sender.
    ''' </summary>
    Private Sub StoreTexts_Enter(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles txtStoreTo.Enter, txtStoreFrom.Enter
        Sender.BackColor = colorMybaseSelectedBack : Sender.ForeColor = colorMybaseSelectedFore
    End Sub
    ''' <summary>
    ''' Leaving a box restores the panel background with blue text, so only the focused box shows
    ''' the selected colors.
    ''' </summary>
    Private Sub StoreTexts_Leave(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles txtStoreTo.Leave, txtStoreFrom.Leave
        Sender.BackColor = panelStore.BackColor : Sender.ForeColor = Color.Blue
    End Sub
    Private Sub StoreText_KeyDown(sender As Object, e As KeyEventArgs) Handles txtStoreTo.KeyDown, txtStoreFrom.KeyDown
        ' Up moves only from store-to back to store-from; Up on store-from does nothing here.
        If e.KeyCode = Keys.Up Then
            If sender.Name = "txtStoreTo" Then
                txtStoreFrom.Focus()
            End If
        End If
        ' Escape closes the store panel. With StoreAsk "I", it returns to the header exactly as
        ' Escape in the challan box does for the non-VAT cases.
        If e.KeyCode = Keys.Escape Then
            panelShadow.Visible = False
            panelStore.Visible = False
            If Setting.StoreAsk = "I" Then
                If MyPartyOrdno = "C2" Then
                    txtBillToName.Text = ""
                    lblPartyAddress.Text = ""
                    lblPartyOutStanding.Text = ""
                    panelHeader.Enabled = True
                    txtBillDate.Enabled = True
                    txtBillDate.Focus()
                Else
                    panelHeader.Enabled = True
                    txtStatus.Focus()
                End If
            Else
                ' With item-wise stores, Escape clears textsOfItems, calls disabletext and returns
                ' the grid cursor to row RowIndex in column myDgvCurrentCellName.
                textsOfItems = False
                Call disabletext()
                DGV.Enabled = True
                DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
                DGV.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter (13) commits the typed store; Space (32) opens the store lookup instead. Any other key
    ''' passes through unchanged.
    ''' </summary>
    Private Sub txtStoreFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtStoreFrom.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        If keyAscii = 13 Then
            _txtStoreFromKeyPressEvent()
        End If
        If keyAscii = 32 Then
            ' The transaction form is disabled while the lookup is open. ShadowForm3 is closed and
            ' then shown again before it aligns MultiStoreForm.
            Me.Enabled = False
            Me.Focus()
            ShadowForm3.Close()
            ShadowForm3.Show()
            ' meLoadAs is "transactionFrom" for the invoice-level store and "transactionFromItem"
            ' for item-wise stores. The form at newTranForm(TFindex) and its txtStoreFrom box are
            ' handed over as meCallTo and meFocusTo.
            If Setting.StoreAsk = "I" Then
                MultiStoreForm.meLoadAs = "transactionFrom"
            Else
                MultiStoreForm.meLoadAs = "transactionFromItem"
            End If
            MultiStoreForm.meCallTo = newTranForm(TFindex)
            MultiStoreForm.meFocusTo = newTranForm(TFindex).txtStoreFrom
            ShadowForm3.ShadoAlign(MultiStoreForm)
            MultiStoreForm.DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Does nothing while the store-from text is blank or whitespace. Otherwise it ends in one of
    ''' three places: the store-to box, the same customer or grid routing as the challan Enter
    ''' handler, or, for item-wise stores, item entry.
    ''' </summary>
    Public Sub _txtStoreFromKeyPressEvent()
        If Trim(txtStoreFrom.Text).Length > 0 Then
            ' In modify mode "all", a changed store needs confirmation. For example, oldStoreFrom
            ' "A" and myStoreFrom "B" prompts, while "A" and "A" skips both the prompt and the
            ' save.
            If ModifyDirectType = "all" Then
                If oldStoreFrom <> myStoreFrom Then
                    reply = MsgBox("Confirm ? Store From Change", MsgBoxStyle.YesNo)
                    If reply = vbYes Then
                        ' The change is saved through Update_ModifyBill_datepartybillnosalman
                        ' before focus moves on. This modify path never loads pending
                        ' transactions.
                        Update_ModifyBill_datepartybillnosalman()
                        If txtStoreTo.Visible Then
                            txtStoreTo.Focus()
                        Else
                            ' lblStore records the chosen store name once the panel closes without
                            ' a store-to step.
                            lblStore.Text = "Store : " & txtStoreFrom.Text
                            panelShadow.Visible = False
                            panelStore.Visible = False
                            If Setting.AskPatient = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or Setting.CustomerDetailInReceive = "Y") Then
                                panelHeader.Enabled = True
                                If Setting.CustomerMobileFirst = "Y" Then
                                    txtGeneral2.Focus()
                                Else
                                    txtGeneral1.Focus()
                                End If
                            Else
                                If DGV.Rows.Count > 0 Then
                                    DGV.Enabled = True
                                    DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                                    If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                        DGV.Enabled = False
                                        shado("ExciseDetail")
                                        panelExciseDetail.Visible = True
                                        txtExciseOn.Focus()
                                    Else
                                        DGV.Focus()
                                    End If
                                Else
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
                                    End If
                                End If
                                If MyPartyCode = "2001" Then
                                    txtStatus.Text = "CASH"
                                End If
                                panelHeader.Enabled = False
                            End If
                        End If
                    Else
                        ' Answering No rolls back both the code and the shown name to oldStoreFrom
                        ' and oldStoreFromName, then continues with the same routing as a Yes.
                        myStoreFrom = oldStoreFrom
                        txtStoreFrom.Text = oldStoreFromName
                        If txtStoreTo.Visible Then
                            txtStoreTo.Focus()
                        Else
                            lblStore.Text = "Store : " & txtStoreFrom.Text
                            panelShadow.Visible = False
                            panelStore.Visible = False
                            If Setting.AskPatient = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or Setting.CustomerDetailInReceive = "Y") Then
                                panelHeader.Enabled = True
                                If Setting.CustomerMobileFirst = "Y" Then
                                    txtGeneral2.Focus()
                                Else
                                    txtGeneral1.Focus()
                                End If
                            Else
                                ' As in the challan handler, an empty grid gets one row before
                                ' CurrentCell is set on row 0.
                                If DGV.Rows.Count > 0 Then
                                    DGV.Enabled = True
                                    DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                                    If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                        DGV.Enabled = False
                                        shado("ExciseDetail")
                                        panelExciseDetail.Visible = True
                                        txtExciseOn.Focus()
                                    Else
                                        DGV.Focus()
                                    End If
                                Else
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
                                    End If
                                End If

                                If MyPartyCode = "2001" Then
                                    txtStatus.Text = "CASH"
                                End If

                                panelHeader.Enabled = False
                            End If
                        End If
                    End If
                Else
                    ' An unchanged store in modify mode skips the prompt and the save and goes
                    ' straight to the routing.
                    If txtStoreTo.Visible Then
                        txtStoreTo.Focus()
                    Else
                        lblStore.Text = "Store : " & txtStoreFrom.Text
                        panelShadow.Visible = False
                        panelStore.Visible = False
                        If Setting.AskPatient = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or Setting.CustomerDetailInReceive = "Y") Then
                            panelHeader.Enabled = True
                            If Setting.CustomerMobileFirst = "Y" Then
                                txtGeneral2.Focus()
                            Else
                                txtGeneral1.Focus()
                            End If
                        Else
                            If DGV.Rows.Count > 0 Then
                                DGV.Enabled = True
                                DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                                If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                    DGV.Enabled = False
                                    shado("ExciseDetail")
                                    panelExciseDetail.Visible = True
                                    txtExciseOn.Focus()
                                Else
                                    DGV.Focus()
                                End If
                            Else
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
                                End If
                            End If
                            If MyPartyCode = "2001" Then
                                txtStatus.Text = "CASH"
                            End If
                            panelHeader.Enabled = False
                        End If
                    End If
                End If
            Else
                ' Outside modify mode "all", a visible store-to box still takes precedence.
                ' Otherwise StoreAsk decides between invoice-level routing and item entry.
                If txtStoreTo.Visible Then
                    txtStoreTo.Focus()
                Else
                    If Setting.StoreAsk = "I" Then
                        lblStore.Text = "Store : " & txtStoreFrom.Text
                        panelShadow.Visible = False
                        panelStore.Visible = False
                        If Setting.AskPatient = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or Setting.CustomerDetailInReceive = "Y") Then
                            panelHeader.Enabled = True
                            If Setting.CustomerMobileFirst = "Y" Then
                                txtGeneral2.Focus()
                            Else
                                txtGeneral1.Focus()
                            End If
                        Else
                            If DGV.Rows.Count > 0 Then
                                DGV.Enabled = True
                                DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                                If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                    DGV.Enabled = False
                                    shado("ExciseDetail")
                                    panelExciseDetail.Visible = True
                                    txtExciseOn.Focus()
                                Else
                                    DGV.Focus()
                                End If
                            Else
                                DGV.Enabled = True
                                DGV.Rows.Add(1)
                                DGV.CurrentCell = DGV.Rows(0).Cells(myDgvCurrentCellName)
                                If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                    DGV.Enabled = False
                                    shado("ExciseDetail")
                                    panelExciseDetail.Visible = True
                                    txtExciseOn.Focus()
                                Else
                                    ' Unlike the challan handler, pending transactions load here
                                    ' before the grid takes focus.
                                    Call Select_Pending_Transactions(MyPartyCode, mdistype(TFindex), myChallanToBill_ChallanNumbers + String.Empty)
                                    DGV.Focus()
                                End If
                            End If
                            If MyPartyCode = "2001" Then
                                txtStatus.Text = "CASH"
                            End If
                            panelHeader.Enabled = False
                        End If
                    Else
                        ' Item-wise store: the chosen name goes to lblStoreItemWise. Item entry is
                        ' then chosen in order: Itmcode "A" opens the item code box, myListModify
                        ' True opens the item name box, and anything else opens the item list.
                        lblStoreItemWise.Text = "Store : " & txtStoreFrom.Text
                        panelShadow.Visible = False
                        panelStore.Visible = False
                        If Setting.Itmcode = "A" Then
                            txtItemCode.Visible = True
                            txtItemCode.Focus()
                            ' Sending {End} puts the caret after the existing code text instead of
                            ' leaving it selected.
                            SendKeys.Send("{End}")
                        ElseIf myListModify = True Then
                            txtItemName.Focus()
                        Else

                            ' The transaction form is disabled while the item list form is in
                            ' front.
                            Me.Enabled = False
                            Me.Focus()

                            newItemListForm(ifIndex).meLoadAs = "transaction"
                            ' The store filter goes to the item list except when the type is "S"
                            ' and StoreItemWise_AutoSelection is "Y". In that case myStore and
                            ' myStoreName are left as the list already has them.
                            If Not (mdistype(TFindex) = "S" And Setting.StoreItemWise_AutoSelection = "Y") Then
                                newItemListForm(ifIndex).myStore = myStoreFrom
                                newItemListForm(ifIndex).myStoreName = txtStoreFrom.Text
                            End If
                            ' Types P, B, Q, C and D load the list with "Pur.Rate"; every other
                            ' type uses MyPartyRate.
                            If mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Then
                                newItemListForm(ifIndex).myLoadRate = "Pur.Rate"
                            Else
                                newItemListForm(ifIndex).myLoadRate = MyPartyRate
                            End If
                            ' The list receives meAsGst and is shown before it is aligned and
                            ' filled. Its search label is cleared after the grid takes focus.
                            ShadowForm.Show()
                            newItemListForm(ifIndex).transactionGST = meAsGst
                            newItemListForm(ifIndex).Show()
                            newItemListForm(ifIndex).AlignMe_TransactionFrom()
                            newItemListForm(ifIndex).ItemList_grid()
                            newItemListForm(ifIndex).DGV.Focus()
                            newItemListForm(ifIndex).lblSearch.Text = ""
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the store-from key press: Enter runs _txtStoreToKeyPressEvent, and Space opens the
    ''' same lookup.
    ''' </summary>
    Private Sub txtStoreTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtStoreTo.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        If keyAscii = 13 Then
            _txtStoreToKeyPressEvent()
        End If
        If keyAscii = 32 Then
            Me.Enabled = False
            Me.Focus()
            ShadowForm3.Close()
            ShadowForm3.Show()
            ' The lookup mode is "transactionTo" or "transactionToItem", and focus returns to
            ' txtStoreTo instead of txtStoreFrom.
            If Setting.StoreAsk = "I" Then
                MultiStoreForm.meLoadAs = "transactionTo"
            Else
                MultiStoreForm.meLoadAs = "transactionToItem"
            End If
            MultiStoreForm.meCallTo = newTranForm(TFindex)
            MultiStoreForm.meFocusTo = newTranForm(TFindex).txtStoreTo
            ShadowForm3.ShadoAlign(MultiStoreForm)
            MultiStoreForm.DGV.Focus()

        End If
    End Sub

End Class
