' Handles keys pressed in the ledger grid by branching on the key code and on the current row's
' hidden columns, chiefly LedType. On datewise rows, Enter or F3 opens the bill in a new
' transactionform or the voucher in a new VoucherEntryForm, each kept in an array at the next
' TFindex or VFindex slot, and then hides this form. In reconciliation mode Enter places
' TxtRecDate over the row instead. Summary rows narrow the party or period and reload. Other keys
' switch display modes, open outstanding, selection and filter screens, or hide or un-reconcile
' the row on Delete.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Class singleledgerform
    Inherits System.Windows.Forms.Form

#Region "Grid Event"

    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' With On Error Resume Next, a statement that raises an error is skipped and the handler
        ' carries on with the next statement, so later branches still run after a failed cell read
        ' or conversion.
        On Error Resume Next

        Dim KeyCode As Short = EventArgs.KeyCode

        ' Modifier flags sit above the low 16 bits of KeyData, so integer division by &H10000
        ' gives 0 with no modifier and 1, 2 or 4 for Shift, Control or Alt. The Enter/F3 branch
        ' below needs Shift = 0.
        Dim Shift As Short = EventArgs.KeyData \ &H10000

        ' The shared JetLoad_KeyDown helper sees every key first, before any of the handling
        ' below.
        JetLoad_KeyDown(EventArgs.KeyCode, sender, Me)

        ' X keeps the row index at the moment the key arrived and is used below to work out where
        ' TxtRecDate is placed.
        X = DGV.CurrentRow.Index

        ' Key code 93 shows the row's audit fields, but only for datewise rows of a grid that is
        ' not empty.
        If KeyCode = 93 And DGV.Rows.Count > 0 Then

            If Trim(DGV.Item("LedType", DGV.CurrentRow.Index).Value) = "datewise" Then

                ' This form is disabled while EntryByForm is up, and meLoadFrom and meFocusTo give
                ' EntryByForm this form and its grid.
                Me.Enabled = False
                EntryByForm.meLoadFrom = Me
                EntryByForm.meFocusTo = DGV
                ' The hidden columns ceby, cdt, cmby and mdt hold encrypted values, and
                ' DecryptData turns them back into label text.
                EntryByForm.lblEntryBy.Text = EncryptDecrypt.DecryptData(DGV.Item("ceby", DGV.CurrentRow.Index).Value)
                EntryByForm.lblEntryDate.Text = EncryptDecrypt.DecryptData(DGV.Item("cdt", DGV.CurrentRow.Index).Value)
                EntryByForm.lblModifyBy.Text = EncryptDecrypt.DecryptData(DGV.Item("cmby", DGV.CurrentRow.Index).Value)
                EntryByForm.lblModifyDate.Text = EncryptDecrypt.DecryptData(DGV.Item("mdt", DGV.CurrentRow.Index).Value)

                ' WaitShadow is closed and then shown again so that it starts fresh, and
                ' ShadoAlign then sizes it against EntryByForm.
                WaitShadow.Close()
                WaitShadow.Show()
                WaitShadow.ShadoAlign(EntryByForm)
                EntryByForm.Focus()
            End If
        End If

        ' ExitFromMe runs here, yet control still falls through to the checks below for the same
        ' key.
        If KeyCode = Keys.Escape Then

            ExitFromMe()

        End If
        ' Enter and F3 act only when no modifier is held. Datewise rows open a document, and other
        ' rows drill down.
        If Shift = 0 And (KeyCode = Keys.Enter Or KeyCode = Keys.F3) Then
            If Trim(DGV.Item("LedType", DGV.CurrentRow.Index).Value) = "datewise" Then
                ' Only vouchers dated on or after financialyearfrom can be opened here. Earlier
                ' ones go to the message branch further down.
                If Convert.ToDateTime(DGV.Item("colDate", DGV.CurrentRow.Index).Value) >= financialyearfrom Then
                    ' In reconciliation mode, a plain Enter on any row except an "Opng" row edits
                    ' its reconciliation date and opens no document.
                    If meLoadAsReco = True AndAlso KeyCode = Keys.Enter AndAlso Trim(DGV.Item("colType", DGV.CurrentRow.Index).Value) <> "Opng" Then
                        ' The editor is seeded with the row's saved rdate when there is one.
                        ' Otherwise it keeps a valid date the user already typed, and failing that
                        ' it takes the voucher date as dd-MM-yyyy.
                        If IsDate(DGV.Item("rdate", DGV.CurrentRow.Index).Value) = True Then
                            TxtRecDate.Text = DGV.Item("rdate", DGV.CurrentRow.Index).Value
                        Else
                            If IsDate(TxtRecDate.Text) = False Then
                                TxtRecDate.Text = Format(Convert.ToDateTime(DGV.Item("colDate", DGV.CurrentRow.Index).Value), "dd-MM-yyyy")
                            End If
                        End If


                        ' The editor is lined up horizontally just inside frmBalance.
                        TxtRecDate.Left = frmBalance.Left + 4


                        If DGV.Rows.Count > 0 Then
                            If DGV.FirstDisplayedScrollingRowIndex > 0 Then
                                If X >= DGV.CurrentRow.Index Then
                                    ' Rows are spaced 28 units apart from the grid top, counted
                                    ' from the first visible row. For example, X = 5, first shown
                                    ' row 2 and DGV.Top = 40 give 3 × 28 + 40 = 124.
                                    TxtRecDate.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                                End If

                            Else

                                If X >= DGV.CurrentRow.Index Then
                                    TxtRecDate.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top

                                Else
                                    If DGV.CurrentRow.Index >= 1 Then
                                        TxtRecDate.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top

                                    Else
                                        ' When the grid is scrolled to the top and the current row
                                        ' is row 0 with X below it, the editor is placed at a
                                        ' fixed top of 12.
                                        TxtRecDate.Top = 12
                                    End If

                                End If

                            End If

                            ' X is refreshed so that the next placement starts from the row being
                            ' edited.
                            X = DGV.CurrentRow.Index

                        End If
                        ' The grid is disabled while TxtRecDate has focus, and SendKeys sends Home
                        ' so the caret starts at the beginning of the date.
                        TxtRecDate.Visible = True
                        TxtRecDate.Focus()
                        SendKeys.Send("{Home}")
                        DGV.Enabled = False

                    Else
                        ' MyEntryIndex and VouchIDX remember the row that was opened.
                        MyEntryIndex = DGV.CurrentRow.Index
                        VouchIDX = DGV.CurrentRow.Index

                        ' colType holds the book code, for example "Sale" or "D/N". colTyp is
                        ' appended to "" so that a null becomes an empty string before the exact
                        ' comparisons.
                        checkBook = Trim(DGV.Item("colType", DGV.CurrentRow.Index).Value)
                        CheckType = DGV.Item("colTyp", DGV.CurrentRow.Index).Value & ""
                        ' These book and type pairs go to transactionform. The type codes must
                        ' match exactly, and the voucher branch below relies on codes that start
                        ' with a space, such as " A", so trimming CheckType would send rows to the
                        ' wrong form.
                        If (checkBook = "Sale" And (CheckType = "YA" Or CheckType = "Y")) Or (checkBook = "Purc" And CheckType = "YE") Or
     (checkBook = "D/N" And CheckType = "YB") Or (checkBook = "D/N" And CheckType = "YS") Or (checkBook = "D/N" And CheckType = "YP") Or
     (checkBook = "C/N" And CheckType = "YF") Or (checkBook = "C/N" And CheckType = "YS") Or (checkBook = "C/N" And CheckType = "YP") Or
     (checkBook = "Issu" And (CheckType = "YA" Or CheckType = "Y")) Or (checkBook = "Recv" And (CheckType = "YA" Or CheckType = "Y")) Then
                            ' TFindex is raised before the form is created so that the new
                            ' transactionform gets the next free array slot. If permission is
                            ' refused, the slot is given back below.
                            TFindex = TFindex + 1
                            newTranForm(TFindex) = New transactionform
                            modifyBillVoucher = Val(DGV.Item("colVoucher", DGV.CurrentRow.Index).Value)
                            ' Only "Issu" and "Recv" books load as challans. Every other matching
                            ' book loads as a bill.
                            If checkBook = "Issu" Or checkBook = "Recv" Then
                                newTranForm(TFindex).MeAsChallan = True
                                If checkBook = "Sale" And CheckType = "YA" Then
                                    newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV.Item("colBillNo", DGV.CurrentRow.Index).Value, String.Empty, String.Empty)
                                Else
                                    newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV.Item("colBillNo", DGV.CurrentRow.Index).Value, String.Empty, String.Empty)
                                End If
                            Else
                                newTranForm(TFindex).MeAsChallan = False
                                If checkBook = "Sale" And CheckType = "YA" Then
                                    newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV.Item("colBillNo", DGV.CurrentRow.Index).Value, String.Empty, String.Empty)
                                Else
                                    newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV.Item("colBillNo", DGV.CurrentRow.Index).Value, String.Empty, String.Empty)
                                End If
                            End If
                            ' After getTransTypeDetail, the mdistype entry at the new index picks
                            ' which permission string from UserPower.TransactionMenu applies to
                            ' this document type.
                            Dim AllUserModules As String = String.Empty


                            ' Bills and challans read different permission members. Codes L, D, V
                            ' and X are looked up only in the challan branch, so for a bill they
                            ' leave AllUserModules empty.
                            If newTranForm(TFindex).MeAsChallan = False Then
                                If mdistype(TFindex) = "S" Then
                                    Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.SaleBillModifyUptoDays)
                                    AllUserModules = UserPower.TransactionMenu.SaleBillModify
                                ElseIf mdistype(TFindex) = "P" Then
                                    Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.PurchaseBillModifyUptoDays)
                                    AllUserModules = UserPower.TransactionMenu.PurchaseBillModify
                                ElseIf mdistype(TFindex) = "R" Then
                                    Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.SaleRetBillModifyUptoDays)
                                    AllUserModules = UserPower.TransactionMenu.SRBillModify
                                ElseIf mdistype(TFindex) = "B" Then
                                    Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.PurchaseRetBillModifyUptoDays)
                                    AllUserModules = UserPower.TransactionMenu.PRBillModify
                                ElseIf mdistype(TFindex) = "W" Then
                                    Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.SaleRetExpBillModifyUptoDays)
                                    AllUserModules = UserPower.TransactionMenu.SRWSBillModify
                                ElseIf mdistype(TFindex) = "Q" Then
                                    Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.PurchaseRetExpBillModifyUptoDays)
                                    AllUserModules = UserPower.TransactionMenu.PRWSBillModify
                                ElseIf mdistype(TFindex) = "O" Then
                                    Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.RepIssuBillModifyUptoDays)
                                    AllUserModules = UserPower.TransactionMenu.ReplaceIssueModify
                                ElseIf mdistype(TFindex) = "C" Then
                                    Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.RepRecBillModifyUptoDays)
                                    AllUserModules = UserPower.TransactionMenu.ReplaceReceiveModify
                                End If

                            Else

                                If newTranForm(TFindex).MeAsChallan = True Then
                                    If mdistype(TFindex) = "S" Then
                                        Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.SaleChallanModifyUptoDays)
                                        AllUserModules = UserPower.TransactionMenu.SaleChallanModify
                                    ElseIf mdistype(TFindex) = "P" Then
                                        Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.PurchaseChallanModifyUptoDays)
                                        AllUserModules = UserPower.TransactionMenu.PurchaseChallanModify
                                    ElseIf mdistype(TFindex) = "R" Then
                                        Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.SaleRetChallanModifyUptoDays)
                                        AllUserModules = UserPower.TransactionMenu.SRChallanModify
                                    ElseIf mdistype(TFindex) = "B" Then
                                        Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.PurchaseRetChallanModifyUptoDays)
                                        AllUserModules = UserPower.TransactionMenu.PRChallanModify
                                    ElseIf mdistype(TFindex) = "W" Then
                                        Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.SaleRetExpChallanModifyUptoDays)
                                        AllUserModules = UserPower.TransactionMenu.SRWSChallanModify
                                    ElseIf mdistype(TFindex) = "Q" Then
                                        Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.PurchaseRetExpChallanModifyUptoDays)
                                        AllUserModules = UserPower.TransactionMenu.PRWSChallanModify
                                    ElseIf mdistype(TFindex) = "O" Then
                                        Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.RepIssuChallanModifyUptoDays)
                                        AllUserModules = UserPower.TransactionMenu.ReplaceIssueChallanModify
                                    ElseIf mdistype(TFindex) = "C" Then
                                        Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.RepRecChallanModifyUptoDays)
                                        AllUserModules = UserPower.TransactionMenu.ReplaceReceiveChallanModify
                                    ElseIf mdistype(TFindex) = "L" Then
                                        Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.OtherIssueModifyUptoDays)
                                        AllUserModules = UserPower.TransactionMenu.OtherIssueModify
                                    ElseIf mdistype(TFindex) = "D" Then
                                        Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.OtherRecModifyUptoDays)
                                        AllUserModules = UserPower.TransactionMenu.OtherReceiveModify
                                    ElseIf mdistype(TFindex) = "V" Then
                                        Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.SaleOrderModifyUptoDays)
                                        AllUserModules = UserPower.TransactionMenu.SaleOrderModify
                                    ElseIf mdistype(TFindex) = "X" Then
                                        Dim ModifyUptoNumberOfDays As Integer = Val(UserPower.PurchaseOrderModifyUptoDays)
                                        AllUserModules = UserPower.TransactionMenu.PurchaseOrderModify
                                    End If

                                End If
                            End If

                            ' A permission value of "H" refuses access. The half-built form is
                            ' closed, TFindex steps back, and StopForm explains the refusal over a
                            ' shadow before focus returns to DGV.
                            If AllUserModules = "H" Then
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

                                ' Marking the key handled stops the grid from applying its own
                                ' Enter handling.
                                EventArgs.Handled = True
                            Else
                                ' The transaction form is tagged as opened from the ledger,
                                ' loaded, and filled from the voucher, bill number and trimmed
                                ' unid of the row. Then its modify buttons are set before it is
                                ' shown.
                                newTranForm(TFindex).MyCheckTransaction = "Ledger"


                                newTranForm(TFindex).myBaseLoad()
                                newTranForm(TFindex).MyVoucherNo = Val(DGV.Item("colVoucher", DGV.CurrentRow.Index).Value)
                                newTranForm(TFindex).ModifyBill(modifyBillVoucher, DGV.Item("colBillNo", DGV.CurrentRow.Index).Value, Trim(DGV.Item("unid", DGV.CurrentRow.Index).Value & String.Empty), Nothing)
                                newTranForm(TFindex).MODIFY_BILL_BUTTONS()
                                newTranForm(TFindex).Show()
                                ' This form is hidden rather than closed, so its state stays in
                                ' place for when the user comes back.
                                Me.Visible = False
                            End If
                        ElseIf (checkBook = "Rcpt" And CheckType = " C") Or (checkBook = "Pymt" And CheckType = " G") Or (checkBook = "Jrnl" And CheckType = " Z") Or
   (checkBook = "Cont" And CheckType = " D") Or (checkBook = "D/N" And CheckType = " B") Or (checkBook = "C/N" And CheckType = " F") Or
   (checkBook = "Sale" And CheckType = " A") Or (checkBook = "Purc" And CheckType = " E") Or (checkBook = "Brks" And CheckType = "B") Or
   (checkBook = "InGST" And CheckType = "K") Or (checkBook = "OtGST" And CheckType = "K") Or
   (checkBook = "D/N S" And CheckType = " S") Or (checkBook = "C/N S" And CheckType = " S") Or
   (checkBook = "D/N P" And CheckType = " P") Or (checkBook = "C/N P" And CheckType = " P") Or
   (checkBook = "RCM" And CheckType = "Y") Or (checkBook = "RVS" And CheckType = "Y") Then

                            ' The voucher path follows the same slot scheme as transactions, using
                            ' VFindex and newVchForm.
                            VFindex = VFindex + 1

                            newVchForm(VFindex) = New VoucherEntryForm
                            newVchForm(VFindex).myVoucherNo = Val(DGV.Item("colVoucher", DGV.CurrentRow.Index).Value)
                            newVchForm(VFindex).meNewModify = "modify"
                            newVchForm(VFindex).meLoadAs = "Ledger"
                            ' isPDC is appended to "" so that a null cell reaches meAsPDC as an
                            ' empty string.
                            newVchForm(VFindex).meAsPDC = DGV.Item("isPDC", DGV.CurrentRow.Index).Value & String.Empty
                            newVchForm(VFindex).meCallFrom = Me
                            newVchForm(VFindex).meFocusTo = DGV
                            ' VoucherModify is called before Show, while LoadList and GridUpdate
                            ' are called after it. Then the inputs are locked and focus goes to
                            ' the Next button.
                            newVchForm(VFindex).VoucherModify(Val(DGV.Item("colVoucher", DGV.CurrentRow.Index).Value), DGV.Item("colbook", DGV.CurrentRow.Index).Value)
                            newVchForm(VFindex).Show()
                            newVchForm(VFindex).VoucherModify_LoadList(Val(DGV.Item("colVoucher", DGV.CurrentRow.Index).Value), DGV.Item("colbook", DGV.CurrentRow.Index).Value, "")
                            newVchForm(VFindex).VoucherModify_GridUpdate()
                            newVchForm(VFindex).controldisable()
                            newVchForm(VFindex).txtCD.Visible = False
                            newVchForm(VFindex).panelButtons.Visible = True
                            newVchForm(VFindex).btnNext.Focus()
                            ' The ledger is hidden while the voucher form is open, and meCallFrom
                            ' and meFocusTo carry this form and DGV across to it.
                            Me.Visible = False
                        End If

                    End If
                Else

                    ' The longer message, which points to the other view, appears only when myItem
                    ' is "no" or has never been set.
                    Dim mess As String = String.Empty
                    If myItem = "no" Or myItem Is Nothing Then
                        mess = "Previous Year Voucher Cant Open Here, If You want to view it then Use F4 function"
                    Else
                        mess = "Previous Year Voucher Cant Open Here"
                    End If

                    MessageForm.meLoadFrom = Me
                    MessageForm.meFocusTo = DGV
                    MessageForm.msg1 = "Sorry..!"
                    MessageForm.msg2 = mess
                    MessageForm.msg3 = "Press Any key to continue"

                    MessageForm.Show()

                End If
                ' Every datewise Enter or F3 is marked handled, including refusals and messages,
                ' so the grid never moves to the next row.
                EventArgs.Handled = True
            Else

                ' Drill-down skips "opening" and "item" rows, and F3 never drills down.
                If Trim(DGV.Item("colPcode1", DGV.CurrentRow.Index).Value) <> "opening" And KeyCode <> Keys.F3 And Trim(DGV.Item("LedType", DGV.CurrentRow.Index).Value) <> "item" Then
                    ' In summary mode the chosen party code is quoted for use in an IN-style list,
                    ' and the mode changes to summaryParty before the reload.
                    If myPosFilt = "summary" Then
                        filtPartyCodeList = "'" & DGV.Item("colPcode1", DGV.CurrentRow.Index).Value & "'"
                        myPosFilt = "summaryParty"
                    Else
                        ' monthly rows keep the year in colID and the month number in colPcode1.
                        If meDate_Month = "monthly" Then
                            MyMonthIndex = DGV.CurrentRow.Index
                            myFromDate = DateSerial(DGV.Item("colID", DGV.CurrentRow.Index).Value, DGV.Item("colPcode1", DGV.CurrentRow.Index).Value, 1)
                            ' In DateSerial, day 0 of the next month is the last day of this
                            ' month. For example, month 2 gives the last day of February, and
                            ' month 12 rolls to day 0 of month 13, which is 31 December of the
                            ' same year.
                            myToDate = DateSerial(DGV.Item("colID", DGV.CurrentRow.Index).Value, DGV.Item("colPcode1", DGV.CurrentRow.Index).Value + 1, 0)
                        ElseIf meDate_Month = "daily" Then
                            MyDayIndex = DGV.CurrentRow.Index
                            myFromDate = Convert.ToDateTime(DGV.Item("colDate", DGV.CurrentRow.Index).Value)
                            myToDate = Convert.ToDateTime(DGV.Item("colDate", DGV.CurrentRow.Index).Value)
                        End If
                    End If
                    loadVoucherOf_Single_ledger()
                    EventArgs.Handled = True
                End If
            End If
        End If

        ' Key code 68 on a monthly row switches to a daily listing of that month, with negative
        ' off.
        If KeyCode = 68 And meDate_Month = "monthly" Then

            If Trim(DGV.Item("colPcode1", DGV.CurrentRow.Index).Value) <> "opening" Then

                MyMonthIndex = DGV.CurrentRow.Index
                myFromDate = DateSerial(DGV.Item("colID", DGV.CurrentRow.Index).Value, DGV.Item("colPcode1", DGV.CurrentRow.Index).Value, 1)
                myToDate = DateSerial(DGV.Item("colID", DGV.CurrentRow.Index).Value, DGV.Item("colPcode1", DGV.CurrentRow.Index).Value + 1, 0)
                negative = False
                loadVoucherOf_Single_Daily()
                meDate_Month = "daily"

            End If

        ElseIf KeyCode = 78 And meDate_Month = "monthly" And myPartyOrdno = "C2" Then
            ' Key code 78 works only when myPartyOrdno is "C2". It lists the whole financial year
            ' daily with negative set to True.
            If Trim(DGV.Item("colPcode1", DGV.CurrentRow.Index).Value) <> "opening" Then
                MyMonthIndex = DGV.CurrentRow.Index
                myFromDate = financialyearfrom
                myToDate = financialyearto

                negative = True
                loadVoucherOf_Single_Daily()
                meDate_Month = "daily"
            End If
        End If

        ' Key code 115 cycles myItem through item, ledger, both and no, and back to item. Any
        ' other value, including an unset one, starts again at item, and the ledger is reloaded
        ' each time behind a please-wait screen.
        If KeyCode = 115 Then
            WaitShadow.Close()
            WaitShadow.Show()
            pleasewaitform.lblMsg1.Text = "Loading Records"
            pleasewaitform.lblMsg2.Text = "With Details"
            WaitShadow.ShadoAlign(pleasewaitform)
            WaitShadow.Refresh()
            pleasewaitform.Refresh()

            If myItem = "item" Then
                myItem = "ledger"
                loadVoucherOf_Single_ledger()
            ElseIf myItem = "ledger" Then
                myItem = "both"
                loadVoucherOf_Single_ledger()
            ElseIf myItem = "both" Then
                myItem = "no"
                loadVoucherOf_Single_ledger()
            Else
                myItem = "item"
                loadVoucherOf_Single_ledger()
            End If
            ' The wait screen and its shadow are closed only after the reload has finished.
            pleasewaitform.Close()
            WaitShadow.Close()
        ElseIf KeyCode = 116 Then
            ' Key code 116 switches between the two grid styles and changes which column the
            ' search uses to match.
            If myStyle = "new" Then
                myStyle = "old"
                SearchCollumn = "colName"
                ChangeStyle()
            Else
                myStyle = "new"
                SearchCollumn = "newRem"
                ChangeStyle()

            End If

        ElseIf KeyCode = 117 Then
            ' Key code 117 opens an outstanding report for the current party and the current date
            ' range. This form stays disabled until that report hands control back.
            Me.Enabled = False
            OutIndex = OutIndex + 1

            newOutStandingForm(OutIndex) = New OutStandingForm
            ' The party code is wrapped in quotes because myPartyCodeList is a quoted list.
            newOutStandingForm(OutIndex).myPartyCodeList = "'" & MyPartyCode & "'"
            newOutStandingForm(OutIndex).txtDateFrom.Text = Format(myFromDate, "dd-MM-yyyy")
            newOutStandingForm(OutIndex).txtDateTo.Text = Format(myToDate, "dd-MM-yyyy")
            newOutStandingForm(OutIndex).meLoadAs = "single"
            newOutStandingForm(OutIndex).meLoadFrom = Me
            newOutStandingForm(OutIndex).meFocusTo = DGV
            newOutStandingForm(OutIndex).Show()
            newOutStandingForm(OutIndex).Fill()
            newOutStandingForm(OutIndex).DGV.Focus()
        ElseIf KeyCode = 118 Then

            Me.Enabled = False

            sltIndex = sltIndex + 1
            ' Key code 118 lists the distinct gene1 values from mdis for the current party, shown
            ' under the title of vehicle numbers.
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "gene1"
            newSelectionListForm(sltIndex).myTableName = "mdis"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            ' The filter is joined onto the selection form's query as text that begins with " and
            ' ", with the party code quoted in it.
            newSelectionListForm(sltIndex).myWhereCondition = " and codep='" & MyPartyCode & "' "
            newSelectionListForm(sltIndex).meFocusTo = DGV
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT VEHICLE NO."
            ' Each selection list gets its own shadow form, tracked by IndexShadow, rather than
            ' the shared WaitShadow.
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()

            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            EventArgs.Handled = True
        ElseIf KeyCode = 119 Then 'F8
            ' F8 opens the voucher form for any datewise row, with no book or type check, no
            ' financial-year check and no meAsPDC.
            If Trim(DGV.Item("LedType", DGV.CurrentRow.Index).Value) = "datewise" Then
                VFindex = VFindex + 1

                newVchForm(VFindex) = New VoucherEntryForm
                newVchForm(VFindex).myVoucherNo = Val(DGV.Item("colVoucher", DGV.CurrentRow.Index).Value)
                newVchForm(VFindex).meNewModify = "modify"
                newVchForm(VFindex).meLoadAs = "Ledger"
                newVchForm(VFindex).meCallFrom = Me
                newVchForm(VFindex).meFocusTo = DGV
                newVchForm(VFindex).VoucherModify(Val(DGV.Item("colVoucher", DGV.CurrentRow.Index).Value), DGV.Item("colbook", DGV.CurrentRow.Index).Value)
                newVchForm(VFindex).Show()
                newVchForm(VFindex).VoucherModify_LoadList(Val(DGV.Item("colVoucher", DGV.CurrentRow.Index).Value), DGV.Item("colbook", DGV.CurrentRow.Index).Value, "")
                newVchForm(VFindex).VoucherModify_GridUpdate()
                newVchForm(VFindex).controldisable()
                newVchForm(VFindex).txtCD.Visible = False
                newVchForm(VFindex).panelButtons.Visible = True
                newVchForm(VFindex).btnNext.Focus()
                Me.Visible = False
            End If
        ElseIf KeyCode = 121 Then

            ' Key code 121 enters filter mode. The graph selector, the buttons and the grid are
            ' disabled while the filter panel is shown.
            myPosFilt = "yes"
            cmbGraphStyle.Enabled = False
            panelButton.Enabled = False
            DGV.Enabled = False
            Shadow("filter")
            ' Focus moves through txtFiltLed and ends on txtDateFrom, where Home puts the caret at
            ' the start.
            txtFiltLed.Focus()
            txtDateFrom.Focus()
            SendKeys.Send("{Home}")
        End If

        ' Setting CurrentCell as well as Selected moves the grid's current row and scrolls it into
        ' view.
        If KeyCode = Keys.End Then
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("colDate")
        End If

        If KeyCode = Keys.Home Then
            DGV.Rows(0).Selected = True
            DGV.CurrentCell = DGV.Rows(0).Cells("colDate")
        End If

        ' In reconciliation mode, Delete clears the row's rdate in the database for this party and
        ' voucher, then takes the row back out of the reconciled totals.
        If KeyCode = Keys.Delete AndAlso DGV.Rows.Count > 0 AndAlso meLoadAsReco = True Then
            Dim oledbconn As New OleDbConnection
            oledbconn.ConnectionString = connectionString
            oledbconn.Open()

            Dim oledbcomm As New OleDbCommand
            oledbcomm.Connection = oledbconn

            ' OleDb placeholders are bound by position, so the three parameters must be added in
            ' the same order as the question marks.
            oledbcomm.CommandText = "update vouchers set rdate=? WHERE pcode=? and voucher=? "
            oledbcomm.Parameters.AddWithValue("@rdate", DBNull.Value)
            oledbcomm.Parameters.AddWithValue("@pcode", MyPartyCode)
            oledbcomm.Parameters.AddWithValue("@vch", DGV.Rows(DGV.CurrentRow.Index).Cells("colVoucher").Value)

            oledbcomm.ExecuteNonQuery()

            oledbconn.Close()
            ' The totals change only if the row's old rdate fell within myFromDate to myToDate and
            ' the date now in TxtRecDate falls outside that range.
            If IsDate(DGV.Rows(DGV.CurrentRow.Index).Cells("rdate").Value) = True Then

                If Convert.ToDateTime(DGV.Rows(DGV.CurrentRow.Index).Cells("rdate").Value) >= myFromDate Then

                    If Convert.ToDateTime(DGV.Rows(DGV.CurrentRow.Index).Cells("rdate").Value) <= myToDate Then

                        If Convert.ToDateTime(TxtRecDate.Text) < myFromDate Or Convert.ToDateTime(TxtRecDate.Text) > myToDate Then
                            If DGV.Rows(DGV.CurrentRow.Index).Cells("colDebit").Value = "-" Then

                                ' A "-" in the debit cell marks a credit row, and the reverse
                                ' marks a debit row. Thousands separators are removed before Val,
                                ' so "1,250.00" becomes 1250.
                                myRecCredit -= Val(Replace(DGV.Rows(DGV.CurrentRow.Index).Cells("colCredit").Value, ",", String.Empty))
                                myRecCreditCount -= 1

                            ElseIf DGV.Rows(DGV.CurrentRow.Index).Cells("colCredit").Value = "-" Then
                                myRecDebit -= Val(Replace(DGV.Rows(DGV.CurrentRow.Index).Cells("colDebit").Value, ",", String.Empty))
                                myRecDebitCount -= 1
                            End If
                        End If
                    End If
                End If
            End If


            ' The format is "0." followed by Setting.Deci zeros. For example, Deci = 2 gives
            ' "0.00", so 1250 shows as 1250.00.
            LblRecOpening.Text = Format(Val(myRecOpening), "0." & New String("0", Setting.Deci)) & " " & Trim(myRecOpType)
            LblRecDebit.Text = Format(Val(myRecDebit), "0." & New String("0", Setting.Deci)) & "   "
            LblRecCredit.Text = Format(Val(myRecCredit), "0." & New String("0", Setting.Deci)) & "   "

            ' For a Dr opening the balance is opening + debit − credit, and a negative result is
            ' Cr. For example, 100 + 50 − 200 = −50, which is Cr.
            If myRecOpType = "Dr" Then
                myRecBalance = myRecOpening + myRecDebit - myRecCredit
                If myRecBalance < 0 Then
                    myRecBalType = "Cr"
                Else
                    myRecBalType = "Dr"
                End If
            Else
                ' For a Cr opening it is opening + credit − debit, and any positive result is Cr.
                ' For example, 100 + 20 − 30 = 90 Cr.
                myRecBalance = myRecOpening + myRecCredit - myRecDebit
                If myRecBalance > 0 Then
                    myRecBalType = "Cr"
                Else
                    myRecBalType = "Dr"
                End If
            End If

            LblRecBalance.Text = Format(Val(myRecBalance), "0." & New String("0", Setting.Deci)) & " " & Trim(myRecBalType)
            LblRecDebitCount.Text = myRecDebitCount
            LblRecCreditCount.Text = myRecCreditCount
            ' The cell is cleared last, after the old rdate has been used in the checks above.
            DGV.Rows(DGV.CurrentRow.Index).Cells("rdate").Value = String.Empty

        ElseIf KeyCode = Keys.Delete AndAlso DGV.Rows.Count > 0 Then
            ' Outside reconciliation mode, Delete hides the current row and moves to the nearest
            ' visible row, looking downward first. fwrite records whether such a row was found.
            Dim fwrite As Boolean = False
            For i = DGV.CurrentRow.Index + 1 To DGV.Rows.Count - 1
                If DGV.Rows(i).Visible = True Then
                    rowUndoId = rowUndoId + 1
                    ' The hidden row's index is pushed onto rowUndo at rowUndoId so the hide can
                    ' be undone later. Balances are then recalculated without that row.
                    rowUndo(rowUndoId) = DGV.CurrentRow.Index
                    DGV.Rows(DGV.CurrentRow.Index).Visible = False
                    DGV.Rows(i).Selected = True
                    DGV.CurrentCell = DGV.Rows(i).Cells("colDate")
                    fwrite = True
                    ReUpdate_Balances()
                    Exit For
                End If
            Next

            ' The search turns upward only when no visible row lies below. If no other visible row
            ' exists at all, the row stays visible.
            If fwrite = False Then

                For i = DGV.CurrentRow.Index - 1 To 0 Step -1
                    If DGV.Rows(i).Visible = True Then
                        rowUndoId = rowUndoId + 1
                        rowUndo(rowUndoId) = DGV.CurrentRow.Index
                        DGV.Rows(DGV.CurrentRow.Index).Visible = False
                        DGV.Rows(i).Selected = True
                        DGV.CurrentCell = DGV.Rows(i).Cells("colDate")
                        fwrite = True
                        ReUpdate_Balances()
                        Exit For
                    End If
                Next
            End If

            ' Focus goes back to the grid after either kind of Delete.
            DGV.Focus()

        End If


    End Sub


#End Region

End Class
