' Handles key presses in the item list grid of itemform, which serves as an item picker for many
' caller forms as well as a master list where items are added, edited, deleted and refreshed. The
' string meLoadAs (and meCallFrom in multiselect mode) decides which caller gets the result. Enter
' copies the chosen item's code and name into that caller, re-enables it, focuses its next input
' and hides or closes this list; Escape re-enables the caller with the selection cleared or left
' as it was. Function keys open other dialogs around a disabled form and shadow form, and several
' of them push instances onto shared form arrays indexed by ifIndex, IndexShadow, spIndex and
' hsnIndex. The transaction path uses TFindex to reach the open bill, checks GST, stock and
' repeated items, and then picks or creates a batch.
Imports System.Data.OleDb

Partial Friend Class itemform
    Inherits System.Windows.Forms.Form
#Region "EventRelatedToGRID"

    ''' <summary>
    ''' Some work runs for any key before the key branches: recording the row index, JetLoad_KeyDown
    ''' and the Tab and Apps checks. The key tests then run in order. A branch that does not Return
    ''' lets later tests run, but most later tests look at a different key.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        ' The raw numbers tested below are Keys values: 13 Enter, 27 Escape, 112 to 122 F1 to F11,
        ' 35 End, 36 Home, 38 Up, 40 Down, 32 Space, and 106, 107, 109 and 111 the keypad
        ' multiply, add, subtract and divide keys.
        Dim keycode As Short = e.KeyCode
        ' With On Error Resume Next, a runtime error on any line here skips that statement and
        ' execution carries on. For example, when the grid has no current row, DGV.CurrentRow is
        ' Nothing and each line that reads CurrentRow.Index fails and is passed over.
        On Error Resume Next
        ' The current row index goes to iIndexFrame when the list was opened to pick a frame for
        ' OpticalDetailForm, and to iIndex in every other mode.
        If meLoadAs = "OpticalDetailFormFrame" Then
            iIndexFrame = DGV.CurrentRow.Index
        Else
            iIndex = DGV.CurrentRow.Index
        End If
        ' ItemCodeSearch is taken from the current row before JetLoad_KeyDown receives the key.
        ' idvalue is read again after that call returns, so it follows whatever row is current at
        ' that point.
        ItemCodeSearch = DGV.Item("code", DGV.CurrentRow.Index).Value
        JetLoadModule.JetLoad_KeyDown(keycode, sender, Me)
        idvalue = DGV.Item("code", DGV.CurrentRow.Index).Value
        ' USER SETTINGS GRID MF1---START
        If e.KeyCode = Keys.Tab Then
            ' Tab flips the stored "mf1" user setting. "O" becomes "F", and "F" or any other value
            ' becomes "O". GetUserSetting reloads the settings so uset_TabItemForm matches the new
            ' value. DGV_SelectionChanged then redraws the current row's detail with it.
            If uset_TabItemForm = "O" Then ' INITIAL OVER FULL DETAIL (O)
                UpdateUserSetting(usid, "mf1", 10, 1, "F")
                GetUserSetting(usid)
                DGV_SelectionChanged(DGV, New System.EventArgs)
            ElseIf uset_TabItemForm = "F" Then ' INITIAL FULL DETAIL (F)
                UpdateUserSetting(usid, "mf1", 10, 1, "O")
                GetUserSetting(usid)
                DGV_SelectionChanged(DGV, New System.EventArgs)
            Else ' INITIAL SHORT DETAIL
                UpdateUserSetting(usid, "mf1", 10, 1, "O")
                GetUserSetting(usid)
                DGV_SelectionChanged(DGV, New System.EventArgs)
            End If
            e.Handled = True
        End If
        ' USER SETTINGS GRID MF1---END
        ' HELP ENTRY BY
        If e.KeyCode = Keys.Apps Then
            ' The Apps key shows who entered and who last changed the current row. The four hidden
            ' columns ceby, cedt, cmby and cmdt each pass through DecryptData into a label of
            ' EntryByForm. This form is disabled, and WaitShadow is closed, shown again and
            ' aligned around EntryByForm.
            Me.Enabled = False
            EntryByForm.meLoadFrom = Me
            EntryByForm.meFocusTo = DGV
            EntryByForm.lblEntryBy.Text = DecryptData(DGV.Item("ceby", DGV.CurrentRow.Index).Value)
            EntryByForm.lblEntryDate.Text = DecryptData(DGV.Item("cedt", DGV.CurrentRow.Index).Value)
            EntryByForm.lblModifyBy.Text = DecryptData(DGV.Item("cmby", DGV.CurrentRow.Index).Value)
            EntryByForm.lblModifyDate.Text = DecryptData(DGV.Item("cmdt", DGV.CurrentRow.Index).Value)
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(EntryByForm)
            EntryByForm.Focus()
        End If
        ' Enter. lastkeycode of itemeditform is reset to 0 here, whereas F2 and F3 set it to the
        ' key that opened the editor.
        If keycode = 13 Then
            e.Handled = True
            Dim i As Integer
            itemeditform.lastkeycode = 0
            ' In multiselect mode Enter hands the checked rows over through selectProductAll and
            ' returns, so none of the single-item branches below run.
            If meLoadAs = "multiselect" Then
                selectProductAll()
                Return
            End If
            ' A row with an empty billname counts as no selection, and the list stays open after
            ' the message.
            If DGV.Item("billname", DGV.CurrentRow.Index).Value = "" Then
                MsgBox("Please select any record then press enter", MsgBoxStyle.Critical)
                Return
            End If
            ' The full item record is loaded by code. Val turns the grid's code cell into a
            ' number, so a cell with no leading digits gives 0.
            MyItem = GetItemDetailsAsClass(Val(DGV.Item("code", DGV.CurrentRow.Index).Value))

            ' Each If block from here serves one caller, chosen by meLoadAs. It copies MyItem.Code
            ' and MyItem.Billname into that caller's fields, enables it, focuses the caller's next
            ' input, closes or hides this list and returns. Blocks that close
            ' newItemListForm(ifIndex) also decrement ifIndex, so the index points at the list
            ' instance below the one just closed.
            If meLoadAs = MetreReadingForm.Name Then
                MetreReadingForm.myNewItemCode = MyItem.Code
                MetreReadingForm.txtItem.Text = MyItem.Billname
                MetreReadingForm.Enabled = True
                MetreReadingForm.txtOpening.Focus()
                newItemListForm(ifIndex).Close()
                ifIndex = ifIndex - 1
                ' Only the MetreReadingForm caller also pops the newShadowForm array by closing
                ' the entry at IndexShadow and decrementing it. The other stacked callers close
                ' the single ShadowForm.
                newShadowForm(IndexShadow).Close()
                IndexShadow = IndexShadow - 1
                Return
            End If
            If meLoadAs = DSRmachineForm.Name Then
                DSRmachineForm.myItemCode = MyItem.Code
                DSRmachineForm.txtMachine.Text = MyItem.Billname
                DSRmachineForm.Enabled = True
                DSRmachineForm.txtStart.Focus()
                newItemListForm(ifIndex).Close()
                ifIndex = ifIndex - 1
                ShadowForm.Close()
                Return
            End If
            If meLoadAs = InventoryInAccountsForm.Name Then
                InventoryInAccountsForm.myItemCode = MyItem.Code
                InventoryInAccountsForm.TextBox1.Text = MyItem.Billname
                InventoryInAccountsForm.Enabled = True
                InventoryInAccountsForm.TextBox2.Focus()
                newItemListForm(ifIndex).Close()
                ifIndex = ifIndex - 1
                ShadowForm.Close()
                Return
            End If
            If meLoadAs = ISPForm.Name Then
                ' The ISP caller is the instance at ISPindex in newISPForm, so the plan goes to
                ' the form that is current in that array.
                newISPForm(ISPindex).Enabled = True
                newISPForm(ISPindex).myItemCode = MyItem.Code
                newISPForm(ISPindex).txtPlan.Text = MyItem.Billname
                newISPForm(ISPindex).txtBillCycle.Focus()
                newItemListForm(ifIndex).Close()
                ifIndex = ifIndex - 1
                ShadowForm.Close()
                Return
            End If
            ' WavesMergeForm uses three modes. "from" fills txtFrom and meMergeFrom and moves to
            ' txtTo, "to" fills txtTo and meMergeTo and moves to btnMerge, and "batch" fills
            ' txtItem and myItemCode and moves to txtFrom.
            If meLoadAs = "WavesMergeForm_from" Then
                WavesMergeForm.txtFrom.Text = MyItem.Billname
                WavesMergeForm.meMergeFrom = MyItem.Code
                WavesMergeForm.Enabled = True
                WavesMergeForm.txtTo.Focus()
                newItemListForm(ifIndex).Close()
                ifIndex = ifIndex - 1
                ShadowForm.Close()
                Return
            End If
            If meLoadAs = "WavesMergeForm_to" Then
                WavesMergeForm.txtTo.Text = MyItem.Billname
                WavesMergeForm.meMergeTo = MyItem.Code
                WavesMergeForm.Enabled = True
                WavesMergeForm.btnMerge.Focus()
                newItemListForm(ifIndex).Close()
                ifIndex = ifIndex - 1
                ShadowForm.Close()
                Return
            End If
            If meLoadAs = "WavesMergeForm_batch" Then
                WavesMergeForm.txtItem.Text = MyItem.Billname
                WavesMergeForm.myItemCode = MyItem.Code
                WavesMergeForm.Enabled = True
                WavesMergeForm.txtFrom.Focus()
                newItemListForm(ifIndex).Close()
                ifIndex = ifIndex - 1
                ShadowForm.Close()
                Return
            End If
            If meLoadAs = "bricksdetailform" Then
                ' The bricks caller receives the whole MyItem as well as code and name, and
                ' getsales is called after those fields are set. No focus is set here.
                Me.Visible = False
                ShadowForm.Close()
                bricksdetailform.MyItem = MyItem
                bricksdetailform.myItemCode = MyItem.Code
                bricksdetailform.txtItemName.Text = MyItem.Billname
                bricksdetailform.Enabled = True
                bricksdetailform.getsales()
                Return
            End If
            If meLoadAs = "datewisePriceList" Then
                ' The date-wise rate list gets myWork "insert" and the item fields before
                ' updateRateList_panelRates runs.
                RateListform.Enabled = True
                RateListform.myWork = "insert"
                RateListform.myItemCode = MyItem.Code
                RateListform.myItemName = MyItem.Billname
                RateListform.MyItem = MyItem
                RateListform.updateRateList_panelRates()
                RateListform.Enabled = True
                ShadowForm.Close()
                Me.Visible = False
                Return
            End If

            If meLoadAs = "QtyWisePriceList" Then
                ' The quantity-wise price list also receives the item's Ratea and Prate before
                ' updateRateList_panelRates runs.
                PriceListQtyWise.Enabled = True
                PriceListQtyWise.myItemCode = MyItem.Code
                PriceListQtyWise.myItemName = MyItem.Billname
                PriceListQtyWise.myItemRate = MyItem.Rates.Ratea
                PriceListQtyWise.myItemPrate = MyItem.Rates.Prate

                PriceListQtyWise.MyItem = MyItem
                PriceListQtyWise.updateRateList_panelRates()
                PriceListQtyWise.Enabled = True
                ShadowForm.Close()
                Me.Visible = False
                Return
            End If

            If meLoadAs = "setofItemsForm" Then
                ' setofItemsForm receives code, name, Ratea and Prate the same way, but not the
                ' MyItem object.
                setofItemsForm.Enabled = True
                setofItemsForm.myItemCode = MyItem.Code
                setofItemsForm.myItemName = MyItem.Billname
                setofItemsForm.myItemRate = MyItem.Rates.Ratea
                setofItemsForm.myItemPrate = MyItem.Rates.Prate
                setofItemsForm.updateRateList_panelRates()
                setofItemsForm.Enabled = True
                ShadowForm.Close()
                Me.Visible = False
                Return
            End If
            If meLoadAs = "OpticalDetailFormLenseR" Then
                ' Picking the right lens fills both the right and the left code and name with the
                ' same item, then calls Get_ItemDetail("R"). The left-lens pick below sets only
                ' the left side.
                OpticalDetailForm.Enabled = True
                OpticalDetailForm.myItemR_Code = MyItem.Code
                OpticalDetailForm.myItemR_Name = MyItem.Billname
                OpticalDetailForm.myItemL_Code = MyItem.Code
                OpticalDetailForm.myItemL_Name = MyItem.Billname
                OpticalDetailForm.Get_ItemDetail("R")
                ShadowForm.Close()
                Me.Visible = False
                Return
            End If
            If meLoadAs = "OpticalDetailFormLenseL" Then
                OpticalDetailForm.Enabled = True
                OpticalDetailForm.myItemL_Code = MyItem.Code
                OpticalDetailForm.myItemL_Name = MyItem.Billname
                OpticalDetailForm.Get_ItemDetail("L")
                ShadowForm.Close()
                Me.Visible = False
                Return
            End If
            If meLoadAs = "OpticalDetailFormFrame" Then
                ' The frame pick stores the frame code and name, then calls Get_ItemDetailCateg
                ' instead of Get_ItemDetail.
                OpticalDetailForm.Enabled = True
                OpticalDetailForm.itemFrameCode = MyItem.Code
                OpticalDetailForm.itemFramename = MyItem.Billname
                OpticalDetailForm.Get_ItemDetailCateg()
                ShadowForm.Close()
                Me.Visible = False
                Return
            End If
            If meLoadAs = "OpticalToolCalcFormBlankR" Then
                ' The right blank for OpticalToolCalcForm is also copied to the left fields and
                ' text box. The left pick below touches only the left side and moves to
                ' TxtLBaseBlank.
                OpticalToolCalcForm.Enabled = True
                OpticalToolCalcForm.myItemR_Code = MyItem.Code
                OpticalToolCalcForm.myItemR_Name = MyItem.Billname
                OpticalToolCalcForm.TxtRItemBlank.Text = MyItem.Billname
                OpticalToolCalcForm.myItemL_Code = MyItem.Code
                OpticalToolCalcForm.myItemL_Name = MyItem.Billname
                OpticalToolCalcForm.TxtLItemBlank.Text = MyItem.Billname
                OpticalToolCalcForm.TxtRBaseBlank.Focus()
                ShadowForm.Close()

                Me.Visible = False
                Return
            End If
            If meLoadAs = "OpticalToolCalcFormBlankL" Then
                OpticalToolCalcForm.Enabled = True
                OpticalToolCalcForm.myItemL_Code = MyItem.Code
                OpticalToolCalcForm.myItemL_Name = MyItem.Billname
                OpticalToolCalcForm.TxtLItemBlank.Text = MyItem.Billname
                OpticalToolCalcForm.TxtLBaseBlank.Focus()
                ShadowForm.Close()

                Me.Visible = False
                Return
            End If
            If meLoadAs = "OpticalPowerDetailFormLense" Then
                ' OpticalPowerDetailForm has a lens slot and a frame slot. The lens pick moves
                ' focus to txtF_name, while the frame pick fills txtF_name and sets no focus.
                OpticalPowerDetailForm.Enabled = True
                OpticalPowerDetailForm.myItemCode = MyItem.Code
                OpticalPowerDetailForm.myItemName = MyItem.Billname
                OpticalPowerDetailForm.txtItemName.Text = MyItem.Billname
                OpticalPowerDetailForm.txtF_name.Focus()
                ShadowForm.Close()

                Me.Visible = False
                Return
            End If
            If meLoadAs = "OpticalPowerDetailFormFrame" Then
                OpticalPowerDetailForm.Enabled = True
                OpticalPowerDetailForm.myFrameCode = MyItem.Code
                OpticalPowerDetailForm.myFrameName = MyItem.Billname
                OpticalPowerDetailForm.txtF_name.Text = MyItem.Billname
                ShadowForm.Close()

                Me.Visible = False
                Return
            End If
            If meLoadAs = "MapItemForm" Then
                ' The item is written into the current row of MapItemForm's grid. SecondName & ""
                ' turns Nothing into an empty string. The cursor moves down one row unless the
                ' current row is the last. With 5 rows and current index 2, 4 > 2 moves to index
                ' 3; at index 4 it stays.
                MapItemForm.Enabled = True
                MapItemForm.myItemCode = MyItem.Code
                MapItemForm.DGV.Item("code", MapItemForm.DGV.CurrentRow.Index).Value = MyItem.Code
                MapItemForm.DGV.Item("myList", MapItemForm.DGV.CurrentRow.Index).Value = MyItem.Billname
                MapItemForm.DGV.Item("mylistCode", MapItemForm.DGV.CurrentRow.Index).Value = MyItem.SecondName & ""
                If MapItemForm.DGV.Rows.Count - 1 > MapItemForm.DGV.CurrentRow.Index Then
                    MapItemForm.DGV.CurrentCell = MapItemForm.DGV.Rows(MapItemForm.DGV.CurrentRow.Index + 1).Cells("myList")
                End If
                MapItemForm.DGV.Enabled = True
                MapItemForm.DGV.Focus()
                ShadowForm.Close()
                Me.Visible = False
                Return
            End If
            If meLoadAs = "StitchingForm" Then
                ' The stitching caller gets the item as the dress, and focus moves to
                ' txtTrialDate.
                StitchingForm.Enabled = True
                StitchingForm.MyItemCode = MyItem.Code
                StitchingForm.myItemName = MyItem.Billname
                StitchingForm.txtDress.Text = MyItem.Billname
                StitchingForm.txtTrialDate.Focus()
                ShadowForm.Close()
                Me.Visible = False
                Return
            End If

            If meLoadAs = "transaction" Then
                ' The transaction path hands the item to the open bill form at TFindex, along with
                ' the grid row's secondtype text.
                newTranForm(TFindex).MyItem = MyItem
                newTranForm(TFindex).myItemSecondryDetail = DGV.Item("secondtype", DGV.CurrentRow.Index).Value & String.Empty
                ' With ItemRepeatIndication "F", the question comes before anything is passed. A
                ' positive result from ItemRepeated is shown as the record number, and answering
                ' No (MsgBox result 7) returns with the list still open.
                If setupmodule.Setting.ItemRepeatIndication = "F" Then
                    i = newTranForm(TFindex).ItemRepeated(MyItem.Code)
                    If i > 0 Then
                        reply = MsgBox("Eh..!" & vbCrLf & "Item Repeated on Record No. " & i & vbCrLf & "Want to Allowed", MsgBoxStyle.YesNo)
                        If reply = 7 Then
                            Return
                        End If
                    End If
                End If
                ' HSnCodeBlank is True only when the hsn cell is not DBNull and its value is 1 or
                ' 0. A DBNull hsn leaves it False, and the checks below also require a non-DBNull
                ' cell, so a missing hsn raises no GST message.
                Dim HSnCodeBlank As Boolean = False
                If IsDBNull(DGV.Item("hsn", DGV.CurrentRow.Index).Value) = False Then
                    If Val(DGV.Item("hsn", DGV.CurrentRow.Index).Value & String.Empty) = 1 Or Trim(DGV.Item("hsn", DGV.CurrentRow.Index).Value & String.Empty) = 0 Then
                        HSnCodeBlank = True
                    End If
                End If
                ' With GstWithoutHSN "I" the message is only a warning, and the item continues
                ' into the chain below. Both HSN checks apply only when mdistype is "S", GstApply
                ' is "Y" and transactionGST is "yes".
                If mdistype(TFindex) = "S" And setupmodule.Setting.GstApply = "Y" And transactionGST = "yes" Then
                    If setupmodule.Setting.GstWithoutHSN = "I" Then
                        If IsDBNull(DGV.Item("hsn", DGV.CurrentRow.Index).Value) = False Then
                            If HSnCodeBlank Then
                                MsgBox("HSN/SAC code Not Feeded in Items")
                            End If
                        End If
                    End If
                End If
                If mdistype(TFindex) = "S" And setupmodule.Setting.GstApply = "Y" And transactionGST = "yes" And setupmodule.Setting.GstWithoutHSN = "Y" And HSnCodeBlank And IsDBNull(DGV.Item("hsn", DGV.CurrentRow.Index).Value) = False Then
                    ' With GstWithoutHSN "Y" this first branch of the chain only shows the
                    ' message. None of the later branches run, so no item reaches the bill and the
                    ' list stays open.
                    MsgBox("Without HSN/SAC code Billing Not Allowed")
                    '''' Check Stock
                ElseIf Mid(MyItem.Billname, 1, 3) <> "$$$" And Mid(MyItem.Billname, 1, 3) <> "@@@" And setupmodule.Setting.StockNegative = "N" And (disType1(TFindex) = "G" Or disType1(TFindex) = "B" Or disType1(TFindex) = "Q" Or disType1(TFindex) = "O" Or disType1(TFindex) = "L") And IIf(MyItem.Code = newTranForm(TFindex).MyItemCode, Val(Val(DGV.Item("avStock", DGV.CurrentRow.Index).Value) + IIf(newTranForm(TFindex).myListModify, Val(newTranForm(TFindex).txtItemQty.Text) + Val(newTranForm(TFindex).txtItemQtyFree.Text), 0)) < 1, Val(DGV.Item("avStock", DGV.CurrentRow.Index).Value) < 1) Then
                    ' The stock check is skipped for bill names starting with "$$$" or "@@@". It
                    ' applies only with StockNegative "N" and disType1 G, B, Q, O or L. When the
                    ' item is the one on the line being edited, the line's quantity and free
                    ' quantity are added back in modify mode. For example, avStock 0 with qty 2
                    ' and free 1 gives 3 and passes, while avStock 0.5 for a new line is below 1
                    ' and is refused.
                    MsgBox("Stock Negative Not Allowed")
                ElseIf InStr(comptype, "FROZEN RENT") > 0 And Trim(setupmodule.Setting.Askbatch) = "Y" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D") Then
                    ' FROZEN RENT applies when comptype contains that text, Askbatch is "Y" and
                    ' the bill is P or D. It always starts a new batch whose number is the self
                    ' party code, bill number and first five characters of the bill date text,
                    ' joined by "/". The repeat notice appears after the list is hidden.
                    newTranForm(TFindex).Enabled = True
                    ' myItemMaxQty is avStock plus, only when myListModify is set, the qty and
                    ' free qty already on the line. For example, avStock 4 with qty 3 and free 1
                    ' on the modified line gives 8, and a new line gets 4.
                    newTranForm(TFindex).myItemMaxQty = Val(DGV.Item("avStock", DGV.CurrentRow.Index).Value) + IIf(newTranForm(TFindex).myListModify, Val(newTranForm(TFindex).txtItemQty.Text) + Val(newTranForm(TFindex).txtItemQtyFree.Text), 0)
                    newTranForm(TFindex).MyItemCode = MyItem.Code
                    newTranForm(TFindex).MyItemGroup = MyItem.Gcode
                    newTranForm(TFindex).MyItemCat = MyItem.Gcode2
                    newTranForm(TFindex).MyBatch = "new"
                    newTranForm(TFindex).update_itemdetail(False)
                    newTranForm(TFindex).txtItemBatch.Text = newTranForm(TFindex).MyPartyCodeSelf & "/" & newTranForm(TFindex).txtBillNo.Text & "/" & Mid(newTranForm(TFindex).txtBillDate.Text, 1, 5)
                    Me.Visible = False
                    ShadowForm.Close()
                    If setupmodule.Setting.ItemRepeatIndication = "I" Then
                        i = newTranForm(TFindex).ItemRepeated(MyItem.Code)
                        If i > 0 Then
                            MessageForm.meLoadFrom = Me
                            MessageForm.meFocusTo = DGV
                            MessageForm.msg1 = "Eh..!"
                            MessageForm.msg2 = "Item Repeated on Record No." & i
                            MessageForm.msg3 = "Press Any key to continue"
                            MessageForm.Show()
                        End If
                    End If
                    Return
                ElseIf Trim(setupmodule.Setting.Askbatch) = "Y" And (mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" And mdistype(TFindex) <> "v") Or Trim(setupmodule.Setting.Askbatch) = "Y" And setupmodule.Setting.BatchInOrder = "Y" And (mdistype(TFindex) = "V" Or mdistype(TFindex) = "X" Or mdistype(TFindex) = "v") Then
                    ' The power matrix opens when OpticalPowerMatrix is "Y", SecondType is "YES",
                    ' SecondName is not empty and at least one of Sec1 to Sec4 is non-zero.
                    ' pleasewaitform and WaitShadow are refreshed so the message paints before the
                    ' grid is built.
                    If (setupmodule.Setting.OpticalPowerMatrix = "Y" And MyItem.SecondType & String.Empty = "YES" And MyItem.SecondName.Length > 0 And (Val(MyItem.Sec1 & String.Empty) <> 0 Or Val(MyItem.Sec2 & String.Empty) <> 0 Or Val(MyItem.Sec3 & String.Empty) <> 0 Or Val(MyItem.Sec4 & String.Empty) <> 0)) Then
                        WaitShadow.Close()
                        WaitShadow.Show()
                        WaitShadow.ShadoAlign(pleasewaitform)
                        pleasewaitform.lblMsg1.Text = "Creating " & MyItem.SecondName
                        pleasewaitform.lblMsg2.Text = "into Grid"
                        pleasewaitform.Refresh()
                        WaitShadow.Refresh()
                        ' The matrix gets the same maximum quantity rule as the bill, plus the
                        ' list form's category, rate name and store.
                        OpticalMatirxForm.myItemMaxQty = Val(DGV.Item("avStock", DGV.CurrentRow.Index).Value) + IIf(newTranForm(TFindex).myListModify, Val(newTranForm(TFindex).txtItemQty.Text) + Val(newTranForm(TFindex).txtItemQtyFree.Text), 0)
                        OpticalMatirxForm.myItemCode = MyItem.Code
                        OpticalMatirxForm.myItemGroup = MyItem.Gcode
                        OpticalMatirxForm.myItemCat = myCategCode
                        OpticalMatirxForm.myItemRateName = myRateName
                        OpticalMatirxForm.myStore = myStore
                        ' For single vision the horizontal range runs Sec3 to Sec4 under the
                        ' "Cyl." heading and the vertical range Sec1 to Sec2 under "Sph.". The
                        ' second vertical label is blank and the rate is "0". Show is called
                        ' before Matrix_SingleVision fills the grid.
                        If MyItem.SecondName = "SINGLE VISION" Or MyItem.SecondName = "SINGLE VISION GLASS" Then
                            OpticalMatirxForm.meLoadFrom = newTranForm(TFindex)
                            OpticalMatirxForm.meFocusTo = newTranForm(TFindex).DGV
                            OpticalMatirxForm.myReportStyle = MyItem.SecondName
                            OpticalMatirxForm.lblHoriHead.Text = "Cyl."
                            OpticalMatirxForm.lblV1.Text = "Sph."
                            OpticalMatirxForm.lblV2.Text = ""
                            OpticalMatirxForm.horizS = Val(MyItem.Sec3 & String.Empty)
                            OpticalMatirxForm.horizE = Val(MyItem.Sec4 & String.Empty)
                            OpticalMatirxForm.vertS = Val(MyItem.Sec1 & String.Empty)
                            OpticalMatirxForm.vertE = Val(MyItem.Sec2 & String.Empty)
                            OpticalMatirxForm.myEye = MyItem.Sec9 & String.Empty
                            OpticalMatirxForm.myItemName = MyItem.Billname
                            OpticalMatirxForm.myItemRate = CStr(0)
                            OpticalMatirxForm.Show()
                            OpticalMatirxForm.Matrix_SingleVision()
                        ElseIf MyItem.SecondName = "BI-FOCAL" Or MyItem.SecondName = "PROGRESSIVE" Or MyItem.SecondName = "CONTACT LENSE" Or MyItem.SecondName = "BLANK" Then
                            ' Bi-focal, progressive, contact lens and blank items also get an add
                            ' range Sec7 to Sec8 and axis Sec5. BLANK builds through Matrix_BLANK
                            ' and the rest through Matrix_BiFocal. Any other SecondName opens no
                            ' matrix, and only the wait forms are closed.
                            OpticalMatirxForm.meLoadFrom = newTranForm(TFindex)
                            OpticalMatirxForm.meFocusTo = newTranForm(TFindex).DGV
                            OpticalMatirxForm.lblHoriHead.Text = "Add."
                            OpticalMatirxForm.lblV1.Text = "Sph."
                            OpticalMatirxForm.lblV2.Text = "Cyl."
                            OpticalMatirxForm.addS = Val(MyItem.Sec7 & String.Empty)
                            OpticalMatirxForm.addE = Val(MyItem.Sec8 & String.Empty)
                            OpticalMatirxForm.horizS = Val(MyItem.Sec3 & String.Empty)
                            OpticalMatirxForm.horizE = Val(MyItem.Sec4 & String.Empty)
                            OpticalMatirxForm.vertS = Val(MyItem.Sec1 & String.Empty)
                            OpticalMatirxForm.vertE = Val(MyItem.Sec2 & String.Empty)
                            OpticalMatirxForm.axis = Val(MyItem.Sec5 & String.Empty)
                            OpticalMatirxForm.myEye = MyItem.Sec9 & String.Empty
                            OpticalMatirxForm.myReportStyle = MyItem.SecondName
                            OpticalMatirxForm.myItemName = MyItem.Billname
                            OpticalMatirxForm.myItemRate = CStr(0)
                            OpticalMatirxForm.Show()
                            If MyItem.SecondName = "BLANK" Then
                                OpticalMatirxForm.Matrix_BLANK()
                            Else
                                OpticalMatirxForm.Matrix_BiFocal()
                            End If
                        End If
                        pleasewaitform.Close()
                        WaitShadow.Close()

                    ElseIf setupmodule.Setting.OpticalPowerMatrix = "Y" And MyItem.SecondType = "YES" And MyItem.SecondName.Length > 0 And (Val(MyItem.Sec1 & String.Empty) = 0 Or Val(MyItem.Sec2 & String.Empty) = 0 Or Val(MyItem.Sec3 & String.Empty) = 0 Or Val(MyItem.Sec4 & String.Empty) = 0) Then
                        ' This branch is reached only when Sec1 to Sec4 are all zero, because its
                        ' other conditions equal the matrix branch's. Focus returns to the bill's
                        ' grid without passing the item.
                        newTranForm(TFindex).Enabled = True
                        newTranForm(TFindex).DGV.Enabled = True
                        newTranForm(TFindex).DGV.Focus()

                    ElseIf (setupmodule.Setting.AskExtraItemDetailAt = "B" And (setupmodule.Setting.AskExtraItemDetail = "Y" Or setupmodule.Setting.AskExtraItemDetail = "I" Or (setupmodule.Setting.AskExtraItemDetail = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D")))) And (DGV.Item("secondtype", DGV.CurrentRow.Index).Value & String.Empty = "YES") Then
                        ' The extra detail prompt runs when AskExtraItemDetailAt is "B" and
                        ' AskExtraItemDetail is "Y" or "I", or "R" on a P or D bill, for rows
                        ' whose secondtype is "YES".
                        newTranForm(TFindex).Call_ExtraDetail()
                    ElseIf setupmodule.Setting.AskItemWiseBatch = "Y" And (UCase(DGV.Item("secondtype", DGV.CurrentRow.Index).Value & String.Empty) = "NO") Then
                        ' With AskItemWiseBatch "Y", rows whose secondtype is "NO" in any case
                        ' skip the batch list. Any open Batchform and ShadowForm1 are closed, and
                        ' the item goes in as a new batch.
                        Batchform.Close()
                        ShadowForm1.Close()
                        newTranForm(TFindex).Enabled = True
                        newTranForm(TFindex).myItemMaxQty = Val(DGV.Item("avStock", DGV.CurrentRow.Index).Value) + IIf(newTranForm(TFindex).myListModify, Val(newTranForm(TFindex).txtItemQty.Text) + Val(newTranForm(TFindex).txtItemQtyFree.Text), 0)
                        newTranForm(TFindex).MyItemCode = MyItem.Code
                        newTranForm(TFindex).MyItemGroup = MyItem.Gcode
                        newTranForm(TFindex).MyItemCat = MyItem.Gcode2
                        newTranForm(TFindex).MyBatch = "new"
                        newTranForm(TFindex).update_itemdetail(False)
                        If setupmodule.Setting.ItemRepeatIndication = "I" Then
                            i = newTranForm(TFindex).ItemRepeated(MyItem.Code)
                            If i > 0 Then
                                MessageForm.meLoadFrom = Me
                                MessageForm.meFocusTo = DGV
                                MessageForm.msg1 = "Eh..!"
                                MessageForm.msg2 = "Item Repeated on Record No." & i
                                MessageForm.msg3 = "Press Any key to continue"
                                MessageForm.Show()
                            End If
                        End If
                    Else
                        ' In all other cases the item's batches are read from probat over a new
                        ' OleDb connection, which stays open across both query passes below.
                        Dim connbatch As New OleDbConnection
                        connbatch.ConnectionString = connectionString
                        connbatch.Open()
                        Dim blank_itemAllowed As Boolean = False
                        Dim stockOn As String = String.Empty
                        ' Stock comes from the store column when a store is chosen, the Store
                        ' setting is not "01" and myStore is not "Z". Otherwise it comes from
                        ' balance. For example, myStore "03" reads stq_03.
                        If Not myStore = "" And setupmodule.Setting.Store <> "01" And myStore <> "Z" Then
                            stockOn = "stq_" & myStore
                        Else
                            stockOn = "balance"
                        End If
' The query text is rebuilt on each pass because blank_itemAllowed changes between the first and
' the second pass.
NewItemSearch:
                        Dim batchstr As String = "select code,(" & stockOn & "+B_D-o_d) AS avStock,batchno,sph,cyl,axis,addd,wtQty,htQty from probat where code=? "
                        Dim lotByParty As Boolean = False
                        ' On the first pass, unless Withitemintransaction is S, L or P, only
                        ' batches whose stock rounded to DeciStock places is non-zero are kept.
                        ' With DeciStock 2, a stock of 0.004 rounds to 0.00 and is dropped.
                        If blank_itemAllowed = False And setupmodule.Setting.Withitemintransaction <> "S" And setupmodule.Setting.Withitemintransaction <> "L" And setupmodule.Setting.Withitemintransaction <> "P" Then
                            batchstr = batchstr & " AND ROUND(" & stockOn & "+B_D-o_d," & setupmodule.Setting.DeciStock & ")<>0 "
                        End If
                        If InStr(comptype, "FROZEN RENT") > 0 And setupmodule.Setting.LotOnNumberDateBasis = "Y" And setupmodule.Setting.LotListAsPerPartyCode = "Y" And newTranForm(TFindex).MyPartyCodeSelf.Trim.Length > 0 Then
                            ' When lots follow the party code, only batch numbers beginning with
                            ' the self party code are kept. For a code "AB1", the first 3
                            ' characters of batchno must equal it.
                            batchstr = batchstr & " AND " & SubstringCmd & "(batchno,1," & Len(newTranForm(TFindex).MyPartyCodeSelf) & ")=? "
                            lotByParty = True
                        End If
                        Dim batchada As New OleDbDataAdapter(batchstr, connbatch)
                        ' OleDb fills "?" markers by position, not by name, so @code must be added
                        ' before @party to match the order of the markers in batchstr.
                        batchada.SelectCommand.Parameters.AddWithValue("@code", Val(MyItem.Code))
                        If lotByParty Then
                            batchada.SelectCommand.Parameters.AddWithValue("@party", newTranForm(TFindex).MyPartyCodeSelf)
                        End If
                        Dim batchds As New DataSet
                        batchada.Fill(batchds, "batch")
                        ' If the first pass finds nothing, a second pass runs with
                        ' blank_itemAllowed True, which drops the non-zero stock filter. The flag
                        ' is then True, so an empty second result does not loop again.
                        If batchds.Tables("batch").Rows.Count = 0 AndAlso blank_itemAllowed = False Then
                            blank_itemAllowed = True
                            GoTo NewItemSearch
                        End If
                        connbatch.Close()
                        ' Auto-select runs when there is exactly one batch, AutoSelectBatch is "Y"
                        ' and the bill is S or L. The batch's stock feeds myItemMaxQty and its
                        ' number becomes myItemBatch without showing the batch list.
                        If batchds.Tables("batch").Rows.Count = 1 AndAlso setupmodule.Setting.AutoSelectBatch = "Y" AndAlso (mdistype(TFindex) = "S" Or mdistype(TFindex) = "L") Then
                            Dim rw As DataRow = batchds.Tables("batch").Rows(0)
                            newTranForm(TFindex).Enabled = True
                            newTranForm(TFindex).myItemMaxQty = Val(rw("avStock")) + IIf(newTranForm(TFindex).myListModify, Val(newTranForm(TFindex).txtItemQty.Text) + Val(newTranForm(TFindex).txtItemQtyFree.Text), 0)
                            newTranForm(TFindex).myItemBatch = rw("batchno") & ""
                            ' Power columns are copied only when comptype contains "OPTICALS" and
                            ' OpticalPower is "Y". Timber sizes need comptype to equal "TIMBER
                            ' MERCHANT" exactly.
                            If InStr(comptype, "OPTICALS") > 0 Then
                                If setupmodule.Setting.OpticalPower = "Y" Then
                                    newTranForm(TFindex).myOptiSph = rw("sph") & String.Empty
                                    newTranForm(TFindex).myOptiCyl = rw("cyl") & String.Empty
                                    newTranForm(TFindex).myOptiAxis = rw("axis") & String.Empty
                                    newTranForm(TFindex).myOptiAdd = rw("addd") & String.Empty
                                End If
                            ElseIf comptype = "TIMBER MERCHANT" Then
                                newTranForm(TFindex).myTimberWtQty = Val(rw("wtQty"))
                                newTranForm(TFindex).myTimberHtQty = Val(rw("htQty"))
                            End If
                            newTranForm(TFindex).MyBatch = "old"
                            If setupmodule.Setting.SizeStockMRPwise = "Y" Then
                                ' With SizeStockMRPwise "Y" the batch MRP box takes the item's
                                ' Mrp.
                                newTranForm(TFindex).txtItemBatchMRP.Text = MyItem.Rates.Mrp
                            End If
                            newTranForm(TFindex).MyItemCode = MyItem.Code
                            newTranForm(TFindex).myItemName = MyItem.Billname
                            newTranForm(TFindex).update_itemdetail(False)
                        ElseIf batchds.Tables("batch").Rows.Count > 0 Then
                            ' With several batches, or one batch without auto-select, the bill is
                            ' marked for an existing batch and Batchform opens inside ShadowForm1
                            ' with the item, store and rate details.
                            newTranForm(TFindex).MyBatch = "old"
                            newTranForm(TFindex).Visible = True
                            newTranForm(TFindex).MyItemCode = MyItem.Code
                            newTranForm(TFindex).myItemName = MyItem.Billname
                            ShadowForm1.Close()
                            ShadowForm1.Show()
                            Batchform.myItemCode = MyItem.Code
                            Batchform.myItemName = MyItem.Billname
                            Batchform.myStore = myStore
                            Batchform.myStoreName = myStoreName
                            Batchform.myItemSecondryDetail = MyItem.SecondType
                            Batchform.meLoadFrom = "transaction"
                            Batchform.myLoadRate = myLoadRate
                            ShadowForm1.ShadoAlign(Batchform)
                            ' The optical layout starts on txtSph when comptype contains "OPTICAL"
                            ' and ShoeDistributorsWorking is "N". Otherwise focus goes to the
                            ' batch grid.
                            If InStr(comptype, "OPTICAL") > 0 And setupmodule.Setting.ShoeDistributorsWorking = "N" Then
                                Batchform.txtSph.Focus()
                            Else
                                Batchform.DGV.Focus()
                            End If
                            If setupmodule.Setting.ItemRepeatIndication = "I" Then
                                ' Here the repeat notice returns to Batchform's grid rather than
                                ' this list, since Batchform is the form left open.
                                Dim repeatNo As Integer = newTranForm(TFindex).ItemRepeated(MyItem.Code)
                                If repeatNo > 0 Then
                                    MessageForm.meLoadFrom = Batchform
                                    MessageForm.meFocusTo = Batchform.DGV
                                    MessageForm.msg1 = "Eh..!"
                                    MessageForm.msg2 = "Item Repeated on Record No." & repeatNo
                                    MessageForm.msg3 = "Press Any key to continue"
                                    MessageForm.Show()
                                End If
                            End If
                        Else
                            ' No batch rows even with zero stock allowed, so the item goes in as a
                            ' new batch sized from the list's avStock.
                            Batchform.Close()
                            ShadowForm1.Close()
                            newTranForm(TFindex).Enabled = True
                            newTranForm(TFindex).myItemMaxQty = Val(DGV.Item("avStock", DGV.CurrentRow.Index).Value) + IIf(newTranForm(TFindex).myListModify, Val(newTranForm(TFindex).txtItemQty.Text) + Val(newTranForm(TFindex).txtItemQtyFree.Text), 0)
                            newTranForm(TFindex).MyItemCode = MyItem.Code
                            newTranForm(TFindex).MyItemGroup = MyItem.Gcode
                            newTranForm(TFindex).MyItemCat = MyItem.Gcode2
                            newTranForm(TFindex).MyBatch = "new"
                            newTranForm(TFindex).update_itemdetail(False)
                            If setupmodule.Setting.ItemRepeatIndication = "I" Then
                                i = newTranForm(TFindex).ItemRepeated(MyItem.Code)
                                If i > 0 Then
                                    MessageForm.meLoadFrom = Me
                                    MessageForm.meFocusTo = DGV
                                    MessageForm.msg1 = "Eh..!"
                                    MessageForm.msg2 = "Item Repeated on Record No." & i
                                    MessageForm.msg3 = "Press Any key to continue"
                                    MessageForm.Show()
                                End If
                            End If
                        End If
                    End If
                    ' After any branch of this batch chain, including the matrix and extra detail
                    ' paths, the list is hidden and the shadow closed.
                    Me.Visible = False
                    ShadowForm.Close()
                Else
                    If setupmodule.Setting.BagWeightInTransaction = "Y" Then
                        ' Without batch asking, BagWeightInTransaction "Y" hands control to
                        ' Call_ExtraDetailWeight and returns before any item fields are set.
                        newTranForm(TFindex).Call_ExtraDetailWeight()
                        Me.Visible = False
                        ShadowForm.Close()
                        Return
                    End If
                    ' The plain path sets maximum quantity, code, group and category. MyBatch is
                    ' not set on this path.
                    newTranForm(TFindex).myItemMaxQty = Val(DGV.Item("avStock", DGV.CurrentRow.Index).Value) + IIf(newTranForm(TFindex).myListModify, Val(newTranForm(TFindex).txtItemQty.Text) + Val(newTranForm(TFindex).txtItemQtyFree.Text), 0)
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).MyItemCode = MyItem.Code
                    newTranForm(TFindex).MyItemGroup = MyItem.Gcode
                    newTranForm(TFindex).MyItemCat = MyItem.Gcode2
                    newTranForm(TFindex).update_itemdetail(False)
                    Me.Visible = False
                    ShadowForm.Close()
                    If setupmodule.Setting.ItemRepeatIndication = "I" Then
                        i = newTranForm(TFindex).ItemRepeated(MyItem.Code)
                        If i > 0 Then
                            MessageForm.meLoadFrom = Me
                            MessageForm.meFocusTo = DGV
                            MessageForm.msg1 = "Eh..!"
                            MessageForm.msg2 = "Item Repeated on Record No." & i
                            MessageForm.msg3 = "Press Any key to continue"
                            MessageForm.Show()
                        End If
                    End If
                End If
            End If
            If meLoadAs = "itemedit" Then
                ' Edit permission "N" or "H" blocks the editor. StopForm is shown inside
                ' WaitShadow while this form is disabled.
                If UserPower.MasterMenu.ItemEdit = "N" Or UserPower.MasterMenu.ItemEdit = "H" Then
                    Me.Enabled = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                Else
                    ' The editor opens for the chosen item, loaded through Fill_ItemDetail, with
                    ' focus on txtContinue.
                    ShadowForm1.Show()
                    itemeditform.meLoadFrom = Me.Name
                    itemeditform.meLoadAs = "itemedit"
                    itemeditform.MyItemCode = MyItem.Code
                    ShadowForm1.ShadoAlign(itemeditform)
                    itemeditform.lblTitle.Text = "EDIT ITEM"
                    itemeditform.Fill_ItemDetail(MyItem.Code, Nothing)
                    itemeditform.txtContinue.Focus()
                    Me.Enabled = False
                End If
            End If
            If meLoadAs = "itemdel" Then
                If UserPower.MasterMenu.ItemDelete = "N" Or UserPower.MasterMenu.ItemDelete = "H" Then
                    Me.Enabled = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                Else
                    Dim chkTranOld As Boolean = False
                    ' CheckOldRecord looks up the item code with "dis", "code" and 2. A True
                    ' result refuses the delete before the editor opens.
                    chkTranOld = CheckOldRecord("dis", "code", MyItem.Code.ToString, 2)
                    If chkTranOld Then
                        MsgBox("Some transaction found!, you cant delete this item")
                        Return
                    End If
                    ' Delete mode shows the item read-only by disabling panelMain, opens the
                    ' "delete" shadow panel and puts focus on btnDeleteNo.
                    itemeditform.meLoadFrom = Me.Name
                    itemeditform.meLoadAs = "itemdel"
                    ShadowForm1.Show()
                    ShadowForm1.ShadoAlign(itemeditform)
                    itemeditform.Fill_ItemDetail(MyItem.Code, Nothing)
                    itemeditform.panelMain.Enabled = False
                    itemeditform.Shadow("delete")
                    itemeditform.btnDeleteNo.Focus()
                    Me.Enabled = False
                End If
            End If
        ElseIf keycode = 27 Then
            ' Escape. The bricks caller returns to txtEntryNo with its item left unchanged.
            If meLoadAs = "bricksdetailform" Then
                Me.Visible = False
                ShadowForm.Close()
                bricksdetailform.Enabled = True
                bricksdetailform.txtEntryNo.Focus()
            End If
            ' This check does not depend on meLoadAs, so it can run together with one of the
            ' branches below.
            If RateListform.checkRateList = 1 Then
                Me.Visible = False
                RateListform.Enabled = True
                RateListform.DGV.Focus()
            End If
            If meLoadAs = "multiselect" Then
                ' In multiselect mode Escape returns to whichever report form opened the list,
                ' named by meCallFrom, at its date-from box.
                If meCallFrom = "DailyGroupReportForm" Then
                    Me.Visible = False
                    ShadowForm.Close()
                    DailyGroupReportForm.Enabled = True
                    DailyGroupReportForm.txtDateFrom.Focus()
                ElseIf meCallFrom = modifyTransactionform.Name Then
                    ' The modify-transaction caller is the instance at mTFind. Its item code list
                    ' is cleared, and this form is closed rather than hidden.
                    Me.Close()
                    ShadowForm.Close()
                    modTranForm(mTFind).Enabled = True
                    modTranForm(mTFind).MyItemCodeListReport = ""
                    modTranForm(mTFind).txtRemarkCond.Focus()
                ElseIf meCallFrom = "DailyDiscountStatementForm" Then
                    Me.Visible = False
                    ShadowForm.Close()
                    DailyDiscountStatementForm.Enabled = True
                    DailyDiscountStatementForm.txtDateFrom.Focus()
                ElseIf meCallFrom = "DailyPartyReportForm" Then
                    Me.Visible = False
                    ShadowForm.Close()
                    DailyPartyReportForm.Enabled = True
                    DailyPartyReportForm.txtDateFrom.Focus()
                ElseIf meCallFrom = "DailySupplierReportForm" Then
                    Me.Visible = False
                    ShadowForm.Close()
                    DailySupplierReportForm.Enabled = True
                    DailySupplierReportForm.txtDateFrom.Focus()
                ElseIf meCallFrom = DoctorReportForm.Name Then
                    Me.Visible = False
                    ShadowForm.Close()
                    DoctorReportForm.Enabled = True
                    DoctorReportForm.txtDateFrom.Focus()
                ElseIf meCallFrom = PetrolPumpDayWiseRatesForm.Name Then
                    PetrolPumpDayWiseRatesForm.Enabled = True
                    PetrolPumpDayWiseRatesForm.txtDateFrom.Focus()
                    Me.Close()
                    ShadowForm.Close()
                End If
            ElseIf meLoadAs = "itemedit" Or meLoadAs = "itemdel" Then
                ' From item editing or deleting, Escape closes the list, calls loadframe and gives
                ' control back to mainform.
                Me.Close()
                ShadowForm.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
            ElseIf meLoadAs = "transaction" Then
                ' The bill gets control back. disabletext runs and DGV_SelectionChanged refreshes
                ' the bill grid for its current row.
                newTranForm(TFindex).Focus()
                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).disabletext()
                newTranForm(TFindex).Focus()
                newTranForm(TFindex).DGV.Enabled = True
                newTranForm(TFindex).DGV.Focus()
                newTranForm(TFindex).DGV_SelectionChanged(newTranForm(TFindex).DGV, New System.EventArgs)
                Me.Visible = False
                ShadowForm.Close()

            ElseIf meLoadAs = MetreReadingForm.Name Then
                ' These stacked callers get their selection cleared, with code 0 and empty text,
                ' and pop the list and shadow arrays the same way Enter does.
                MetreReadingForm.myNewItemCode = 0
                MetreReadingForm.txtItem.Text = String.Empty
                MetreReadingForm.Enabled = True
                MetreReadingForm.txtItem.Focus()
                newItemListForm(ifIndex).Close()
                ifIndex = ifIndex - 1
                newShadowForm(IndexShadow).Close()
                IndexShadow = IndexShadow - 1
                Return
            ElseIf meLoadAs = DSRmachineForm.Name Then
                DSRmachineForm.myItemCode = 0
                DSRmachineForm.txtMachine.Text = String.Empty
                DSRmachineForm.Enabled = True
                DSRmachineForm.txtMachine.Focus()
                newItemListForm(ifIndex).Close()
                ifIndex = ifIndex - 1
                ShadowForm.Close()
                Return
            ElseIf meLoadAs = InventoryInAccountsForm.Name Then
                InventoryInAccountsForm.myItemCode = 0
                InventoryInAccountsForm.TextBox1.Text = String.Empty
                InventoryInAccountsForm.Enabled = True
                InventoryInAccountsForm.TextBox1.Focus()
                newItemListForm(ifIndex).Close()
                ifIndex = ifIndex - 1
                ShadowForm.Close()
                Return
            ElseIf meLoadAs = ISPForm.Name Then
                newISPForm(ISPindex).Enabled = True
                newISPForm(ISPindex).myItemCode = 0
                newISPForm(ISPindex).txtPlan.Text = ""
                newISPForm(ISPindex).txtPlan.Focus()
                newItemListForm(ifIndex).Close()
                ifIndex = ifIndex - 1
                ShadowForm.Close()
                Return
            ElseIf meLoadAs = "QtyWisePriceList" Then
                ' The price list and set-of-items callers keep their earlier item, and only their
                ' grid regains focus.
                PriceListQtyWise.Enabled = True
                PriceListQtyWise.DGV.Focus()
                ShadowForm.Close()
                Me.Visible = False
            ElseIf meLoadAs = "datewisePriceList" Then
                RateListform.Enabled = True
                RateListform.DGV.Focus()
                ShadowForm.Close()
                Me.Visible = False
            ElseIf meLoadAs = "setofItemsForm" Then
                setofItemsForm.Enabled = True
                setofItemsForm.DGV.Focus()
                ShadowForm.Close()
                Me.Visible = False
            ElseIf meLoadAs = "OpticalDetailFormLenseR" Then
                ' Escape from a right lens pick clears only the right side, even though picking a
                ' right lens fills both sides.
                OpticalDetailForm.Enabled = True
                OpticalDetailForm.myItemR_Code = ""
                OpticalDetailForm.myItemR_Name = ""
                OpticalDetailForm.txtItemNameR.Text = ""
                OpticalDetailForm.txtPartyName.Focus()
                ShadowForm.Close()
                Me.Visible = False
            ElseIf meLoadAs = "OpticalDetailFormLenseL" Then
                OpticalDetailForm.Enabled = True
                OpticalDetailForm.myItemL_Code = ""
                OpticalDetailForm.myItemL_Name = ""
                OpticalDetailForm.txtItemNameL.Text = ""
                OpticalDetailForm.txtPartyName.Focus()
                ShadowForm.Close()
                Me.Visible = False
            ElseIf meLoadAs = "OpticalDetailFormFrame" Then
                OpticalDetailForm.Enabled = True
                OpticalDetailForm.itemFrameCode = ""
                OpticalDetailForm.itemFramename = ""
                OpticalDetailForm.txtF_name.Text = ""
                OpticalDetailForm.txtF_name.Focus()
                ShadowForm.Close()
                Me.Visible = False
            ElseIf meLoadAs = "OpticalToolCalcFormBlankR" Then
                OpticalToolCalcForm.Enabled = True
                OpticalToolCalcForm.myItemR_Code = ""
                OpticalToolCalcForm.myItemR_Name = ""
                OpticalToolCalcForm.TxtRItemBlank.Text = ""
                OpticalToolCalcForm.TxtRItemBlank.Focus()
                ShadowForm.Close()
                Me.Visible = False
            ElseIf meLoadAs = "OpticalToolCalcFormBlankL" Then
                OpticalToolCalcForm.Enabled = True
                OpticalToolCalcForm.myItemL_Code = ""
                OpticalToolCalcForm.myItemL_Name = ""
                OpticalToolCalcForm.TxtLItemBlank.Text = ""
                OpticalToolCalcForm.TxtLItemBlank.Focus()
                ShadowForm.Close()
                Me.Visible = False
            ElseIf meLoadAs = "OpticalPowerDetailFormLense" Then
                OpticalPowerDetailForm.Enabled = True
                OpticalPowerDetailForm.myItemCode = ""
                OpticalPowerDetailForm.myItemName = ""
                OpticalPowerDetailForm.txtItemName.Text = ""
                OpticalPowerDetailForm.txtF_name.Focus()
                ShadowForm.Close()
                Me.Visible = False
            ElseIf meLoadAs = "OpticalPowerDetailFormFrame" Then
                OpticalPowerDetailForm.Enabled = True
                OpticalPowerDetailForm.myFrameCode = ""
                OpticalPowerDetailForm.myFrameName = ""
                OpticalPowerDetailForm.txtF_name.Text = ""
                OpticalPowerDetailForm.txtF_name.Focus()
                ShadowForm.Close()
                Me.Visible = False
            ElseIf meLoadAs = "MapItemForm" Then
                ' MapItemForm's grid row is left as it was.
                MapItemForm.Enabled = True
                MapItemForm.DGV.Enabled = True
                MapItemForm.DGV.Focus()
                ShadowForm.Close()
                Me.Visible = False
            ElseIf meLoadAs = "StitchingForm" Then
                StitchingForm.Enabled = True
                StitchingForm.txtDress.Focus()
                ShadowForm.Close()
                Me.Visible = False
            ElseIf meLoadAs = "WavesMergeForm_batch" Then
                ' The WavesMergeForm modes clear their own field, and the top list in
                ' newItemListForm is closed.
                WavesMergeForm.Enabled = True
                WavesMergeForm.myItemCode = 0
                WavesMergeForm.txtItem.Text = ""
                WavesMergeForm.txtItem.Focus()
                ShadowForm.Close()
                newItemListForm(ifIndex).Close()
                ifIndex = ifIndex - 1
            ElseIf meLoadAs = "WavesMergeForm_from" Then
                WavesMergeForm.Enabled = True
                WavesMergeForm.meMergeFrom = ""
                WavesMergeForm.txtFrom.Text = ""
                WavesMergeForm.txtFrom.Focus()
                ShadowForm.Close()
                newItemListForm(ifIndex).Close()
                ifIndex = ifIndex - 1
            ElseIf meLoadAs = "WavesMergeForm_to" Then
                WavesMergeForm.Enabled = True
                WavesMergeForm.meMergeTo = ""
                WavesMergeForm.txtTo.Text = ""
                WavesMergeForm.txtTo.Focus()
                ShadowForm.Close()
                newItemListForm(ifIndex).Close()
                ifIndex = ifIndex - 1
            End If
        End If
        ' Multiselect keys act on the "check" column. Keypad + checks and keypad - unchecks the
        ' row, Space toggles it, and each of these then moves one row down unless the row is the
        ' last. Keypad * and / set or clear every row.
        If meLoadAs = "multiselect" Then
            ' With 10 rows and current index 9, 9 < 9 fails, so the last row is checked and the
            ' cursor stays put.
            If keycode = 107 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If keycode = 109 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If keycode = 32 Then
                If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
                    DGV.Item("check", DGV.CurrentRow.Index).Value = False
                Else
                    DGV.Item("check", DGV.CurrentRow.Index).Value = True
                End If
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If keycode = 106 Then
                Dim i As Integer
                For i = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = True
                Next
            ElseIf keycode = 111 Then
                Dim i As Integer
                For i = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = False
                Next
            End If
        End If
        ' F2 opens the editor in "itemadd" mode, unless ItemAdd permission is "N" or "H", in which
        ' case StopForm is shown.
        If keycode = 113 Then
            '"F2" to add new item
            If UserPower.MasterMenu.ItemAdd = "N" Or UserPower.MasterMenu.ItemAdd = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                itemeditform.meLoadFrom = Me.Name
                itemeditform.lastkeycode = keycode
                itemeditform.meLoadAs = "itemadd"
                ShadowForm1.Close()
                ShadowForm1.Show()
                ShadowForm1.ShadoAlign(itemeditform)
                itemeditform.lblTitle.Text = "ADD NEW ITEM"
                Me.Enabled = False
                itemeditform.Show()
                itemeditform.txtContinue.Focus()
            End If
        End If
        ' F3 opens the current row's item for editing under the ItemEdit permission, passing the
        ' form's transactionGST as meAsGst.
        If keycode = 114 Then
            'F3 edit item
            If UserPower.MasterMenu.ItemEdit = "N" Or UserPower.MasterMenu.ItemEdit = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                MyItem = GetItemDetailsAsClass(Val(DGV.Item("code", DGV.CurrentRow.Index).Value))
                itemeditform.meLoadFrom = Me.Name
                itemeditform.meAsGst = transactionGST
                itemeditform.lastkeycode = keycode
                itemeditform.meLoadAs = "itemedit"
                ShadowForm1.Close()
                ShadowForm1.Show()
                itemeditform.MyItemCode = MyItem.Code
                ShadowForm1.ShadoAlign(itemeditform)
                itemeditform.lblTitle.Text = "EDIT ITEM"
                itemeditform.Fill_ItemDetail(MyItem.Code, Nothing)
                Me.Enabled = False
                itemeditform.Enabled = True
                itemeditform.Show()
                itemeditform.txtContinue.Focus()
                e.Handled = True
            End If
        End If
        If keycode = 115 Then
            '"F4" to add new item  opening
            MyItem = GetItemDetailsAsClass(Val(DGV.Item("code", DGV.CurrentRow.Index).Value))
            ' With Askbatch "Y", F4 shows this form's "choice" panel with the grid disabled.
            If setupmodule.Setting.Askbatch = "Y" Then
                DGV.Enabled = False
                Shadow("choice")
                btnRegister.Focus()
            Else
                Me.Enabled = False
                ' Otherwise a new Selectperiodform is stored at the next spIndex, and a new
                ' ShadowForm at the next IndexShadow. It is told to work on "items" for the chosen
                ' code and name.
                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = "items"
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).meFocusTo = DGV
                newSelectPeriodForm(spIndex).myLedgerId = MyItem.Code
                newSelectPeriodForm(spIndex).myLedgerName = MyItem.Billname
                newSelectPeriodForm(spIndex).myLedgerLoadAs = "items"
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                ' The period runs from financialyearfrom to the later of the two last transaction
                ' dates, bills or challans, in dd-MM-yyyy. Check_Dates runs once both boxes are
                ' filled.
                If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
                    newSelectPeriodForm(spIndex).txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
                Else
                    newSelectPeriodForm(spIndex).txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
                End If
                newSelectPeriodForm(spIndex).Check_Dates()
            End If
        End If

        If keycode = 116 Then
            '"F5" to refresh item
            Me.Enabled = False
            ' F5 reloads the item table with DataTable_Items(0, "") and rebuilds the grid while
            ' the form is disabled behind the wait message.
            pleasewaitform.lblMsg1.Text = "Refreshing Items"
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            WaitShadow.Refresh()
            pleasewaitform.Refresh()
            Me.Refresh()
            DataTable_Items(0, "")
            ItemList_grid()
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
            DGV.Focus()
        ElseIf keycode = 117 Then
            'F6 to view hsn list for transactions
            Me.Enabled = False
            ' F6 opens a new HsnSacListForm at the next hsnIndex, in "selecthsn" mode, with its
            ' own shadow pushed on newShadowForm.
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

        ElseIf keycode = 112 Then
            ' F1 recomputes the current item's balance through WavesSelfDoctor. The server variant
            ' is used when DataFrom is "server". The row detail is then redrawn.
            Me.Enabled = False
            If DataFrom = "server" Then
                WavesSelfDoctor.Items_Balance_atDataUpdateOnlyServer(Val(DGV.Item("code", DGV.CurrentRow.Index).Value), String.Empty, False)
            Else
                WavesSelfDoctor.Items_Balance_atDataUpdateOnly(Val(DGV.Item("code", DGV.CurrentRow.Index).Value), String.Empty, False)
            End If
            Me.Enabled = True
            DGV_SelectionChanged(DGV, New System.EventArgs)
        ElseIf keycode = 118 Then
            '"F7" to set wild  card in CODE AND NAME search
            Shadow("filter")
            ' F7 opens the "filter" panel and disables the grid. With Itmcode "A" focus goes to
            ' the code pattern box, otherwise to the name pattern box.
            If setupmodule.Setting.Itmcode = "A" Then
                txtCodeType.Focus()
            Else
                txtNameType.Focus()
            End If
            DGV.Enabled = False
        ElseIf keycode = 119 Then
            ' F8 opens the category list in multiselect mode. If that list has no rows it is
            ' closed at once and control returns to this grid.
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            categaryListForm.meLoadAs = "multiselect"
            categaryListForm.meLoadFrom = Me
            ShadowForm2.ShadoAlign(categaryListForm)
            categaryListForm.DGV.Focus()
            If categaryListForm.DGV.Rows.Count <= 0 Then
                ShadowForm2.Close()
                categaryListForm.Close()
                Me.Enabled = True
                DGV.Focus()
            End If
        ElseIf keycode = 120 Then
            '"F9" for selection of group on the bases of which data is to load in grid
            Me.Enabled = False
            ' F9 opens the group list with loadFor "selectgroup" and meCallFrom "itemform", and
            ' backs out the same way when the list is empty.
            ShadowForm2.Close()
            ShadowForm2.Show()
            ItemGroupListForm.loadFor = "selectgroup"
            ItemGroupListForm.meCallFrom = "itemform"
            ShadowForm2.ShadoAlign(ItemGroupListForm)
            ItemGroupListForm.DGV.Focus()
            If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                ShadowForm2.Close()
                ItemGroupListForm.Close()
                Me.Enabled = True
                DGV.Focus()
            End If
        ElseIf keycode = 121 Then
            '"F10" to toggle between balance only(yes/no), here meBalanceOnly value is assign and grid is refresh is based on it.
            If meBalanceOnly = "yes" Then
                ' F10 toggles meBalanceOnly between "yes" and "no" and rebuilds the grid each
                ' time. The search label is cleared.
                meBalanceOnly = "no"
                ItemList_grid()
            Else
                meBalanceOnly = "yes"
                ItemList_grid()
            End If
            lblSearch.Text = ""
            e.Handled = True
        ElseIf keycode = 122 And setupmodule.Setting.Salt = "Y" Then
            '"F11" to set salt for search
            Me.Enabled = False
            ' F11 works only with the Salt setting "Y". Otherwise the key falls through untouched.
            ShadowForm2.Close()
            ShadowForm2.Show()
            SaltListForm.meLoadAs = "multiselect"
            SaltListForm.meLoadFrom = Me.Name
            ShadowForm2.ShadoAlign(SaltListForm)
            ' When the row has a non-blank gcode3, its trimmed value is wrapped in single quotes
            ' for get_Salt, and the result becomes the salt list's search text before DirectSerch
            ' runs.
            If Not IsDBNull(DGV.Item("gcode3", DGV.CurrentRow.Index).Value) Then
                If Trim(DGV.Item("gcode3", DGV.CurrentRow.Index).Value).Length > 0 Then
                    SaltListForm.lblSearch.Text = get_Salt("'" & Trim(DGV.Item("gcode3", DGV.CurrentRow.Index).Value) & "'")
                    SaltListForm.DirectSerch()
                End If
            End If
            SaltListForm.DGV.Focus()
        End If
        ' Delete follows the same path as Enter in "itemdel" mode, but first returns when there is
        ' no current row.
        If e.KeyCode = Keys.Delete Then
            '"delete"
            If UserPower.MasterMenu.ItemDelete = "N" Or UserPower.MasterMenu.ItemDelete = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                If DGV.CurrentRow Is Nothing Then Return
                MyItem = GetItemDetailsAsClass(Val(DGV.Item("code", DGV.CurrentRow.Index).Value))
                Dim chkTranOld As Boolean = False
                chkTranOld = CheckOldRecord("dis", "code", MyItem.Code.ToString, 2)
                If chkTranOld Then
                    MsgBox("Some transaction found!, you cant delete this item")
                    Return
                End If
                itemeditform.meLoadFrom = Me.Name
                itemeditform.meLoadAs = "itemdel"
                ShadowForm1.Show()
                ShadowForm1.ShadoAlign(itemeditform)
                itemeditform.Fill_ItemDetail(MyItem.Code, Nothing)
                itemeditform.panelMain.Enabled = False
                itemeditform.Shadow("delete")
                itemeditform.btnDeleteNo.Focus()
                Me.Enabled = False
            End If
        End If
        ' Insert edits stock in place, under the StockOpening permission. With Askbatch "Y" it
        ' does nothing.
        If e.KeyCode = Keys.Insert Then
            '"Insert"
            If UserPower.MasterMenu.StockOpening = "N" Or UserPower.MasterMenu.StockOpening = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                Dim linex As Short = DGV.CurrentRow.Index
                If setupmodule.Setting.Askbatch = "Y" Then
                    Return
                Else
                    If DGV.Rows.Count > 0 Then
                        ' The stock box is placed over the current row. Each row below the first
                        ' displayed row moves it down 28 units from DGV.Top. With linex 10 and
                        ' first displayed row 6, Top is 112 plus DGV.Top.
                        If DGV.FirstDisplayedScrollingRowIndex > 0 Then
                            If linex >= DGV.CurrentRow.Index Then
                                txtStock.Top = ((linex - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                            End If
                        Else
                            If linex >= DGV.CurrentRow.Index Then
                                txtStock.Top = ((linex - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                            ElseIf DGV.CurrentRow.Index >= 1 Then
                                txtStock.Top = ((linex - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                            Else
                                txtStock.Top = 12
                            End If
                        End If
                        linex = DGV.CurrentRow.Index
                    End If
                    ' The balance is shown with DeciStock decimals. With DeciStock 3 the format is
                    ' "0.000", so 12.5 shows as 12.500. The grid is disabled while txtStock has
                    ' focus.
                    txtStock.Text = Format(Val(DGV.Item("balance", DGV.CurrentRow.Index).Value), "0." & New String("0"c, setupmodule.Setting.DeciStock))
                    DGV.Enabled = False
                    txtStock.Visible = True
                    txtStock.Focus()
                End If
            End If
        End If

        ' End and Home select the last or first row and put the cursor on its billname cell.
        If keycode = 35 Then
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("billname")
        End If
        If keycode = 36 Then
            DGV.Rows(0).Selected = True
            DGV.CurrentCell = DGV.Rows(0).Cells("billname")
        End If

        ' Down on the last row and Up on the first row play Play_LastRecordSound.
        If keycode = 40 Then
            If DGV.CurrentRow.Index = DGV.Rows.Count - 1 Then
                Play_LastRecordSound()
            End If
        ElseIf keycode = 38 Then 'up key
            If DGV.CurrentRow.Index = 0 Then
                Play_LastRecordSound()
            End If
        End If
    End Sub
#End Region
End Class
