' Recomputes stored ledger balances after vouchers change. Ledger_Balance_Update collects the
' party codes touched by one voucher, plus any codes the caller supplies, into a single quoted
' list. It passes that list to Update_Bill_Ledger. That routine sums each ledger's voucher debits
' and credits that fall inside the financial year, with post-dated rows and rows where no5 is not
' 0 left out. It works out a signed balance against the opening figure, writes it to ledgername,
' and copies it into the cached dtLedger and dtLedgerFind rows. It then refreshes the ledger's
' group through Update_Bill_Acgroup, and the balance side is carried in the non-local baltype
' variable.
Imports System.Data.OleDb
Partial Module transactionmodule
    ''' <summary>
    ''' A vch of 0 skips the voucher lookup, so only ledCodes are refreshed. ledCodes is appended
    ''' verbatim, so it must already be a comma-separated list of quoted ids ready for an IN clause.
    ''' </summary>
    Public Sub Ledger_Balance_Update(ByRef vch As Double, Optional ByVal ledCodes As String = "")
        Dim sql As String
        Dim dt As DataSet
        Dim dr As DataRow
        Dim lcode As String
        Dim ocon As OleDbConnection = Nothing
        Try
            dt = New DataSet
            If vch <> 0 Then
                ocon = New OleDbConnection
                ocon.ConnectionString = connectionString
                ' This uses the same pdc and no5 filter that Update_Bill_Ledger applies when
                ' summing. Duplicate pcodes are kept, and the IN list tolerates repeats.
                sql = "select pcode from vouchers where voucher=" & vch & " and (pdc is null or pdc<>'Y') and no5=0 order by pcode "
                Dim da As OleDbDataAdapter
                da = New OleDbDataAdapter(sql, ocon)
                ocon.Open()
                da.Fill(dt, "vouchers")
                ocon.Close()
            End If
            lcode = String.Empty
            If ledCodes.Length > 0 Then
                lcode = lcode & ledCodes & ","
            End If
            If vch <> 0 Then
                For Each dr In dt.Tables("vouchers").Rows
                    ' Quotes inside a code are doubled for SQL. With ledCodes 'A1' and voucher
                    ' codes B2 and O'K, the string becomes 'A1','B2','O''K', and the trailing
                    ' comma is then dropped.
                    lcode = lcode & "'" & Replace(dr.Item("pcode").ToString, "'", "''") & "',"
                Next
            End If
            ' An empty list means there is nothing to refresh. lcode is passed empty so that
            ' Update_Bill_Ledger uses the list form of its queries.
            If lcode.Length > 0 Then
                lcode = Mid(lcode, 1, Len(lcode) - 1)
                Update_Bill_Ledger("", lcode)
            End If
        Catch ex As Exception
            ' Errors are only shown, not rethrown, so the caller carries on as if the refresh
            ' succeeded.
            MsgBox(ex.ToString)
        Finally
            If ocon IsNot Nothing Then ocon.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' lcode names a single ledger and is matched case-sensitively with a binary StrComp. A
    ''' non-empty lcodeStr takes precedence over lcode and is inlined as an IN list.
    ''' </summary>
    Public Sub Update_Bill_Ledger(ByRef lcode As String, ByVal lcodeStr As String)
        Dim sql, sql1 As String
        Dim dt, dt1 As DataSet
        Dim ocmd As OleDbCommand
        Dim ocon As OleDbConnection = Nothing
        Dim dr As DataRow
        Dim debit, credit, bal As Double
        ' Server data is handled by Update_Bill_LedgerServer instead, so everything below runs
        ' only for the local OleDb source.
        If DataFrom = "server" Then
            Update_Bill_LedgerServer(lcode, lcodeStr)
            Exit Sub
        End If

        Try
            ' When both arguments are empty there is no ledger to recompute.
            If lcode.Length = 0 And lcodeStr.Length = 0 Then
                Exit Sub
            End If
            dt = New DataSet
            dt1 = New DataSet
            ocon = New OleDbConnection
            ocon.ConnectionString = connectionString
            ocmd = New OleDbCommand
            If DataFrom = "server" Then
                sql1 = "select l.ordno,l.id,l.opening,l.optype,sum(v.debit) as debit,sum(v.credit) as credit" & _
                    " from ledgername as l left join vouchers as v on (v.pcode=l.id" & _
                    " AND v.e_date>=? and v.e_date<=? and (v.pdc is null or v.pdc<>'Y') and v.no5=0 ) where " & _
                        IIf(lcodeStr.Length > 0, " l.id in(" & lcodeStr & ")", "(case when l.id=? then 0 else 1 end)=0") &
                        "  group by l.id,l.optype,l.ordno,L.opening "
            Else
                ' The left join keeps ledgers that have no vouchers in range. Their sums come back
                ' null, Val turns them into 0 below, and so their balance falls back to the
                ' opening.
                sql1 = "select l.ordno,l.id,l.opening,l.optype,sum(v.debit) as debit,sum(v.credit) as credit" & _
                    " from ledgername as l left join vouchers as v on (v.pcode=l.id" & _
                    " AND v.e_date>=? and v.e_date<=? and (v.pdc is null or v.pdc<>'Y') and v.no5=0 ) where " & _
                        IIf(lcodeStr.Length > 0, " l.id in(" & lcodeStr & ")", "strcomp(l.id,?,0)=0") &
                          "  group by l.id,l.optype,l.ordno,l.opening "
            End If
            ocmd = New OleDbCommand(sql1, ocon)
            ' OleDb parameters are positional, so the two date bounds must be added before the id
            ' to match the order of the ? markers. The id is added only when the IN list is not
            ' used.
            ocmd.Parameters.AddWithValue("@df", financialyearfrom)
            ocmd.Parameters.AddWithValue("@dt", financialyearto)
            If lcodeStr.Length = 0 Then
                ocmd.Parameters.AddWithValue("@id", lcode)
            End If
            Dim oda As OleDbDataAdapter
            oda = New OleDbDataAdapter(ocmd)
            ocon.Open()
            oda.Fill(dt, "vouchers")
            ocon.Close()

            If dt.Tables("vouchers").Rows.Count > 0 Then
                For Each dr In dt.Tables("vouchers").Rows
                    debit = 0
                    credit = 0
                    bal = 0
                    ' For a Dr ledger the balance is opening + debit - credit, and a negative
                    ' result flips the side. For example, opening 500, debit 200 and credit 900
                    ' give -200, which is stored as 200 Cr. Any optype other than Dr or Cr is
                    ' handled the same way as Dr.
                    If Trim(dr.Item("optype").ToString) = "Dr" Then
                        debit = Val(dr.Item("debit") & String.Empty)
                        credit = Val(dr.Item("credit") & String.Empty)
                        bal = Val(dr.Item("opening") & String.Empty) + debit - credit
                        If bal < 0 Then
                            baltype = "Cr"
                        Else
                            baltype = "Dr"
                        End If

                        bal = Math.Abs(bal)

                    ElseIf Trim(dr.Item("optype").ToString) = "Cr" Then
                        debit = Val(dr.Item("debit") & String.Empty)
                        credit = Val(dr.Item("credit") & String.Empty)
                        ' Cr ledgers count credits as positive. For example, opening 500, credit
                        ' 100 and debit 700 give -100, which is stored as 100 Dr.
                        bal = Val(dr.Item("opening") & String.Empty) + credit - debit
                        If bal < 0 Then
                            baltype = "Dr"
                        Else
                            baltype = "Cr"
                        End If
                        bal = Math.Abs(bal)
                    Else
                        debit = Val(dr.Item("debit") & String.Empty)
                        credit = Val(dr.Item("credit") & String.Empty)
                        bal = Val(dr.Item("opening") & String.Empty) + debit - credit
                        If bal < 0 Then
                            baltype = "Cr"
                        Else
                            baltype = "Dr"
                        End If
                        bal = Math.Abs(bal)
                    End If
                    ' Ledgers with ordno C5 ignore their vouchers and keep their opening amount
                    ' and side.
                    If dr.Item("ordno") = "C5" Then
                        debit = 0
                        credit = 0
                        bal = Val(dr.Item("opening"))
                        baltype = dr.Item("optype")
                    End If
                    If DataFrom = "server" Then
                        sql = "UPDATE ledgername SET debit=?,credit=?,balance=?,baltype=?,syncs='N' WHERE  (case when id=? then 0 else 1 end)=0 "
                    Else
                        sql = "UPDATE ledgername SET debit=?,credit=?,balance=?,baltype=?,syncs='N' WHERE  strcomp(id,?,0)=0"
                    End If

                    ' The connection is opened and closed around each row, and syncs is set to N
                    ' on every write. The parameters are added in the order of the ? markers:
                    ' debit, credit, balance, baltype, id.
                    ocon.Open()
                    ocmd = New OleDbCommand(sql, ocon)
                    ocmd.Parameters.AddWithValue("@debit", debit)
                    ocmd.Parameters.AddWithValue("@credit", credit)
                    ocmd.Parameters.AddWithValue("@balance", bal)
                    ocmd.Parameters.AddWithValue("@baltype", baltype & String.Empty)
                    ocmd.Parameters.AddWithValue("@id", dr.Item("id").ToString)
                    ' Each update commits on its own. An exception part way through leaves the
                    ' earlier ledgers already written.
                    ocmd.ExecuteNonQuery()
                    ocon.Close()


                    Dim drr() As DataRow
                    ' The cached tables are updated along with the database so they match the new
                    ' figures. Single quotes in the id are doubled for the DataTable.Select
                    ' filter.
                    drr = ledgermodule.dtLedger.Select("id='" & Replace(dr.Item("id").ToString, "'", "''") & "'")
                    For Each drow As DataRow In drr
                        drow.Item("debit") = debit
                        drow.Item("credit") = credit
                        drow.Item("balance") = bal
                        drow.Item("baltype") = baltype
                        ' debitv and creditv show the formatted balance only on the matching side
                        ' and only when it is above zero; otherwise they show a dash. balance1 and
                        ' baltype1 are left blank when the balance is zero.
                        drow.Item("debitv") = IIf(drow.Item("baltype") = "Dr", IIf(Val(drow.Item("balance")) > 0, Format(drow.Item("balance"), currencyFormat), "-"), "-")
                        drow.Item("creditv") = IIf(drow.Item("baltype") = "Cr", IIf(Val(drow.Item("balance")) > 0, Format(drow.Item("balance"), currencyFormat), "-"), "-")
                        If Val(drow.Item("balance")) > 0 Then
                            drow.Item("balance1") = Format(drow.Item("balance"), currencyFormat)
                            drow.Item("baltype1") = drow.Item("baltype")
                        Else
                            drow.Item("balance1") = String.Empty
                            drow.Item("baltype1") = String.Empty
                        End If
                    Next
                    Dim drrr() As DataRow
                    drrr = ledgermodule.dtLedgerFind.Select("id='" & Replace(dr.Item("id").ToString, "'", "''") & "'")
                    For Each drow1 As DataRow In drrr
                        drow1.Item("debit") = debit
                        drow1.Item("credit") = credit
                        drow1.Item("balance") = bal
                        drow1.Item("baltype") = baltype
                        drow1.Item("debitv") = IIf(drow1.Item("baltype") = "Dr", IIf(Val(drow1.Item("balance")) > 0, Format(drow1.Item("balance"), currencyFormat), "-"), "-")
                        drow1.Item("creditv") = IIf(drow1.Item("baltype") = "Cr", IIf(Val(drow1.Item("balance")) > 0, Format(drow1.Item("balance"), currencyFormat), "-"), "-")
                        If Val(drow1.Item("balance")) > 0 Then
                            drow1.Item("balance1") = Format(drow1.Item("balance"), currencyFormat)
                            drow1.Item("baltype1") = drow1.Item("baltype")
                        Else
                            drow1.Item("balance1") = String.Empty
                            drow1.Item("baltype1") = String.Empty
                        End If
                    Next

                    ' Group totals are refreshed once for each ledger row, after that ledger has
                    ' been written.
                    Update_Bill_Acgroup(Trim(dr.Item("ordno")))

                Next
            Else
                ' No rows means none of the requested ids exist in ledgername. The reset still
                ' runs, setting debit and credit to 0 and returning balance and side to opening
                ' and optype, while skipping id 101.
                ocon.Open()
                If DataFrom = "server" Then
                    sql = "Update ledgername set debit=0,credit=0,balance=opening,baltype=optype,syncs='N' " &
                        " where " & IIf(lcodeStr.Length > 0, " id in(" & lcodeStr & ")", "(case when id=? then 0 else 1 end)=0") & " and id<>'101' "
                Else
                    sql = "Update ledgername set debit=0,credit=0,balance=opening,baltype=optype,syncs='N' " &
                        " where " & IIf(lcodeStr.Length > 0, " id in(" & lcodeStr & ")", "strcomp(id,?,0)=0") & " and id<>'101'"
                End If
                ocmd = New OleDbCommand(sql, ocon)
                If lcodeStr.Length = 0 Then
                    ocmd.Parameters.AddWithValue("@id", lcode)
                End If
                ocmd.ExecuteNonQuery()
                ocon.Close()
                Dim drr() As DataRow
                ' In memory the balance is set to 0 rather than to the opening, so debitv and
                ' creditv become dashes and balance1 is blank. baltype keeps its previous value.
                drr = ledgermodule.dtLedger.Select(IIf(lcodeStr.Length > 0, "id in(" & lcodeStr & ")", "id='" & Replace(lcode, "'", "''") & "'"))
                For Each drow As DataRow In drr
                    drow.Item("debit") = 0
                    drow.Item("credit") = 0
                    drow.Item("balance") = 0
                    drow.Item("debitv") = IIf(drow.Item("baltype") = "Dr", IIf(Val(drow.Item("balance")) > 0, Format(drow.Item("balance"), currencyFormat), "-"), "-")
                    drow.Item("creditv") = IIf(drow.Item("baltype") = "Cr", IIf(Val(drow.Item("balance")) > 0, Format(drow.Item("balance"), currencyFormat), "-"), "-")
                    If Val(drow.Item("balance")) > 0 Then
                        drow.Item("balance1") = Format(drow.Item("balance"), currencyFormat)
                        drow.Item("baltype1") = drow.Item("baltype")
                    Else
                        drow.Item("balance1") = String.Empty
                        drow.Item("baltype1") = String.Empty
                    End If

                    ' Here the group refresh is driven only by the dtLedger rows; dtLedgerFind
                    ' rows are updated without it.
                    Update_Bill_Acgroup(Trim(drow.Item("ordno")))
                Next
                Dim drrr() As DataRow
                drrr = ledgermodule.dtLedgerFind.Select(IIf(lcodeStr.Length > 0, "id in(" & lcodeStr & ")", "id='" & Replace(lcode, "'", "''") & "'"))
                For Each drow As DataRow In drrr
                    drow.Item("debit") = 0
                    drow.Item("credit") = 0
                    drow.Item("balance") = 0
                    drow.Item("debitv") = IIf(drow.Item("baltype") = "Dr", IIf(Val(drow.Item("balance")) > 0, Format(drow.Item("balance"), currencyFormat), "-"), "-")
                    drow.Item("creditv") = IIf(drow.Item("baltype") = "Cr", IIf(Val(drow.Item("balance")) > 0, Format(drow.Item("balance"), currencyFormat), "-"), "-")
                    If Val(drow.Item("balance")) > 0 Then
                        drow.Item("balance1") = Format(drow.Item("balance"), currencyFormat)
                        drow.Item("baltype1") = drow.Item("baltype")
                    Else
                        drow.Item("balance1") = String.Empty
                        drow.Item("baltype1") = String.Empty
                    End If

                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Dispose in Finally releases the connection even when a query throws.
            If ocon IsNot Nothing Then ocon.Dispose()
        End Try
    End Sub
End Module
