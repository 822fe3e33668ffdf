' Moves the ledger grid one entry up or down and opens that entry in the editor its book and type
' codes call for, and lets the user edit a voucher's two remarks. GoTo_NextPreviousEntry shows a
' wait overlay and shifts DGV.CurrentCell. It then routes the row to a transaction form, a voucher
' entry form, or back to the ledger display form. On each route it closes the top form of the
' other kinds, counted by TFindex and VFindex. The remark handlers work as a chain: the change
' button fills a panel from the row, Enter in the first box moves to the second, Enter in the
' second saves to the vouchers table and the grid, and Escape in either box hides the panel.
Imports System.Data.OleDb

Partial Class singleledgerform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' frm equal to "pgup" steps to the row above; any other value steps to the row below.
    ''' </summary>
    Public Sub GoTo_NextPreviousEntry(ByVal frm As String)
        ' The overlay is closed before it is shown so it can be realigned over the please-wait
        ' form on each call.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        ' check stays True only if one of the three target cells could be made current; otherwise
        ' the method returns to the ledger display instead of opening an editor.
        Dim check As Boolean = True
        If frm = "pgup" Then
            pleasewaitform.lblMsg1.Text = "Loading Previous"
            Try
                ' Tries colName, then newRem, then bankRem in the row above, because setting
                ' CurrentCell throws when a cell cannot be made current, such as a hidden column.
                ' On row 0 the index is -1, so all three attempts throw and check becomes False.
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index - 1).Cells("colName")
            Catch ex As Exception
                Try
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index - 1).Cells("newRem")
                Catch exnew As Exception
                    Try
                        DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index - 1).Cells("bankRem")
                    Catch exnew1 As Exception
                        check = False
                    End Try
                End Try
            End Try
        Else
            pleasewaitform.lblMsg1.Text = "Loading Next"
            Try
                ' Same fallback chain for the row below; from the last row the index equals
                ' Rows.Count, every attempt throws, and check becomes False.
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("colName")
            Catch ex As Exception
                Try
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("newRem")
                Catch exNew As Exception
                    Try
                        DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("bankRem")
                    Catch exNew1 As Exception
                        check = False
                    End Try
                End Try

            End Try
        End If

        pleasewaitform.lblMsg1.Text = "Entry"
        WaitShadow.Refresh()
        pleasewaitform.Refresh()
        If check = True Then
            ' checkBook is trimmed but CheckType is not, so codes with a leading space such as "
            ' C" must match exactly; & "" turns a Nothing cell into an empty string.
            checkBook = Trim(DGV.Item("colType", DGV.CurrentRow.Index).Value)
            CheckType = DGV.Item("colTyp", DGV.CurrentRow.Index).Value & ""
            ' First group of book/type pairs opens the transaction form, the second group opens
            ' the voucher form, and any other pair returns to the ledger display. For example
            ' "Sale" with "YA" comes here, while "Sale" with " A" takes the voucher branch.
            If (checkBook = "Sale" And (CheckType = "YA" Or CheckType = "Y")) Or (checkBook = "Purc" And CheckType = "YE") Or (checkBook = "D/N" And CheckType = "YB") Or (checkBook = "C/N" And CheckType = "YF") Or (checkBook = "Issu" And (CheckType = "YA" Or CheckType = "Y")) Or (checkBook = "Recv" And (CheckType = "YA" Or CheckType = "Y")) Then

                ' Closes the top voucher form so the transaction editor is the one left for this
                ' entry.
                If VFindex > 0 Then
                    newVchForm(VFindex).Close()
                    VFindex -= 1
                End If

                ' An existing transaction form at TFindex is reused; a new one is created only
                ' when none is open.
                If TFindex = 0 Then
                    TFindex += 1
                    newTranForm(TFindex) = New transactionform
                End If
                ' Val yields 0 when the voucher cell is not numeric.
                modifyBillVoucher = Val(DGV.Item("colVoucher", DGV.CurrentRow.Index).Value)
                ' Issu and Recv rows open as challans, and MeAsChallan later selects which set of
                ' modify permissions applies.
                If checkBook = "Issu" Or checkBook = "Recv" Then
                    newTranForm(TFindex).MeAsChallan = True
                    If (checkBook = "Sale" And CheckType = "YA") Then
                        newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV.Item("colBillNo", DGV.CurrentRow.Index).Value, String.Empty, String.Empty)
                    Else
                        newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV.Item("colBillNo", DGV.CurrentRow.Index).Value, String.Empty, String.Empty)
                    End If
                Else
                    newTranForm(TFindex).MeAsChallan = False
                    If (checkBook = "Sale" And CheckType = "YA") Then
                        newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV.Item("colBillNo", DGV.CurrentRow.Index).Value, String.Empty, String.Empty)
                    Else
                        newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV.Item("colBillNo", DGV.CurrentRow.Index).Value, String.Empty, String.Empty)
                    End If
                End If

                ' retValue takes the modify permission from UserPower.TransactionMenu, chosen by
                ' mdistype(TFindex) as read after getTransTypeDetail and by challan mode. If no
                ' code matches, retValue stays empty and the entry opens.
                Dim retValue As String = String.Empty
                If newTranForm(TFindex).MeAsChallan = False Then
                    If mdistype(TFindex) = "S" Then
                        Dim pp As Integer
                        pp = Val(UserPower.SaleBillModifyUptoDays)
                        retValue = UserPower.TransactionMenu.SaleBillModify
                    ElseIf mdistype(TFindex) = "P" Then
                        Dim pp As Integer
                        pp = Val(UserPower.PurchaseBillModifyUptoDays)
                        retValue = UserPower.TransactionMenu.PurchaseBillModify
                    ElseIf mdistype(TFindex) = "R" Then
                        Dim pp As Integer
                        pp = Val(UserPower.SaleRetBillModifyUptoDays)
                        retValue = UserPower.TransactionMenu.SRBillModify
                    ElseIf mdistype(TFindex) = "B" Then
                        Dim pp As Integer
                        pp = Val(UserPower.PurchaseRetBillModifyUptoDays)
                        retValue = UserPower.TransactionMenu.PRBillModify
                    ElseIf mdistype(TFindex) = "W" Then
                        Dim pp As Integer
                        pp = Val(UserPower.SaleRetExpBillModifyUptoDays)
                        retValue = UserPower.TransactionMenu.SRWSBillModify
                    ElseIf mdistype(TFindex) = "Q" Then
                        Dim pp As Integer
                        pp = Val(UserPower.PurchaseRetExpBillModifyUptoDays)
                        retValue = UserPower.TransactionMenu.PRWSBillModify
                    ElseIf mdistype(TFindex) = "O" Then
                        Dim pp As Integer
                        pp = Val(UserPower.RepIssuBillModifyUptoDays)
                        retValue = UserPower.TransactionMenu.ReplaceIssueModify
                    ElseIf mdistype(TFindex) = "C" Then
                        Dim pp As Integer
                        pp = Val(UserPower.RepRecBillModifyUptoDays)
                        retValue = UserPower.TransactionMenu.ReplaceReceiveModify
                    End If
                ElseIf newTranForm(TFindex).MeAsChallan = True Then
                    If mdistype(TFindex) = "S" Then
                        Dim pp As Integer
                        pp = Val(UserPower.SaleChallanModifyUptoDays)
                        retValue = UserPower.TransactionMenu.SaleChallanModify
                    ElseIf mdistype(TFindex) = "P" Then
                        Dim pp As Integer
                        pp = Val(UserPower.PurchaseChallanModifyUptoDays)
                        retValue = UserPower.TransactionMenu.PurchaseChallanModify
                    ElseIf mdistype(TFindex) = "R" Then
                        Dim pp As Integer
                        pp = Val(UserPower.SaleRetChallanModifyUptoDays)
                        retValue = UserPower.TransactionMenu.SRChallanModify
                    ElseIf mdistype(TFindex) = "B" Then
                        Dim pp As Integer
                        pp = Val(UserPower.PurchaseRetChallanModifyUptoDays)
                        retValue = UserPower.TransactionMenu.PRChallanModify
                    ElseIf mdistype(TFindex) = "W" Then
                        Dim pp As Integer
                        pp = Val(UserPower.SaleRetExpChallanModifyUptoDays)
                        retValue = UserPower.TransactionMenu.SRWSChallanModify
                    ElseIf mdistype(TFindex) = "Q" Then
                        Dim pp As Integer
                        pp = Val(UserPower.PurchaseRetExpChallanModifyUptoDays)
                        retValue = UserPower.TransactionMenu.PRWSChallanModify
                    ElseIf mdistype(TFindex) = "O" Then
                        Dim pp As Integer
                        pp = Val(UserPower.RepIssuChallanModifyUptoDays)
                        retValue = UserPower.TransactionMenu.ReplaceIssueChallanModify
                    ElseIf mdistype(TFindex) = "C" Then
                        Dim pp As Integer
                        pp = Val(UserPower.RepRecChallanModifyUptoDays)
                        retValue = UserPower.TransactionMenu.ReplaceReceiveChallanModify
                    ElseIf mdistype(TFindex) = "L" Then
                        Dim pp As Integer
                        pp = Val(UserPower.OtherIssueModifyUptoDays)
                        retValue = UserPower.TransactionMenu.OtherIssueModify
                    ElseIf mdistype(TFindex) = "D" Then
                        Dim pp As Integer
                        pp = Val(UserPower.OtherRecModifyUptoDays)
                        retValue = UserPower.TransactionMenu.OtherReceiveModify
                    ElseIf mdistype(TFindex) = "V" Then
                        Dim pp As Integer
                        pp = Val(UserPower.SaleOrderModifyUptoDays)
                        retValue = UserPower.TransactionMenu.SaleOrderModify
                    ElseIf mdistype(TFindex) = "X" Then
                        Dim pp As Integer
                        pp = Val(UserPower.PurchaseOrderModifyUptoDays)
                        retValue = UserPower.TransactionMenu.PurchaseOrderModify
                    End If
                End If

                ' "H" denies the entry: the prepared form is closed and its slot released, this
                ' form is disabled, and StopForm is shown with focus set to return to DGV.
                If retValue = "H" Then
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
                Else
                    ' Order matters here: the caller tag and myBaseLoad run before ModifyBill
                    ' loads the entry, and the buttons are set before the form is shown and the
                    ' ledger hidden.
                    newTranForm(TFindex).MyCheckTransaction = "Ledger"
                    newTranForm(TFindex).myBaseLoad()
                    newTranForm(TFindex).MyVoucherNo = Val(DGV.Item("colVoucher", DGV.CurrentRow.Index).Value)
                    ' unid & String.Empty passes an empty string rather than Nothing when the cell
                    ' is empty.
                    newTranForm(TFindex).ModifyBill(modifyBillVoucher, DGV.Item("colBillNo", DGV.CurrentRow.Index).Value, Trim(DGV.Item("unid", DGV.CurrentRow.Index).Value & String.Empty), Nothing)
                    newTranForm(TFindex).MODIFY_BILL_BUTTONS()
                    newTranForm(TFindex).Show()
                    Me.Visible = False
                End If

            ElseIf (checkBook = "Rcpt" And CheckType = " C") Or (checkBook = "Pymt" And CheckType = " G") Or (checkBook = "Jrnl" And CheckType = " Z") Or (checkBook = "Cont" And CheckType = " D") Or (checkBook = "D/N" And CheckType = " B") Or (checkBook = "C/N" And CheckType = " F") Or (checkBook = "Sale" And CheckType = " A") Or (checkBook = "Purc" And CheckType = " E") Or (checkBook = "Brks" And CheckType = "B") Then
                ' Closes the top transaction form so the voucher editor is the one left for this
                ' entry.
                If TFindex > 0 Then
                    newTranForm(TFindex).Close()
                    TFindex -= 1
                End If

                ' demo records whether the voucher form was just created; DGV_Load runs only on a
                ' reused form.
                Dim demo As Boolean = False
                If VFindex = 0 Then
                    VFindex += 1
                    newVchForm(VFindex) = New VoucherEntryForm
                    demo = True
                End If
                newVchForm(VFindex).myVoucherNo = Val(DGV.Item("colVoucher", DGV.CurrentRow.Index).Value)
                newVchForm(VFindex).meNewModify = "modify"
                newVchForm(VFindex).meLoadAs = "Ledger"
                newVchForm(VFindex).meCallFrom = Me
                newVchForm(VFindex).meFocusTo = DGV
                ' VoucherModify runs before Show, while LoadList and GridUpdate run after it, on
                ' the shown form.
                newVchForm(VFindex).VoucherModify(Val(DGV.Item("colVoucher", DGV.CurrentRow.Index).Value), DGV.Item("colbook", DGV.CurrentRow.Index).Value)
                newVchForm(VFindex).Show()
                If demo = False Then
                    newVchForm(VFindex).DGV_Load()
                End If
                newVchForm(VFindex).VoucherModify_LoadList(Val(DGV.Item("colVoucher", DGV.CurrentRow.Index).Value), DGV.Item("colbook", DGV.CurrentRow.Index).Value, "")
                newVchForm(VFindex).VoucherModify_GridUpdate()
                ' Disables input through controldisable, hides txtCD and shows the button panel so
                ' btnNext can take focus for further stepping.
                newVchForm(VFindex).controldisable()
                newVchForm(VFindex).txtCD.Visible = False
                newVchForm(VFindex).panelButtons.Visible = True
                newVchForm(VFindex).btnNext.Focus()

                Me.Visible = False
            Else
                ' Unrecognised book/type pairs close the top editor of each kind and bring the
                ' ledger display form at slIndex back, enabled and focused.
                If TFindex > 0 Then
                    newTranForm(TFindex).Close()
                    TFindex -= 1
                End If
                If VFindex > 0 Then
                    newVchForm(VFindex).Close()
                    VFindex -= 1
                End If
                newSingleLedgerDisplayForm(slIndex).Visible = True
                newSingleLedgerDisplayForm(slIndex).LoadColor = False
                newSingleLedgerDisplayForm(slIndex).align()
                newSingleLedgerDisplayForm(slIndex).Enabled = True
                newSingleLedgerDisplayForm(slIndex).Focus()
            End If
        Else
            ' When no row could be reached the display is restored the same way, but LoadColor is
            ' cleared on this form rather than on the display form.
            If TFindex > 0 Then
                newTranForm(TFindex).Close()
                TFindex -= 1
            End If
            If VFindex > 0 Then
                newVchForm(VFindex).Close()
                VFindex -= 1
            End If
            LoadColor = False
            newSingleLedgerDisplayForm(slIndex).Visible = True
            newSingleLedgerDisplayForm(slIndex).align()
            newSingleLedgerDisplayForm(slIndex).Enabled = True
            newSingleLedgerDisplayForm(slIndex).Focus()

        End If
        ' Reached by every branch, so both wait forms close whichever route was taken.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

    ''' <summary>
    ''' Opening-balance rows ("Opng") are skipped; any other row fills the boxes from colRem1 and
    ''' colRem2.
    ''' </summary>
    Private Sub btnNarrChange_Click(sender As Object, e As EventArgs)
        If DGV.Item("colType", DGV.CurrentRow.Index).Value <> "Opng" Then
            panelRemarkChange.Visible = True
            txtRemark1.Text = DGV.Item("colRem1", DGV.CurrentRow.Index).Value
            txtRemark2.Text = DGV.Item("colRem2", DGV.CurrentRow.Index).Value
            txtRemark1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves on to the second remark; Escape hides the panel without saving.
    ''' </summary>
    Private Sub txtRemark1_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRemark1.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                txtRemark2.Focus()
            Case Keys.Escape
                panelRemarkChange.Visible = False
                DGV.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Enter saves both remarks for the current row's voucher; Escape hides the panel without
    ''' saving.
    ''' </summary>
    Private Sub txtRemark2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRemark2.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                Dim cn As New OleDbConnection
                cn.ConnectionString = connectionString
                cn.Open()
                Dim cm As New OleDbCommand
                cm.Connection = cn
                ' OleDb binds parameters by position, not by name, so the AddWithValue order must
                ' stay remark, remark1, voucher to match the placeholders.
                cm.CommandText = "update vouchers set remark=@remark,remark1=@remark1 WHERE voucher=@voucher"
                With cm.Parameters
                    .AddWithValue("@remark", txtRemark1.Text)
                    .AddWithValue("@remark1", txtRemark2.Text)
                    .AddWithValue("@voucher", Val(DGV.Item("colVoucher", DGV.CurrentRow.Index).Value))
                End With
                ' Rows with book "S" and type "YA" show "Bill No. " plus the first remark. Other
                ' rows join the remarks with a comma only when both are non-blank: "Paid" and
                ' "Cash" give "Paid,Cash", and a blank first remark gives "Cash".
                If DGV.Item("colbook", DGV.CurrentRow.Index).Value = "S" And DGV.Item("colTyp", DGV.CurrentRow.Index).Value = "YA" Then
                    DGV.Item("colName", DGV.CurrentRow.Index).Value = "Bill No. " & txtRemark1.Text
                Else
                    DGV.Item("colName", DGV.CurrentRow.Index).Value = txtRemark1.Text & IIf(txtRemark1.Text.Trim.Length > 0 And txtRemark2.Text.Trim.Length > 0, "," & txtRemark2.Text, IIf(txtRemark2.Text.Trim.Length > 0, txtRemark2.Text, ""))
                End If
                DGV.Item("colRem1", DGV.CurrentRow.Index).Value = txtRemark1.Text
                DGV.Item("colRem2", DGV.CurrentRow.Index).Value = txtRemark2.Text
                ' The grid cells are updated before the database write, so the grid already shows
                ' the new text if ExecuteNonQuery throws.
                cm.ExecuteNonQuery()
                cn.Close()
                DGV.Enabled = True
                DGV.Focus()
                ' Boxes are cleared so the next opening starts from the row's values.
                txtRemark1.Text = String.Empty
                txtRemark2.Text = String.Empty
                panelRemarkChange.Visible = False
            Case Keys.Escape
                panelRemarkChange.Visible = False
                DGV.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' sender is used late-bound, so each control wired here must expose BackColor and ForeColor.
    ''' </summary>
    Private Sub txtRemark_Enter(sender As Object, e As EventArgs) Handles txtRemark2.Enter, txtRemark1.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Restores the panel's background and blue text when a remark box loses focus.
    ''' </summary>
    Private Sub txtRemark_Leave(sender As Object, e As EventArgs) Handles txtRemark2.Leave, txtRemark1.Leave
        sender.BackColor = panelRemarkChange.BackColor
        sender.ForeColor = Color.Blue
    End Sub

End Class
