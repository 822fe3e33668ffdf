' Handles a key pressed in the batch list grid, branching first on the key code and then on
' meLoadFrom, which names the form that opened this list. Enter passes the current row's batch
' back to that caller: a transaction form chosen by TFindex, the challan form, the merge form or
' the rate list. It then re-enables the caller and closes this form together with ShadowForm1. F2
' and F3 open batchaddform to add or edit a batch. Other keys delete a batch, edit stock in place,
' choose a period, toggle the balance filter, leave the list, flip a user setting or set row check
' marks. Each key is tested in its own If block, so one key can run more than one block; Enter on
' the opening-balance form reaches both the edit and the add block.
Imports WavesControlsLib

Partial Class Batchform
    Inherits Form

    ''' <summary>
    ''' keyCode is a Windows virtual key code: 13 Enter, 113 F2, 114 F3, 115 F4, 121 F10, 27 Escape,
    ''' 45 Insert, 32 Space, and 106, 107, 109 and 111 for the numpad *, +, - and / keys.
    ''' </summary>
    Public Sub DGVKeyDown(ByVal keyCode As Int32)
        If keyCode = 13 And DGV.Rows.Count > 0 Then
            ' The item is looked up again from the row's code, so MyItem reflects the selected row
            ' before the stock test reads its Billname.
            MyItem = item_module.GetItemDetailsAsClass(DGV("code", DGV.CurrentRow.Index).Value)

            If meLoadFrom = "transaction" Then

                ' A row is refused when stock may not go negative, the transaction type is one of
                ' G, B, Q, O or L, and the usable stock is below 1. When the same item and batch,
                ' or the same optical powers, are already on the line being modified, the quantity
                ' and free quantity on that line are added back. For example, avStock 0 plus a
                ' modified line of 3 plus 1 free gives 4, so the row is allowed; a fresh line with
                ' avStock 0 gives 0 < 1 and is blocked. Bill names starting with "$$$" skip the
                ' test. IIf evaluates every argument, so all the cells named in both branches are
                ' read.
                If Mid(MyItem.Billname, 1, 3) <> "$$$" And setupmodule.Setting.StockNegative = "N" And (disType1(TFindex) = "G" Or disType1(TFindex) = "B" Or disType1(TFindex) = "Q" Or disType1(TFindex) = "O" Or disType1(TFindex) = "L") And
                IIf(InStr(comptype, "OPTICALS") > 0, IIf(MyItem.Code = newTranForm(TFindex).MyItemCode And
                                                   DGV("sph", DGV.CurrentRow.Index).Value & "" = newTranForm(TFindex).txtSph.Text And
                                                   DGV("cyl", DGV.CurrentRow.Index).Value & "" = newTranForm(TFindex).txtCyl.Text And
                                                   DGV("axis", DGV.CurrentRow.Index).Value & "" = newTranForm(TFindex).txtAxis.Text And
                                                   DGV("addd", DGV.CurrentRow.Index).Value & "" = newTranForm(TFindex).txtAdd.Text, Val(Val(DGV("avStock", DGV.CurrentRow.Index).Value) + IIf(newTranForm(TFindex).myListModify, Val(newTranForm(TFindex).txtItemQty.Text) + Val(newTranForm(TFindex).txtItemQtyFree.Text), 0)) < 1, Val(DGV("avStock", DGV.CurrentRow.Index).Value) < 1), IIf(MyItem.Code = newTranForm(TFindex).MyItemCode And
                                                      DGV("batchno", DGV.CurrentRow.Index).Value & String.Empty = newTranForm(TFindex).txtItemBatch.Text, Val(Val(DGV("avStock", DGV.CurrentRow.Index).Value) + IIf(newTranForm(TFindex).myListModify, Val(newTranForm(TFindex).txtItemQty.Text) + Val(newTranForm(TFindex).txtItemQtyFree.Text), 0)) < 1, Val(DGV("avStock", DGV.CurrentRow.Index).Value) < 1)) Then
                    MsgBox("Stock Negative Not Allowed")
                Else
                    ' After the stock test passes, the expiry warnings below only show messages
                    ' and never stop the selection.
                    If meLoadFrom = "transaction" Then

                        ' Sales use the ExpDaySales window. The window is counted from whichever
                        ' is later, today or the bill date. For example, today the 10th, bill date
                        ' the 5th and ExpDaySales 30 put the limit 30 days after the 10th.
                        If mdistype(TFindex) = "S" And setupmodule.Setting.AskExp = "Y" And IsDate(DGV("expV", DGV.CurrentRow.Index).Value & "") Then
                            Dim MyExpDate As Date = Convert.ToDateTime(DGV("expV", DGV.CurrentRow.Index).Value & "")
                            Dim myexpDay As Date
                            If Date.Today.Date > Convert.ToDateTime(newTranForm(TFindex).txtBillDate.Text, DateCulture) Then
                                myexpDay = DateAdd(DateInterval.Day, Val(setupmodule.Setting.ExpDaySales), Date.Today.Date)
                            Else
                                myexpDay = DateAdd(DateInterval.Day, Val(setupmodule.Setting.ExpDaySales), Convert.ToDateTime(newTranForm(TFindex).txtBillDate.Text, DateCulture))
                            End If
                            ' A batch expiring on or before today is reported as expired.
                            ' Otherwise it is reported as near expiry if it falls inside the
                            ' window. Both messages appear only when the indicator setting is "I".
                            If MyExpDate <= Date.Today.Date Then
                                If setupmodule.Setting.ExpDaySalesIndicate = "I" Then
                                    MsgBox("Batch Expired")
                                End If
                            ElseIf myexpDay >= MyExpDate Then
                                If setupmodule.Setting.ExpDaySalesIndicate = "I" Then
                                    MsgBox("Near Expiry")
                                End If
                            End If
                        ElseIf mdistype(TFindex) = "P" And setupmodule.Setting.AskExp = "Y" And IsDate(DGV("expV", DGV.CurrentRow.Index).Value & "") Then
                            Dim MyExpDate As Date = Convert.ToDateTime(DGV("expV", DGV.CurrentRow.Index).Value & "")
                            Dim myexpDay As Date
                            If Date.Today.Date > Convert.ToDateTime(newTranForm(TFindex).txtBillDate.Text, DateCulture) Then
                                myexpDay = DateAdd(DateInterval.Day, Val(setupmodule.Setting.ExpDayPur), Date.Today.Date)
                            Else
                                myexpDay = DateAdd(DateInterval.Day, Val(setupmodule.Setting.ExpDayPur), Convert.ToDateTime(newTranForm(TFindex).txtBillDate.Text, DateCulture))
                            End If
                            If MyExpDate <= Date.Today.Date Then
                                If setupmodule.Setting.ExpDayPurIndicate = "I" Then
                                    MsgBox("Batch Expired")
                                End If
                            ElseIf myexpDay >= MyExpDate Then
                                If setupmodule.Setting.ExpDayPurIndicate = "I" Then
                                    MsgBox("Near Expiry")
                                End If
                            End If
                        End If
                        ' The batch is loaded by the row's tempid before the transaction form is
                        ' re-enabled and filled.
                        getBatchDetail(DGV("tempid", DGV.CurrentRow.Index).Value)
                        newTranForm(TFindex).Enabled = True
                        ' The maximum quantity follows the stock test above: available stock plus
                        ' whatever the line being modified already holds.
                        newTranForm(TFindex).myItemMaxQty = Val(DGV("avStock", DGV.CurrentRow.Index).Value) + IIf(newTranForm(TFindex).myListModify, Val(newTranForm(TFindex).txtItemQty.Text) + Val(newTranForm(TFindex).txtItemQtyFree.Text), 0)
                        newTranForm(TFindex).myItemBatch = DGV("batchno", DGV.CurrentRow.Index).Value & ""
                        ' Optical powers are passed only when OpticalPower is "Y"; timber
                        ' merchants receive width and height quantities instead.
                        If InStr(comptype, "OPTICALS") > 0 Then
                            If setupmodule.Setting.OpticalPower = "Y" Then
                                newTranForm(TFindex).myOptiSph = DGV("sph", DGV.CurrentRow.Index).Value & String.Empty
                                newTranForm(TFindex).myOptiCyl = DGV("cyl", DGV.CurrentRow.Index).Value & String.Empty
                                newTranForm(TFindex).myOptiAxis = DGV("axis", DGV.CurrentRow.Index).Value & String.Empty
                                newTranForm(TFindex).myOptiAdd = DGV("addd", DGV.CurrentRow.Index).Value & String.Empty
                            End If
                        ElseIf comptype = "TIMBER MERCHANT" Then
                            newTranForm(TFindex).myTimberWtQty = Val(DGV("wtQty", DGV.CurrentRow.Index).Value)
                            newTranForm(TFindex).myTimberHtQty = Val(DGV("htQty", DGV.CurrentRow.Index).Value)
                        End If
                        ' "old" marks the line as using an existing batch. Escape sets "new"
                        ' instead.
                        newTranForm(TFindex).MyBatch = "old"
                        If setupmodule.Setting.SizeStockMRPwise = "Y" Then
                            ' The unqualified MyBatch is this form's member, not the transaction
                            ' form's MyBatch flag set just above.
                            newTranForm(TFindex).txtItemBatchMRP.Text = MyBatch.Rates.Mrp
                        End If

                        ' The item code and name are copied back only when myItemCodeList is not
                        ' empty.
                        If myItemCodeList.Length > 0 Then
                            newTranForm(TFindex).MyItemCode = Val(DGV("code", DGV.CurrentRow.Index).Value & String.Empty)
                            newTranForm(TFindex).myItemName = DGV("billname", DGV.CurrentRow.Index).Value & String.Empty
                        End If
                        ' update_itemdetail runs while this form is still open. After it, this
                        ' form and its shadow are closed.
                        newTranForm(TFindex).update_itemdetail(False)
                        Me.Close()
                        ShadowForm1.Close()
                    End If
                End If
            ElseIf meLoadFrom = TempChallanForm.Name Then
                ' The challan form receives only the batch number and the "ratea" rate. It then
                ' refreshes through update_itemdetail(True).
                TempChallanForm.Enabled = True
                TempChallanForm.txtItemBatch.Text = DGV("batchno", DGV.CurrentRow.Index).Value & ""
                TempChallanForm.myItemRate = Val(DGV("ratea", DGV.CurrentRow.Index).Value & "")
                TempChallanForm.update_itemdetail(True)
                Me.Close()
                ShadowForm1.Close()
            ElseIf meLoadFrom = "stockstatus" Then
                ' For the stock status and item form callers, Enter does not return a batch. It
                ' locks the grid and opens the period panel, and the Home key puts the caret at
                ' the start of the from-date.
                DGV.Enabled = False
                panelSelectPeriod.Visible = True
                panelShadow.Visible = True
                txtDateFrom.Focus()
                SendKeys.Send("{Home}")

            ElseIf meLoadFrom = "itemform" Then
                DGV.Enabled = False
                panelSelectPeriod.Visible = True
                panelShadow.Visible = True
                txtDateFrom.Focus()
                SendKeys.Send("{Home}")
            ElseIf meLoadFrom = "WavesMergeForm_from" Then
                WavesMergeForm.Enabled = True
                If InStr(comptype, "OPTICAL") <> 0 Then
                    WavesMergeForm.myMergeFromInfo1 = DGV("sph", DGV.CurrentRow.Index).Value & ""
                    WavesMergeForm.myMergeFromInfo2 = DGV("cyl", DGV.CurrentRow.Index).Value & ""
                    WavesMergeForm.myMergeFromInfo3 = DGV("axis", DGV.CurrentRow.Index).Value & ""
                    WavesMergeForm.myMergeFromInfo4 = DGV("addd", DGV.CurrentRow.Index).Value & ""
                    WavesMergeForm.txtFrom.Text = DGV("sph", DGV.CurrentRow.Index).Value & ";" &
                        DGV("cyl", DGV.CurrentRow.Index).Value & ";" &
                        DGV("axis", DGV.CurrentRow.Index).Value & ";" &
                        DGV("addd", DGV.CurrentRow.Index).Value & ";"
                Else
                    WavesMergeForm.txtFrom.Text = DGV("batchno", DGV.CurrentRow.Index).Value & ""
                End If
                ' Focus moves on to the "to" box, so the next pick fills the other side of the
                ' merge.
                WavesMergeForm.txtTo.Focus()
                Me.Close()
                ShadowForm1.Close()
            ElseIf meLoadFrom = "WavesMergeForm_to" Then
                ' This mirrors the "from" branch for the target side and then moves focus to the
                ' merge button.
                WavesMergeForm.Enabled = True
                If InStr(comptype, "OPTICAL") <> 0 Then
                    WavesMergeForm.myMergeToInfo1 = DGV("sph", DGV.CurrentRow.Index).Value & ""
                    WavesMergeForm.myMergeToInfo2 = DGV("cyl", DGV.CurrentRow.Index).Value & ""
                    WavesMergeForm.myMergeToInfo3 = DGV("axis", DGV.CurrentRow.Index).Value & ""
                    WavesMergeForm.myMergeToInfo4 = DGV("addd", DGV.CurrentRow.Index).Value & ""
                    WavesMergeForm.txtTo.Text = DGV("sph", DGV.CurrentRow.Index).Value & ";" &
                        DGV("cyl", DGV.CurrentRow.Index).Value & ";" &
                        DGV("axis", DGV.CurrentRow.Index).Value & ";" &
                        DGV("addd", DGV.CurrentRow.Index).Value & ";"
                Else
                    WavesMergeForm.txtTo.Text = DGV("batchno", DGV.CurrentRow.Index).Value & ""
                End If
                WavesMergeForm.btnMerge.Focus()
                Me.Close()
                ShadowForm1.Close()
            ElseIf meLoadFrom = "RateListform_all" Or meLoadFrom = "RateListform_datewise" Then
                ' sn keeps the chosen row index for Modify_rates, and the grid stays disabled
                ' while rates are changed.
                sn = DGV.CurrentRow.Index
                DGV.Enabled = False
                Modify_rates()
            End If
            ' The stored key code is cleared once Enter has been handled.
            DGVKeyCode = 0
        End If
        ' And binds tighter than Or, so this reads as (F3 And a row to edit) Or (Enter And
        ' opening-balance form And a row to edit).
        If keyCode = 114 And DGV.Rows.Count > 0 Or keyCode = 13 And meLoadFrom = "ItemOpeningBalanceForm" And DGV.Rows.Count > 0 Then
            ' Editing needs the ItemEdit permission. Without it, nothing happens.
            If (UserPower.MasterMenu.ItemEdit = "Y") Then
                ' Because And binds tighter than Or, F3 always opens the editor. Enter on the
                ' opening-balance form opens it only when avStock is neither DBNull nor blank; the
                ' add block below takes the blank case.
                If keyCode = 114 Or keyCode = 13 And meLoadFrom = "ItemOpeningBalanceForm" And (Not (IsDBNull(DGV("avStock", DGV.CurrentRow.Index).Value) = True) _
                    AndAlso (Trim(DGV("avStock", DGV.CurrentRow.Index).Value) <> String.Empty)) Then
                    ' This form is disabled, and ShadowForm2 is closed and reshown before
                    ' batchaddform is aligned over it.
                    Enabled = False
                    Focus()
                    ShadowForm2.Close()
                    ShadowForm2.Show()
                    ' The editor is identified by the row's tempId. The optical powers are copied
                    ' only under the same OpticalPower rule as for transactions.
                    batchaddform.meLoadAs = "edit"
                    batchaddform.myTempId = DGV("tempId", DGV.CurrentRow.Index).Value
                    If InStr(comptype, "OPTICALS") > 0 Then
                        If setupmodule.Setting.OpticalPower = "Y" Then
                            batchaddform.mySph = DGV("sph", DGV.CurrentRow.Index).Value
                            batchaddform.myCyl = DGV("cyl", DGV.CurrentRow.Index).Value
                            batchaddform.myAxis = DGV("axis", DGV.CurrentRow.Index).Value
                            batchaddform.myAdd = DGV("addd", DGV.CurrentRow.Index).Value
                        End If
                    End If
                    ' Opening the editor from the opening-balance form switches it to StockOpening
                    ' mode and puts focus on its stock box instead of txtContinue.
                    If meLoadFrom = "ItemOpeningBalanceForm" Then
                        batchaddform.meLoadFor = "StockOpening"
                    End If
                    batchaddform.myStore = myStore
                    batchaddform.myItemName = myItemName
                    batchaddform.myBatch = DGV("batchno", DGV.CurrentRow.Index).Value
                    batchaddform.myItemCode = myItemCode
                    batchaddform.myItemCodeName = myItemCodeName & String.Empty
                    ShadowForm2.ShadoAlign(batchaddform)
                    ' Edit mode loads the existing batch; add mode below loads the item master
                    ' instead.
                    batchaddform.getBatct_UpdateForm(myItemCode, Nothing)
                    If meLoadFrom = "ItemOpeningBalanceForm" Then
                        batchaddform.txtStock.Focus()
                    Else
                        batchaddform.txtContinue.Focus()
                    End If
                End If
            End If
        End If
        ' F2 passes even on an empty grid. On the next line OrElse stops at keyCode = 113, so
        ' CurrentRow is not read in that case.
        If keyCode = 113 Or keyCode = 13 And meLoadFrom = "ItemOpeningBalanceForm" And DGV.Rows.Count > 0 Then
            ' AndAlso binds tighter than OrElse, so F2 always adds. Enter on the opening-balance
            ' form adds only when avStock is blank, which is the opposite of the edit test above.
            If keyCode = 113 OrElse (keyCode = 13 AndAlso meLoadFrom = "ItemOpeningBalanceForm") AndAlso Trim(DGV("avStock", DGV.CurrentRow.Index).Value & String.Empty) = String.Empty Then
                If (UserPower.MasterMenu.ItemAdd = "Y") Then
                    Enabled = False
                    Focus()
                    ShadowForm2.Close()
                    ShadowForm2.Show()
                    ' The add form is told it was opened from this form and starts with an empty
                    ' batch number.
                    batchaddform.meLoadFrom = Name
                    batchaddform.meLoadAs = "new"
                    If meLoadFrom = "ItemOpeningBalanceForm" Then
                        batchaddform.meLoadFor = "StockOpening"
                    End If
                    batchaddform.myStore = myStore
                    batchaddform.myItemName = myItemName
                    batchaddform.myBatch = ""
                    batchaddform.myItemCode = myItemCode
                    batchaddform.myItemCodeName = myItemCodeName & String.Empty
                    ShadowForm2.ShadoAlign(batchaddform)
                    batchaddform.getItemMasterDetail(myItemCode, Nothing)
                    batchaddform.txtContinue.Focus()
                Else
                    Enabled = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                End If
            End If
        End If
        ' F4 disables the grid and opens the period selection through Shadow("select").
        If keyCode = 115 Then
            DGV.Enabled = False
            Shadow("select")
            txtDateFrom.Focus()
            SendKeys.Send("{Home}")
        End If
        If keyCode = 121 Then
            ' F10 flips meBalanceOnly between "yes" and "no", and any other value becomes "yes".
            ' The grid is rebuilt and the search label cleared.
            If meBalanceOnly = "yes" Then
                meBalanceOnly = "no"
                BatchList_grid()
            Else
                meBalanceOnly = "yes"
                BatchList_grid()
            End If
            lblSearch.Text = ""
            DGVKeyCode = 0
        End If
        ' Delete needs the ItemDelete permission and a current row. The batch is removed only when
        ' no transaction refers to it.
        If keyCode = Keys.Delete AndAlso UserPower.MasterMenu.ItemDelete = "Y" Then
            If DGV.Rows.Count > 0 Then
                Dim i As Boolean = False
                ' Optical batches are matched on the four power values; other batches are matched
                ' on item code and batch number.
                If InStr(comptype, "OPTICAL") > 0 Then
                    i = CheckOldRecord_OPTICAL(myItemCode, DGV("sph", DGV.CurrentRow.Index).Value & String.Empty, DGV("cyl", DGV.CurrentRow.Index).Value & String.Empty, DGV("axis", DGV.CurrentRow.Index).Value & String.Empty, DGV("addd", DGV.CurrentRow.Index).Value & String.Empty)
                Else
                    i = CheckOldRecord_2Field("dis", "code", myItemCode.ToString, "=", "batch", DGV("batchno", DGV.CurrentRow.Index).Value, "=", 2, 1)
                End If
                If i = False Then
                    DeleteBatch()
                Else
                    MsgBox("Some Transaction found, Can't Delete")
                End If
            End If
        End If

        If keyCode = 27 Then
            If meLoadFrom = "transaction" Then
                ' Escape from a transaction sets checknewbatch to 1 before returning control.
                checknewbatch = 1

                ' When negative stock is barred for the listed transaction types, leaving without
                ' a batch sends the user back to the transaction grid. Otherwise the batch box is
                ' opened empty so a new batch can be typed.
                If setupmodule.Setting.StockNegative = "N" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") Then
                    newTranForm(TFindex).Focus()
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).disabletext()
                    newTranForm(TFindex).Focus()
                    newTranForm(TFindex).DGV.Enabled = True
                    newTranForm(TFindex).DGV.Focus()
                Else
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).VISIBLETEXT()
                    newTranForm(TFindex).txtItemBatch.Text = ""
                    newTranForm(TFindex).txtItemBatch.Focus()
                    ' "new" tells the transaction form that the batch does not come from this
                    ' list.
                    newTranForm(TFindex).MyBatch = "new"
                    newTranForm(TFindex).MyItemCode = myItemCode
                    newTranForm(TFindex).update_itemdetail(False)
                End If
                ShadowForm1.Close()
                Me.Close()
            ElseIf meLoadFrom = "stockstatus" Then
                ShadowForm1.Close()
                Me.Close()
                StockStatusForm.Enabled = True
                StockStatusForm.DGV.Enabled = True
                StockStatusForm.DGV.Focus()
            ElseIf meLoadFrom = "itemform" Then
                ShadowForm1.Close()
                Me.Close()
                newItemListForm(ifIndex).Enabled = True
                newItemListForm(ifIndex).DGV.Enabled = True
                newItemListForm(ifIndex).DGV.Focus()
            ElseIf meLoadFrom = "WavesMergeForm_from" Then
                ShadowForm1.Close()
                Me.Close()
                WavesMergeForm.Enabled = True
                WavesMergeForm.txtFrom.Text = ""
                WavesMergeForm.txtFrom.Focus()
            ElseIf meLoadFrom = "WavesMergeForm_to" Then
                ShadowForm1.Close()
                Me.Close()
                WavesMergeForm.Enabled = True
                WavesMergeForm.txtTo.Text = ""
                WavesMergeForm.txtTo.Focus()
            ElseIf meLoadFrom = "ItemOpeningBalanceForm" Then
                ShadowForm1.Close()
                Me.Close()
                ItemOpeningBalanceForm.Enabled = True
                ItemOpeningBalanceForm.DGV.Enabled = True
                ItemOpeningBalanceForm.DGV.Focus()
            ElseIf meLoadFrom = "RateListform_Ledger" Or meLoadFrom = "RateListform_all" Or meLoadFrom = "RateListform_datewise" Then
                ShadowForm1.Close()
                Me.Close()
                RateListform.Enabled = True
                RateListform.DGV.Focus()
            End If
        ElseIf keyCode = 45 And InStr(comptype, "OPTICAL") = 0 Then
            If UserPower.MasterMenu.StockOpening = "N" Or UserPower.MasterMenu.StockOpening = "H" Then
                Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                ' Setting the selection colours to the plain colours hides the row highlight while
                ' txtStock is laid over the row.
                DGV.DefaultCellStyle.SelectionBackColor = BackColor
                DGV.DefaultCellStyle.SelectionForeColor = colorMybaseTextFore
                If DGV.Rows.Count > 0 Then
                    ' txtStock is moved 25 pixels per row below the first visible row. For
                    ' example, row 7 with row 4 first shown puts it 75 pixels below the grid top.
                    txtStock.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 25
                End If
                ' The balance is shown with DeciStock decimals. For example, DeciStock 3 turns
                ' 12.5 into "12.500".
                txtStock.Text = Format(Val(DGV("balance", DGV.CurrentRow.Index).Value), "0." + New String("0", setupmodule.Setting.DeciStock))
                DGV.Enabled = False
                txtStock.Visible = True
                txtStock.Focus()
            End If
        End If


        ' Check-mark keys act only in the rate list modes "all" and "datewise".
        If meLoadFrom = "RateListform_all" Or meLoadFrom = "RateListform_datewise" Then
            ' Numpad + checks the current row and - unchecks it. Each then moves to the next row's
            ' check cell, except on the last row.
            If keyCode = 107 Then
                DGV("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If keyCode = 109 Then
                DGV("check", DGV.CurrentRow.Index).Value = False

                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            ' Space toggles the current row's check mark and also advances unless the row is the
            ' last.
            If keyCode = 32 Then
                If DGV("check", DGV.CurrentRow.Index).Value = True Then
                    DGV("check", DGV.CurrentRow.Index).Value = False
                Else
                    DGV("check", DGV.CurrentRow.Index).Value = True
                End If

                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            ' Numpad * checks every row and numpad / clears every row.
            If keyCode = 106 Then
                For i = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = True
                Next
            ElseIf keyCode = 111 Then
                For i = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = False
                Next
            End If

        End If
        ' Tab switches the user's tab setting to "F" when it is "O", and to "O" otherwise. The
        ' setting is saved and reloaded so uset_TabItemForm holds the new value. Selection
        ' handling is then re-run so the display follows it.
        If keyCode = Keys.Tab Then
            If UserSettingModule.uset_TabItemForm = "O" Then
                UpdateUserSetting(usid, "mf1", 10, 1, "F")
                GetUserSetting(usid)
                DGV_SelectionChanged(DGV, New EventArgs)
            ElseIf UserSettingModule.uset_TabItemForm = "F" Then
                UpdateUserSetting(usid, "mf1", 10, 1, "O")
                GetUserSetting(usid)
                DGV_SelectionChanged(DGV, New EventArgs)
            Else
                UpdateUserSetting(usid, "mf1", 10, 1, "O")
                GetUserSetting(usid)
                DGV_SelectionChanged(DGV, New EventArgs)
            End If
        End If
    End Sub


End Class
