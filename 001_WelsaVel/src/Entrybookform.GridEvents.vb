' Handles keyboard, mouse-wheel and selection events on the book grid DGV and turns a row into an
' opened editor form. Enter sends a row either to a transactionform, after checking the user's
' modify permission for its bill or challan type, or to a VoucherEntryForm, while F8 always takes
' the voucher route. Both routes store the new form in a shared array slot indexed by TFindex or
' VFindex and then hide this form. Other keys tick the check column, open the print or filter
' panel through Shadow, or build the KeySave running total that triggers _Delete. Selection
' changes refresh the detail through getdetail.
Partial Friend Class Entrybookform
    Inherits System.Windows.Forms.Form

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                ' mainform is re-enabled before its button is focused, because a disabled form
                ' cannot take focus.
                Me.Close()
                mainform.Enabled = True
                mainform.Buttons.Button0.Focus()
                loadframe()
        End Select
        Select Case e.KeyCode
            Case Keys.Return
                ' colType is trimmed but colbookType is not, because the voucher branch below
                ' matches type codes that start with a space, such as " A" and " P".
                vouchIDX = DGV.CurrentRow.Index
                checkBook = Trim(DGV("colType", DGV.CurrentRow.Index).Value)
                CheckType = DGV("colbookType", DGV.CurrentRow.Index).Value

                ' And binds tighter than Or in Visual Basic, so each line is one book/type pair.
                ' Only Y-prefixed types reach the transaction form. A "Sale" row with type " A"
                ' falls through to the voucher branch.
                If checkBook = "Sale" And CheckType = "YA" Or
                        checkBook = "Purc" And CheckType = "YE" Or
                        checkBook = "D/N" And CheckType = "YB" Or
                        checkBook = "C/N" And CheckType = "YF" Then
                    ' The index is advanced before use, so each opened form gets a fresh slot in
                    ' newTranForm, and TFindex is the slot of the newest form.
                    TFindex = TFindex + 1
                    newTranForm(TFindex) = New transactionform
                    ' Val yields 0 when the voucher cell is not numeric, and that 0 is then passed
                    ' on as the voucher number.
                    modifyBillVoucher = Val(DGV("colVoucher", DGV.CurrentRow.Index).Value)
                    ''Here is the Code That Check Transaction is normal or chalan


                    newTranForm(TFindex).MeAsChallan = False
                    If checkBook = "Sale" Then

                        ' The lookup receives the voucher number and the trimmed first remark,
                        ' with both other arguments empty.
                        newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, Trim(DGV("colRemark1", DGV.CurrentRow.Index).Value), String.Empty, String.Empty)
                    Else

                        newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, Trim(DGV("colRemark1", DGV.CurrentRow.Index).Value), String.Empty, String.Empty)
                    End If

                    Dim mdate As Integer

                    Dim msg As String = String.Empty
                    If newTranForm(TFindex).MeAsChallan = False Then
                        ' The type code is read from mdistype at the new form's slot after
                        ' getTransTypeDetail has run for this voucher. For a code no branch lists,
                        ' msg stays empty and mdate stays 0, so the permission check below does
                        ' not stop the form from opening.
                        If mdistype(TFindex) = "S" Then '' For Sale Bill
                            mdate = CInt(Val(UserPower.SaleBillModifyUptoDays))
                            msg = UserPower.TransactionMenu.SaleBillModify
                        ElseIf mdistype(TFindex) = "P" Then '' For Purchase Bill
                            mdate = CInt(Val(UserPower.PurchaseBillModifyUptoDays))
                            msg = UserPower.TransactionMenu.PurchaseBillModify
                        ElseIf mdistype(TFindex) = "R" Then '' For Sale Return
                            mdate = CInt(Val(UserPower.SaleRetBillModifyUptoDays))
                            msg = UserPower.TransactionMenu.SRBillModify
                        ElseIf mdistype(TFindex) = "B" Then '' For Purchase return
                            mdate = CInt(Val(UserPower.PurchaseRetBillModifyUptoDays))
                            msg = UserPower.TransactionMenu.PRBillModify
                        ElseIf mdistype(TFindex) = "W" Then '' For Sale Return Expenses
                            mdate = CInt(Val(UserPower.SaleRetExpBillModifyUptoDays))
                            msg = UserPower.TransactionMenu.SRWSBillModify
                        ElseIf mdistype(TFindex) = "Q" Then '' For Purchase return Expenses
                            mdate = CInt(Val(UserPower.PurchaseRetExpBillModifyUptoDays))
                            msg = UserPower.TransactionMenu.PRWSBillModify
                        ElseIf mdistype(TFindex) = "O" Then '' For Replace Issue
                            mdate = CInt(Val(UserPower.RepIssuBillModifyUptoDays))
                            msg = UserPower.TransactionMenu.ReplaceIssueModify
                        ElseIf mdistype(TFindex) = "C" Then '' For Replace Receive
                            mdate = CInt(Val(UserPower.RepRecBillModifyUptoDays))
                            msg = UserPower.TransactionMenu.ReplaceReceiveModify

                        End If
                    ElseIf newTranForm(TFindex).MeAsChallan = True Then
                        ' The challan table covers the same codes as the bill table, plus L, D, V
                        ' and X, which have no bill entry.
                        If mdistype(TFindex) = "S" Then '' For Sale Challan
                            mdate = CInt(Val(UserPower.SaleChallanModifyUptoDays))
                            msg = UserPower.TransactionMenu.SaleChallanModify
                        ElseIf mdistype(TFindex) = "P" Then '' For Purchase Challan
                            mdate = CInt(Val(UserPower.PurchaseChallanModifyUptoDays))
                            msg = UserPower.TransactionMenu.PurchaseChallanModify
                        ElseIf mdistype(TFindex) = "R" Then '' For Sale Return Challan
                            mdate = CInt(Val(UserPower.SaleRetChallanModifyUptoDays))
                            msg = UserPower.TransactionMenu.SRChallanModify
                        ElseIf mdistype(TFindex) = "B" Then '' For Purchase return Challan
                            mdate = CInt(Val(UserPower.PurchaseRetChallanModifyUptoDays))
                            msg = UserPower.TransactionMenu.PRChallanModify
                        ElseIf mdistype(TFindex) = "W" Then '' For Sale Return Expenses Challan
                            mdate = CInt(Val(UserPower.SaleRetExpChallanModifyUptoDays))
                            msg = UserPower.TransactionMenu.SRWSChallanModify
                        ElseIf mdistype(TFindex) = "Q" Then '' For Purchase return Expenses Challan
                            mdate = CInt(Val(UserPower.PurchaseRetExpChallanModifyUptoDays))
                            msg = UserPower.TransactionMenu.PRWSChallanModify
                        ElseIf mdistype(TFindex) = "O" Then '' For Replace Issue Challan
                            mdate = CInt(Val(UserPower.RepIssuChallanModifyUptoDays))
                            msg = UserPower.TransactionMenu.ReplaceIssueChallanModify
                        ElseIf mdistype(TFindex) = "C" Then '' For Replace Receive Challan
                            mdate = CInt(Val(UserPower.RepRecChallanModifyUptoDays))
                            msg = UserPower.TransactionMenu.ReplaceReceiveChallanModify
                        ElseIf mdistype(TFindex) = "L" Then '' For Replace Other Issue Challan
                            mdate = CInt(Val(UserPower.OtherIssueModifyUptoDays))
                            msg = UserPower.TransactionMenu.OtherIssueModify
                        ElseIf mdistype(TFindex) = "D" Then '' For Replace Other Receive Challan
                            mdate = CInt(Val(UserPower.OtherRecModifyUptoDays))
                            msg = UserPower.TransactionMenu.OtherReceiveModify
                        ElseIf mdistype(TFindex) = "V" Then '' For Sale Order
                            mdate = CInt(Val(UserPower.SaleOrderModifyUptoDays))
                            msg = UserPower.TransactionMenu.SaleOrderModify
                        ElseIf mdistype(TFindex) = "X" Then '' For Purchase Order
                            mdate = CInt(Val(UserPower.PurchaseOrderModifyUptoDays))
                            msg = UserPower.TransactionMenu.PurchaseOrderModify
                        End If
                    End If

                    ' Only the value "H" denies access. Any other permission value, including an
                    ' empty one, lets the form open.
                    Select Case msg

                        Case "H"
                            ' The new form is closed and TFindex is stepped back, so its slot is
                            ' reused by the next open. This form is disabled while StopForm, over
                            ' the wait shadow, shows the refusal, and StopForm returns focus to
                            ' DGV afterwards.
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
                            ' Marking the key handled and leaving here stops the form from being
                            ' shown below.
                            e.Handled = True
                            Exit Sub
                    End Select

                    ' The form is shown, then tagged as opened from the day book with the row's
                    ' voucher number, and then loaded with the row's voucher, remark and unid.
                    newTranForm(TFindex).Show()
                    newTranForm(TFindex).MyCheckTransaction = "DayBook"
                    newTranForm(TFindex).MyVoucherNo = Val(DGV("colVoucher", DGV.CurrentRow.Index).Value)
                    newTranForm(TFindex).ModifyBill(modifyBillVoucher, Trim(DGV("colRemark1", DGV.CurrentRow.Index).Value), Trim(DGV("unid", DGV.CurrentRow.Index).Value & String.Empty), Nothing)

                    ' This form is hidden, not closed, so it keeps its grid state while the
                    ' transaction form is open.
                    newTranForm(TFindex).MODIFY_BILL_BUTTONS()
                    Me.Visible = False
                ElseIf checkBook = "Rcpt" Or checkBook = "Pymt" Or checkBook = "Jrnl" Or
                        checkBook = "Cont" Or checkBook = "D/N" Or checkBook = "C/N" Or
                        checkBook = "Sale" And CheckType = " A" Or
                        checkBook = "Purc" And CheckType = " E" Or
                        checkBook = "InGST" Or checkBook = "OtGST" Or
                        checkBook = "D/N S" And CheckType = " S" Or
                        checkBook = "C/N S" And CheckType = " S" Or
                        checkBook = "D/N P" And CheckType = " P" Or
                        checkBook = "RCM" And CheckType = "Y" Or checkBook = "RCM" And CheckType = "Y" Or checkBook = "C/N P" And CheckType = " P" Then
                    ' Like the transaction branch, this takes the next newVchForm slot. The form
                    ' is told to open in modify mode from the day book, with the PDC flag, with
                    ' this form as caller and with DGV as the focus target.
                    VFindex = VFindex + 1
                    newVchForm(VFindex) = New VoucherEntryForm
                    newVchForm(VFindex).myVoucherNo = Val(DGV("colVoucher", DGV.CurrentRow.Index).Value)
                    newVchForm(VFindex).meNewModify = "modify"
                    newVchForm(VFindex).meLoadAs = "DayBook"
                    newVchForm(VFindex).meAsPDC = DGV("isPDC", DGV.CurrentRow.Index).Value & String.Empty
                    newVchForm(VFindex).meCallFrom = Me
                    newVchForm(VFindex).meFocusTo = DGV
                    ' VoucherModify runs before Show, while the list load and grid update run
                    ' after it. F8 repeats the same order.
                    newVchForm(VFindex).VoucherModify(Val(DGV("colVoucher", DGV.CurrentRow.Index).Value), DGV("colbook", DGV.CurrentRow.Index).Value)
                    newVchForm(VFindex).Show()
                    newVchForm(VFindex).VoucherModify_LoadList(Val(DGV("colVoucher", DGV.CurrentRow.Index).Value), DGV("colbook", DGV.CurrentRow.Index).Value, "")
                    newVchForm(VFindex).VoucherModify_GridUpdate()
                    newVchForm(VFindex).controldisable()
                    newVchForm(VFindex).txtCD.Visible = False
                    newVchForm(VFindex).panelButtons.Visible = True
                    newVchForm(VFindex).btnNext.Focus()
                    Me.Visible = False

                End If
                ' Marking Enter handled keeps the grid from applying its own Enter handling, which
                ' would move to the next row.
                e.Handled = True
            Case Keys.F4
                btnDetail_Click()

            Case Keys.F8
                ' F8 opens the voucher editor for the current row whatever its book type, without
                ' the Enter branch's book checks, and leaves focus on btnExit instead of btnNext.
                VFindex = VFindex + 1
                newVchForm(VFindex) = New VoucherEntryForm
                newVchForm(VFindex).myVoucherNo = Val(DGV("colVoucher", DGV.CurrentRow.Index).Value)
                newVchForm(VFindex).meNewModify = "modify"
                newVchForm(VFindex).meLoadAs = "DayBook"
                newVchForm(VFindex).meAsPDC = DGV("isPDC", DGV.CurrentRow.Index).Value & String.Empty
                newVchForm(VFindex).meCallFrom = Me
                newVchForm(VFindex).meFocusTo = DGV
                newVchForm(VFindex).VoucherModify(Val(DGV("colVoucher", DGV.CurrentRow.Index).Value), DGV("colbook", DGV.CurrentRow.Index).Value)
                newVchForm(VFindex).Show()
                newVchForm(VFindex).VoucherModify_LoadList(Val(DGV("colVoucher", DGV.CurrentRow.Index).Value), DGV("colbook", DGV.CurrentRow.Index).Value, "")
                newVchForm(VFindex).VoucherModify_GridUpdate()
                newVchForm(VFindex).controldisable()
                newVchForm(VFindex).txtCD.Visible = False
                newVchForm(VFindex).panelButtons.Visible = True
                newVchForm(VFindex).btnExit.Focus()
                Me.Visible = False

            Case Keys.F10
                ' Shadow disables the header, footer and grid, so the filter panel is the only
                ' place left to type.
                Call Shadow("filter")
                txtFiltParty.Focus()
                e.Handled = True
        End Select
    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        ' Asc on the typed character gives its code, so control characters from Ctrl+letter
        ' presses arrive here as small numbers.
        Dim mkey As Integer = Asc(e.KeyChar)

        ' Ctrl+P arrives as 16 and opens the print panel with focus on txtStyle.
        If mkey = 16 Then
            Call Shadow("print")
            Me.txtStyle.Focus()
        End If

        If mkey = 43 Then '' For "+" key
            ' The row is ticked and the cursor moves down one row. On the last row it stays put,
            ' so repeated presses keep that row ticked.
            Me.DGV("check", DGV.CurrentRow.Index).Value = True
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If
        If mkey = 45 Then '' For "-" key
            Me.DGV("check", DGV.CurrentRow.Index).Value = False
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If
        If mkey = 32 Then '' For "space" key
            ' Space toggles the tick and then advances like "+" and "-".
            If DGV("check", DGV.CurrentRow.Index).Value = True Then
                Me.DGV("check", DGV.CurrentRow.Index).Value = False
            Else
                Me.DGV("check", DGV.CurrentRow.Index).Value = True
            End If
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If
        If mkey = 42 Then '' For "*" key
            ' "*" ticks every row and "/" clears every row. Neither moves the current cell.
            For a As Int32 = 0 To DGV.Rows.Count - 1
                Me.DGV.Rows(a).Cells("check").Value = True
            Next
        End If
        If mkey = 47 Then '' For "/" key
            For a As Int32 = 0 To DGV.Rows.Count - 1
                Me.DGV.Rows(a).Cells("check").Value = False
            Next
        End If

        ' Ctrl+letter key presses arrive as control characters: D=4, E=5, L=12, T=20. The listed
        ' values 4, 9, 21, 26 and 46 are the running totals of D, E, L, E, T, so they must stay in
        ' step with the sequence. While the total sits on one of them, only the next key of the
        ' sequence is added; any other key starts the total again.
        If KeySave = 4 And mkey = 5 Or KeySave = 9 And mkey = 12 Or KeySave = 21 And mkey = 5 Or
                KeySave = 26 And mkey = 20 Or KeySave = 46 And mkey = 5 Then
            KeySave = KeySave + mkey
            ' 4+5+12+5+20+5 = 51 completes DELETE.
            If KeySave = 51 Then  '' For D + E + L + E + T + E keys
                KeySave = 0
                _Delete()
            End If
        ElseIf mkey = 4 Then
            KeySave = 4
        Else
            KeySave = 0
        End If
    End Sub

    Private Sub DGV_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGV.MouseWheel
        ' An empty grid is left alone, because a scroll index and a current cell need at least one
        ' row.
        If DGV.Rows.Count = 0 Then Exit Sub
        Dim currentIndex As Integer = Me.DGV.FirstDisplayedScrollingRowIndex
        Dim scrollLines As Integer = SystemInformation.MouseWheelScrollLines

        ' Only deltas of exactly 120 or -120 scroll. Other deltas leave the first row unchanged
        ' but still move the current cell. For example, with row 10 on top and 3 scroll lines, up
        ' gives row 7; from row 1, up clamps to 0.
        Select Case e.Delta
            Case Is = 120 'user scrolled up
                Me.DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, currentIndex - scrollLines)
            Case Is = -120 'user scrolled down
                Me.DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.Rows.Count - 1, currentIndex + scrollLines)
        End Select
        ' The current cell follows the top visible row, so a row change raises SelectionChanged
        ' and refreshes the detail.
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("colName")
        DGV.Focus()
    End Sub

    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        Call getdetail()
    End Sub

    ''' <summary>
    ''' Any type other than "print" or "filter" does nothing. Nothing in this method enables the
    ''' panels again.
    ''' </summary>
    Public Sub Shadow(type As String)
        Select Case type
            Case "print"

                Me.panelFooter.Enabled = False
                Me.panelHeader.Enabled = False
                Me.DGV.Enabled = False
                ' The panel is centred on the form: a form 800 wide with a panel 400 wide gives
                ' Left 200. The shadow panel takes the same size and is offset 20 to the right and
                ' 20 down.
                panelPrintControl.Left = (Me.Width - panelPrintControl.Width) / 2
                panelPrintControl.Top = (Me.Height - panelPrintControl.Height) / 2
                panelPrintShadow.Width = panelPrintControl.Width
                panelPrintShadow.Height = panelPrintControl.Height
                panelPrintShadow.Left = panelPrintControl.Left + 20
                panelPrintShadow.Top = panelPrintControl.Top + 20
                panelPrintControl.Visible = True
                panelPrintShadow.Visible = True
            Case "filter"

                Me.panelFooter.Enabled = False
                Me.panelHeader.Enabled = False
                Me.DGV.Enabled = False
                panelFilter.Left = (Me.Width - panelFilter.Width) / 2
                panelFilter.Top = (Me.Height - panelFilter.Height) / 2
                ' The same shadow panel is reused behind the filter panel, sized and offset the
                ' same way as for print.
                panelPrintShadow.Width = panelFilter.Width
                panelPrintShadow.Height = panelFilter.Height
                panelPrintShadow.Left = panelFilter.Left + 20
                panelPrintShadow.Top = panelFilter.Top + 20
                panelFilter.Visible = True
                panelPrintShadow.Visible = True


        End Select


    End Sub

End Class
