' Handles every key pressed in a bill's item grid and turns it into a bill-editing action. It
' first counts the live rows, finds rows with a zero rate and works out whether the item limit for
' sales is reached. It then acts on the key. Delete removes an item and updates stock in the
' background. Function keys open other forms. Enter, Space and typed keys start inline item entry
' or open the item list. End and Tab move to the totals after several checks. PageUp reopens the
' header, and Add and Insert change the current row. The grid and the dtDis table are linked
' through the misc1 value, and the key paths share module-level state such as RowIndex,
' myListModify and truefalse.
Imports WelsaVel.AI
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports System.Net.Http.Headers
Imports WelsaVel.transactionmodule
Imports WelsaVel.ERPGlobal
Imports WavesWhatsApp
Imports System.ComponentModel

Partial Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Up, Down, PageUp and PageDown jump straight to the slip label, so only the blocks after that
    ''' label apply to them. The Exit Sub paths for Delete, the zero-rate check and the credit check
    ''' leave e.Handled unset.
    ''' </summary>
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' The key is copied into a local so later steps can set it to 0 without touching
        ' e.KeyCode. Once zeroed, the End block further down skips its row jump, while the F10 and
        ' F11 tests still read e.KeyCode directly.
        Dim KeyCode As Int16 = e.KeyCode

        X = DGV.CurrentRow.Index
        ' The shared key handler runs for every key, including the navigation keys, before any of
        ' the filtering below.
        JetLoad_KeyDown(e.KeyCode, sender, Me)
        If KeyCode = Keys.Up Or KeyCode = Keys.Down Or KeyCode = Keys.PageDown Or KeyCode = Keys.PageUp Then GoTo slip

        ' Cnt counts rows whose rate is empty or not DELETE/CANCEL. oldDiscount is set when any
        ' such row has its sstatax cell coloured red. ExpCnt and rowNo collect the rows with a
        ' zero rate, for the End/Tab confirmation.
        Dim Cnt As Integer = 0
        Dim oldDiscount As Boolean = False
        Dim ExpCnt As Boolean = False
        Dim rowNo As String = String.Empty
        For Each R As DataGridViewRow In DGV.Rows
            If R.Cells("rate").Value Is Nothing Or (R.Cells("rate").Value IsNot Nothing AndAlso (R.Cells("rate").Value.ToString <> "DELETE" AndAlso R.Cells("rate").Value.ToString <> "CANCEL")) Then
                Cnt += 1
                If R.Cells("sstatax").Style.BackColor = Color.Red Then oldDiscount = True
            End If
            ' Val of a non-numeric rate gives 0, so a DELETE or CANCEL row is also listed here.
            If R.Cells("rate").Value IsNot Nothing AndAlso Val(R.Cells("rate").Value) = 0 Then
                ExpCnt = True
                rowNo += R.Cells("sno").Value & vbCrLf
            End If
        Next

        ' Cnt includes rows with an empty rate. Example: with a limit of 10, ten live items plus
        ' one row with an empty rate give Cnt 11, and 10 = 11 - 1. If the cursor is also on the
        ' last row of an "S" or "L" document, new item entry is blocked. A limit of 999 or more
        ' turns the check off.
        If Val(setting.HowManyItemsInSales) < 999 AndAlso DGV.CurrentRow.Index = DGV.Rows.Count - 1 AndAlso Val(setting.HowManyItemsInSales) = Cnt - 1 AndAlso (mdistype(TFindex) = "S" Or mdistype(TFindex) = "L") Then
            LimitedItemsInSales = True
        Else
            LimitedItemsInSales = False
        End If

        ' Key 46 is Delete, and it only works on a row that already holds an item (misc1 > 0).
        ' Every dtDis row that shares that misc1 is marked DELETE in mfritem. The bill is then
        ' recalculated and the grid refreshed before the stock update starts.
        If KeyCode = 46 AndAlso Val(DGV("misc1", DGV.CurrentRow.Index).Value) > 0 AndAlso userpower.EditItemAfterEntry = "Y" AndAlso Not MeAsViewOnly Then
            RowIndex = DGV.CurrentRow.Index
            myListModify = True
            Dim row As DataRow() = dtDis.Select("misc1=" & Val(DGV("misc1", RowIndex).Value))
            For i As Int32 = 0 To row.Length - 1
                row(i)("mfritem") = "DELETE"
            Next

            Bill_Calculations()
            list1_refresh("1")

            ' The worker gets a copy of dtDis, so it reads a snapshot and not the table the form
            ' goes on editing.
            Dim objarg As New transactionmodule.ArgumentType
            objarg._DisDt = dtDis.Copy
            objarg._Chk = False
            objarg._Misc1 = Val(DGV("misc1", RowIndex).Value)
            Dim BGStockUpdate As New System.ComponentModel.BackgroundWorker
            AddHandler BGStockUpdate.DoWork, AddressOf BgUpdateStockTemp_DoWork
            BGStockUpdate.RunWorkerAsync(objarg)

            Exit Sub

        ElseIf KeyCode = 113 And Not MeAsViewOnly Then '' F2
            ' For F2 and F3, the transaction form instance at TFindex is disabled before the zoom
            ' view opens in new or modify mode.
            newTranForm(TFindex).Enabled = False
            Zoom_In("NEW")
        ElseIf KeyCode = 114 And Not MeAsViewOnly Then '' F3
            newTranForm(TFindex).Enabled = False
            Zoom_In("MODIFY")

        ElseIf KeyCode = 115 AndAlso Val(DGV("misc1", DGV.CurrentRow.Index).Value) > 0 AndAlso Not MeAsViewOnly Then '' F4 Item register
            ' F4 on an item row opens the item register panel. F4 on an empty row opens the ledger
            ' list below.
            Press_F4_Where = DGV
            shado("ItemRegister")
            panelItemDetail.Enabled = False
            panelItemRegister.Visible = True
            btnItem_Register_SalesDetail.Focus()

        ElseIf KeyCode = 115 AndAlso Val(DGV("misc1", DGV.CurrentRow.Index).Value) = 0 AndAlso Not MeAsViewOnly Then '' F4
            ' alIndex moves up to a fresh ledger-form slot. If the list is empty, that slot is
            ' closed, alIndex goes back down and this form is enabled and focused again.
            Me.Enabled = False
            alIndex = alIndex + 1
            newAllLedgerForm(alIndex) = New AllLedgerFormNew
            newAllLedgerForm(alIndex).myRecord = "All"
            newAllLedgerForm(alIndex).meLoadFrom = Me.Name
            newAllLedgerForm(alIndex).Refresh()
            newAllLedgerForm(alIndex).updateAlllist()
            If newAllLedgerForm(alIndex).DGV.Rows.Count > 0 Then
                newAllLedgerForm(alIndex).Show()
                newAllLedgerForm(alIndex).DGV.Focus()
                newAllLedgerForm(alIndex).DGV_SelectionChanged(newAllLedgerForm(alIndex).DGV, New EventArgs)
            Else
                MsgBox("NO RECORD FOUND")
                newAllLedgerForm(alIndex).Close()
                alIndex = alIndex - 1
                Me.Enabled = True
                Activate()
                Me.Focus()
            End If
        End If

        ' Key 27 is Escape. An Itmcode of "A" or "S" sends keys to the inline item-code box, and
        ' "N" uses the item list form in the next branch. Nothing here runs while the item limit
        ' is reached or the form is view-only.
        If KeyCode <> 27 AndAlso (Trim(setting.Itmcode) = "A" Or Trim(setting.Itmcode) = "S") AndAlso LimitedItemsInSales = False AndAlso Not MeAsViewOnly Then '' search in global setup
            DGV_GSTS.Visible = False
            myListModify = False
            ' And binds tighter than Or. Enter starts entry only when both save-on-Enter settings
            ' are "N", or when the document is not a sale ("S"). Space always starts entry.
            If KeyCode = Keys.Enter And (setting.OnEnterKeyInBillGoToSave = "N" And userpower.OnEnterSave = "N" Or mdistype(TFindex) <> "S") Or e.KeyCode = Keys.Space Then


                RowIndex = DGV.CurrentRow.Index
                ' A row with misc1 > 0 already holds an item. It loads for editing only if the
                ' user may edit after entry, and otherwise the key does nothing.
                If Val(DGV("misc1", RowIndex).Value) > 0 Then
                    If userpower.EditItemAfterEntry = "Y" Then
                        list_midify(Val(DGV("misc1", RowIndex).Value))
                        truefalse = True
                        ' Each path here asks for an item-wise store first when the store is not
                        ' "01", StoreAsk is "E", and automatic store selection is off or the
                        ' document is not a sale.
                        If setting.Store <> "01" And setting.StoreAsk = "E" And (setting.StoreItemWise_AutoSelection = "N" Or mdistype(TFindex) <> "S") Then
                            Ask_ItemWiseStore()
                        Else
                            txtItemCode.Visible = True
                            txtItemCode.Focus()
                        End If
                    End If

                Else
                    ' On an empty row the code, name and packing boxes are cleared, so a new item
                    ' starts from blank fields.
                    If setting.Store <> "01" And setting.StoreAsk = "E" And (setting.StoreItemWise_AutoSelection = "N" Or mdistype(TFindex) <> "S") Then
                        Ask_ItemWiseStore()
                    Else
                        txtItemCode.Visible = True
                        txtItemCode.Text = ""
                        txtItemName.Text = ""
                        txtItemPacking.Text = ""

                        txtItemCode.Focus()
                    End If
                End If

            ElseIf (KeyCode <> Windows.Forms.Keys.Down And KeyCode <> Windows.Forms.Keys.Up And KeyCode <> Windows.Forms.Keys.Left And KeyCode <> Windows.Forms.Keys.Right And KeyCode <> Windows.Forms.Keys.Menu) AndAlso (KeyCode <> Windows.Forms.Keys.Back And KeyCode <> Windows.Forms.Keys.ControlKey And KeyCode <> Windows.Forms.Keys.LWin) Then
                If (KeyCode <> Windows.Forms.Keys.ShiftKey And KeyCode <> Windows.Forms.Keys.CapsLock And KeyCode <> Windows.Forms.Keys.End And KeyCode <> Windows.Forms.Keys.Home And KeyCode <> Windows.Forms.Keys.PageDown And KeyCode <> Windows.Forms.Keys.PageUp) AndAlso (KeyCode < 48 And KeyCode > 57) Then
                    If setting.Store <> "01" And setting.StoreAsk = "E" And mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" And (setting.StoreItemWise_AutoSelection = "N" Or mdistype(TFindex) <> "S") Then
                        Ask_ItemWiseStore()
                    Else
                        txtItemCode.Visible = True
                        txtItemCode.Text = ""
                        txtItemCode.Focus()
                        txtItemCode.Text = Chr(KeyCode)

                    End If
                End If
            End If
        ElseIf ((KeyCode = Windows.Forms.Keys.Enter And setting.OnEnterKeyInBillGoToSave = "N") Or e.KeyCode = Keys.Space) AndAlso Trim(setting.Itmcode) = "N" AndAlso LimitedItemsInSales = False AndAlso Not MeAsViewOnly Then '' search all items
            ' This path is for Itmcode "N". Enter, when saving on Enter is off, or Space either
            ' edits the current item or opens the full item list.
            DGV_GSTS.Visible = False
            myListModify = False
            RowIndex = DGV.CurrentRow.Index
            If Val(DGV("misc1", RowIndex).Value) > 0 Then
                If userpower.EditItemAfterEntry = "Y" Then
                    DGV.Enabled = False
                    list_midify(Val(DGV("misc1", RowIndex).Value))

                    truefalse = True

                    If setting.Store <> "01" And setting.StoreAsk = "E" And (setting.StoreItemWise_AutoSelection = "N" Or mdistype(TFindex) <> "S") Then
                        Ask_ItemWiseStore()
                    End If
                End If
            ElseIf setting.Store <> "01" And setting.StoreAsk = "E" And (setting.StoreItemWise_AutoSelection = "N" Or mdistype(TFindex) <> "S") Then
                Ask_ItemWiseStore()
            Else
                ' The form stays disabled while the item list is open. The store is passed to the
                ' list unless store choice is automatic on a sale.
                Me.Enabled = False
                Me.Focus()
                newItemListForm(ifIndex).meLoadAs = "transaction"
                If Not (mdistype(TFindex) = "S" And setting.StoreItemWise_AutoSelection = "Y") Then
                    newItemListForm(ifIndex).myStore = myStoreFrom
                    newItemListForm(ifIndex).myStoreName = txtStoreFrom.Text
                End If

                ' Document types P, B, Q, C and D load purchase rates into the list, and every
                ' other type loads the party's rate.
                If mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Then
                    newItemListForm(ifIndex).myLoadRate = "Pur.Rate"
                Else
                    newItemListForm(ifIndex).myLoadRate = MyPartyRate
                End If
                newItemListForm(ifIndex).transactionGST = meAsGst
                newItemListForm(ifIndex).Show()
                newItemListForm(ifIndex).AlignMe_TransactionFrom()
                newItemListForm(ifIndex).DGV.Focus()
                newItemListForm(ifIndex).lblSearch.Text = ""
            End If

        End If

        ' End on an empty row finalises item entry. This needs at least two counted rows and no
        ' red tax cell. The steps then run in order: the zero-rate confirmation, the credit limit,
        ' the Schedule H details, and then the totals.
        If KeyCode = Keys.End AndAlso Val(DGV("misc1", DGV.CurrentRow.Index).Value) = 0 AndAlso Cnt > 1 AndAlso oldDiscount = False AndAlso Not MeAsViewOnly Then
            ' Any answer other than Yes stops the handler here, so the user stays in the grid.
            If setting.RateZeroInTransaction = "Y" Then
                If ExpCnt = True Then
                    reply = MsgBox("Please check rate on below mentioned serial no's" & vbCrLf & rowNo, MsgBoxStyle.YesNoCancel, "RATE=0")
                    If reply <> vbYes Then Exit Sub
                End If
            End If
            If MyPartyCreditAmount > 0 AndAlso mdistype(TFindex) = "S" Then
                ' The balance after removing this bill's old amount is negated for a "Cr" balance,
                ' and the current net amount is added to it. Example: balance 5000 Cr, old bill
                ' 1000 and net "12,500" give -4000 + 12500 = 8500, which crosses a limit of 8000.
                ' The same figures with a Dr balance give 16500.
                If ((IIf(MyPartyBalType = "Cr", (CDbl(MyPartyBalance) - oldBillamount) * -1, CDbl(MyPartyBalance) - oldBillamount)) + Val(lblNetAmount.Text.Replace(",", ""))) > MyPartyCreditAmount Then
                    MsgBox("Party Credit Limit Crossed")
                    ' The warning always shows, but billing is blocked only when the party's
                    ' condition is "Stop Billing".
                    If MyPartyCondition = "Stop Billing" Then Exit Sub
                End If
            End If

            ' On a Schedule H sale with restricted items, an empty patient or doctor field reopens
            ' the header to collect it. The totals panel is not shown until then.
            If mdistype(TFindex) = "S" And setting.ScheduleH = "Y" And setting.ScheduleHBilling = "Y" And haveSchh = True And txtGeneral1.Visible = True AndAlso (txtGeneral1.Text.Trim.Length = 0 Or txtGeneral4.Text.Trim.Length = 0) Then
                panelHeader.Enabled = True
                ModifyDirectType = "all"
                If setting.AskPatient = "Y" Then
                    txtGeneral1.Enabled = True
                    txtGeneral2.Enabled = True
                    txtGeneral3.Enabled = True
                Else
                    txtGeneral1.Enabled = False
                    txtGeneral2.Enabled = False
                    txtGeneral3.Enabled = False
                End If
                If setting.AskDoctor = "Y" Then
                    txtGeneral4.Enabled = True
                    txtGeneral5.Enabled = True
                    txtGeneral6.Enabled = True
                Else
                    txtGeneral4.Enabled = False
                    txtGeneral5.Enabled = False
                    txtGeneral6.Enabled = False
                End If

                If setting.CustomerMobileFirst = "Y" Then
                    txtGeneral2.Focus()
                Else
                    txtGeneral1.Focus()
                End If


            Else
                cb = True
                OldDeal_DGV.Visible = False
                lblInformation.Text = ""


                panelTotals.Enabled = True
                ' On a new bill, the party's bill discount percentages are placed into the
                ' discount boxes before the totals are calculated.
                If MyCheckTransaction = "new" Then
                    If Val(txtBillDis1Per.Text) = 0 Then txtBillDis1Per.Text = Format(MyPartyBillDis1, "0.000")
                    If Val(txtBillDis2Per.Text) > 0 Then txtBillDis2Per.Text = Format(MyPartyBillDis2, "0.000")
                End If

                Bill_Calculations()
                Update_Netamounts()
                ' EndKey decides where focus goes after the totals. "D" or "E" goes to the bill
                ' discount, "O" to the other amount, and "S" to payment or saving.
                If setting.EndKey = "D" Or setting.EndKey = "E" Then
                    txtBillDis1Per.Focus()
                ElseIf setting.EndKey = "O" Then
                    txtOther1Amount.Focus()
                ElseIf setting.EndKey = "S" Then
                    ' And binds tighter than Or. The cash advisor opens for a sale that is CASH
                    ' with the cash prompt on, or that is SPLIT. It also opens whenever
                    ' payment-mode rows exist, whatever the document type.
                    If (mdistype(TFindex) = "S" AndAlso (setting.AskCashInBill = "Y" And txtStatus.Text = "CASH" Or txtStatus.Text = "SPLIT")) Or myDtPayModes.Rows.Count > 0 Then
                        CashAdvisor_Show()
                    Else
                        PaymentStatus = True
                        panelSave.Width = 260
                        btnChallanToBill.Visible = False
                        panelSave.Visible = True
                        shado("Save")
                        btnSaveBill.Focus()
                    End If
                End If

                ' KeyCode is set to 0 so the End block below does not move the current cell.
                ' End_PGDN records that End, and not Tab, led into the totals.
                KeyCode = 0
                End_PGDN = "End"
                DGV.Enabled = False
            End If

            e.Handled = True
        ElseIf (KeyCode = Keys.Tab AndAlso Val(DGV("misc1", DGV.CurrentRow.Index).Value) = 0) And Cnt > 1 AndAlso oldDiscount = False AndAlso Not MeAsViewOnly Then
            ' Tab runs the same checks as End. On success it always focuses the bill discount and
            ' sets End_PGDN to "no".
            If setting.RateZeroInTransaction = "Y" Then
                If ExpCnt = True Then
                    reply = MsgBox("Please check rate on below mentioned serial no's" & vbCrLf & rowNo, MsgBoxStyle.YesNoCancel, "RATE=0")
                    If reply <> vbYes Then Exit Sub
                End If
            End If
            If MyPartyCreditAmount > 0 AndAlso mdistype(TFindex) = "S" Then
                If ((IIf(MyPartyBalType = "Cr", (CDbl(MyPartyBalance) - oldBillamount) * -1, CDbl(MyPartyBalance) - oldBillamount)) + Val(lblNetAmount.Text.Replace(",", ""))) > MyPartyCreditAmount Then
                    MsgBox("Party Credit Limit Crossed")
                    If MyPartyCondition = "Stop Billing" Then Exit Sub
                End If
            End If

            If mdistype(TFindex) = "S" And setting.ScheduleH = "Y" And setting.ScheduleHBilling = "Y" And haveSchh = True And txtGeneral1.Visible = True AndAlso (txtGeneral1.Text.Trim.Length = 0 Or txtGeneral4.Text.Trim.Length = 0) Then
                panelHeader.Enabled = True
                ModifyDirectType = "all"
                If setting.AskPatient = "Y" Then
                    txtGeneral1.Enabled = True
                    txtGeneral2.Enabled = True
                    txtGeneral3.Enabled = True
                Else
                    txtGeneral1.Enabled = False
                    txtGeneral2.Enabled = False
                    txtGeneral3.Enabled = False
                End If
                If setting.AskDoctor = "Y" Then
                    txtGeneral4.Enabled = True
                    txtGeneral5.Enabled = True
                    txtGeneral6.Enabled = True
                Else
                    txtGeneral4.Enabled = False
                    txtGeneral5.Enabled = False
                    txtGeneral6.Enabled = False
                End If

                If setting.CustomerMobileFirst = "Y" Then
                    txtGeneral2.Focus()
                Else
                    txtGeneral1.Focus()
                End If

            Else
                cb = True
                OldDeal_DGV.Visible = False
                lblInformation.Text = ""

                panelTotals.Enabled = True
                If MyCheckTransaction = "new" Then
                    If Val(txtBillDis1Per.Text) > 0 Then txtBillDis1Per.Text = Format(MyPartyBillDis1, "0.000")
                    If Val(txtBillDis2Per.Text) > 0 Then txtBillDis2Per.Text = Format(MyPartyBillDis2, "0.000")
                End If


                Bill_Calculations()
                Update_Netamounts()
                txtBillDis1Per.Focus()
                KeyCode = 0
                End_PGDN = "no"
                DGV.Enabled = False
            End If

            e.Handled = True
        ElseIf KeyCode = Keys.Tab Or KeyCode = Keys.End Then
            ' A red tax cell blocks both End and Tab until the tax is corrected.
            If oldDiscount = True Then MsgBox("Please Feed Correct Tax")
        End If

        ' End and Home keep the same column, taken from myDgvCurrentCellName, while moving to the
        ' last or first row. The selection handler is then called directly so the row details
        ' refresh.
        If KeyCode = Keys.End Then
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.CurrentCell() = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
            OldDeal_DGV.Visible = False
            lblInformation.Text = ""
            DGV_SelectionChanged(DGV, New EventArgs)
        End If
        If KeyCode = Keys.Home Then
            DGV.Rows(0).Selected = True
            DGV.CurrentCell() = DGV.Rows(0).Cells(myDgvCurrentCellName)
            DGV_SelectionChanged(DGV, New EventArgs)
        End If
' The navigation keys sent here by the GoTo above are tested only by the blocks that follow.
slip:
        ' F6 opens the item set form with this form's name, so the selected items can be returned
        ' here.
        If KeyCode = Keys.F6 Then
            Me.Enabled = False
            setofItemsForm.meLoadFromForm = Me.Name
            setofItemsForm.Show()
            setofItemsForm.Load_FormulaList()
        End If

        ' PageUp on the empty row reopens the bill header. It is refused while a Weldalio
        ' discount is applied.
        If KeyCode = Keys.PageUp AndAlso DGV("misc1", DGV.CurrentRow.Index).Value = Nothing AndAlso WeldaLioDiscount = 0 AndAlso WeldaLioDiscountScotch = 0 AndAlso Not MeAsViewOnly Then
            ' The current header values are copied into the old* fields before they become
            ' editable again. The bill date is parsed with DateCulture and stored in dd-MM-yyyy
            ' form.
            DGV.Enabled = False
            panelHeader.Enabled = True
            ModifyDirectType = "all"
            oldBillDate = Format(Convert.ToDateTime(txtBillDate.Text, DateCulture), "dd-MM-yyyy")
            oldType = txtType.Text
            oldBillNo = txtBillNo.Text
            oldStatus = txtStatus.Text
            oldBillToName = txtBillToName.Text
            oldStoreFrom = myStoreFrom
            oldStoreTo = myStoreTo
            oldStoreFromName = txtStoreFrom.Text
            oldStoreToName = txtStoreTo.Text

            txtBillDate.Enabled = True
            ' The type box can be edited when AskVatType is "Y" or equals the current document
            ' type code.
            If setting.AskVatType = "Y" Or mdistype(TFindex) = setting.AskVatType Then txtType.Enabled = True Else txtType.Enabled = False
            txtBillToName.Enabled = True
            txtSalesMan.Enabled = True
            txtStatus.Enabled = True
            If setting.AskPatient = "Y" Then
                txtGeneral1.Enabled = True
                txtGeneral2.Enabled = True
                txtGeneral3.Enabled = True
            Else
                txtGeneral1.Enabled = False
                txtGeneral2.Enabled = False
                txtGeneral3.Enabled = False
            End If
            If setting.AskDoctor = "Y" Then
                txtGeneral4.Enabled = True
                txtGeneral5.Enabled = True
                txtGeneral6.Enabled = True
            Else
                txtGeneral4.Enabled = False
                txtGeneral5.Enabled = False
                txtGeneral6.Enabled = False
            End If


            ' An AskBillno value of "X" keeps the bill number locked.
            If setting.AskBillno <> "X" Then
                txtBillNo.Enabled = True
            Else
                txtBillNo.Enabled = False
            End If

            ' PageUpKeyToDateBillto "B" puts focus on the bill-to name, and any other value puts
            ' it on the date.
            If setting.PageUpKeyToDateBillto = "B" Then
                txtBillToName.Focus()
            Else
                txtBillDate.Focus()
            End If

            e.Handled = True
        End If
        ' Add on an item row switches the row between "U" and "C", colours it dark red or blue,
        ' and copies the state to every dtDis row with the same misc1. The cursor then moves down
        ' one row.
        If KeyCode = Keys.Add AndAlso DGV("misc1", DGV.CurrentRow.Index).Value <> Nothing Then
            If DGV("uncheck", DGV.CurrentRow.Index).Value = "U" Then
                DGV("uncheck", DGV.CurrentRow.Index).Value = "C"
                DGV.Rows(DGV.CurrentRow.Index).DefaultCellStyle.ForeColor = Color.Blue
                Dim row As DataRow() = dtDis.Select("misc1=" & DGV("misc1", DGV.CurrentRow.Index).Value)
                For i As Int32 = 0 To row.Length - 1
                    row(i)("uncheck") = "C"
                Next
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells(myDgvCurrentCellName)
            Else
                DGV("uncheck", DGV.CurrentRow.Index).Value = "U"
                DGV.Rows(DGV.CurrentRow.Index).DefaultCellStyle.ForeColor = Color.DarkRed

                Dim row As DataRow() = dtDis.Select("misc1=" & DGV("misc1", DGV.CurrentRow.Index).Value)
                For i As Int32 = 0 To row.Length - 1
                    row(i)("uncheck") = "U"
                Next
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells(myDgvCurrentCellName)
            End If

        ElseIf KeyCode = Keys.Add AndAlso DGV("misc1", DGV.CurrentRow.Index).Value = Nothing Then
            ' Add on an empty row starts code entry with "+" already typed. The queued End key
            ' moves the caret after it.
            txtItemCode.Visible = True
            txtItemCode.Text = "+"
            txtItemCode.Focus()
            SendKeys.Send("{End}")
        End If

        If e.KeyCode = Keys.F10 Then
            ' A company type of "TIMBER MERCHANT" shows timber details, and any other type shows
            ' tax, item and company summaries. Both are built from dtDis while this form is
            ' disabled behind the shadow form.
            If comptype = "TIMBER MERCHANT" Then
                Me.Enabled = False
                Me.Focus()
                ShadowForm.Close()
                ShadowForm.Show()
                TimberDetailForm.meLoadAs = "timber"
                TimberDetailForm.meLoadFrom = Me
                ShadowForm.ShadoAlign(TimberDetailForm)
                TimberDetailForm.LoadDetail(dtDis)
                TimberDetailForm.DGV.Focus()
            Else
                Me.Enabled = False
                Me.Focus()
                ShadowForm.Close()
                ShadowForm.Show()
                TransactionSummeryForm.myMdistype = mdistype(TFindex)
                TransactionSummeryForm.meLoadAs = "tax"
                TransactionSummeryForm.meLoadFrom = Me
                TransactionSummeryForm.meAsGST = meAsGst
                TransactionSummeryForm.meAsGSTtype = txtType.Text
                ShadowForm.ShadoAlign(TransactionSummeryForm)
                TransactionSummeryForm.LoadDetail_Tax(dtDis)
                TransactionSummeryForm.LoadDetail_Item(dtDis)
                TransactionSummeryForm.LoadDetail_COMP(dtDis)
                TransactionSummeryForm.DGV_item.Focus()
            End If

        End If

        ' F11 import works only on sales where both the setting and the form's automation flag are
        ' on. The pump number comes from CInt of the third remark, so that remark must hold a
        ' whole number.
        If e.KeyCode = Keys.F11 AndAlso mdistype(TFindex) = "S" And setting.AutoImportAutomation = "Y" And AutoImportSaleAutomation = "yes" Then
            Me.Enabled = False
            IOCLImportInTransactionForm.meLoadAs = "dgv"
            IOCLImportInTransactionForm.meLoadFrom = Me.Name
            IOCLImportInTransactionForm.myPump = CInt(MyTranOtherDetails.MyRemark3)
            IOCLImportInTransactionForm.Show()
            IOCLImportInTransactionForm.LOAD_NOZZEL()

        End If

        ' Insert reopens an entered item like Enter does, but it focuses the quantity box instead
        ' of the code box. The text boxes are placed at the current row first.
        If KeyCode = Keys.Insert AndAlso Not MeAsViewOnly Then
            Update_TopPositionof_TextBox()
            RowIndex = DGV.CurrentRow.Index
            If Val(DGV("misc1", RowIndex).Value) > 0 AndAlso userpower.EditItemAfterEntry = "Y" Then
                list_midify(Val(DGV("misc1", RowIndex).Value))
                truefalse = True
                If setting.Store <> "01" And setting.StoreAsk = "E" And (setting.StoreItemWise_AutoSelection = "N" Or mdistype(TFindex) <> "S") Then
                    Ask_ItemWiseStore()
                Else
                    txtItemQty.Visible = True
                    txtItemQty.Focus()
                End If
            End If
        End If


        ' Every key that reaches this point is marked handled except the four navigation keys, so
        ' the grid's own row movement only happens for them.
        If KeyCode <> Keys.Up And KeyCode <> Keys.Down And KeyCode <> Keys.PageUp And KeyCode <> Keys.PageDown Then e.Handled = True

    End Sub
End Class
