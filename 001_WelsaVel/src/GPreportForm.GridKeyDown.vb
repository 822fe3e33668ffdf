' Keyboard navigation for a drill-down report grid: Escape climbs one level up the active drill
' path or closes the form at its top, and Return descends one level using cells of the selected
' row. At the deepest "billwise" level, Return opens the chosen voucher in a new transaction form
' after a permission check. Two string fields drive everything: meLoadAs picks the path (month,
' company or doctor) and myDGV_At records the current level. Each step sets myDGV_At and any query
' parameters before calling the matching fill routine, so those values must be in place first. The
' D key gives a monthly-to-daily shortcut, and the arrow keys switch tabs.
Imports WavesControlsLib
Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Several key checks run one after another in a single pass, so one keystroke can match only
    ''' the block for its own KeyCode; levels move strictly one at a time, e.g. month path monthly
    ''' -&gt; daily -&gt; billwise and back.
    ''' </summary>
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' Escape at the top level of a path closes the form; at a lower level it refills the
        ' parent level. Parameters stored while descending, such as myGcode, myDoctorName or
        ' myFromDate, are not cleared, so the parent refill reuses them.
        If e.KeyCode = Keys.Escape Then
            If meLoadAs = "month" Then
                If myDGV_At = "monthly" Then
                    ' The report closes first, then mainform is re-enabled before it is activated
                    ' and its first button focused, so control returns to the main form.
                    Me.Close()
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                ElseIf myDGV_At = "daily" Then
                    myDGV_At = "monthly"
                    ' Each refill is bracketed by Shadow("wait") before the fill and by hiding
                    ' panelWait and panelShadow after it; the same pattern repeats for every level
                    ' change below.
                    Shadow("wait")
                    FillDGV_Monthly()
                    panelWait.Visible = False : panelShadow.Visible = False
                ElseIf myDGV_At = "billwise" Then
                    myDGV_At = "daily"
                    Shadow("wait")
                    FillDGV_Daily()
                    panelWait.Visible = False : panelShadow.Visible = False
                End If
            ElseIf meLoadAs = "company" Then
                If myDGV_At = "company" Then
                    Me.Close()
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                ElseIf myDGV_At = "item" Then
                    myDGV_At = "company"
                    Shadow("wait")
                    FillDGV_Monthly_COMPANY()
                    panelWait.Visible = False : panelShadow.Visible = False
                ElseIf myDGV_At = "billwise" Then
                    myDGV_At = "item"
                    Shadow("wait")
                    FillDGV_Daily_COMPANY()
                    panelWait.Visible = False : panelShadow.Visible = False
                End If
            ElseIf meLoadAs = "doctor" Then
                If myDGV_At = "doctor" Then
                    Me.Close()
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                ElseIf myDGV_At = "Doctor_company" Then
                    myDGV_At = "doctor"
                    Shadow("wait")
                    FillDGV_Doctor()
                    panelWait.Visible = False : panelShadow.Visible = False
                ElseIf myDGV_At = "Doctor_item" Then
                    myDGV_At = "Doctor_company"
                    Shadow("wait")
                    FillDGV_Doctor_COMPANY()
                    panelWait.Visible = False : panelShadow.Visible = False
                ElseIf myDGV_At = "billwise" Then
                    myDGV_At = "Doctor_item"
                    Shadow("wait")
                    FillDGV_Daily_Doctor_COMPANY()
                    panelWait.Visible = False : panelShadow.Visible = False
                End If
            End If

        End If
        ' Most branches test both myDGV_At and meLoadAs, because level names such as "billwise"
        ' occur in more than one path.
        If e.KeyCode = Keys.Return Then
            If myDGV_At = "monthly" And meLoadAs = "month" Then
                myDGV_At = "daily"
                ' The from date is the first day of the selected row's month. The to date uses day
                ' 0 of the next month, which DateSerial rolls back to the last day of the selected
                ' month: for mth 4, DateSerial(yr, 5, 0) gives 30 April, and for mth 12,
                ' DateSerial(yr, 13, 0) gives 31 December.
                myFromDate = DateSerial(DGV.Item("yr", DGV.CurrentRow.Index).Value, DGV.Item("mth", DGV.CurrentRow.Index).Value, 1)
                myToDate = DateSerial(DGV.Item("yr", DGV.CurrentRow.Index).Value, DGV.Item("mth", DGV.CurrentRow.Index).Value + 1, 0)
                Shadow("wait")
                FillDGV_Daily()
                panelWait.Visible = False : panelShadow.Visible = False
                e.Handled = True

            ElseIf myDGV_At = "daily" And meLoadAs = "month" Then
                myDGV_At = "billwise"
                ' At the daily level, the "mth" column holds a value that Convert.ToDateTime can
                ' read as the day whose bills are listed next.
                myDailyDate = Convert.ToDateTime(DGV.Item("mth", DGV.CurrentRow.Index).Value)
                myDailyDate = Convert.ToDateTime(DGV.Item("mth", DGV.CurrentRow.Index).Value)
                Shadow("wait")
                FillDGV_BillWise()
                panelWait.Visible = False : panelShadow.Visible = False
                e.Handled = True

            ElseIf myDGV_At = "company" And meLoadAs = "company" Then
                myDGV_At = "item"
                ' Column names are reused per level: on the company grid, "yr" carries the group
                ' code kept in myGcode, and "mth" on the item grid carries the item code.
                myGcode = DGV.Item("yr", DGV.CurrentRow.Index).Value
                Shadow("wait")
                FillDGV_Daily_COMPANY()
                panelWait.Visible = False : panelShadow.Visible = False
                e.Handled = True

            ElseIf myDGV_At = "item" And meLoadAs = "company" Then
                myDGV_At = "billwise"
                myICode = DGV.Item("mth", DGV.CurrentRow.Index).Value
                Shadow("wait")
                FillDGV_BillWise_COMPANY()
                panelWait.Visible = False : panelShadow.Visible = False
                e.Handled = True

            ElseIf myDGV_At = "doctor" And meLoadAs = "doctor" Then
                myDGV_At = "Doctor_company"
                ' On the doctor grid, the "month" column carries the doctor name that
                ' FillDGV_Doctor_COMPANY filters by.
                myDoctorName = DGV.Item("month", DGV.CurrentRow.Index).Value
                Shadow("wait")
                FillDGV_Doctor_COMPANY()
                panelWait.Visible = False : panelShadow.Visible = False
                e.Handled = True

            ElseIf myDGV_At = "Doctor_company" And meLoadAs = "doctor" Then
                myDGV_At = "Doctor_item"
                myGcode = DGV.Item("yr", DGV.CurrentRow.Index).Value
                Shadow("wait")
                FillDGV_Daily_Doctor_COMPANY()
                panelWait.Visible = False : panelShadow.Visible = False
                e.Handled = True

            ElseIf myDGV_At = "Doctor_item" And meLoadAs = "doctor" Then
                myDGV_At = "billwise"
                myICode = DGV.Item("mth", DGV.CurrentRow.Index).Value
                Shadow("wait")
                FillDGV_BillWise_Doctor()
                panelWait.Visible = False : panelShadow.Visible = False
                e.Handled = True

            ElseIf myDGV_At = "billwise" Then
                WaitShadow.Close()
                WaitShadow.Show() : pleasewaitform.lblMsg1.Text = "Loading Transaction" : WaitShadow.ShadoAlign(pleasewaitform) : pleasewaitform.Refresh()

                ' An "N" in the account column opens the voucher as a challan; any other value
                ' opens it as a bill. Both IIf arguments are constants, so evaluating both is
                ' harmless.
                Dim mevouch As Boolean = IIf(DGV.Item("account", DGV.CurrentRow.Index).Value = "N", True, False)
                ' TFindex selects the next free slot in newTranForm; a denied permission below
                ' decrements it again so the slot is reused.
                TFindex = TFindex + 1
                newTranForm(TFindex) = New transactionform
                modifyBillVoucher = DGV.Item("voucher", DGV.CurrentRow.Index).Value
                newTranForm(TFindex).MeAsChallan = mevouch
                newTranForm(TFindex).meAsGP = True
                ' mdistype(TFindex) is read right after this call to pick the permission, so this
                ' lookup must run before the checks below.
                newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV.Item("no", DGV.CurrentRow.Index).Value, "", "")

                ' The challan flag and the transaction type code choose which UserPower modify
                ' setting applies. Codes L, D, V and X are listed only for challans, and a code
                ' matching no branch leaves permissionCheck empty, which lets the voucher open.
                Dim permissionCheck As String = String.Empty
                Dim permissionValue As Integer
                If newTranForm(TFindex).MeAsChallan = False Then
                    If mdistype(TFindex) = "S" Then
                        permissionValue = Val(UserPower.SaleBillModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.SaleBillModify
                    ElseIf mdistype(TFindex) = "P" Then
                        permissionValue = Val(UserPower.PurchaseBillModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.PurchaseBillModify
                    ElseIf mdistype(TFindex) = "R" Then
                        permissionValue = Val(UserPower.SaleRetBillModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.SRBillModify
                    ElseIf mdistype(TFindex) = "B" Then
                        permissionValue = Val(UserPower.PurchaseRetBillModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.PRBillModify
                    ElseIf mdistype(TFindex) = "W" Then
                        permissionValue = Val(UserPower.SaleRetExpBillModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.SRWSBillModify
                    ElseIf mdistype(TFindex) = "Q" Then
                        permissionValue = Val(UserPower.PurchaseRetExpBillModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.PRWSBillModify
                    ElseIf mdistype(TFindex) = "O" Then
                        permissionValue = Val(UserPower.RepIssuBillModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.ReplaceIssueModify
                    ElseIf mdistype(TFindex) = "C" Then
                        permissionValue = Val(UserPower.RepRecBillModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.ReplaceReceiveModify
                    End If
                ElseIf newTranForm(TFindex).MeAsChallan = True Then
                    If mdistype(TFindex) = "S" Then
                        permissionValue = Val(UserPower.SaleChallanModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.SaleChallanModify
                    ElseIf mdistype(TFindex) = "P" Then
                        permissionValue = Val(UserPower.PurchaseChallanModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.PurchaseChallanModify
                    ElseIf mdistype(TFindex) = "R" Then
                        permissionValue = Val(UserPower.SaleRetChallanModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.SRChallanModify
                    ElseIf mdistype(TFindex) = "B" Then
                        permissionValue = Val(UserPower.PurchaseRetChallanModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.PRChallanModify
                    ElseIf mdistype(TFindex) = "W" Then
                        permissionValue = Val(UserPower.SaleRetExpChallanModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.SRWSChallanModify
                    ElseIf mdistype(TFindex) = "Q" Then
                        permissionValue = Val(UserPower.PurchaseRetExpChallanModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.PRWSChallanModify
                    ElseIf mdistype(TFindex) = "O" Then
                        permissionValue = Val(UserPower.RepIssuChallanModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.ReplaceIssueChallanModify
                    ElseIf mdistype(TFindex) = "C" Then
                        permissionValue = Val(UserPower.RepRecChallanModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.ReplaceReceiveChallanModify
                    ElseIf mdistype(TFindex) = "L" Then
                        permissionValue = Val(UserPower.OtherIssueModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.OtherIssueModify
                    ElseIf mdistype(TFindex) = "D" Then
                        permissionValue = Val(UserPower.OtherRecModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.OtherReceiveModify
                    ElseIf mdistype(TFindex) = "V" Then
                        permissionValue = Val(UserPower.SaleOrderModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.SaleOrderModify
                    ElseIf mdistype(TFindex) = "X" Then
                        permissionValue = Val(UserPower.PurchaseOrderModifyUptoDays)
                        permissionCheck = UserPower.TransactionMenu.PurchaseOrderModify
                    End If
                End If

                ' "H" blocks viewing: the half-built form is closed, its slot released, this form
                ' disabled, and StopForm shown with focus set to return to DGV.
                If permissionCheck = "H" Then
                    newTranForm(TFindex).Close()
                    TFindex = TFindex - 1
                    Me.Enabled = False : Me.Focus()
                    pleasewaitform.Close() : WaitShadow.Close() : WaitShadow.Show()
                    StopForm.meLoadFrom = Me : StopForm.lblMsg1.Text = "You Dont have permission" : StopForm.lblMsg2.Text = "You can't View" : StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                    e.Handled = True
                    Exit Sub
                End If

                ' The order matters: the check mode is set before myBaseLoad, and ModifyBill loads
                ' the voucher before MODIFY_BILL_BUTTONS sets the buttons. A Nothing unid becomes
                ' an empty string through & String.Empty before Trim.
                newTranForm(TFindex).MyCheckTransaction = "GrossProfit"
                newTranForm(TFindex).myBaseLoad()
                newTranForm(TFindex).MyVoucherNo = DGV.Item("voucher", DGV.CurrentRow.Index).Value
                newTranForm(TFindex).ModifyBill(modifyBillVoucher, DGV.Item("no", DGV.CurrentRow.Index).Value, Trim(DGV.Item("unid", DGV.CurrentRow.Index).Value & String.Empty), Nothing)
                newTranForm(TFindex).MODIFY_BILL_BUTTONS()
                WaitShadow.Close()
                pleasewaitform.Close() : newTranForm(TFindex).Show()
                ' The report is hidden, not closed, so myDGV_At stays "billwise" and the grid is
                ' still at bill level when the report is shown again.
                Me.Visible = False
            End If
            ' Return is marked handled in every case, so the grid does not also move to the next
            ' row.
            e.Handled = True
        End If
        ' D jumps from monthly to daily without the wait overlay, passing the month and an opening
        ' balance: the previous row's "balance" cell, or "0" on the first row. It does not test
        ' meLoadAs and leaves myFromDate and myToDate as they were.
        If e.KeyCode = Keys.D Then
            If myDGV_At = "monthly" Then
                myDGV_At = "daily"
                myMonth = DGV.Item("mth", DGV.CurrentRow.Index).Value
                If DGV.CurrentRow.Index > 0 Then
                    FillDGV_Daily(myMonth, DGV.Item("balance", DGV.CurrentRow.Index - 1).Value)
                Else
                    FillDGV_Daily(myMonth, "0")
                End If
                e.Handled = True
            End If
        End If
        ' Right and Left each flip between tab 0 and tab 1, and focus moves to cmbGraphStyle
        ' whenever tab 1 becomes selected. Neither key is marked handled, so the grid also gets
        ' the arrow key.
        If e.KeyCode = Keys.Right Then
            If TabControl1.SelectedIndex = 0 Then
                TabControl1.SelectedIndex = 1
                cmbGraphStyle.Focus()
            Else
                TabControl1.SelectedIndex = 0
            End If
        End If
        If e.KeyCode = Keys.Left Then
            If TabControl1.SelectedIndex = 1 Then
                TabControl1.SelectedIndex = 0
            Else
                TabControl1.SelectedIndex = 1
                cmbGraphStyle.Focus()
            End If
        End If
    End Sub

End Class
