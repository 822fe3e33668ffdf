' Passes the period typed on the select-period form to other windows: an entry book, a
' single-ledger view, or a tax-clubbing journal voucher. Both date boxes must parse as dd-MM-yyyy
' and are rewritten from the Check_Date helpers before dateValidated is set.
' newSelectPeriodForm/spIndex and newShadowForm/IndexShadow act as shared stacks of open windows.
' Once a target window is opened, the topmost select-period and shadow forms are closed and both
' indices are decremented. New ledger and voucher windows are pushed by incrementing slIndex or
' VFindex before the array slot is filled.
Imports System.Data.OleDb

Partial Public Class Selectperiodform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Configures the shared EntryBookForm and shows it. The select-period and shadow forms are
    ''' popped only if the book grid ends up with at least one row.
    ''' </summary>
    Public Sub _Call_EntryBook(ByVal date_month As String)
        ' Both dates are parsed with DateCulture, the same culture txtDateTo_Validating uses when
        ' reading txtDateFrom.
        EntryBookForm.myFromDate = Convert.ToDateTime(Me.txtDateFrom.Text, DateCulture)
        EntryBookForm.myToDate = Convert.ToDateTime(Me.txtDateTo.Text, DateCulture)
        Dim BookQry As String = String.Empty
        ' In "selected" mode, each checked box contributes one book-code test to an OR filter. For
        ' example, Receipt and Journal checked give "(v.book = 'R') or (v.book = 'J')", and
        ' BookName gains " Receipt, Journal,". BookName is appended to, not reset here.
        If meLoadAs = "selected" Then
            If chkReceipt.Checked = True Then
                BookQry = "(v.book = 'R')"
                BookName = BookName + " Receipt,"
            End If
            If chkPayment.Checked = True Then
                ' " or " is inserted only when an earlier box has already added a test, so the
                ' filter never starts with an operator.
                If BookQry.Length > 0 Then
                    BookQry = BookQry + " or "
                End If
                BookQry = BookQry + "(v.book = 'P')"
                BookName = BookName + " Payment,"
            End If
            If chkJournal.Checked = True Then
                If BookQry.Length > 0 Then
                    BookQry = BookQry + " or "
                End If
                BookQry = BookQry + "(v.book = 'J')"
                BookName = BookName + " Journal,"
            End If
            If chkContra.Checked = True Then
                If BookQry.Length > 0 Then
                    BookQry = BookQry + " or "
                End If
                BookQry = BookQry + "(v.book = 'C')"
                BookName = BookName + " Contra,"
            End If
            If chkDebitNote.Checked = True Then
                If BookQry.Length > 0 Then
                    BookQry = BookQry + " or "
                End If
                BookQry = BookQry + "(v.book = 'D')"
                BookName = BookName + " DebitNote,"
            End If
            If chkCreditNote.Checked = True Then
                If BookQry.Length > 0 Then
                    BookQry = BookQry + " or "
                End If
                BookQry = BookQry + "(v.book = 'E')"
                BookName = BookName + " CreditNote,"
            End If
            If chkSales.Checked = True Then
                If BookQry.Length > 0 Then
                    BookQry = BookQry + " or "
                End If
                BookQry = BookQry + "(v.book = 'S')"
                BookName = BookName + " Sales,"
            End If
            If chkPurchase.Checked = True Then
                If BookQry.Length > 0 Then
                    BookQry = BookQry + " or "
                End If
                BookQry = BookQry + "(v.book = 'A')"
                BookName = BookName + " Purchase"
            End If
            ' The joined filter travels in myDrCr and the accumulated label in myBookName.
            EntryBookForm.meLoadAs = "selected"
            EntryBookForm.myDrCr = BookQry
            EntryBookForm.myBookName = BookName
        Else
            ' Outside "selected" mode, the form's own TypeOfBook, TypeofCD and series values are
            ' forwarded unchanged.
            EntryBookForm.meLoadAs = TypeOfBook
            EntryBookForm.myDrCr = TypeofCD
            EntryBookForm.myBookName = BookName
            EntryBookForm.mySeries = mySeries
        End If
        EntryBookForm.Enabled = True
        EntryBookForm.Show()
        EntryBookForm.Activate()
        EntryBookForm.DGV.Focus()
        ' An empty grid closes the book again and returns focus to the start date, leaving this
        ' form open so the user can change the period.
        If EntryBookForm.DGV.Rows.Count < 1 Then
            EntryBookForm.Close()
            txtDateFrom.Focus()
        Else
            ' Pops the topmost select-period form and its shadow form. The indices must be
            ' decremented so the next push reuses the slot.
            newSelectPeriodForm(spIndex).Close()
            spIndex = spIndex - 1

            newShadowForm(IndexShadow).Close()
            IndexShadow = IndexShadow - 1
        End If
    End Sub
    ''' <summary>
    ''' Pushes a new SingleLedgerForm onto the ledger stack, loads its vouchers, shows it, then pops
    ''' this form and the shadow form. Any exception is shown in full in a message box.
    ''' </summary>
    Private Sub _Call_Ledger(ByVal date_month As String)
        Try
            ' The index is incremented before the slot is assigned, so slIndex always points at
            ' the newest ledger window.
            slIndex = slIndex + 1
            newSingleLedgerDisplayForm(slIndex) = New SingleLedgerForm
            newSingleLedgerDisplayForm(slIndex).meLoadAs = myLedgerLoadAs
            newSingleLedgerDisplayForm(slIndex).meCallTo = meCallFrom
            newSingleLedgerDisplayForm(slIndex).meFocusTo = meFocusTo
            newSingleLedgerDisplayForm(slIndex).meDate_Month = date_month
            newSingleLedgerDisplayForm(slIndex).myFromDate = Convert.ToDateTime(Me.txtDateFrom.Text)
            newSingleLedgerDisplayForm(slIndex).myToDate = Convert.ToDateTime(Me.txtDateTo.Text)
            newSingleLedgerDisplayForm(slIndex).MyPartyCode = myLedgerId
            newSingleLedgerDisplayForm(slIndex).MyPartyUnder = ""
            ' Reconciliation mode is on only when the caller is an AllLedgerFormNew whose myRecord
            ' is "Bank". AndAlso ensures DirectCast runs only after the type test has passed.
            newSingleLedgerDisplayForm(slIndex).meLoadAsReco = TypeOf meCallFrom Is AllLedgerFormNew AndAlso DirectCast(meCallFrom, AllLedgerFormNew).myRecord = "Bank"
            ' "datewise" loads individual vouchers; any other value loads the monthly summary.
            ' Loading happens before Show so the grid is filled when the window appears.
            If date_month = "datewise" Then
                newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
            Else
                newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_Monthly()
            End If

            ' This form is disabled before being closed below, so it cannot take input while the
            ' ledger window comes up.
            Me.Enabled = False
            newSingleLedgerDisplayForm(slIndex).Show()
            newSingleLedgerDisplayForm(slIndex).DGV.Focus()

            newSelectPeriodForm(spIndex).Close()
            spIndex = spIndex - 1

            newShadowForm(IndexShadow).Close()
            IndexShadow = IndexShadow - 1
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub
    ''' <summary>
    ''' Rejects text that does not match dd-MM-yyyy exactly, then replaces the text with the date
    ''' returned by Check_DateFromValidated, re-formatted as dd-MM-yyyy.
    ''' </summary>
    Private Sub txtDateFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateFrom.Validating
        Dim dt As Date
        If DateTime.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, dt) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            ' Cancelling keeps focus in the box, so the user cannot leave it until a valid date is
            ' entered.
            e.Cancel = True
            txtDateFrom.Focus()
            Exit Sub
        End If
        dt = Check_DateFromValidated(dt)
        txtDateFrom.Text = Format(dt, "dd-MM-yyyy")
    End Sub

    ''' <summary>
    ''' WinForms raises Validated only when Validating was not cancelled, so dateValidated is set
    ''' only after a parse succeeded.
    ''' </summary>
    Private Sub txtDateFrom_Validated(sender As Object, e As EventArgs) Handles txtDateFrom.Validated
        dateValidated = True
    End Sub

    Private Sub txtDateTo_Validated1(sender As Object, e As EventArgs) Handles txtDateTo.Validated
        dateValidated = True
    End Sub

    Private Sub txtDateTo_Validating1(sender As Object, e As ComponentModel.CancelEventArgs) Handles txtDateTo.Validating
        Dim dt As Date
        If DateTime.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, dt) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateTo.Focus()
            Exit Sub
        End If
        ' The lower date handed to Check_DateToValidated is financialyearfrom when the start box
        ' is hidden, otherwise the start date parsed with DateCulture.
        If txtDateFrom.Visible = False Then
            dt = Check_DateToValidated(dt, financialyearfrom)
            txtDateTo.Text = Format(dt, "dd-MM-yyyy")
        Else
            dt = Check_DateToValidated(dt, Convert.ToDateTime(txtDateFrom.Text, DateCulture))
            txtDateTo.Text = Format(dt, "dd-MM-yyyy")
        End If
    End Sub
    ''' <summary>
    ''' Builds a journal voucher that zeroes the period balances of the ledgers listed under J6 and
    ''' J5. If a CLUBING record already overlaps the period, it offers to modify that record's
    ''' voucher instead, or deletes the record if its voucher no longer exists and starts over.
    ''' </summary>
    Private Sub tax_Clubing()
        Using cn As OleDbConnection = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim command As OleDbCommand = New OleDbCommand
        command = New OleDbCommand()
        command.Connection = cn
        ' Matches CLUBING records overlapping the period in any way: covering it, lying inside it,
        ' containing its start, or containing its end. For example, period 01-04 to 30-06 matches
        ' a record spanning 15-05 to 15-07 through the last clause.
        command.CommandText = "select * from supportall where sgcode='CLUBING' AND ((dFrom<=? and dTo>=?) or (dFrom>=? and dTo<=?) or (dFrom<=? and dTo>=?) or (dFrom<=? and dTo>=?)) "
        ' OleDb binds "?" placeholders by position, so the parameter names are ignored. The order
        ' must follow the clauses: from, to, from, to, from, from, to, to.
        command.Parameters.AddWithValue("@a", Convert.ToDateTime(Me.txtDateFrom.Text))
        command.Parameters.AddWithValue("@b", Convert.ToDateTime(Me.txtDateTo.Text))
        command.Parameters.AddWithValue("@c", Convert.ToDateTime(Me.txtDateFrom.Text))
        command.Parameters.AddWithValue("@d", Convert.ToDateTime(Me.txtDateTo.Text))
        command.Parameters.AddWithValue("@e", Convert.ToDateTime(Me.txtDateFrom.Text))
        command.Parameters.AddWithValue("@f", Convert.ToDateTime(Me.txtDateFrom.Text))
        command.Parameters.AddWithValue("@g", Convert.ToDateTime(Me.txtDateTo.Text))
        command.Parameters.AddWithValue("@h", Convert.ToDateTime(Me.txtDateTo.Text))
        Dim ad As OleDbDataAdapter = New OleDbDataAdapter(command)
        Dim dt As DataTable = New DataTable
        ad.Fill(dt)
        ' No overlapping record exists, so balances are collected into dtVouchers for ledgers
        ' under group codes starting J6 and then J5.
        If dt.Rows.Count = 0 Then
            Dim dtVouchers As DataTable = New DataTable
            dtVouchers.Columns.Add("id")
            dtVouchers.Columns.Add("balance", GetType(Double))
            dtVouchers.Columns.Add("baltype")

            command = New OleDbCommand
            command.Connection = cn

            ' The server dialect takes a prefix with SUBSTRING and the other with MID. Both select
            ' the same rows.
            If DataFrom = "server" Then
                command.CommandText = "select tcode from supportall where substring(sgcode,1,2)='J6'"
            Else
                command.CommandText = "select tcode from supportall where mid(sgcode,1,2)='J6'"
            End If
            ad = New OleDbDataAdapter(command)


            Dim dtLedgers As DataTable = New DataTable
            ad.Fill(dtLedgers)
            If dtLedgers.Rows.Count > 0 Then
                Dim str As String = String.Empty
                ' One placeholder is added per ledger code and the trailing comma is trimmed. With
                ' three codes, "?,?,?," of length 6 becomes Mid(…, 1, 5) = "?,?,?".
                Dim ids As List(Of String) = New List(Of String)
                For Each dr As DataRow In dtLedgers.Rows
                    str = str & "?,"
                    ids.Add(dr.Item("tcode") & String.Empty)
                Next
                If str.Length > 0 Then
                    str = Mid(str, 1, Val(Len(str)) - 1)
                End If

                command = New OleDbCommand
                command.Connection = cn
                ' The date filter sits in the ON clause, not in WHERE. Ledgers with no vouchers in
                ' the period still return a row, with null sums.
                command.CommandText = "select l.id,sum(v.debit) as debit,sum(v.credit) as credit from ledgername as l left join vouchers as v on (v.pcode=l.id AND v.e_date>=? and v.e_date<=?) where l.id in (" & str & ") group by l.id "
                command.Parameters.AddWithValue("@a", Convert.ToDateTime(Me.txtDateFrom.Text))
                command.Parameters.AddWithValue("@b", Convert.ToDateTime(Me.txtDateTo.Text))
                ' The ledger codes are added after the two date parameters because their
                ' placeholders come after the dates in the SQL.
                For Each ledgerCode As String In ids
                    command.Parameters.AddWithValue("@id", ledgerCode)
                Next
                ad = New OleDbDataAdapter(command)
                Dim dt1 As DataTable = New DataTable
                ad.Fill(dt1)
                If dt1.Rows.Count > 0 Then
                    For Each dr1 As DataRow In dt1.Rows
                        ' Balance is the opening balance at the start date plus rounded debits
                        ' minus rounded credits. A null sum becomes 0 through Val. For example,
                        ' opening 500, debit 200 and credit 50 give 650.
                        Dim bal As Double = GetOpening_Ledger(dr1.Item("id"), Convert.ToDateTime(Me.txtDateFrom.Text)) + Math.Round(Val(dr1.Item("debit").ToString & String.Empty), setting.Deci) - Math.Round(Val(dr1.Item("credit").ToString & String.Empty), setting.Deci)
                        ' Ledgers whose period-end balance is exactly zero are left out of the
                        ' voucher.
                        If bal <> 0 Then
                            dtVouchers.Rows.Add()
                            Dim newRow As DataRow = dtVouchers.Rows(dtVouchers.Rows.Count - 1)
                            newRow.Item("id") = dr1.Item("id")
                            newRow.Item("balance") = bal
                        End If
                    Next
                End If
            End If


            ' Repeats the J6 steps for ledgers whose group code starts with J5, appending to the
            ' same dtVouchers table.
            command = New OleDbCommand
            command.Connection = cn

            If DataFrom = "server" Then
                command.CommandText = "select tcode from supportall where substring(sgcode,1,2)='J5'"
            Else
                command.CommandText = "select tcode from supportall where mid(sgcode,1,2)='J5'"
            End If
            ad = New OleDbDataAdapter(command)


            dtLedgers = New DataTable
            ad.Fill(dtLedgers)
            If dtLedgers.Rows.Count > 0 Then
                Dim str As String = String.Empty
                Dim ids As List(Of String) = New List(Of String)
                For Each dr As DataRow In dtLedgers.Rows
                    str = str & "?,"
                    ids.Add(dr.Item("tcode") & String.Empty)
                Next
                If str.Length > 0 Then
                    str = Mid(str, 1, Val(Len(str)) - 1)
                End If

                command = New OleDbCommand
                command.Connection = cn
                command.CommandText = "select l.id,sum(v.debit) as debit,sum(v.credit) as credit from ledgername as l left join vouchers as v on (v.pcode=l.id AND v.e_date>=? and v.e_date<=?) where l.id in (" & str & ") group by l.id "
                command.Parameters.AddWithValue("@a", Convert.ToDateTime(Me.txtDateFrom.Text))
                command.Parameters.AddWithValue("@b", Convert.ToDateTime(Me.txtDateTo.Text))
                For Each ledgerCode As String In ids
                    command.Parameters.AddWithValue("@id", ledgerCode)
                Next
                ad = New OleDbDataAdapter(command)
                Dim dt1 As DataTable = New DataTable
                ad.Fill(dt1)
                If dt1.Rows.Count > 0 Then
                    For Each dr1 As DataRow In dt1.Rows
                        Dim bal As Double = GetOpening_Ledger(dr1.Item("id"), Convert.ToDateTime(Me.txtDateFrom.Text)) + Math.Round(Val(dr1.Item("debit").ToString & String.Empty), setting.Deci) - Math.Round(Val(dr1.Item("credit").ToString & String.Empty), setting.Deci)
                        If bal <> 0 Then
                            dtVouchers.Rows.Add()
                            Dim newRow As DataRow = dtVouchers.Rows(dtVouchers.Rows.Count - 1)
                            newRow.Item("id") = dr1.Item("id")
                            newRow.Item("balance") = bal
                        End If
                    Next
                End If
            End If
            If dtVouchers.Rows.Count > 0 Then
                ' If the collected balances do not net to zero, a row for ledger id 170 is added
                ' carrying the negated total, so the voucher lines sum to zero.
                Dim ba As Double = Math.Round(dtVouchers.Compute("sum(balance)", "balance<>0"), setting.Deci)
                If ba <> 0 Then
                    dtVouchers.Rows.Add()
                    Dim newRow As DataRow = dtVouchers.Rows(dtVouchers.Rows.Count - 1)
                    newRow.Item("id") = 170
                    ' Both IIf branches produce -ba. For balances 650 and -400, ba is 250 and
                    ' ledger 170 receives -250.
                    newRow.Item("balance") = IIf(ba < 0, Math.Abs(ba), ba * -1)
                End If
                ' Nothing opens when every ledger balance was zero. In that case the select-period
                ' and shadow forms stay open.
                Me.Enabled = False
                VFindex = VFindex + 1
                newVchForm(VFindex) = New VoucherEntryForm
                newVchForm(VFindex).meCallFrom = VatAndSTListForm
                newVchForm(VFindex).meFocusTo = VatAndSTListForm.DGV
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "taxClubing"
                newVchForm(VFindex).taxClubing_dFrom = Convert.ToDateTime(Me.txtDateFrom.Text)
                newVchForm(VFindex).taxClubing_dTo = Convert.ToDateTime(Me.txtDateTo.Text)
                newVchForm(VFindex).meVoucherBook = "JOURNAL"
                newVchForm(VFindex).Show()
                newVchForm(VFindex).txtDate.Text = txtDateTo.Text
                newVchForm(VFindex).txtDate.Focus()
                newVchForm(VFindex).Refresh()
                MainMdi.Refresh()

                Dim c As Integer = 0
                ' Each row becomes one voucher line at index c. The Dr/Cr side and myCurDrCr are
                ' set before modifyvoucherentry is called for that index, and funUpdate is called
                ' after the amount is filled.
                For Each row As DataRow In dtVouchers.Rows
                    newVchForm(VFindex).myPartyCode = row.Item("id")
                    newVchForm(VFindex).LoadLedger_Detail()
                    newVchForm(VFindex).di = c
                    newVchForm(VFindex).rep = False
                    ' The side is the reverse of the balance sign. Continuing the example, 650 is
                    ' credited, while -400 and ledger 170's -250 are debited: 650 Dr against 650
                    ' Cr.
                    If Val(row.Item("balance")) < 0 Then
                        newVchForm(VFindex).txtCD.Text = "Dr"
                    Else
                        newVchForm(VFindex).txtCD.Text = "Cr"
                    End If
                    newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                    newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                    newVchForm(VFindex).txtParty.Visible = True
                    newVchForm(VFindex).lblBalance.Visible = True
                    If newVchForm(VFindex).myCurDrCr = "Dr" Then
                        newVchForm(VFindex).txtDebit.Text = Math.Abs(row.Item("balance"))
                        newVchForm(VFindex).txtDebit.Visible = True
                        newVchForm(VFindex).txtCredit.Visible = False
                        newVchForm(VFindex).txtDebit.Focus()
                    Else
                        newVchForm(VFindex).txtCredit.Text = Math.Abs(row.Item("balance"))
                        newVchForm(VFindex).txtDebit.Visible = False
                        newVchForm(VFindex).txtCredit.Visible = True
                        newVchForm(VFindex).txtCredit.Focus()
                    End If
                    newVchForm(VFindex).funUpdate()
                    newVchForm(VFindex).Refresh()
                    c = c + 1
                Next
                newVchForm(VFindex).txtDate.Text = txtDateTo.Text
                newVchForm(VFindex).txtDate.Focus()
                newVchForm(VFindex).txtRemark1.Text = "Tax Clubing from " & txtDateFrom.Text & " To " & txtDateTo.Text
                ' The select-period and shadow forms are popped only after every line has been
                ' posted to the voucher form.
                newSelectPeriodForm(spIndex).Close()
                spIndex = spIndex - 1
                newShadowForm(IndexShadow).Close()
                IndexShadow = IndexShadow - 1
            End If
        Else

            ' Only the first overlapping record is examined, and its code is treated as a voucher
            ' number to look up.
            command = New OleDbCommand
            command.Connection = cn
            command.CommandText = "select VOUCHER from vouchers where voucher=? "
            command.Parameters.AddWithValue("@a", Val(dt.Rows(0).Item("code")))
            Dim dtV As DataTable = New DataTable
            Dim adV As OleDbDataAdapter = New OleDbDataAdapter(command)
            adV.Fill(dtV)
            ' If the voucher exists and the user answers No, nothing is opened and this form stays
            ' as it is.
            If dtV.Rows.Count > 0 Then
                reply = MsgBox("VOUCHER ALLREADY ENTERED FOR THIS PERIOD!" + vbCrLf + "WANT TO MODIFY ??", vbYesNo)
                If reply = vbYes Then
                    VFindex = VFindex + 1
                    newVchForm(VFindex) = New VoucherEntryForm
                    newVchForm(VFindex).myVoucherNo = Val(dt.Rows(0).Item("code"))
                    newVchForm(VFindex).meNewModify = "modify"
                    newVchForm(VFindex).meLoadAs = "taxClubing"
                    newVchForm(VFindex).meCallFrom = VatAndSTListForm
                    newVchForm(VFindex).meFocusTo = VatAndSTListForm.DGV
                    newVchForm(VFindex).VoucherModify(Val(dt.Rows(0).Item("code")), "")
                    newVchForm(VFindex).Show()
                    newVchForm(VFindex).VoucherModify_LoadList(Val(dt.Rows(0).Item("code")), "", "")
                    newVchForm(VFindex).VoucherModify_GridUpdate()
                    newVchForm(VFindex).controldisable()
                    newVchForm(VFindex).txtCD.Visible = False
                    newVchForm(VFindex).panelButtons.Visible = True
                    newVchForm(VFindex).btnNext.Focus()
                    newSelectPeriodForm(spIndex).Close()
                    spIndex = spIndex - 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow = IndexShadow - 1
                End If
            Else

                ' A CLUBING record whose voucher is missing is deleted. The whole procedure then
                ' runs again on a new connection, nested inside the still-open one. Each pass
                ' removes one such record, so the calls stop once no overlapping record remains or
                ' one with a voucher is found.
                command = New OleDbCommand
                command.Connection = cn
                command.CommandText = "delete from supportAll where code=? and sgcode='CLUBING' "
                command.Parameters.AddWithValue("@a", Val(dt.Rows(0).Item("code")))
                command.ExecuteNonQuery()
                tax_Clubing()
            End If

        End If
        cn.Close()
        End Using
    End Sub
End Class
