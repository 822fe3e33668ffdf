' Works out EMI counts and balances for the loan due summary grid and handles the grid's keyboard
' commands. MergeData fills the count and balance columns of each myDt row from a table of pending
' instalments. The Load handler either calls LoadOutStanding at once or shows the filter control,
' depending on which form opened this one. The grid key handlers open a bill or voucher for the
' current row, change the ord and txtAdjusment state before calling LoadOutStanding, and set the
' check column. Caller and focus are shared through meLoadFrom and meFocusTo, and the open forms
' through the TFindex and VFindex counters.
Imports MaterialSkin
Imports MaterialSkin.Controls

Imports Newtonsoft.Json

Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For each myDt row, the pending rows are those in MyDtPend whose ord equals the row's code,
    ''' whose vcn matches and whose balance is non-zero. Example: two pending rows of 500 (due on or
    ''' before myToDate) and 300 (due after) give dueEmi 2, overDueEmi 1, balance 800 and
    ''' overbalance 500. The function returns True on every path.
    ''' </summary>
    Private Function MergeData(ByVal MyDtPend As DataTable) As Boolean
        ' The cut-off date is formatted once, outside the loop, and placed in the filters as a
        ' dd-MM-yyyy text literal.
        Dim dtstr As String = Format(myToDate, "dd-MM-yyyy")
        For Each dr As DataRow In myDt.Rows
            dr("dueEmi") = MyDtPend.Select("ord='" & dr("code") & "' and vcn='" & dr("vcn") & "' and balance<>0").Count
            dr("overDueEmi") = MyDtPend.Select("ord='" & dr("code") & "' and vcn='" & dr("vcn") & "' and balance<>0 and duedate<='" & dtstr & "'").Count
            ' DataTable.Compute returns DBNull when no row matches, so IIf turns that into 0. IIf
            ' evaluates both arguments, so the sum is computed twice.
            dr("balance") = IIf(Not IsDBNull(MyDtPend.Compute("sum(balance)", "ord='" & dr("code") & "' and vcn='" & dr("vcn") & "' and balance<>0")), MyDtPend.Compute("sum(balance)", "ord='" & dr("code") & "' and vcn='" & dr("vcn") & "' and balance<>0"), 0)
            dr("overbalance") = IIf(Not IsDBNull(MyDtPend.Compute("sum(balance)", "ord='" & dr("code") & "' and vcn='" & dr("vcn") & "' and balance<>0 and duedate<='" & dtstr & "'")), MyDtPend.Compute("sum(balance)", "ord='" & dr("code") & "' and vcn='" & dr("vcn") & "' and balance<>0 and duedate<='" & dtstr & "'"), 0)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Sets the default ord and clears myFilterFrom on every open, before the layout is aligned.
    ''' </summary>
    Private Sub LoanDueEmiSummaryForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ord = "due_date"
        myFilterFrom = ""
        AlignMe()
        ' Opened from one of these ledger, transaction or loan list forms, the grid loads straight
        ' away. From any other caller, the filter control is shown instead, but only when penalty
        ' mode is off or the penalty is zero.
        If meLoadFrom.Name = "singleledgerform" Or meLoadFrom.Name = "ledgerform" Or meLoadFrom.Name = "AllLedgerFormNew" Or meLoadFrom.Name = "ledgeropeningbalanceform" Or meLoadFrom.Name = modifyTransactionform.Name Or meLoadFrom.Name = LoanListForm.Name Then
            LoadOutStanding()
        Else
            If myWorkAsPenalty = String.Empty Or myPenalty = 0 Then
                Shadow("control")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the grid's shortcut keys in the main window's status strip while the grid has focus.
    ''' </summary>
    Private Sub DGV_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Enter
        MainMdi.ssCommand.Text = "Ctrl+V=Voucher Entry, Enter/F3=Modify, F4-All Adjustment, F10=Filter, Ctrl+P=Print"
    End Sub

    ''' <summary>
    ''' JetLoad_KeyDown sees every key before the form's own handling below.
    ''' </summary>
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        JetLoad_KeyDown(e.KeyCode, sender, Me)
        ' Escape hands control back to the caller: it reloads the main frame when the caller is
        ' mainform, re-enables and focuses the caller, closes this form and decrements OutIndex.
        If e.KeyCode = Keys.Escape Then
            If meLoadFrom.Name = "mainform" Then
                loadframe()
            End If
            meLoadFrom.Enabled = True
            meLoadFrom.Activate()
            meFocusTo.focus()
            Close()
            OutIndex = OutIndex - 1
        ElseIf (e.KeyCode = Keys.Enter AndAlso myWorkAsPenalty = String.Empty) Or e.KeyCode = Keys.F3 Then
            Dim mybookm As String = Trim((DGV.Item("book", DGV.CurrentRow.Index).Value))
            Dim mytypem As String = DGV.Item("type", DGV.CurrentRow.Index).Value & ""
            ' These bill pairs open a transactionform. The type codes are compared exactly, so "Y"
            ' and " C" (with a leading space, used in the voucher branch) are different values.
            If (mybookm = "Sale" And (mytypem = "YA" Or mytypem = "Y")) Or (mybookm = "Purc" And mytypem = "YE") Or (mybookm = "D/N" And mytypem = "YB") Or (mybookm = "C/N" And mytypem = "YF") Then
                ' TFindex is raised before the new form is stored in its slot, and lowered again
                ' if permission is refused.
                TFindex = TFindex + 1
                newTranForm(TFindex) = New transactionform()
                modifyBillVoucher = Val((DGV.Item("Voucher", DGV.CurrentRow.Index).Value))
                newTranForm(TFindex).MeAsChallan = False
                If mybookm = "Sale" And mytypem = "YA" Then
                    newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV.Item("vcn", DGV.CurrentRow.Index).Value, String.Empty, String.Empty)
                Else
                    newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV.Item("vcn", DGV.CurrentRow.Index).Value, String.Empty, String.Empty)
                End If
                Dim mynbf As String = String.Empty
                ' getTransTypeDetail sets MeAsChallan and mdistype(TFindex), and these select
                ' which UserPower.TransactionMenu flag goes into mynbf. Example: MeAsChallan False
                ' with mdistype "S" reads SaleBillModify. If no code matches, mynbf stays empty
                ' and the form is allowed.
                If newTranForm(TFindex).MeAsChallan = False Then
                    If mdistype(TFindex) = "S" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.SaleBillModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.SaleBillModify
                    ElseIf mdistype(TFindex) = "P" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.PurchaseBillModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.PurchaseBillModify
                    ElseIf mdistype(TFindex) = "R" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.SaleRetBillModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.SRBillModify
                    ElseIf mdistype(TFindex) = "B" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.PurchaseRetBillModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.PRBillModify
                    ElseIf mdistype(TFindex) = "W" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.SaleRetExpBillModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.SRWSBillModify
                    ElseIf mdistype(TFindex) = "Q" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.PurchaseRetExpBillModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.PRWSBillModify
                    ElseIf mdistype(TFindex) = "O" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.RepIssuBillModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.ReplaceIssueModify
                    ElseIf mdistype(TFindex) = "C" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.RepRecBillModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.ReplaceReceiveModify
                    End If
                ElseIf newTranForm(TFindex).MeAsChallan = True Then
                    If mdistype(TFindex) = "S" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.SaleChallanModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.SaleChallanModify
                    ElseIf mdistype(TFindex) = "P" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.PurchaseChallanModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.PurchaseChallanModify
                    ElseIf mdistype(TFindex) = "R" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.SaleRetChallanModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.SRChallanModify
                    ElseIf mdistype(TFindex) = "B" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.PurchaseRetChallanModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.PRChallanModify
                    ElseIf mdistype(TFindex) = "W" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.SaleRetExpChallanModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.SRWSChallanModify
                    ElseIf mdistype(TFindex) = "Q" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.PurchaseRetExpChallanModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.PRWSChallanModify
                    ElseIf mdistype(TFindex) = "O" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.RepIssuChallanModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.ReplaceIssueChallanModify
                    ElseIf mdistype(TFindex) = "C" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.RepRecChallanModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.ReplaceReceiveChallanModify
                    ElseIf mdistype(TFindex) = "L" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.OtherIssueModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.OtherIssueModify
                    ElseIf mdistype(TFindex) = "D" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.OtherRecModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.OtherReceiveModify
                    ElseIf mdistype(TFindex) = "V" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.SaleOrderModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.SaleOrderModify
                    ElseIf mdistype(TFindex) = "X" Then
                        Dim myDateDiff As Integer = CInt(Val(UserPower.PurchaseOrderModifyUptoDays))
                        mynbf = UserPower.TransactionMenu.PurchaseOrderModify
                    End If
                End If
                ' A flag of "H" refuses access. The unused transaction form is closed, this form
                ' is disabled, and StopForm is shown through WaitShadow with DGV set as the
                ' control to focus afterwards.
                If mynbf = "H" Then
                    newTranForm(TFindex).Close()
                    TFindex = TFindex - 1
                    Me.Enabled = False
                    Me.Focus()
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.lblMsg1.Text = "You Dont have permission"
                    StopForm.lblMsg2.Text = "You can't View"
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                    e.Handled = True
                Else
                    ' The form is shown before MyCheckTransaction and ModifyBill are set, then
                    ' MODIFY_BILL_BUTTONS runs last and this summary is hidden.
                    newTranForm(TFindex).Show()
                    newTranForm(TFindex).MyCheckTransaction = "OutStanding"
                    newTranForm(TFindex).MyVoucherNo = Val(DGV.Item("Voucher", DGV.CurrentRow.Index).Value)                    'MODIFY WHOLE BILL
                    newTranForm(TFindex).ModifyBill(modifyBillVoucher, DGV.Item("vcn", DGV.CurrentRow.Index).Value, Trim(DGV.Item("unid", DGV.CurrentRow.Index).Value & String.Empty), Nothing)
                    newTranForm(TFindex).MODIFY_BILL_BUTTONS()
                    Me.Visible = False
                End If
            ElseIf (mybookm = "Rcpt" And mytypem = " C") Or (mybookm = "Pymt" And mytypem = " G") Or (mybookm = "Jrnl" And mytypem = " Z") Or (mybookm = "Cont" And mytypem = " D") Or (mybookm = "D/N" And mytypem = " B") Or (mybookm = "C/N" And mytypem = " F") Or (mybookm = "Sale" And mytypem = " A") Or (mybookm = "Purc" And mytypem = " E") Or (mybookm = "Brks" And mytypem = "B") Then
                VFindex = VFindex + 1
                newVchForm(VFindex) = New VoucherEntryForm()
                newVchForm(VFindex).myVoucherNo = Val(DGV.Item("Voucher", DGV.CurrentRow.Index).Value)
                newVchForm(VFindex).meNewModify = "modify"
                newVchForm(VFindex).meLoadAs = "OutStanding"
                newVchForm(VFindex).meCallFrom = Me
                newVchForm(VFindex).meFocusTo = DGV
                ' VoucherModify runs before Show, while the list load and grid update run after
                ' it. The entry controls are then disabled and only the button panel is left
                ' usable, with btnNext focused.
                newVchForm(VFindex).VoucherModify(Val(DGV.Item("Voucher", DGV.CurrentRow.Index).Value), "")
                newVchForm(VFindex).Show()
                newVchForm(VFindex).VoucherModify_LoadList(Val(DGV.Item("Voucher", DGV.CurrentRow.Index).Value), "", "")
                newVchForm(VFindex).VoucherModify_GridUpdate()
                newVchForm(VFindex).controldisable()
                newVchForm(VFindex).txtCD.Visible = False
                newVchForm(VFindex).panelButtons.Visible = True
                newVchForm(VFindex).btnNext.Focus()
                Me.Visible = False
            End If
            ' The key is marked handled even when the book and type match neither branch.
            e.Handled = True
        ElseIf e.KeyCode = Keys.Enter AndAlso myWorkAsPenalty = "yes" Then
            txtPenalty.Text = DGV.Item("pdc", DGV.CurrentRow.Index).Value
            txtPenalty.Top = DGV.Top + ((DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28)
            txtPenalty.Visible = True
            txtPenalty.Focus()
            DGV.Enabled = False
            e.Handled = True
        ElseIf e.KeyCode = Keys.F5 Then
            If ord = "due_date" Then
                ord = "party"
                LoadOutStanding()
            ElseIf ord = "party" Then
                ord = "station"
                LoadOutStanding()
            ElseIf ord = "station" Then
                ord = "due_date"
                LoadOutStanding()
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            If txtAdjusment.Text = "PENDING" Then
                txtAdjusment.Text = "PENDALL"
            ElseIf txtAdjusment.Text = "PENDALL" Then
                txtAdjusment.Text = "ALL"
            Else
                txtAdjusment.Text = "PENDING"
            End If
            LoadOutStanding()
            e.Handled = True
        ElseIf e.KeyCode = Keys.F10 Then
            DGV.Enabled = False
            myFilterFrom = "direct"
            Shadow("control")
            txtAdjusment.Focus()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Control keys arrive here as character codes: 16 is Ctrl+P, 19 is Ctrl+S and 22 is Ctrl+V.
    ''' JetLoad_KeyPress sees each code first.
    ''' </summary>
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim myKey As Integer = Asc(e.KeyChar)
        JetLoad_KeyPress(myKey, sender, Me)
        If myKey = 16 Then 'Ctrl P
            pbPrint_Click(pbPrint, New System.EventArgs())
        ElseIf myKey = 19 Then
            ' The grid is disabled while CreateVoucher runs, then re-enabled and focused again.
            DGV.Enabled = False
            CreateVoucher()
            DGV.Enabled = True
            DGV.Focus()
        ElseIf Asc(e.KeyChar) = 22 Then 'ctrl+v
            ' Ctrl+V opens a new RECEIPT voucher and disables this form until the voucher form
            ' hands control back through meCallFrom.
            Me.Enabled = False
            VFindex = VFindex + 1
            newVchForm(VFindex) = New VoucherEntryForm()
            newVchForm(VFindex).meCallFrom = Me
            newVchForm(VFindex).meFocusTo = DGV
            newVchForm(VFindex).meNewModify = "new"
            newVchForm(VFindex).meLoadAs = "OutStanding"
            newVchForm(VFindex).meVoucherBook = "RECEIPT"
            newVchForm(VFindex).Show()
            newVchForm(VFindex).txtDate.Focus()
        End If
        ' Plus ticks the current row and moves to the next row's check cell. On the last row the
        ' selection stays put.
        If myKey = 43 Then ' + Ke
            DGV.Item("check", DGV.CurrentRow.Index).Value = True
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If
        ' Minus clears the tick in the same way, moving down one row unless on the last row.
        If myKey = 45 Then '- KEy
            DGV.Item("check", DGV.CurrentRow.Index).Value = False
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If
        ' Space flips the tick and then moves down like plus and minus.
        If myKey = 32 Then 'Space Bar enter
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
        ' Star ticks every row and slash clears every row. The current cell does not move.
        If myKey = 42 Then '*key
            For i As Integer = 0 To DGV.Rows.Count - 1
                DGV.Rows(i).Cells("check").Value = True
            Next
        End If
        If myKey = 47 Then ' / Key
            For i As Integer = 0 To DGV.Rows.Count - 1
                DGV.Rows(i).Cells("check").Value = False
            Next
        End If
    End Sub

End Class
