' Recomputes stored ledger and account-group totals through OleDb commands.
' Ledger_Balance_atDataUpdateOnlyServer resets each ledger other than id '101' to its opening
' figures, fills debit and credit from voucher sums, then turns a signed balance into a positive
' amount with a Dr/Cr type. AddIdListParameters turns an id list into positional parameters for
' its filters. update_AcGroups_atDataUpdateOnlyServer zeroes the account groups, totals each
' group's ledgers in a first pass, then rolls child groups into their parents in a second pass.
' Both can drive the progress form and show failures in a message box.
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports System.Text

Partial Module WavesSelfDoctor
    ''' <summary>
    ''' Splits a comma-separated list into one OleDb parameter per item and returns matching "?"
    ''' marks joined by commas, for example "a, 'b''c' ,d" gives "a", "b'c", "d" and "?,?,?".
    ''' Outside quotes whitespace is dropped; inside single quotes it is kept, and a doubled quote
    ''' is one literal quote. Parameters are appended to cmd after any it already has, so the marks
    ''' must come after that command's earlier "?" placeholders.
    ''' </summary>
    Private Function AddIdListParameters(cmd As OleDbCommand, idList As String) As String
        Dim marks As New List(Of String)
        Dim sb As New StringBuilder
        Dim inQuote As Boolean = False
        Dim quoted As Boolean = False
        Dim pos As Integer = 0
        ' The loop runs one step past the end and treats that step as a comma, so the last item is
        ' flushed without a trailing separator.
        While pos <= idList.Length
            Dim c As Char = If(pos < idList.Length, idList(pos), ","c)
            ' At the sentinel step this branch is skipped even inside an open quote, so an
            ' unclosed quote still flushes what it gathered.
            If inQuote AndAlso pos < idList.Length Then
                If c = "'"c AndAlso pos + 1 < idList.Length AndAlso idList(pos + 1) = "'"c Then
                    sb.Append("'"c)
                    pos += 1
                ElseIf c = "'"c Then
                    inQuote = False
                Else
                    sb.Append(c)
                End If
            ElseIf c = "'"c Then
                inQuote = True
                quoted = True
            ElseIf c = ","c Then
                ' An empty item such as ",," is skipped, but an explicit '' is kept as an
                ' empty-string parameter because quoted was set.
                If quoted OrElse sb.Length > 0 Then
                    ' OleDb binds parameters by position, so the generated names only need to be
                    ' distinct.
                    cmd.Parameters.AddWithValue("@idl" & marks.Count, sb.ToString())
                    marks.Add("?")
                End If
                sb.Clear()
                quoted = False
                inQuote = False
            ElseIf Not Char.IsWhiteSpace(c) Then
                sb.Append(c)
            End If
            pos += 1
        End While
        Return String.Join(",", marks)
    End Function

    Sub Ledger_Balance_atDataUpdateOnlyServer(id As String, idList As String, pgbar As Boolean)

        Dim status As String = String.Empty
        If pgbar = True Then
            IndexUpdateForm.Show()
            IndexUpdateForm.panelIndex.Visible = True
            IndexUpdateForm.Refresh()
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()
        End If
        Dim m As New OleDbConnection
        m.ConnectionString = connectionString
        Dim cmd As New OleDbCommand
        ' Resets the targeted ledgers so later steps start from opening figures. Ledgers with no
        ' matching vouchers keep debit and credit at zero and baltype equal to optype.
        Dim stra As String = "UPDATE ledgername SET debit=0.00,credit=0.00,balance=opening,baltype=optype WHERE id<>'101'"
        Dim com As New OleDbCommand(String.Empty, m)

        ' A single id takes precedence over idList, and with both empty every ledger except '101'
        ' is processed.
        If id.Length > 0 Then
            stra = stra & " AND id=? "
        ElseIf idList.Length > 0 Then
            stra = stra & " and id in(" & AddIdListParameters(com, idList) & ") "
        End If

        com.CommandText = stra
        If id.Length > 0 Then com.Parameters.AddWithValue("@id", id)
        m.Open()
        ' This reset runs before the Try, so a failure here reaches the caller instead of the
        ' message box.
        com.ExecuteNonQuery()

        Try
            cmd = New OleDbCommand
            cmd.Connection = m
            ' Sums vouchers per ledger within the financial year, leaving out rows flagged pdc='Y'
            ' and rows with a nonzero no5. Only ledgers that have such vouchers are touched by the
            ' join.
            cmd.CommandText = " update i set debit=b.debit,credit=b.credit from ledgername i join(SELECT pcode,SUM(debit)as debit,sum(credit)as credit from vouchers where e_date>=? and e_date<=? AND (pdc IS NULL or pdc<>'Y') and no5=0 group by pcode) as b on (b.pcode=i.id) where i.id<>'101' "
            ' The two date values are added first because their "?" marks come before any id marks
            ' appended below.
            cmd.Parameters.AddWithValue("@df", financialyearfrom)
            cmd.Parameters.AddWithValue("@dt", financialyearto)
            If id.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and i.id=? "
            ElseIf idList.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and i.id in(" & AddIdListParameters(cmd, idList) & ")"
            End If
            If id.Length > 0 Then cmd.Parameters.AddWithValue("@id", id)
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand
            cmd.Connection = m
            ' A Dr opening counts as positive: opening 100, debit 50, credit 200 gives -50, which
            ' the Cr step below turns into 50 Cr.
            cmd.CommandText = " update ledgername set balance=(opening+debit)-credit where optype='Dr' and id<>'101' "
            If id.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and id=? "
                cmd.Parameters.AddWithValue("@id", id)
            ElseIf idList.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and id in(" & AddIdListParameters(cmd, idList) & ")"
            End If
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand
            cmd.Connection = m
            ' A Cr opening counts as negative: opening 100, debit 30, credit 0 gives 30-(100+0) =
            ' -70, stored later as 70 Cr.
            cmd.CommandText = " update ledgername set balance=debit-(opening+credit) where optype='Cr' and id<>'101' "
            If id.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and id=? "
                cmd.Parameters.AddWithValue("@id", id)
            ElseIf idList.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and id in(" & AddIdListParameters(cmd, idList) & ")"
            End If
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand
            cmd.Connection = m
            ' This step must run before the next one; after abs() the negative balances are
            ' positive and would be relabelled Dr. A zero balance matches neither step and keeps
            ' baltype from the reset.
            cmd.CommandText = " update ledgername set baltype='Dr' where balance>0 and id<>'101' "
            If id.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and id=? "
                cmd.Parameters.AddWithValue("@id", id)
            ElseIf idList.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and id in(" & AddIdListParameters(cmd, idList) & ")"
            End If
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand
            cmd.Connection = m
            cmd.CommandText = " update ledgername set baltype='Cr',balance=abs(balance) where balance<0 and id<>'101' "
            If id.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and id=? "
                cmd.Parameters.AddWithValue("@id", id)
            ElseIf idList.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and id in(" & AddIdListParameters(cmd, idList) & ")"
            End If
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        m.Close()

        If id.Length > 0 Then

        End If

    End Sub

    ''' <summary>
    ''' Opens and closes the shared connection around each statement, so each query runs on a fresh
    ''' open of the same connection string.
    ''' </summary>
    Sub update_AcGroups_atDataUpdateOnlyServer(pgbar As Boolean)
        Dim status As String = String.Empty
        Dim m As New OleDbConnection
        Try

            Dim opb As Double = 0
            Dim optype As String = String.Empty
            Dim baltype As String = String.Empty
            Dim bal As Double = 0

            Dim deb As Double, cred As Double
            Dim stra As String = String.Empty
            Dim cmd As OleDbCommand
            Dim da As OleDbDataAdapter
            Dim ds As DataSet, ds2 As DataSet

            If pgbar = True Then
                IndexUpdateForm.Show()
                IndexUpdateForm.panelIndex.Visible = True
                mainform.Refresh()
                IndexUpdateForm.lblCentre.Text = "0 %"
                IndexUpdateForm.ProgressBar1.Value = 0
                IndexUpdateForm.Refresh()
            End If

            m.ConnectionString = connectionString

            ' Clears all totals first; balance is written only in the second pass, so the first
            ' pass leaves it at zero.
            stra = "update acgroup set opning=0,debit= 0,credit=0,balance=0"
            cmd = New OleDbCommand(stra, m)
            m.Open()
            cmd.ExecuteNonQuery()
            m.Close()

            stra = "select * from acgroup"
            da = New OleDbDataAdapter(stra, m)
            ds = New DataSet
            m.Open()
            da.Fill(ds, "acgroup")
            m.Close()

            If pgbar = True Then
                IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("acgroup").Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & ds.Tables("acgroup").Rows.Count
                IndexUpdateForm.Refresh()
                IndexUpdateForm.ProgressBar1.Value = 0
            End If
            i = 0
            For Each dr As DataRow In ds.Tables("acgroup").Rows

                If DataFrom = "server" Then
                    ' Both forms pick the ledgers whose ordno equals the group's ordno and return
                    ' one row per optype. The non-server form uses StrComp with compare mode 0, a
                    ' binary comparison.
                    stra = "select sum(opening) as sumope,optype,sum(debit) as sumdebit,sum(credit) as sumcredit from ledgername where (case when ordno=? then 0 else 1 end)=0  group by optype"
                Else
                    stra = "select sum(opening) as sumope,optype,sum(debit) as sumdebit,sum(credit) as sumcredit from ledgername where strcomp(ordno,?,0)=0 group by optype"
                End If

                cmd = New OleDbCommand(stra, m)
                cmd.Parameters.AddWithValue("@a", dr("ordno"))
                da = New OleDbDataAdapter(cmd)
                ds2 = New DataSet
                m.Open()
                da.Fill(ds2, "ledger")
                m.Close()
                opb = 0
                deb = 0
                cred = 0
                bal = 0
                ' Dr openings add and Cr openings subtract, giving a signed net opening, while
                ' debit and credit simply accumulate.
                For Each dr2 As DataRow In ds2.Tables("ledger").Rows
                    If dr2("optype") = "Dr" Then
                        opb += dr2("sumope")
                    Else
                        opb -= dr2("sumope")
                    End If
                    deb += dr2("sumdebit")
                    cred += dr2("sumcredit")
                Next
                ' Both branches equal opb+deb-cred. Example: Dr sums 300/100/50 and Cr sums
                ' 500/20/10 give opb -200, deb 120, cred 60, so Cr with bal -140.
                If opb > 0 Then
                    optype = "Dr"
                    bal = opb + deb - cred
                Else
                    optype = "Cr"
                    bal = (Math.Abs(opb) + cred - deb) * (-1)
                End If
                If bal > 0 Then
                    baltype = "Dr"
                Else
                    baltype = "Cr"
                End If
                ' Group C5 keeps its net opening but has its debit and credit written as zero;
                ' every other group also stores the summed debit and credit.
                If dr("ordno") = "C5" Then
                    If DataFrom = "server" Then
                        stra = "update acgroup set opning=" & Math.Abs(opb) & ",optype='" & optype & "', debit=0,credit=0 where (case when ordno=? then 0 else 1 end)=0 "
                    Else
                        stra = "update acgroup set opning=" & Math.Abs(opb) & ",optype='" & optype & "',debit=0,credit=0 where strcomp(ordno,?,0)=0"
                    End If
                    cmd = New OleDbCommand(stra, m)
                    cmd.Parameters.AddWithValue("@a", dr("ordno"))
                    m.Open()
                    cmd.ExecuteNonQuery()
                    m.Close()
                Else
                    If DataFrom = "server" Then
                        stra = "update acgroup set opning=" & Math.Abs(opb) & ",optype='" & optype & "', debit=" & deb & ",credit=" & cred & " where (case when ordno=? then 0 else 1 end)=0 "
                    Else
                        stra = "update acgroup set opning=" & Math.Abs(opb) & ",optype='" & optype & "',debit=" & deb & ",credit=" & cred & " where strcomp(ordno,?,0)=0"
                    End If
                    cmd = New OleDbCommand(stra, m)
                    cmd.Parameters.AddWithValue("@a", dr("ordno"))
                    m.Open()
                    cmd.ExecuteNonQuery()
                    m.Close()
                End If

                If pgbar = True Then

                    IndexUpdateForm.ProgressBar1.Value = i
                    IndexUpdateForm.lblCentre.Text = Math.Round((i / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & i
                    IndexUpdateForm.Refresh()

                End If
                i = i + 1
            Next

            ' Second pass: each row's children are read from the database, so a child updated
            ' earlier in this descending [group] order passes on its rolled-up totals, and one
            ' updated later passes on only its first-pass values.
            stra = "select * from acgroup order by [group] desc"
            da = New OleDbDataAdapter(stra, m)
            ds = New DataSet
            m.Open()
            da.Fill(ds, "acgroup")
            m.Close()
            If pgbar = True Then
                IndexUpdateForm.ProgressBar1.Value = 0
            End If
            i = 0
            For Each dr As DataRow In ds.Tables("acgroup").Rows
                Len(dr("ordno"))
                If dr("ordno") = "D31" Then
                    X = 0
                End If
                If DataFrom = "server" Then
                    ' Children are the groups whose [group] equals this row's ordno, and C5 is
                    ' left out of every parent's total except C5's own query.
                    stra = "select opning,optype,debit,credit from acgroup where (case when [group]=? then 0 else 1 end)=0 " & IIf(dr("ordno") = "C5", "", " AND ordno<>'C5' ")
                Else
                    stra = "select opning,optype,debit,credit  from acgroup where strcomp([group],?,0)=0 " & IIf(dr("ordno") = "C5", "", " AND ordno<>'C5' ")
                End If

                cmd = New OleDbCommand(stra, m)
                cmd.Parameters.AddWithValue("@a", dr("ordno"))
                da = New OleDbDataAdapter(cmd)
                ds2 = New DataSet
                m.Open()
                da.Fill(ds2, "ledger")
                m.Close()
                ' The row's own figures come from the data set filled above, with the stored
                ' positive opening given a sign from its optype.
                If dr("optype") = "Cr" Then
                    opb = Val(dr("opning")) * (-1)
                Else
                    opb = Val(dr("opning"))
                End If
                ' Also stores this row's opening type in Module1's optype variable.
                Module1.optype = dr("optype")
                deb = Val(dr("debit"))
                cred = Val(dr("credit"))
                bal = 0
                ' Child openings are stored as positive amounts, so their optype gives the sign,
                ' as in the first pass.
                For Each dr2 As DataRow In ds2.Tables("ledger").Rows
                    If dr2("optype") = "Dr" Then
                        opb += dr2("opning")
                    Else
                        opb -= dr2("opning")
                    End If
                    deb += dr2("debit")
                    cred += dr2("credit")
                Next
                If opb > 0 Then
                    optype = "Dr"
                    bal = opb + deb - cred
                Else
                    optype = "Cr"
                    bal = (Math.Abs(opb) + cred - deb) * (-1)
                End If
                If bal > 0 Then
                    baltype = "Dr"
                Else
                    baltype = "Cr"
                End If
                ' Writes the rolled-up figures with balance as an absolute value plus a Dr/Cr
                ' type. Example: own opening 50 Cr, debit 10, with one child 200 Dr, debit 30,
                ' credit 40, gives opb 150, deb 40, cred 40, so 150 Dr; a zero balance is stored
                ' as Cr.
                If DataFrom = "server" Then
                    stra = "update acgroup set opning=" & Math.Abs(opb) & ",optype='" & optype & "',debit=" & deb & ",credit=" & cred & ",balance=" & Math.Abs(bal) & ",baltype='" & baltype & "' where (case when ordno=? then 0 else 1 end)=0 "
                Else
                    stra = "update acgroup set opning=" & Math.Abs(opb) & ",optype='" & optype & "',debit=" & deb & ",credit=" & cred & ",balance=" & Math.Abs(bal) & ",baltype='" & baltype & "' where strcomp(ordno,?,0)=0 "
                End If
                cmd = New OleDbCommand(stra, m)
                cmd.Parameters.AddWithValue("@a", dr("ordno"))
                m.Open()
                cmd.ExecuteNonQuery()
                m.Close()

                If pgbar = True Then
                    IndexUpdateForm.ProgressBar1.Value = i
                    IndexUpdateForm.lblCentre.Text = Math.Round((i / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & i
                    IndexUpdateForm.Refresh()
                End If

                i = i + 1
            Next

        Catch ex As Exception

            MsgBox(ex.ToString)

        Finally
            ' Closes the connection even when a statement inside the loops has thrown.
            m.Close()
        End Try

    End Sub
End Module
