' Handles the ledger grid DGV: getdetail fills the detail labels and the copy-command caption for
' the selected row, DGV_Enter puts key hints in the main window's status bar, and DGV_DoubleClick
' opens the selected entry. For "datewise" rows a double-click opens either a transactionform
' (bills and challans, after a permission check) or a VoucherEntryForm, then hides this form. For
' other rows it turns the row's year and month into myFromDate/myToDate and reloads the ledger.
' checkBook and CheckType are shared fields, overwritten by both getdetail and the double-click.
Imports VB = Microsoft.VisualBasic
Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only rows whose LedType is "datewise" change the labels; any other row leaves the previous
    ''' row's details showing. Any exception while reading cells ends the method silently.
    ''' </summary>
    Private Sub getdetail()
        Try
            If DGV.Columns.Count > 0 Then
                If DGV.Rows.Count > 0 Then
                    If DGV.CurrentRow Is Nothing = False Then
                        If DGV("LedType", DGV.CurrentRow.Index).Value = "datewise" Then
                            lblAgainst.Text = DGV("colPname1", DGV.CurrentRow.Index).Value
                            ' The two remark columns are joined with no separator.
                            lblRem1.Text = DGV("colRem1", DGV.CurrentRow.Index).Value & DGV("colRem2", DGV.CurrentRow.Index).Value

                            checkBook = Trim(DGV("colType", DGV.CurrentRow.Index).Value)
                            ' & "" turns an empty cell into "", but the code is not trimmed here,
                            ' so it must match exactly.
                            CheckType = DGV("colTyp", DGV.CurrentRow.Index).Value & ""

                            ' Sale/YA gives "Copy Bill", while Rcpt with any code gives "Copy
                            ' Voucher". This list is narrower than the one in DGV_DoubleClick,
                            ' which also treats D/N and C/N with YS or YP as bills.
                            If (checkBook = "Sale" And (CheckType = "YA" Or CheckType = "Y")) _
                                Or (checkBook = "Purc" And (CheckType = "YE")) _
                                Or (checkBook = "D/N" And CheckType = "YB") _
                                Or (checkBook = "C/N" And CheckType = "YF") _
                                Or (checkBook = "Issu" And (CheckType = "YA" Or CheckType = "Y")) _
                                Or (checkBook = "Recv" And (CheckType = "YA" Or CheckType = "Y")) Then
                                LblCopyVoucherCmd.Text = "Copy Bill"
                            Else
                                LblCopyVoucherCmd.Text = "Copy Voucher"
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Monthly mode adds the N-Negative hint only when myPartyOrdno is "C2".
    ''' </summary>
    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        If meDate_Month = "monthly" Then
            MainMdi.ssCommand.Text = "D-Daily, Enter-Ledger" & IIf(myPartyOrdno = "C2", ", N-Negative", "")
        ElseIf meDate_Month = "daily" Then
            MainMdi.ssCommand.Text = "Enter-Ledger"
        Else
            ' Any other meDate_Month value, including the entry-by-entry view, shows the full key
            ' list.
            MainMdi.ssCommand.Text = "Ctrl+V=Voucher Entry, Ctrl+C=Copy Voucher, Enter/F3=Modify, F4=Detail, F5=Style, F6=O/S, F10=Filter, Ctrl+P=Print, Del=Line, Ctrl+Z=Undo Del, " &
                        " Ctrl+T=PDC, " &
                        " Ctrl+R=Summary, " &
                        " Ctrl+D=Date"
        End If
    End Sub
    Private Sub DGV_DoubleClick(sender As Object, e As EventArgs) Handles DGV.DoubleClick
        ' A double-click with no current row does nothing.
        If DGV.CurrentRow Is Nothing Then Exit Sub
        If Trim(DGV("LedType", DGV.CurrentRow.Index).Value) = "datewise" Then
            ' Entries dated before financialyearfrom are not opened; the Else branch explains why
            ' instead.
            If Convert.ToDateTime(DGV("colDate", DGV.CurrentRow.Index).Value) >= financialyearfrom Then
                VouchIDX = DGV.CurrentRow.Index
                checkBook = Trim(DGV("colType", DGV.CurrentRow.Index).Value)
                CheckType = Trim(DGV("colTyp", DGV.CurrentRow.Index).Value)
                ' Example: "Purc" with "YE" opens as a bill here, while "Purc" with another code
                ' drops to the voucher branch below.
                If (checkBook = "Sale" And (CheckType = "YA" Or CheckType = "Y")) _
                Or (checkBook = "Purc" And (CheckType = "YE")) _
                Or (checkBook = "D/N" And CheckType = "YB") _
                Or (checkBook = "D/N" And CheckType = "YS") _
                Or (checkBook = "D/N" And CheckType = "YP") _
                Or (checkBook = "C/N" And CheckType = "YF") _
                Or (checkBook = "C/N" And CheckType = "YS") _
                Or (checkBook = "C/N" And CheckType = "YP") _
                Or (checkBook = "Issu" And (CheckType = "YA" Or CheckType = "Y")) _
                Or (checkBook = "Recv" And (CheckType = "YA" Or CheckType = "Y")) Then
                    ' TFindex moves to a new slot before the form is created. newTranForm and
                    ' mdistype are both read at that slot, and it is given back if permission is
                    ' refused.
                    TFindex = TFindex + 1
                    newTranForm(TFindex) = New transactionform()
                    ' Val returns 0 for a non-numeric voucher cell.
                    modifyBillVoucher = Val(DGV("colVoucher", DGV.CurrentRow.Index).Value)
                    ' A row counts as a challan only when LoadChallan is "Yes" and its name
                    ' contains "*". MeAsChallan then chooses which set of rights is checked below.
                    If LoadChallan = "Yes" And InStr(DGV("colName", DGV.CurrentRow.Index).Value, "*") > 0 Then
                        newTranForm(TFindex).MeAsChallan = True
                        If (checkBook = "Sale" And (CheckType = "YA")) Then
                            newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV("colBillNo", DGV.CurrentRow.Index).Value, "", "")
                        Else
                            newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV("colBillNo", DGV.CurrentRow.Index).Value, "", "")
                        End If
                    Else
                        newTranForm(TFindex).MeAsChallan = False
                        If (checkBook = "Sale" And CheckType = "YA") Then
                            newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV("colBillNo", DGV.CurrentRow.Index).Value, "", "")
                        Else
                            newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV("colBillNo", DGV.CurrentRow.Index).Value, "", "")
                        End If
                    End If
                    ' HV receives the user's right for this document type. Only "H" blocks; an
                    ' unmatched mdistype leaves HV empty, so the bill opens.
                    Dim HV As String = String.Empty

                    If newTranForm(TFindex).MeAsChallan = False Then
                        ' mdistype is read for the slot just filled, after getTransTypeDetail has
                        ' run on it.
                        If mdistype(TFindex) = "S" Then
                            Dim days As Integer = Val(UserPower.SaleBillModifyUptoDays) : HV = UserPower.TransactionMenu.SaleBillModify
                        ElseIf mdistype(TFindex) = "P" Then
                            Dim days As Integer = Val(UserPower.PurchaseBillModifyUptoDays) : HV = UserPower.TransactionMenu.PurchaseBillModify
                        ElseIf mdistype(TFindex) = "R" Then
                            Dim days As Integer = Val(UserPower.SaleRetBillModifyUptoDays) : HV = UserPower.TransactionMenu.SRBillModify
                        ElseIf mdistype(TFindex) = "B" Then
                            Dim days As Integer = Val(UserPower.PurchaseRetBillModifyUptoDays) : HV = UserPower.TransactionMenu.PRBillModify
                        ElseIf mdistype(TFindex) = "W" Then
                            Dim days As Integer = Val(UserPower.SaleRetExpBillModifyUptoDays) : HV = UserPower.TransactionMenu.SRWSBillModify
                        ElseIf mdistype(TFindex) = "Q" Then
                            Dim days As Integer = Val(UserPower.PurchaseRetExpBillModifyUptoDays) : HV = UserPower.TransactionMenu.PRWSBillModify
                        ElseIf mdistype(TFindex) = "O" Then
                            Dim days As Integer = Val(UserPower.RepIssuBillModifyUptoDays) : HV = UserPower.TransactionMenu.ReplaceIssueModify
                        ElseIf mdistype(TFindex) = "C" Then
                            Dim days As Integer = Val(UserPower.RepRecBillModifyUptoDays) : HV = UserPower.TransactionMenu.ReplaceReceiveModify
                        End If
                    ElseIf newTranForm(TFindex).MeAsChallan = True Then
                        ' Challans check their own rights and also cover L, D, V and X, which the
                        ' bill list does not.
                        If mdistype(TFindex) = "S" Then
                            Dim days As Integer = Val(UserPower.SaleChallanModifyUptoDays) : HV = UserPower.TransactionMenu.SaleChallanModify
                        ElseIf mdistype(TFindex) = "P" Then
                            Dim days As Integer = Val(UserPower.PurchaseChallanModifyUptoDays) : HV = UserPower.TransactionMenu.PurchaseChallanModify
                        ElseIf mdistype(TFindex) = "R" Then
                            Dim days As Integer = Val(UserPower.SaleRetChallanModifyUptoDays) : HV = UserPower.TransactionMenu.SRChallanModify
                        ElseIf mdistype(TFindex) = "B" Then
                            Dim days As Integer = Val(UserPower.PurchaseRetChallanModifyUptoDays) : HV = UserPower.TransactionMenu.PRChallanModify
                        ElseIf mdistype(TFindex) = "W" Then
                            Dim days As Integer = Val(UserPower.SaleRetExpChallanModifyUptoDays) : HV = UserPower.TransactionMenu.SRWSChallanModify
                        ElseIf mdistype(TFindex) = "Q" Then
                            Dim days As Integer = Val(UserPower.PurchaseRetExpChallanModifyUptoDays) : HV = UserPower.TransactionMenu.PRWSChallanModify
                        ElseIf mdistype(TFindex) = "O" Then
                            Dim days As Integer = Val(UserPower.RepIssuChallanModifyUptoDays) : HV = UserPower.TransactionMenu.ReplaceIssueChallanModify
                        ElseIf mdistype(TFindex) = "C" Then
                            Dim days As Integer = Val(UserPower.RepRecChallanModifyUptoDays) : HV = UserPower.TransactionMenu.ReplaceReceiveChallanModify
                        ElseIf mdistype(TFindex) = "L" Then
                            Dim days As Integer = Val(UserPower.OtherIssueModifyUptoDays) : HV = UserPower.TransactionMenu.OtherIssueModify
                        ElseIf mdistype(TFindex) = "D" Then
                            Dim days As Integer = Val(UserPower.OtherRecModifyUptoDays) : HV = UserPower.TransactionMenu.OtherReceiveModify
                        ElseIf mdistype(TFindex) = "V" Then
                            Dim days As Integer = Val(UserPower.SaleOrderModifyUptoDays) : HV = UserPower.TransactionMenu.SaleOrderModify
                        ElseIf mdistype(TFindex) = "X" Then
                            Dim days As Integer = Val(UserPower.PurchaseOrderModifyUptoDays) : HV = UserPower.TransactionMenu.PurchaseOrderModify
                        End If
                    End If

                    ' On refusal, the half-built form is closed and its slot released. This form
                    ' is disabled, and StopForm is shown over WaitShadow with focus set to return
                    ' to DGV.
                    If HV = "H" Then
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
                        Exit Sub
                    Else
                        ' The order matters: the caller tag and base load come first, then
                        ' ModifyBill fills the bill, then the buttons are set before the form is
                        ' shown and the ledger is hidden.
                        newTranForm(TFindex).MyCheckTransaction = "Ledger"
                        newTranForm(TFindex).myBaseLoad()
                        newTranForm(TFindex).MyVoucherNo = Val(DGV("colVoucher", DGV.CurrentRow.Index).Value)
                        ' unid & "" passes an empty string instead of a null cell value.
                        newTranForm(TFindex).ModifyBill(modifyBillVoucher, DGV("colBillNo", DGV.CurrentRow.Index).Value, Trim(DGV("unid", DGV.CurrentRow.Index).Value & ""), Nothing)
                        newTranForm(TFindex).MODIFY_BILL_BUTTONS()
                        newTranForm(TFindex).Show()
                        Me.Visible = False
                    End If
                ElseIf checkBook = "Rcpt" Or checkBook = "Pymt" Or checkBook = "Jrnl" Or checkBook = "Cont" Or checkBook = "D/N" Or checkBook = "C/N" Or checkBook = "SaleA" Or checkBook = "Purc" Then
                    ' VFindex works like TFindex, but no branch here gives the slot back.
                    VFindex = VFindex + 1
                    newVchForm(VFindex) = New VoucherEntryForm()
                    newVchForm(VFindex).myVoucherNo = Val(DGV("colVoucher", DGV.CurrentRow.Index).Value)
                    newVchForm(VFindex).meNewModify = "modify"
                    newVchForm(VFindex).meLoadAs = "Ledger"
                    ' meCallFrom and meFocusTo tell the voucher form which form and control to
                    ' return to.
                    newVchForm(VFindex).meCallFrom = Me
                    newVchForm(VFindex).meFocusTo = DGV
                    newVchForm(VFindex).VoucherModify(Val(DGV("colVoucher", DGV.CurrentRow.Index).Value), DGV("colbook", DGV.CurrentRow.Index).Value)

                    ' The form is shown before its list and grid are loaded. controldisable, the
                    ' hidden txtCD and the visible button panel then make it view-and-act rather
                    ' than free editing.
                    newVchForm(VFindex).Show()
                    newVchForm(VFindex).VoucherModify_LoadList(Val(DGV("colVoucher", DGV.CurrentRow.Index).Value), DGV("colbook", DGV.CurrentRow.Index).Value, "")
                    newVchForm(VFindex).VoucherModify_GridUpdate()
                    newVchForm(VFindex).controldisable()
                    newVchForm(VFindex).txtCD.Visible = False
                    newVchForm(VFindex).panelButtons.Visible = True
                    newVchForm(VFindex).btnExit.Focus()
                    Me.Visible = False
                End If
            Else
                Dim MYMSG As String = String.Empty
                ' The F4 hint is added only when myItem is "no" or Nothing.
                If myItem = "no" Or myItem Is Nothing Then
                    MYMSG = "Previous Year Voucher Cant Open Here, If You want to view it then Use F4 function"
                Else
                    MYMSG = "Previous Year Voucher Cant Open Here"
                End If
                MsgBox(MYMSG)
            End If
            ' Stops datewise rows from falling through to the month-range logic below.
            Exit Sub
        End If
        ' Rows other than datewise ones hold a year in colID and a month in colPcode1; the
        ' "opening" row has no month and is skipped.
        If Trim(DGV("colPcode1", DGV.CurrentRow.Index).Value) <> "opening" Then
            myFromDate = DateSerial(DGV("colID", DGV.CurrentRow.Index).Value, DGV("colPcode1", DGV.CurrentRow.Index).Value, 1)
            ' Day 0 of the next month is the last day of this month. Month 2 gives 1 Feb to 28 or
            ' 29 Feb; month 12 becomes month 13, day 0, which is 31 Dec.
            myToDate = DateSerial(DGV("colID", DGV.CurrentRow.Index).Value, DGV("colPcode1", DGV.CurrentRow.Index).Value + 1, 0)
            ' Reloads the ledger for the new range.
            loadVoucherOf_Single_ledger()
        End If
    End Sub

End Class
