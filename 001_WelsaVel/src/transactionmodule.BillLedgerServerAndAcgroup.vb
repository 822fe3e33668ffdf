' Recomputes ledger debit, credit and balance figures from the financial year's vouchers, copies
' the results into the in-memory dtLedger table, and then rolls ledger totals up through the
' account group hierarchy. Update_Bill_LedgerServer runs a fixed series of UPDATE statements on
' one open connection, limited to a single ledger id or a list of ids. It then reads the rows back
' to refresh the cached display columns and hands off to a group refresh routine chosen by
' DataFrom. Update_Bill_Acgroup totals the ledgers of one group code, writes that group, and then
' climbs to each parent group in turn. Each query exists in two forms chosen by DataFrom, a CASE
' comparison or strcomp, so both forms must be kept in step.
Imports Google.Apis.Gmail.v1
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MimeKit
Imports WelsaVel.AI
Imports TaxProEWB.API

Imports TaxProEInvoice.API
Imports System.Drawing.Imaging
Imports System.Net.Http


Partial Module transactionmodule
    ''' <summary>
    ''' Rebuilds ledger figures for the ledger lcode or the id list lcodeStr. lcode wins when both
    ''' are given, and ledger id '101' is left out of every statement.
    ''' </summary>
    Public Sub Update_Bill_LedgerServer(ByRef lcode As String, ByVal lcodeStr As String)
        Try
            ' When both arguments are empty, nothing runs: no updates, no cache refresh and no
            ' group refresh. Or evaluates both Length calls, so neither argument may be Nothing.
            If lcode.Length > 0 Or lcodeStr.Length > 0 Then
                Dim cn As New OleDbConnection
                cn.ConnectionString = connectionString
                Dim cmd As New OleDbCommand
                cn.Open()
                ' An error in any update step closes the connection and is passed to the outer
                ' handler, so the cache is not refreshed and the groups are not updated.
                Try
                    cmd = New OleDbCommand
                    cmd.Connection = cn
                    ' Step 1 sets each chosen ledger back to its opening state, with balance equal
                    ' to opening and baltype equal to optype. Ledgers that step 2 finds no
                    ' vouchers for therefore keep zero debit and credit.
                    cmd.CommandText = "UPDATE ledgername SET debit=0.00,credit=0.00,balance=opening,baltype=optype,syncs='N' WHERE id<>'101' "
                    If lcode.Length > 0 Then
                        cmd.CommandText += " and id=? "
                        cmd.Parameters.AddWithValue("@id", lcode)
                    ElseIf lcodeStr.Length > 0 Then
                        cmd.CommandText += " and id in(" + AddLedgerIdParameters(cmd, lcodeStr) + ")"
                    End If
                    cmd.ExecuteNonQuery()

                    cmd = New OleDbCommand
                    cmd.Connection = cn
                    ' Step 2 replaces debit and credit with voucher sums dated inside the
                    ' financial year, leaving out rows with pdc='Y' and rows where no5 is not 0.
                    ' It depends on step 1 having already zeroed the ledgers that have no matching
                    ' vouchers.
                    cmd.CommandText = " update i set debit=b.debit,credit=b.credit,syncs='N' from ledgername i join(" & _
                            "SELECT pcode,SUM(debit)as debit,sum(credit)as credit from vouchers where e_date>=? and " & _
                            "e_date<=? AND (pdc IS NULL or pdc<>'Y') and no5=0 group by pcode) as b on" & _
                            " (b.pcode=i.id) where i.id<>'101' "
                    ' OleDb binds ? placeholders by position, so the two dates must be added
                    ' before the id parameters, because their placeholders come first in the text.
                    cmd.Parameters.AddWithValue("@df", financialyearfrom)
                    cmd.Parameters.AddWithValue("@dt", financialyearto)
                    If lcode.Length > 0 Then
                        cmd.CommandText += " and i.id=? "
                        cmd.Parameters.AddWithValue("@id", lcode)
                    ElseIf lcodeStr.Length > 0 Then
                        cmd.CommandText += " and i.id in(" + AddLedgerIdParameters(cmd, lcodeStr) + ")"
                    End If
                    cmd.ExecuteNonQuery()

                    cmd = New OleDbCommand
                    cmd.Connection = cn
                    ' The balance is stored signed, with positive meaning debit. For example, a Dr
                    ' ledger with opening 100, debit 50 and credit 200 gets -50 here.
                    cmd.CommandText = " update ledgername set balance=(opening+debit)-credit,syncs='N' where optype='Dr' and id<>'101' "
                    If lcode.Length > 0 Then
                        cmd.CommandText += " and id=? "
                        cmd.Parameters.AddWithValue("@id", lcode)
                    ElseIf lcodeStr.Length > 0 Then
                        cmd.CommandText += " and id in(" + AddLedgerIdParameters(cmd, lcodeStr) + ")"
                    End If
                    cmd.ExecuteNonQuery()

                    cmd = New OleDbCommand
                    cmd.Connection = cn
                    ' A Cr opening counts against the debit side. With opening 100, credit 30 and
                    ' debit 10, the result is 10-(100+30) = -130.
                    cmd.CommandText = " update ledgername set balance=debit-(opening+credit),syncs='N' where optype='Cr' and id<>'101' "
                    If lcode.Length > 0 Then
                        cmd.CommandText += " and id=? "
                        cmd.Parameters.AddWithValue("@id", lcode)
                    ElseIf lcodeStr.Length > 0 Then
                        cmd.CommandText += " and id in(" + AddLedgerIdParameters(cmd, lcodeStr) + ")"
                    End If
                    cmd.ExecuteNonQuery()

                    cmd = New OleDbCommand
                    cmd.Connection = cn
                    ' The two sign steps must run in this order. The Dr step marks only positive
                    ' balances, and the Cr step then makes negative ones positive; run the other
                    ' way round, the Cr rows would turn positive and be relabelled Dr. A zero
                    ' balance matches neither step and keeps the optype set in step 1.
                    cmd.CommandText = " update ledgername set baltype='Dr',syncs='N' where balance>0 and id<>'101' "
                    If lcode.Length > 0 Then
                        cmd.CommandText += " and id=? "
                        cmd.Parameters.AddWithValue("@id", lcode)
                    ElseIf lcodeStr.Length > 0 Then
                        cmd.CommandText += " and id in(" + AddLedgerIdParameters(cmd, lcodeStr) + ")"
                    End If
                    cmd.ExecuteNonQuery()

                    cmd = New OleDbCommand
                    cmd.Connection = cn
                    cmd.CommandText = " update ledgername set baltype='Cr',balance=abs(balance),syncs='N' where balance<0 and id<>'101' "
                    If lcode.Length > 0 Then
                        cmd.CommandText += " and id=? "
                        cmd.Parameters.AddWithValue("@id", lcode)
                    ElseIf lcodeStr.Length > 0 Then
                        cmd.CommandText += " and id in(" + AddLedgerIdParameters(cmd, lcodeStr) + ")"
                    End If
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    cn.Close()
                    Throw
                End Try

                ' The connection is still open after the update steps, and this read-back covers
                ' the same id set so the cache matches the database.
                cmd = New OleDbCommand
                cmd.Connection = cn
                cmd.CommandText = "select debit,credit,balance,baltype,id from ledgername where id<>'101' "
                If lcode.Length > 0 Then
                    cmd.CommandText += " and id=? "
                    cmd.Parameters.AddWithValue("@id", lcode)
                ElseIf lcodeStr.Length > 0 Then
                    cmd.CommandText += " and id in(" + AddLedgerIdParameters(cmd, lcodeStr) + ")"
                End If
                Dim dt As New DataTable
                Dim dadap As New OleDbDataAdapter(cmd)
                dadap.Fill(dt)
                cn.Close()

                For Each dRowp As DataRow In dt.Rows
                    ' The id is quoted with its single quotes doubled for the DataTable filter
                    ' syntax. Ids with no row in dtLedger are skipped, and every matching row is
                    ' updated.
                    Dim rows As DataRow() = dtLedger.Select("id='" & dRowp("id").ToString().Replace("'", "''") & "'")
                    For Each row As DataRow In rows
                        row("debit") = dRowp("debit")
                        row("credit") = dRowp("credit")
                        row("balance") = dRowp("balance")
                        row("baltype") = dRowp("baltype")

                        ' debitv shows the formatted balance only for a Dr ledger with a positive
                        ' balance, and creditv does the same for Cr. A zero balance shows "-" in
                        ' both.
                        row("debitv") = IIf(row("baltype") = "Dr", IIf(Val(row("balance")) > 0, Format(row("balance"), currencyFormat), "-"), "-")
                        row("creditv") = IIf(row("baltype") = "Cr", IIf(Val(row("balance")) > 0, Format(row("balance"), currencyFormat), "-"), "-")

                        ' balance1 and baltype1 stay blank when the balance is zero, so only
                        ' non-zero balances are shown.
                        If Val(row("balance")) > 0 Then
                            row("balance1") = Format(row("balance"), currencyFormat)
                            row("baltype1") = row("baltype")
                        Else
                            row("balance1") = String.Empty
                            row("baltype1") = String.Empty
                        End If
                    Next row
                Next dRowp

                ' Group totals are refreshed only after the ledger rows are final, using the
                ' routine that fits DataFrom. False is passed in both cases.
                If DataFrom = "server" Then
                    WavesSelfDoctor.update_AcGroups_atDataUpdateOnlyServer(False)
                Else
                    WavesSelfDoctor.update_AcGroups_atDataUpdateOnly(False)
                End If

            End If
        Catch ex As Exception
            ' Any failure ends in a message box showing the exception, and the caller gets no
            ' error back.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Totals the ledgers of group ordno into its acgroup row, then walks the [group] parent links
    ''' upward and re-sums each parent from its child groups. Every query opens and closes the
    ''' shared connection on its own, with no transaction.
    ''' </summary>
    Public Sub Update_Bill_Acgroup(ByVal ordno As String)
        Try
            Dim optype As String = String.Empty
            Dim baltype As String = String.Empty
            Dim opening, balance As Double
            opening = 0.0
            balance = 0.0
            Dim debit, credit As Double
            Dim query As String = String.Empty
            Dim cmd As OleDbCommand
            Dim dadap As OleDbDataAdapter
            Dim ds As DataSet

            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            ' The non-server form compares ordno with strcomp(...,0), which is a binary and
            ' therefore case-sensitive comparison.
            If DataFrom = "server" Then
                query = "select sum(opening) as opening,sum(debit) as debit,sum(credit)as credit,optype from ledgername where " &
                "(case when ordno=? then 0 else 1 end)=0 group by optype"
            Else
                query = "select sum(opening) as opening,sum(debit) as debit,sum(credit)as credit,optype from ledgername where " &
                    "strcomp(ordno,?,0)=0 group by optype"
            End If
            cmd = New OleDbCommand(query, cn)
            cmd.Parameters.AddWithValue("@a", ordno)
            dadap = New OleDbDataAdapter(cmd)
            ds = New DataSet
            cn.Open()
            dadap.Fill(ds, "ledger")
            cn.Close()
            opening = 0.0
            debit = 0.0
            credit = 0.0
            balance = 0.0
            ' Openings are netted with sign: Dr adds and other types subtract. Dr 500 and Cr 200
            ' give +300, so the result is optype Dr with opening 300, while debit and credit are
            ' summed whatever the type.
            For Each dRowp As DataRow In ds.Tables("ledger").Rows
                If dRowp("optype") = "Dr" Then
                    opening = opening + dRowp("opening")
                Else
                    opening = opening - dRowp("opening")
                End If
                debit = debit + dRowp("debit")
                credit = credit + dRowp("credit")
            Next dRowp
            ' A net opening of exactly zero is labelled Cr.
            If opening > 0 Then
                optype = "Dr"
            Else
                optype = "Cr"
            End If
            opening = Math.Abs(opening)
            ' The balance is worked out relative to the opening side. A Dr opening of 300 with
            ' debit 100 and credit 600 gives -200, which is then stored as 200 Cr.
            If optype = "Dr" Then
                balance = opening + debit - credit
            Else
                balance = opening + credit - debit
            End If

            If optype = "Dr" Then
                If balance > 0 Then
                    baltype = "Dr"
                Else
                    baltype = "Cr"
                End If
            Else
                ' A zero or negative balance takes the side opposite the opening, so a zero
                ' balance on a Dr opening is stored as Cr.
                If balance > 0 Then
                    baltype = "Cr"
                Else
                    baltype = "Dr"
                End If
            End If

            ' Group C5 stores only its opening. Debit and credit are written as 0, and the balance
            ' and baltype copy the opening and optype, ignoring the voucher totals just summed.
            If ordno = "C5" Then
                If DataFrom = "server" Then
                    query = "update acgroup set opning=?,optype=?,debit=?,credit=?,balance=?,baltype=? where " &
                            "(case when ordno=? then 0 else 1 end)=0"
                Else
                    query = "update acgroup set opning=?,optype=?,debit=?,credit=?,balance=?,baltype=? where " &
                            "strcomp(ordno,?,0)=0"
                End If
                cmd = New OleDbCommand(query, cn)
                ' Parameters are added in the order of the ? marks in the SET list, with ordno
                ' last for the WHERE clause.
                cmd.Parameters.AddWithValue("@op", Math.Abs(opening))
                cmd.Parameters.AddWithValue("@opt", optype)
                cmd.Parameters.AddWithValue("@db", 0)
                cmd.Parameters.AddWithValue("@cd", Math.Abs(0))
                cmd.Parameters.AddWithValue("@bl", Math.Abs(opening))
                cmd.Parameters.AddWithValue("@blt", optype)
                cmd.Parameters.AddWithValue("@a", ordno)
                cn.Open()
                cmd.ExecuteNonQuery()
                cn.Close()

            Else
                If DataFrom = "server" Then
                    query = "update acgroup set opning=?,optype=?,debit=?,credit=?,balance=?,baltype=? where " &
                            "(case when ordno=? then 0 else 1 end)=0"
                Else
                    query = "update acgroup set opning=?,optype=?,debit=?,credit=?,balance=?,baltype=? where " &
                            "strcomp(ordno,?,0)=0"
                End If
                cmd = New OleDbCommand(query, cn)
                cmd.Parameters.AddWithValue("@op", Math.Abs(opening))
                cmd.Parameters.AddWithValue("@opt", optype)
                cmd.Parameters.AddWithValue("@db", debit)
                cmd.Parameters.AddWithValue("@cd", credit)
                cmd.Parameters.AddWithValue("@bl", Math.Abs(balance))
                cmd.Parameters.AddWithValue("@blt", baltype)
                cmd.Parameters.AddWithValue("@a", ordno)
                cn.Open()
                cmd.ExecuteNonQuery()
                cn.Close()
            End If


            ' Each pass replaces ordno with the parent group's code. The loop ends only when a
            ' group has no acgroup row or a null parent, so parent links must end at a root.
            Do While ordno <> String.Empty
                If DataFrom = "server" Then
                    query = "select [group] from acgroup where (case when ordno=? then 0 else 1 end)=0 "
                Else
                    query = "select [group] from acgroup where strcomp(ordno,?,0)=0 "
                End If
                cmd = New OleDbCommand(query, cn)
                cmd.Parameters.AddWithValue("@a", ordno)
                Dim dadap1 As OleDbDataAdapter = New OleDbDataAdapter(cmd)
                Dim ds1 As DataSet = New DataSet
                cn.Open()
                dadap1.Fill(ds1, "acgroup")
                cn.Close()
                If ds1.Tables("acgroup").Rows.Count > 0 Then
                    If Not IsDBNull(ds1.Tables("acgroup").Rows(0).Item("group")) Then
                        ordno = ds1.Tables("acgroup").Rows(0).Item("group")
                        If DataFrom = "server" Then
                            ' The parent is summed from all its child groups' opning, debit and
                            ' credit. C5 children are left out unless the parent itself is C5.
                            query = "select sum(opning) as opening,sum(debit) as debit,sum(credit)as credit,optype from acgroup where " &
                            "(case when [group]=? then 0 else 1 end)=0 " & IIf(ordno = "C5", "", "AND ordno<>'C5' ") & "  group by optype"
                        Else
                            query = "select sum(opning) as opening,sum(debit) as debit,sum(credit)as credit,optype from acgroup where " &
                                "strcomp([group],?,0)=0 " & IIf(ordno = "C5", "", "AND ordno<>'C5' ") & " group by optype"
                        End If
                        cmd = New OleDbCommand(query, cn)
                        cmd.Parameters.AddWithValue("@a", ordno)
                        Dim dadap2 As OleDbDataAdapter = New OleDbDataAdapter(cmd)
                        ds1 = New DataSet
                        cn.Open()
                        dadap2.Fill(ds1, "acgroup")
                        cn.Close()
                        opening = 0.0
                        debit = 0.0
                        credit = 0.0
                        balance = 0.0
                        ' The same netting and sign rules used for ledgers above are applied to
                        ' the child-group sums.
                        For Each dRowp As DataRow In ds1.Tables("acgroup").Rows
                            If dRowp("optype") = "Dr" Then
                                opening = opening + dRowp("opening")
                            Else
                                opening = opening - dRowp("opening")
                            End If
                            debit = debit + dRowp("debit")
                            credit = credit + dRowp("credit")
                        Next dRowp
                        If opening > 0 Then
                            optype = "Dr"
                        Else
                            optype = "Cr"
                        End If
                        opening = Math.Abs(opening)
                        If optype = "Dr" Then
                            balance = opening + debit - credit
                        Else
                            balance = opening + credit - debit
                        End If

                        If optype = "Dr" Then
                            If balance > 0 Then
                                baltype = "Dr"
                            Else
                                baltype = "Cr"
                            End If
                        Else
                            If balance > 0 Then
                                baltype = "Cr"
                            Else
                                baltype = "Dr"
                            End If
                        End If

                        ' The parent's row is found by its own ordno, which now holds the parent
                        ' code.
                        If DataFrom = "server" Then
                            query = "update acgroup set opning=?,optype=?,debit=?,credit=?,balance=?,baltype=? where " &
                                    "(case when ordno=? then 0 else 1 end)=0"
                        Else
                            query = "update acgroup set opning=?,optype=?,debit=?,credit=?,balance=?,baltype=? where " &
                                    "strcomp(ordno,?,0)=0"
                        End If
                        cmd = New OleDbCommand(query, cn)
                        cmd.Parameters.AddWithValue("@op", Math.Abs(opening))
                        cmd.Parameters.AddWithValue("@opt", optype)
                        cmd.Parameters.AddWithValue("@db", debit)
                        cmd.Parameters.AddWithValue("@cd", credit)
                        cmd.Parameters.AddWithValue("@bl", Math.Abs(balance))
                        cmd.Parameters.AddWithValue("@blt", baltype)
                        cmd.Parameters.AddWithValue("@a", ordno)
                        cn.Open()
                        cmd.ExecuteNonQuery()
                        cn.Close()
                    Else

                        ' A null parent marks the top of the hierarchy and stops the climb.
                        ordno = String.Empty
                    End If
                Else
                    ordno = String.Empty
                End If
            Loop
        Catch ex As Exception
            ' Groups written before a failure keep their new totals, because each update was
            ' executed on its own.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Function AddLedgerIdParameters(ByVal cmd As OleDbCommand, ByVal lcodeStr As String) As String
        Dim marks As New List(Of String)
        ' Commas are split on even inside quotes. An empty list still yields one "?" bound to an
        ' empty string.
        For Each part As String In lcodeStr.Split(","c)
            Dim v As String = part.Trim()
            ' Only a value wrapped in a pair of quotes is unwrapped, so a lone "'" is kept as it
            ' is. Doubled quotes inside the value are turned back into single ones.
            If v.Length >= 2 AndAlso v.StartsWith("'") AndAlso v.EndsWith("'") Then
                v = v.Substring(1, v.Length - 2).Replace("''", "'")
            End If
            marks.Add("?")
            cmd.Parameters.AddWithValue("@id" & marks.Count, v)
        Next
        Return String.Join(",", marks)
    End Function
End Module
