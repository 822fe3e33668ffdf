' Holds shared module-wide state for the final-books reports and recomputes the stored totals of
' every account group. update_AcGroups rebuilds the acgroup table over one open connection in a
' fixed order of passes. It zeroes all totals, then fills each group's opening, debit and credit
' from the ledgername accounts sharing its ordno. Next it rolls those figures up so each group
' also carries the rows whose ordno starts with its own, and finally it derives each group's
' closing balance and side. Each pass reloads acgroup so that it sees what the previous pass
' wrote.
Imports System.Data.OleDb
Module FinalBooksModule
    Public acgrDebit, acgrOpening, acgrCredit As Object, acgrBalance As Double
    Public checkloadgroup, checkloadgroup_balancesheet, checkTrialBalance, checkBalanceSheet As Object
    Public checkloadgroup_profit As String, checkprofitloss As Short
    Public ordidx As Object, arrno As Short
    ''' <summary>
    ''' Each array declared with (100) has 101 slots, indices 0 to 100, and each ordno array
    ''' declared with (20) has 21 slots.
    ''' </summary>
    Public newTrialBalanceForm(100) As TrialBalanceForm
    Public newProfitLossForm(100) As ProfitLossForm
    Public newBalanceSheetForm(100) As BalanceSheetForm
    Public newGroupSummeryForm(100) As GroupSummeryForm
    Public tbInd, plInd, bsInd, gsInd As Integer
    Public ordnoArray(20) As String
    Public ordnoArrayTB(20) As String
    ''' <summary>
    ''' The passes must run in this order because each one reads the values written by the one
    ''' before it.
    ''' </summary>
    Public Sub update_AcGroups()
        Dim optype, baltype As String, opning, balance As Double
        Dim thistable, ledgertable As DataSet, sumrow As DataRow

        Dim constr As OleDbConnection, s As String, sumdebit, sumcredit As Double, ln As Integer
        Try
            opning = 0
            optype = String.Empty
            balance = 0
            baltype = String.Empty
            s = String.Empty
            constr = New OleDbConnection
            constr.ConnectionString = connectionString
            constr.Open()
            ' Clears every group's totals before they are rebuilt from the ledger.
            s = "update acgroup set opning=0,debit= 0,credit=0,balance=0"
            Dim restcmd As OleDbCommand = New OleDbCommand(s, constr)
            restcmd.ExecuteNonQuery()

            s = "select * from acgroup"
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(s, constr)
            thistable = New DataSet
            da.Fill(thistable, "acgroup")
            For Each grouprow As DataRow In thistable.Tables("acgroup").Rows
                'assigning opening balance of sum of all opening balance accounts having same ordno
                'object opning and optype are assigned to accounts (not group accounts ) while selecting ledger from db ledgername
                s = "select opening,optype from ledgername where ordno=?"
                Dim da1 As OleDbDataAdapter = New OleDbDataAdapter(s, constr)
                ' OleDb parameters are positional, so the ? placeholder is bound by the order of
                ' AddWithValue, not by the @ordno name.
                da1.SelectCommand.Parameters.AddWithValue("@ordno", grouprow("ordno"))
                ledgertable = New DataSet
                da1.Fill(ledgertable, "ledger")
                opning = 0
                For Each ledgerrow As DataRow In ledgertable.Tables("ledger").Rows
                    ' Dr openings add and any other optype subtracts, giving a signed net; for
                    ' example, ledgers of 500 Dr and 200 Cr give 300.
                    If ledgerrow("optype") = "Dr" Then
                        opning += ledgerrow("opening")
                    Else
                        opning = opning - ledgerrow("opening")
                    End If
                Next
                ' A net of exactly zero, or a group with no ledgers, is stored as Cr; the amount
                ' is stored unsigned with its side in optype, so -300 becomes 300 Cr.
                If opning > 0 Then
                    optype = "Dr"
                Else
                    optype = "Cr"
                End If
                ' InvariantCulture keeps a dot as the decimal separator in the SQL text whatever
                ' the machine's locale, so 1234.5 is never written as 1234,5.
                s = "update acgroup set opning='" & Math.Abs(opning).ToString(System.Globalization.CultureInfo.InvariantCulture) & "',optype='" & optype & "' where ordno=?"
                Dim updatecmd As OleDbCommand = New OleDbCommand(s, constr)
                updatecmd.Parameters.AddWithValue("@ordno", grouprow("ordno"))
                updatecmd.ExecuteNonQuery()
            Next

            s = "select * from acgroup"
            Dim da2 As OleDbDataAdapter = New OleDbDataAdapter(s, constr)
            thistable = New DataSet
            da2.Fill(thistable, "acgroup")
            For Each grouprow As DataRow In thistable.Tables("acgroup").Rows
                s = "select sum(debit) as sumdebit,sum(credit) as sumcredit from ledgername where ordno=?"
                '-----------------------------------------------------------------------------------------------------------------
                ' acgroup cannot be totalled when the accounts are merged in a group
                ' so the accounts in ledgername are totalled and not the group account
                '-----------------------------------------------------------------------------------------------------------------
                Dim da1 As OleDbDataAdapter = New OleDbDataAdapter(s, constr)
                da1.SelectCommand.Parameters.AddWithValue("@ordno", grouprow("ordno"))
                ledgertable = New DataSet
                da1.Fill(ledgertable, "ledger")
                ' An aggregate query always returns one row, but SUM over no matching ledgers is
                ' DBNull, which the next two lines turn into 0.
                sumrow = ledgertable.Tables("ledger").Rows(0)
                If IsDBNull(sumrow("sumdebit")) Then sumdebit = 0 Else sumdebit = sumrow("sumdebit")
                If IsDBNull(sumrow("sumcredit")) Then sumcredit = 0 Else sumcredit = sumrow("sumcredit")
                s = "update acgroup set debit=" & sumdebit.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",credit=" & sumcredit.ToString(System.Globalization.CultureInfo.InvariantCulture) & " where ordno =?"
                Dim updatecmd As OleDbCommand = New OleDbCommand(s, constr)
                updatecmd.Parameters.AddWithValue("@ordno", grouprow("ordno"))
                updatecmd.ExecuteNonQuery()
            Next


            s = "select * from acgroup"
            Dim da3 As OleDbDataAdapter = New OleDbDataAdapter(s, constr)
            thistable = New DataSet
            da3.Fill(thistable, "acgroup")
            For Each grouprow As DataRow In thistable.Tables("acgroup").Rows
                ln = Len(grouprow("ordno"))
                ' mid(ordno,1,ln) matches every group whose ordno starts with this one's,
                ' including the row itself; for example, ordno 01 (ln 2) picks 01, 0101 and 0102,
                ' so the parent's opening becomes the signed net of all of them.
                s = "select opning,optype,ordno from acgroup where mid(ordno,1," & ln & ")=?"
                Dim da1 As OleDbDataAdapter = New OleDbDataAdapter(s, constr)
                da1.SelectCommand.Parameters.AddWithValue("@ordno", grouprow("ordno"))
                ledgertable = New DataSet
                da1.Fill(ledgertable, "ledger")
                opning = 0
                ' The inner query reads live table values, so rows already updated earlier in this
                ' loop are summed with their new figures, and the outcome depends on the order in
                ' which rows come back.
                For Each ledgerrow As DataRow In ledgertable.Tables("ledger").Rows
                    If ledgerrow("optype") = "Dr" Then
                        opning += ledgerrow("opning")
                    Else
                        opning = opning - ledgerrow("opning")
                    End If
                Next
                If opning > 0 Then
                    optype = "Dr"
                Else
                    optype = "Cr"
                End If
                s = "update acgroup set opning=" & Math.Abs(opning).ToString(System.Globalization.CultureInfo.InvariantCulture) & ",optype='" & optype & "' where ordno=?"
                Dim updatecmd As OleDbCommand = New OleDbCommand(s, constr)
                updatecmd.Parameters.AddWithValue("@ordno", grouprow("ordno"))
                updatecmd.ExecuteNonQuery()
            Next

            s = "select * from acgroup"
            Dim da4 As OleDbDataAdapter = New OleDbDataAdapter(s, constr)
            thistable = New DataSet
            da4.Fill(thistable, "acgroup")
            For Each grouprow As DataRow In thistable.Tables("acgroup").Rows
                ln = Len(grouprow("ordno"))

                ' This is the same prefix roll-up for debit and credit; the group's own row always
                ' matches, so the sums are not DBNull here and CDbl is applied directly.
                s = "select sum(debit) as sumdebit,sum(credit) as sumcredit from acgroup where mid(ordno,1," & ln & ")=?"
                Dim da1 As OleDbDataAdapter = New OleDbDataAdapter(s, constr)
                da1.SelectCommand.Parameters.AddWithValue("@ordno", grouprow("ordno"))
                ledgertable = New DataSet
                da1.Fill(ledgertable, "ledger")
                sumrow = ledgertable.Tables("ledger").Rows(0)
                s = "update acgroup set debit=" & CDbl(sumrow("sumdebit")).ToString(System.Globalization.CultureInfo.InvariantCulture) & ",credit=" & CDbl(sumrow("sumcredit")).ToString(System.Globalization.CultureInfo.InvariantCulture) & " where ordno =?"
                Dim updatecmd As OleDbCommand = New OleDbCommand(s, constr)
                updatecmd.Parameters.AddWithValue("@ordno", grouprow("ordno"))
                updatecmd.ExecuteNonQuery()
            Next
            s = "select * from acgroup"
            Dim da5 As OleDbDataAdapter = New OleDbDataAdapter(s, constr)
            thistable = New DataSet
            da5.Fill(thistable, "acgroup")
            For Each grouprow As DataRow In thistable.Tables("acgroup").Rows
                balance = 0
                ' The balance is taken on the opening side; for example, a 100 Dr opening with
                ' debit 50 and credit 200 gives -50, which is stored as 50 Cr.
                If grouprow("optype") = "Dr" Then
                    balance = (grouprow("opning") + grouprow("debit")) - grouprow("credit")
                Else
                    balance = (grouprow("opning") + grouprow("credit")) - grouprow("debit")
                End If
                ' A balance of exactly zero is stored as Cr.
                If balance > 0 Then
                    baltype = "Dr"
                Else
                    baltype = "Cr"
                End If
                balance = Math.Abs(balance)
                s = "update acgroup set balance=" & balance.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",baltype='" & baltype & "' where ordno=?"
                Dim updatecmd As OleDbCommand = New OleDbCommand(s, constr)
                updatecmd.Parameters.AddWithValue("@ordno", grouprow("ordno"))
                updatecmd.ExecuteNonQuery()
            Next
            constr.Close()
        Catch ex As Exception
            ' A failure in any pass shows the full exception text and skips the remaining passes,
            ' while earlier updates stay in the table because no transaction wraps them.
            MsgBox(ex.ToString)
        Finally
            ' Calling Close again after the normal Close is harmless for an OleDbConnection, and
            ' it releases the connection when a pass throws.
            If constr IsNot Nothing Then constr.Close()
        End Try
    End Sub
    ''' <summary>
    ''' These are further 21-slot ordno arrays and paired arrno/ordidx counters, one set for each of
    ''' the TB, BS, PL and GS suffixes.
    ''' </summary>
    Public ordnoArrayBS(20) As String
    Public ordnoArrayPL(20) As String
    Public ordnoArrayGS(20) As String
    Public arrnoTB As Short
    Public ordidxTB As Integer
    Public arrnoBS As Short
    Public ordidxBS As Integer
    Public arrnoPL As Short
    Public ordidxPL As Integer
    Public arrnoGS As Short
    Public ordidxGS As Integer
    ' Debit less credit of all opening balances, shown as the opening difference by the final books.
    Public OpeningDiff As Double
End Module
