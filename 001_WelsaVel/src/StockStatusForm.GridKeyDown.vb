' Handles every key pressed in the stock-status grid and routes it to one of several actions,
' based on the key and the form's view-state fields: meAt, myLoadList, meGroupWise, meBalanceOnly
' and meAtTax. Actions include inline stock entry, drilling into item groups, opening the period
' selector, item edit and delete, pickers for HSN, category, group and store, refreshes and print.
' Most actions that open another window first disable this form and show a ShadowForm aligned to
' the new window. That window is left to re-enable this form and refocus DGV through the
' meLoadFrom, meCallFrom or meFocusTo references it receives.
Imports System.Data.SqlClient
Imports WelsaVel.item_module
Imports WelsaVel.transactionmodule
Imports WelsaVel.setupmodule
Imports WelsaVel.SoundModule
Imports WelsaVel.Module1
Imports WelsaVel.UserSettingModule
Imports WelsaVel.accountentrymodule
Imports WelsaVel.ledgermodule
Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

#Region "DATABOUND---COMMANDS & FUNCTIONS"


    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        Dim KeyCode As Short = EventArgs.KeyCode
        ' Integer division by &H10000 moves the modifier bits of KeyData down, so Shift alone
        ' gives 1, Ctrl gives 2 and Alt gives 4. For example, Ctrl+F gives 2.
        Dim Shift As Short = EventArgs.KeyData \ &H10000
        ' Every key goes to the shared JetLoad handler before any of the branches below, whatever
        ' else the key goes on to do.
        JetLoadModule.JetLoad_KeyDown(EventArgs.KeyCode, sender, Me)
        If DGV.Rows.Count > 0 Then
            ' XX and ItemCodeSearch are captured for the current row before any branch runs.
            ' Appending String.Empty lets Val turn a null code cell into 0 instead of failing.
            XX = DGV.CurrentRow.Index
            ItemCodeSearch = Val(DGV("code", DGV.CurrentRow.Index).Value & String.Empty)
        End If
        If EventArgs.KeyCode = Keys.Insert And meAt = "item" Then
            ' Users whose StockOpening right is "N" or "H" get the StopForm notice instead of the
            ' stock editor. This form stays disabled until StopForm releases it through meLoadFrom
            ' and meFocusTo.
            If UserPower.MasterMenu.StockOpening = "N" Or UserPower.MasterMenu.StockOpening = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                If DGV.Rows.Count > 0 Then
                    If DGV.FirstDisplayedScrollingRowIndex > 0 Then
                        If XX >= DGV.CurrentRow.Index Then
                            ' Lays txtStock over the current row, assuming a row height of 28
                            ' pixels. For example, with XX = 5 and the first visible row at 2, the
                            ' top is (5 - 2) * 28 = 84 pixels below DGV.Top.
                            txtStock.Top = ((XX - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                        End If
                    Else
                        If XX >= DGV.CurrentRow.Index Then
                            txtStock.Top = ((XX - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                        ElseIf DGV.CurrentRow.Index >= 1 Then
                            txtStock.Top = ((XX - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                        Else
                            txtStock.Top = 12
                        End If
                    End If
                    XX = DGV.CurrentRow.Index
                End If
                ' When batches are asked for, the editor only opens while a batch list is loaded.
                ' Any other list shows nothing. myInsertStockType records whether the typed stock
                ' applies to a batch or to an item.
                If Setting.Askbatch = "Y" Then
                    If myLoadList = "whole_batch" Or myLoadList = "available_batch" Then
                        myInsertStockType = "batch"
                        ' Shows the row's balance with Setting.DeciStock decimal places. For
                        ' example, with DeciStock = 3, a balance of 12.5 shows as "12.500".
                        txtStock.Text = Format(Val(DGV("balance", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.DeciStock))
                        DGV.Enabled = False
                        txtStock.Visible = True
                        txtStock.Focus()
                    End If
                Else
                    myInsertStockType = "item"
                    txtStock.Text = Format(Val(DGV("balance", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.DeciStock))
                    DGV.Enabled = False
                    txtStock.Visible = True
                    txtStock.Focus()
                End If
            End If
        End If

        ' The value_tax list is excluded here because it has its own Enter/F4 toggle below. F4 in
        ' the group view, and Enter or F4 in any other view, fall through to the item branch at
        ' the Else.
        If ((KeyCode = Keys.Enter Or EventArgs.KeyCode = Keys.F4) AndAlso DGV.Rows.Count > 0) And myLoadList <> "value_tax" Then
            lblSearch.Text = String.Empty
            If KeyCode = Keys.Enter And meAt = "group" Then
                ' The group code is wrapped in single quotes to form the list handed to
                ' Get_UnderGroupCodeList. mySubGroupCode keeps one entry per drill level, indexed
                ' by myGrpIndex, which Escape later steps back through.
                GroupCodeList = "'" & DGV("code", DGV.CurrentRow.Index).Value & "'"
                myGrpIndex += 1
                mySubGroupCode(myGrpIndex) = Get_UnderGroupCodeList(GroupCodeList)
                ' A group that has subgroups opens another group level. A leaf group loads its
                ' items instead, filtered by myGroupWiseCodeList.
                If mySubGroupCode(myGrpIndex).Length > 0 Then
                    updateGroupList()
                Else
                    Dim meStockDate As DateTime
                    myGroupWiseCodeList = GroupCodeList
                    updateAlllist()
                    ' The stock date is the later of the last bill date and the last challan date.
                    ' The up-to figures are only recomputed when txtUpToDate differs from it.
                    If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
                        meStockDate = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
                    Else
                        meStockDate = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
                    End If
                    If Convert.ToDateTime(txtUpToDate.Text) <> meStockDate Then
                        Update_StockUpToDate()
                    End If
                    If DGV.Rows.Count > 0 Then
                        DGV.CurrentCell = DGV.Rows(0).Cells("billname")
                        DGV.Rows(0).Selected = True
                        DGV.Focus()
                    Else
                        ' If the leaf group yields no item rows, the group list is shown again
                        ' rather than an empty grid.
                        updateGroupList()
                    End If
                    EventArgs.Handled = True
                End If
            Else
                EventArgs.Handled = True
                If DGV.Rows.Count > 0 Then SSindex = DGV.CurrentRow.Index
                ' Single_Itemledgerid and SSindex are saved so the position can be restored after
                ' the ledger window closes.
                Single_Itemledgerid = DGV("code", DGV.CurrentRow.Index).Value
                If DGV.Rows.Count = 0 Then
                    MsgBox("Please select any record then press enter", MsgBoxStyle.Critical)
                Else
                    MyItem = GetItemDetailsAsClass(Val(DGV("code", DGV.CurrentRow.Index).Value))
                    ' The balance, opening, purchase and sales totals are read from the grid's
                    ' bal, opening, o_y and b_y columns, not recomputed. The "& """ again turns
                    ' null cells into 0.
                    ItemBalance = Val(DGV("bal", DGV.CurrentRow.Index).Value & "")
                    ItemOpening = Val(DGV("opening", DGV.CurrentRow.Index).Value & "")
                    ItemPurchaseTot = Val(DGV("o_y", DGV.CurrentRow.Index).Value & "")
                    ItemSalesTot = Val(DGV("b_y", DGV.CurrentRow.Index).Value & "")

                    ' With batches on, the "choice" panel lets the user pick the next step, and
                    ' the grid stays disabled until that panel is dealt with.
                    If (Setting.Askbatch = "Y") Then
                        Shadow("choice")
                        btnRegister.Focus()
                        DGV.Enabled = False
                    Else
                        Me.Enabled = False
                        ' Each period selector and its shadow gets a new slot in the shared
                        ' newSelectPeriodForm and newShadowForm arrays. The spIndex and
                        ' IndexShadow counters are advanced first, so nested windows never
                        ' overwrite one another.
                        spIndex = spIndex + 1
                        newSelectPeriodForm(spIndex) = New Selectperiodform()
                        newSelectPeriodForm(spIndex).myWork = "items"
                        newSelectPeriodForm(spIndex).meCallFrom = Me
                        newSelectPeriodForm(spIndex).meFocusTo = DGV
                        newSelectPeriodForm(spIndex).myStore = myStore
                        newSelectPeriodForm(spIndex).myStoreName = myStoreName
                        newSelectPeriodForm(spIndex).myLedgerId = MyItem.Code
                        newSelectPeriodForm(spIndex).myLedgerName = MyItem.Billname
                        newSelectPeriodForm(spIndex).myLedgerLoadAs = "items"
                        IndexShadow = IndexShadow + 1
                        newShadowForm(IndexShadow) = New ShadowForm
                        newShadowForm(IndexShadow).Show()
                        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                        ' The default period runs from the start of the financial year to the
                        ' later of the last bill and challan dates. Check_Dates is called only
                        ' after both fields and the ledger fields are filled in.
                        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
                            newSelectPeriodForm(spIndex).txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
                        Else
                            newSelectPeriodForm(spIndex).txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
                        End If
                        newSelectPeriodForm(spIndex).Check_Dates()
                    End If
                End If
            End If
            EventArgs.Handled = True
        ElseIf ((KeyCode = Keys.Enter Or EventArgs.KeyCode = Keys.F4) AndAlso DGV.Rows.Count > 0) And myLoadList = "value_tax" Then
            lblSearch.Text = String.Empty
            ' Enter or F4 on the value_tax list only flips meAtTax between "expanded" and empty,
            ' then reloads the whole list. Unlike the group path, it compares the raw DateTime
            ' values.
            If meAtTax = String.Empty Then
                meAtTax = "expanded"
            Else
                meAtTax = String.Empty
            End If
            Dim meStockDate As DateTime
            updateAlllist()
            meStockDate = myLastTransactionDateInventoryChallan
            If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
                meStockDate = myLastTransactionDateInventoryBills
            End If
            If Convert.ToDateTime(txtUpToDate.Text) <> meStockDate Then
                Update_StockUpToDate()
            End If
            If DGV.Rows.Count > 0 Then
                DGV.CurrentCell = DGV.Rows(0).Cells("billname")
                DGV.Rows(0).Selected = True
                DGV.Focus()
            Else
                updateGroupList()
            End If
            EventArgs.Handled = True
        End If
        If KeyCode = Keys.F2 Then
            DGV.Enabled = False
            Shadow("upto")
            panelUpTo.Visible = True
            txtUpToDate.Focus()
            ' SendKeys sends HOME so the caret starts at the beginning of the date text.
            SendKeys.Send("{HOME}")

        ElseIf KeyCode = Keys.F3 And DGV.Rows.Count > 0 Then
            ' F3 checks the ItemEdit right. MyItemCode is set before Fill_ItemDetail, and this
            ' form is disabled before the edit form is shown.
            If UserPower.MasterMenu.ItemEdit = "N" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                itemeditform.meLoadFrom = Me.Name
                itemeditform.lastkeycode = KeyCode
                itemeditform.meLoadAs = "itemedit"
                ShadowForm1.Close()
                ShadowForm1.Show()
                itemeditform.MyItemCode = Val(DGV("code", DGV.CurrentRow.Index).Value)
                ShadowForm1.ShadoAlign(itemeditform)
                itemeditform.Fill_ItemDetail(Val(DGV("code", DGV.CurrentRow.Index).Value), Nothing)
                Me.Enabled = False
                itemeditform.Enabled = True
                itemeditform.Show()
                itemeditform.txtContinue.Focus()
            End If

        ElseIf KeyCode = Keys.F6 Then
            Me.Enabled = False
            ' Like the period selector, each HSN/SAC list gets its own slot in newHSNSACList
            ' through hsnIndex, so several can stay open at once.
            hsnIndex = hsnIndex + 1

            newHSNSACList(hsnIndex) = New HsnSacListForm
            newHSNSACList(hsnIndex).meCallFrom = Me.Name
            newHSNSACList(hsnIndex).loadFor = "selecthsn"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newHSNSACList(hsnIndex))
            newHSNSACList(hsnIndex).Show()
            newHSNSACList(hsnIndex).load_HSNLIST()
            newHSNSACList(hsnIndex).DGV.Focus()

        ElseIf KeyCode = Keys.F1 And DGV.Rows.Count > 0 Then
            Me.Enabled = False
            ' F1 recalculates the balance of the current item on the server or in the local data,
            ' depending on DataFrom. The form is disabled while this runs. Calling
            ' DGV_SelectionChanged afterwards redraws the details from the updated values.
            If DataFrom = "server" Then
                WavesSelfDoctor.Items_Balance_atDataUpdateOnlyServer(Val(DGV("code", DGV.CurrentRow.Index).Value), String.Empty, False)
            Else
                WavesSelfDoctor.Items_Balance_atDataUpdateOnly(Val(DGV("code", DGV.CurrentRow.Index).Value), String.Empty, False)
            End If
            Me.Enabled = True
            DGV_SelectionChanged(DGV, New System.EventArgs)

        ElseIf KeyCode = Keys.F8 Then
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            categaryListForm.meLoadAs = "multiselect"
            categaryListForm.meLoadFrom = Me
            ShadowForm2.ShadoAlign(categaryListForm)
            categaryListForm.DGV.Focus()
            ' If the category list has no rows, the picker is closed at once and control returns
            ' to the grid, so the user is not left on an empty list.
            If categaryListForm.DGV.Rows.Count <= 0 Then
                ShadowForm2.Close()
                categaryListForm.Close()
                Me.Enabled = True
                DGV.Focus()
            End If

        ElseIf KeyCode = Keys.F9 Then
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            ItemGroupListForm.loadFor = "selectgroup"
            ItemGroupListForm.meCallFrom = Me.Name
            ShadowForm2.ShadoAlign(ItemGroupListForm)
            ItemGroupListForm.DGV.Focus()
            If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                ItemGroupListForm.Close()
                Me.Enabled = True
                DGV.Focus()
            End If

        ElseIf KeyCode = Keys.F10 And DGV.Rows.Count > 0 Then
            ' F10 cycles the balance filter yes -> neg -> no -> yes. Any other value starts the
            ' cycle at "yes". Each step rebuilds the grid.
            If meBalanceOnly = "yes" Then
                meBalanceOnly = "neg"
                Update_DGV()
            ElseIf meBalanceOnly = "neg" Then
                meBalanceOnly = "no"
                Update_DGV()
            Else
                meBalanceOnly = "yes"
                Update_DGV()
            End If
            lblSearch.Text = ""
            EventArgs.Handled = True

        ElseIf KeyCode = Keys.F11 And Setting.Salt = "Y" Then

        ElseIf KeyCode = Keys.F11 Then
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiStoreForm.meLoadAs = "multi_StockStatus_stock"
            MultiStoreForm.meCallTo = Me
            MultiStoreForm.meFocusTo = DGV
            ShadowForm3.ShadoAlign(MultiStoreForm)
            MultiStoreForm.DGV.Focus()
            If MultiStoreForm.DGV.Rows.Count <= 0 Then
                ShadowForm3.Close()
                MultiStoreForm.Close()
            End If
        End If

        If EventArgs.KeyCode = Keys.Delete And DGV.Rows.Count > 0 Then
            If UserPower.MasterMenu.ItemDelete = "N" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                ' An item is refused for deletion when CheckOldRecord reports matching records for
                ' its code. Otherwise the edit form opens in "itemdel" mode, locked, with focus on
                ' the No button.
                If CheckOldRecord("dis", "code", Val(DGV("code", DGV.CurrentRow.Index).Value).ToString, 2) Then
                    MsgBox("Some transaction found!, you cant delete this item")
                Else
                    itemeditform.meLoadFrom = Me.Name
                    itemeditform.meLoadAs = "itemdel"
                    ShadowForm1.Show()
                    ShadowForm1.ShadoAlign(itemeditform)
                    itemeditform.Fill_ItemDetail(Val(DGV("code", DGV.CurrentRow.Index).Value), Nothing)
                    itemeditform.panelMain.Enabled = False
                    itemeditform.Shadow("delete")
                    itemeditform.btnDeleteNo.Focus()
                    Me.Enabled = False
                End If
            End If
        End If
        If KeyCode = Keys.Escape Then
            ' In group-wise browsing, Escape goes back one group level, unless the list is a tax
            ' list (its name ends in "tax"), in which case it closes the form. Outside group-wise
            ' browsing it always closes the form and returns focus to the main form's first
            ' button.
            If (meAt = "item" And meGroupWise = "YES") Or ((meGroupWise = "YES") And myGrpIndex > 1) Then
                If Microsoft.VisualBasic.Right(myLoadList, 3) <> "tax" Then
                    myGrpIndex -= 1
                    updateGroupList()
                    DGV.CurrentCell = DGV.Rows(0).Cells("billname")
                    DGV.Rows(0).Selected = True
                    DGV.Focus()
                Else
                    ' SSindex keeps the last row index, so reopening the form can restore the
                    ' position. ledgerloadtype is cleared before returning to the main form.
                    If DGV.Rows.Count > 0 Then SSindex = DGV.CurrentRow.Index
                    ledgerloadtype = ""
                    Me.Close()
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                End If
            Else
                If DGV.Rows.Count > 0 Then SSindex = DGV.CurrentRow.Index
                ledgerloadtype = ""
                Me.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If
        End If

        If KeyCode = Keys.End And DGV.Rows.Count > 0 Then
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("billname")
        End If

        If KeyCode = Keys.Home And DGV.Rows.Count > 0 Then
            DGV.Rows(0).Selected = True
            DGV.CurrentCell = DGV.Rows(0).Cells("billname")
        End If

        If KeyCode = Keys.F5 Then
            Me.Enabled = False
            pleasewaitform.lblMsg1.Text = "Refreshing Items"
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            WaitShadow.Refresh()
            pleasewaitform.Refresh()
            Me.Refresh()
            ' F5 reloads the item data with DataTable_Items and then rebuilds the list. The wait
            ' form is refreshed first so its message is drawn before the reload blocks the UI.
            DataTable_Items(0.0, "")
            updateAlllist()
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
            DGV.Focus()
            lblSearch.Text = ""

        ElseIf KeyCode = Keys.Tab Then
            ' Tab toggles the user's item-form setting between "O" and "F". Any other stored value
            ' becomes "O". The setting is saved, re-read into uset_TabItemForm and applied through
            ' DGV_SelectionChanged.
            If uset_TabItemForm = "O" Then
                UpdateUserSetting(usid, "mf1", 10, 1, "F")
                GetUserSetting(usid)
                DGV_SelectionChanged(DGV, New System.EventArgs)
            ElseIf uset_TabItemForm = "F" Then
                UpdateUserSetting(usid, "mf1", 10, 1, "O")
                GetUserSetting(usid)
                DGV_SelectionChanged(DGV, New System.EventArgs)
            Else
                UpdateUserSetting(usid, "mf1", 10, 1, "O")
                GetUserSetting(usid)
                DGV_SelectionChanged(DGV, New System.EventArgs)
            End If
            EventArgs.Handled = True
        End If

        ' KeySave adds up key codes that start with Ctrl. ControlKey is 17 and P is 80, so Ctrl
        ' followed by P reaches 97 and opens the print panel, after which KeySave is reset to 0.
        If KeyCode = Keys.ControlKey Or KeySave = Keys.ControlKey Then
            KeySave = KeySave + KeyCode
            If KeySave = 97 Then
                DGV.Enabled = False
                Call Shadow("print")
                cmbReportType.Focus()
                KeySave = 0
            End If
        End If
        If KeyCode = Keys.Down Then
            ' At the last row (Down) or the first row (Up), a sound plays and the handler exits,
            ' since the grid cannot move further.
            If DGV.Rows.Count > 0 AndAlso DGV.CurrentRow.Index = DGV.Rows.Count - 1 Then Call Play_LastRecordSound() : Exit Sub
        ElseIf KeyCode = Keys.Up Then
            If DGV.Rows.Count > 0 AndAlso DGV.CurrentRow.Index = 0 Then Call Play_LastRecordSound() : Exit Sub
        End If
    End Sub
#End Region


End Class
