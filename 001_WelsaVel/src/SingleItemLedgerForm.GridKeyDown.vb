' Handles keys pressed in the item ledger grid. The grid works as a drill-down: myLevel 2 holds
' the grouped, monthly and daily lists, myLevel 1 holds the voucher lists, and meLoadForParty
' names the current view mode. Enter goes one level down. On a voucher row, Enter instead opens
' that voucher in a new transactionform once the user's modify permission has been checked. Escape
' goes back up a level, or at the top closes this form and returns focus to the form named in
' meLoadFrom. D opens the daily list for a month, and F5 cycles the search column and re-sorts the
' grid.
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions
Imports CyvaVio.CyvaVioModel


Partial Public Class SingleItemLedgerForm
    Inherits Form

    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal EventArgs As KeyEventArgs) Handles DGV.KeyDown

        ' KeyCode holds the key without its modifier bits, so the comparisons below ignore Shift,
        ' Control and Alt.
        Dim keyvariable = CShort(EventArgs.KeyCode)
        ' Integer division by &H10000 moves the modifier flags of KeyData down to the low bits:
        ' Shift (&H10000) gives 1, Control gives 2, Alt gives 4, and Control+Shift gives 3.
        Dim myshift = CShort(EventArgs.KeyData \ &H10000)
        ' Runs for every key before this handler's own tests, and is passed the grid and this
        ' form.
        JetLoad_KeyDown(keyvariable, sender, Me)


        If keyvariable = Keys.Enter Then

            ' Grouped rows of the "yes" and "dispatch" modes open the vouchers of one item code;
            ' "dispatch" also takes the row's name.
            If (meLoadForParty = "yes" Or meLoadForParty = "dispatch") And myLevel = 2 Then
                ' Any error while saving the row index is ignored.
                Try
                    silItemIndex = DGV.CurrentRow.Index
                Catch ex As Exception
                End Try
                ' Level 1 marks the voucher list, and Escape at level 1 is what leads back to the
                ' grouped list.
                myLevel = 1
                ' Val gives 0 when the cell is empty or not numeric, so such a row loads item code
                ' 0.
                myItemCode = Val(DGV("code", DGV.CurrentRow.Index).Value)
                If meLoadForParty = "dispatch" Then
                    myItemName = CStr(DGV("lname", DGV.CurrentRow.Index).Value)
                End If
                loadVoucherOf_Single_ledgerItem()
            ElseIf meLoadForParty = "items" And myLevel = 2 Then
                Try
                    silItemIndex = DGV.CurrentRow.Index
                Catch ex As Exception
                End Try
                myLevel = 1
                myItemCode = Val(DGV("code", DGV.CurrentRow.Index).Value)
                myPartyCode = Val(DGV("codep", DGV.CurrentRow.Index).Value)
                loadVoucherOf_Single_ledgerItem()
            ElseIf (meLoadForParty = "monthly" AndAlso myLevel = 2) Then
                ' Val turns an empty or non-numeric serno into 0, so only rows with a positive
                ' serno can be entered.
                If Val(DGV("serno", DGV.CurrentRow.Index).Value) > 0 Then
                    Try
                        silItemIndex = DGV.CurrentRow.Index
                    Catch ex As Exception
                    End Try
                    myLevel = 1
                    ' First day of the row's month, built from the yr and mth cells.
                    myFromDate = DateSerial(DGV("yr", DGV.CurrentRow.Index).Value, DGV("mth", DGV.CurrentRow.Index).Value, 1)
                    ' Day 0 of the next month is the last day of this one. For mth 12, month 13
                    ' rolls into the next year and day 0 steps back, so the range ends on the last
                    ' day of month 12.
                    myToDate = DateSerial(DGV("yr", DGV.CurrentRow.Index).Value, DGV("mth", DGV.CurrentRow.Index).Value + 1, 0)
                    ' The mode becomes "monthlyno" before align(), Refresh and the reload run.
                    ' Escape in that mode restores the financial year range.
                    meLoadForParty = "monthlyno"
                    align()
                    Me.Refresh()
                    loadVoucherOf_Single_ledgerItem()
                End If
            ElseIf (meLoadForParty = "daily" AndAlso myLevel = 2) Then
                If Val(DGV("serno", DGV.CurrentRow.Index).Value) > 0 Then
                    Try
                        silItemIndex = DGV.CurrentRow.Index
                    Catch ex As Exception
                    End Try
                    myLevel = 1
                    ' A daily row holds its day in the mth cell, so from and to are the same date
                    ' and the voucher list covers one day.
                    myFromDate = Convert.ToDateTime(DGV("mth", DGV.CurrentRow.Index).Value)
                    myToDate = Convert.ToDateTime(DGV("mth", DGV.CurrentRow.Index).Value)
                    ' Escape from "dailyno" returns to the daily list.
                    meLoadForParty = "dailyno"
                    align()
                    Me.Refresh()
                    loadVoucherOf_Single_ledgerItem()
                End If

            ElseIf meLoadForParty = "group" And myLevel = 2 Then
                Try
                    silItemIndex = DGV.CurrentRow.Index
                Catch ex As Exception
                End Try
                myLevel = 1
                ' "group" mode sets both code and name, as "dispatch" does.
                myItemCode = Val(DGV("code", DGV.CurrentRow.Index).Value)
                myItemName = CStr(DGV("lname", DGV.CurrentRow.Index).Value)
                loadVoucherOf_Single_ledgerItem()

            ElseIf DGV("flg", DGV.CurrentRow.Index).Value <> "O" And Trim(DGV("voucher", DGV.CurrentRow.Index).Value & String.Empty) <> "not" Then
                If DGV("flg", DGV.CurrentRow.Index).Value = "M" Then
                    ' Rows flagged "M" are only reported here, never opened.
                    MsgBox("Rent entry can't View Here, Sorry")
                Else
                    silEntryIndex = DGV.CurrentRow.Index
                    ' TFindex marks the top of the newTranForm array. It goes up before the form
                    ' is created and comes down again if permission is refused.
                    TFindex += 1
                    newTranForm(TFindex) = New transactionform

                    modifyBillVoucher = Val(DGV("voucher", DGV.CurrentRow.Index).Value)
                    ' LoadChallan is read right after this call, so the call must come first.
                    GetMeChallanOrNot(Val(DGV("voucher", DGV.CurrentRow.Index).Value), DGV("vcn", DGV.CurrentRow.Index).Value)
                    ' A LoadChallan of "N" opens the voucher as a challan, and any other value
                    ' opens it as a bill. The getTransTypeDetail call is the same in both cases.
                    If LoadChallan = "N" Then
                        newTranForm(TFindex).MeAsChallan = True
                        newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV("vcn", DGV.CurrentRow.Index).Value, String.Empty, String.Empty)
                    Else
                        newTranForm(TFindex).MeAsChallan = False
                        newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV("vcn", DGV.CurrentRow.Index).Value, String.Empty, String.Empty)
                    End If



                    ' Stays empty when mdistype holds a code not listed below, and an empty value
                    ' lets the voucher open.
                    Dim yuspermissio As String = String.Empty
                    ' The pair of UserPower values is picked by the challan flag and by the type
                    ' code in mdistype(TFindex), which is read after getTransTypeDetail above.
                    If newTranForm(TFindex).MeAsChallan = False Then
                        If mdistype(TFindex) = "S" Then
                            Dim meDays As Integer = Val(UserPower.SaleBillModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.SaleBillModify
                        ElseIf mdistype(TFindex) = "P" Then
                            Dim meDays As Integer = Val(UserPower.PurchaseBillModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.PurchaseBillModify
                        ElseIf mdistype(TFindex) = "R" Then
                            Dim meDays As Integer = Val(UserPower.SaleRetBillModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.SRBillModify
                        ElseIf mdistype(TFindex) = "B" Then
                            Dim meDays As Integer = Val(UserPower.PurchaseRetBillModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.PRBillModify
                        ElseIf mdistype(TFindex) = "W" Then
                            Dim meDays As Integer = Val(UserPower.SaleRetExpBillModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.SRWSBillModify
                        ElseIf mdistype(TFindex) = "Q" Then
                            Dim meDays As Integer = Val(UserPower.PurchaseRetExpBillModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.PRWSBillModify
                        ElseIf mdistype(TFindex) = "O" Then
                            Dim meDays As Integer = Val(UserPower.RepIssuBillModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.ReplaceIssueModify
                        ElseIf mdistype(TFindex) = "C" Then
                            Dim meDays As Integer = Val(UserPower.RepRecBillModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.ReplaceReceiveModify
                        End If

                    ElseIf newTranForm(TFindex).MeAsChallan = True Then
                        ' The challan branch accepts more codes than the bill branch: L, D, V and
                        ' X appear only here.
                        If mdistype(TFindex) = "S" Then
                            Dim meDays As Integer = Val(UserPower.SaleChallanModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.SaleChallanModify
                        ElseIf mdistype(TFindex) = "P" Then
                            Dim meDays As Integer = Val(UserPower.PurchaseChallanModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.PurchaseChallanModify
                        ElseIf mdistype(TFindex) = "R" Then
                            Dim meDays As Integer = Val(UserPower.SaleRetChallanModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.SRChallanModify
                        ElseIf mdistype(TFindex) = "B" Then
                            Dim meDays As Integer = Val(UserPower.PurchaseRetChallanModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.PRChallanModify
                        ElseIf mdistype(TFindex) = "W" Then
                            Dim meDays As Integer = Val(UserPower.SaleRetExpChallanModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.SRWSChallanModify
                        ElseIf mdistype(TFindex) = "Q" Then
                            Dim meDays As Integer = Val(UserPower.PurchaseRetExpChallanModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.PRWSChallanModify
                        ElseIf mdistype(TFindex) = "O" Then
                            Dim meDays As Integer = Val(UserPower.RepIssuChallanModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.ReplaceIssueChallanModify
                        ElseIf mdistype(TFindex) = "C" Then
                            Dim meDays As Integer = Val(UserPower.RepRecChallanModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.ReplaceReceiveChallanModify
                        ElseIf mdistype(TFindex) = "L" Then
                            Dim meDays As Integer = Val(UserPower.OtherIssueModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.OtherIssueModify
                        ElseIf mdistype(TFindex) = "D" Then
                            Dim meDays As Integer = Val(UserPower.OtherRecModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.OtherReceiveModify
                        ElseIf mdistype(TFindex) = "V" Then
                            Dim meDays As Integer = Val(UserPower.SaleOrderModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.SaleOrderModify
                        ElseIf mdistype(TFindex) = "X" Then
                            Dim meDays As Integer = Val(UserPower.PurchaseOrderModifyUptoDays)
                            yuspermissio = UserPower.TransactionMenu.PurchaseOrderModify
                        End If

                    End If

                    ' "H" refuses the view. The new transaction form is closed, TFindex is stepped
                    ' back, this form is disabled, and the message is shown through StopForm over
                    ' WaitShadow.
                    If yuspermissio = "H" Then
                        newTranForm(TFindex).Close()
                        TFindex -= 1
                        Me.Enabled = False
                        Me.Focus()

                        WaitShadow.Close()
                        WaitShadow.Show()
                        StopForm.meLoadFrom = Me
                        StopForm.lblMsg1.Text = "You Dont have permission"
                        StopForm.lblMsg2.Text = "You can't View"
                        ' meFocusTo tells StopForm to give focus back to this grid.
                        StopForm.meFocusTo = DGV
                        WaitShadow.ShadoAlign(StopForm)

                        EventArgs.Handled = True
                    Else
                        ' MyCheckTransaction is set before myBaseLoad and ModifyBill are called on
                        ' the new form.
                        newTranForm(TFindex).MyCheckTransaction = "ItemLedger"
                        newTranForm(TFindex).myBaseLoad()
                        newTranForm(TFindex).MyVoucherNo = Val(DGV("voucher", DGV.CurrentRow.Index).Value)
                        ' The voucher is loaded with the row's vcn and unid values; an empty unid
                        ' cell becomes an empty string through the appended String.Empty.
                        newTranForm(TFindex).ModifyBill(modifyBillVoucher, DGV("vcn", DGV.CurrentRow.Index).Value, Trim(DGV("unid", DGV.CurrentRow.Index).Value & String.Empty), Nothing)
                        newTranForm(TFindex).MODIFY_BILL_BUTTONS()
                        ' Highlight_SingleItem receives the row's misc1 value as a number.
                        newTranForm(TFindex).Highlight_SingleItem(Val(DGV("misc1", DGV.CurrentRow.Index).Value))

                        newTranForm(TFindex).Show()
                        newTranForm(TFindex).Focus()
                        ' The ledger is hidden, not closed, while the transaction form is in
                        ' front.
                        Me.Visible = False

                    End If


                End If
            End If
            ' Marking Enter as handled stops the grid from doing its default move to the next row.
            EventArgs.Handled = True
        End If


        ' Escape reverses Enter: from a level 1 list it reloads the level 2 list of the same mode;
        ' otherwise it closes this form.
        If keyvariable = Keys.Escape Then
            If (meLoadForParty = "yes" Or meLoadForParty = "dispatch") And myLevel = 1 Then
                Try
                    ' Escape saves silEntryIndex, where Enter saved silItemIndex.
                    silEntryIndex = DGV.CurrentRow.Index
                Catch ex As Exception
                End Try
                ' Both "yes" and "dispatch" return through the grouped item list with argument 2.
                loadVoucherOf_Single_ledgerItem_Grouped(2)
                DGV.Focus()
            ElseIf meLoadForParty = "items" And myLevel = 1 Then
                Try
                    silEntryIndex = DGV.CurrentRow.Index
                Catch ex As Exception
                End Try
                loadVoucherOf_Single_ledgerParty_Grouped(2)
                DGV.Focus()
            ElseIf meLoadForParty = "monthlyno" And myLevel = 1 Then
                Try
                    silEntryIndex = DGV.CurrentRow.Index
                Catch ex As Exception
                End Try
                ' The month narrowed myFromDate and myToDate, so the financial year range is put
                ' back before the monthly list reloads.
                myFromDate = financialyearfrom
                myToDate = financialyearto
                meLoadForParty = "monthly"
                align()
                loadVoucherOf_Single_Item_Monthly(2)
                DGV.Focus()

            ElseIf meLoadForParty = "daily" And myLevel = 2 Then
                Try
                    silEntryIndex = DGV.CurrentRow.Index
                Catch ex As Exception
                End Try
                ' Entering a day narrowed myFromDate and myToDate, so the financial year is restored
                ' here too.
                myFromDate = financialyearfrom
                myToDate = financialyearto
                meLoadForParty = "monthly"
                align()
                loadVoucherOf_Single_Item_Monthly(2)
                DGV.Focus()
            ElseIf meLoadForParty = "dailyno" And myLevel = 1 Then
                Try
                    silEntryIndex = DGV.CurrentRow.Index
                Catch ex As Exception
                End Try
                ' myFromDate and myToDate are not reset here. The daily range lives in
                ' myFromDateDaily and myToDateDaily, which entering a day leaves alone.
                meLoadForParty = "daily"
                align()
                loadVoucherOf_Single_Item_Daily(2)
                DGV.Focus()
            ElseIf meLoadForParty = "group" And myLevel = 1 Then
                Try
                    silEntryIndex = DGV.CurrentRow.Index
                Catch ex As Exception
                End Try
                ' "group" mode returns through the same grouped item list as "yes" and "dispatch".
                loadVoucherOf_Single_ledgerItem_Grouped(2)
                DGV.Focus()
            Else
                ' CurrentRow is Nothing on an empty grid, so the index is saved only when rows
                ' exist.
                If DGV.Rows.Count > 0 Then
                    silItemIndex = DGV.CurrentRow.Index
                End If
                ' meLoadFrom names the form that opened this one. Each branch closes the top entry
                ' of newSingleItemLedgerForm, steps silIndex back, then re-enables that caller and
                ' focuses its grid or button. If no name matches, the form stays open.
                If meLoadFrom = "StockStatusForm" Or meLoadFrom = "Batchformstockstatus" Then
                    newSingleItemLedgerForm(silIndex).Close()
                    silIndex -= 1
                    StockStatusForm.DGV.Enabled = True
                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Focus()
                ElseIf meLoadFrom = "Batchformitemform" Or meLoadFrom = "Batchformtransaction" Or meLoadFrom = "BatchformItemOpeningBalanceForm" Then
                    newSingleItemLedgerForm(silIndex).Close()
                    silIndex -= 1
                    Batchform.Enabled = True
                    Batchform.Activate()
                    Batchform.DGV.Enabled = True
                    Batchform.DGV.Focus()
                ElseIf meLoadFrom = "itemform" Then
                    newSingleItemLedgerForm(silIndex).Close()
                    silIndex -= 1
                    newItemListForm(ifIndex).DGV.Enabled = True
                    newItemListForm(ifIndex).Enabled = True
                    newItemListForm(ifIndex).DGV.Focus()
                ElseIf meLoadFrom = mainform.Name + "treeview" Then
                    newSingleItemLedgerForm(silIndex).Close()
                    silIndex -= 1
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                ElseIf meLoadFrom = "ItemOpeningBalanceForm" Then
                    newSingleItemLedgerForm(silIndex).Close()
                    silIndex -= 1
                    ItemOpeningBalanceForm.DGV.Enabled = True
                    ItemOpeningBalanceForm.Enabled = True
                    ItemOpeningBalanceForm.DGV.Focus()
                ElseIf meLoadFrom = "transactionform" Then
                    newSingleItemLedgerForm(silIndex).Close()
                    silIndex -= 1
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).panelItemDetail.Enabled = True
                    ' The transaction grid gets focus when meFocusTo's Name is "DGV"; otherwise
                    ' focus goes to meFocusTo itself.
                    If meFocusTo.Name = "DGV" Then
                        newTranForm(TFindex).DGV.Enabled = True
                        newTranForm(TFindex).DGV.Focus()
                    Else
                        meFocusTo.focus()
                    End If

                ElseIf meLoadFrom = "RateListform" Then
                    newSingleItemLedgerForm(silIndex).Close()
                    silIndex -= 1
                    RateListform.DGV.Enabled = True
                    RateListform.Enabled = True
                    RateListform.DGV.Focus()
                ElseIf meLoadFrom = AllLedgerFormNew.Name Then
                    newSingleItemLedgerForm(silIndex).Close()
                    silIndex -= 1
                    ' The all-ledger list is refreshed with updateAlllist before it is enabled and
                    ' its selection restored.
                    newAllLedgerForm(alIndex).updateAlllist()
                    newAllLedgerForm(alIndex).Enabled = True
                    newAllLedgerForm(alIndex).Dgv_Selection()
                    newAllLedgerForm(alIndex).DGV.Enabled = True
                    newAllLedgerForm(alIndex).DGV.Focus()
                ElseIf meLoadFrom = ledgerform.Name Then
                    newSingleItemLedgerForm(silIndex).Close()
                    silIndex -= 1
                    newLedgerForm(ledIndex).Enabled = True
                    newLedgerForm(ledIndex).DGV.Enabled = True
                    newLedgerForm(ledIndex).DGV.Focus()
                ElseIf meLoadFrom = modifyTransactionform.Name Then
                    newSingleItemLedgerForm(silIndex).Close()
                    silIndex -= 1
                    modTranForm(mTFind).Enabled = True
                    modTranForm(mTFind).DGV.Enabled = True

                    modTranForm(mTFind).DGV.Focus()
                ElseIf meLoadFrom = DailyGroupReportForm.Name Then
                    newSingleItemLedgerForm(silIndex).Close()
                    silIndex -= 1
                    DailyGroupReportForm.Enabled = True
                    DailyGroupReportForm.DGV.Enabled = True
                    DailyGroupReportForm.DGV.Focus()

                End If

            End If

        End If

        ' D in the level 2 monthly list opens the daily list for the chosen month; in any other
        ' state this block does nothing.
        If (keyvariable = Keys.D) Or (keyvariable = Keys.D And meLoadForParty = "monthly" And myLevel = 2) Then
            If meLoadForParty = "monthly" And myLevel = 2 Then
                If Val(DGV("serno", DGV.CurrentRow.Index).Value) > 0 Then
                    Try
                        silItemIndex = DGV.CurrentRow.Index
                    Catch ex As Exception
                    End Try
                    myLevel = 1
                    ' This builds the same month range as Enter does, but stores it in the daily
                    ' fields, so myFromDate and myToDate keep the financial year.
                    myFromDateDaily = DateSerial(DGV("yr", DGV.CurrentRow.Index).Value, DGV("mth", DGV.CurrentRow.Index).Value, 1)
                    myToDateDaily = DateSerial(DGV("yr", DGV.CurrentRow.Index).Value, DGV("mth", DGV.CurrentRow.Index).Value + 1, 0)
                    ' Unlike the Enter path, no align() or Refresh runs before the daily list
                    ' loads.
                    meLoadForParty = "daily"
                    loadVoucherOf_Single_Item_Daily(2)
                    EventArgs.Handled = True
                End If
            End If
        End If

        ' F5 cycles the search column from colNo to colName to colDate and back, sorting ascending
        ' by the new column. A mySearchVariable outside these three is left as it is.
        If keyvariable = Keys.F5 Then
            If mySearchVariable = "colNo" Then
                Label10.Text = "Find Name :["
                mySearchVariable = "colName"
                DGV.Sort(DGV.Columns(mySearchVariable), ListSortDirection.Ascending)
            ElseIf mySearchVariable = "colName" Then
                Label10.Text = "Find Date :["
                mySearchVariable = "colDate"
                DGV.Sort(DGV.Columns(mySearchVariable), ListSortDirection.Ascending)
            ElseIf mySearchVariable = "colDate" Then
                Label10.Text = "Find No.  :["
                mySearchVariable = "colNo"
                DGV.Sort(DGV.Columns(mySearchVariable), ListSortDirection.Ascending)
            End If
            ' lblSearch is cleared on every F5, whether or not the column changed.
            lblSearch.Text = ""
        End If


    End Sub

End Class
