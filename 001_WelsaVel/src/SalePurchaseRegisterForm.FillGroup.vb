' Recomputes and displays debit and credit totals for one section: sale, purchase or tax. The
' section is chosen by meLoadAs and mapped to the code J6, J5 or D1. On one OleDb connection the
' work runs in three stages. First, voucher sums are written into each matching ledger's debitd
' and creditd in ledgername. Next, those ledger figures are summed into the matching rows of
' acgroup. Last, the groups and ledgers directly under the code are read back into DGV, with
' running totals shown in labels. Every statement comes in two dialects picked by DataFrom:
' substring and CASE for "server", Mid and StrComp otherwise.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses form state set elsewhere: connectionString, DataFrom, meLoadAs, meAsDaily, fromDate,
    ''' toDate, myMonth, myYear and Setting.Deci. Only the meLoadAs values "sale", "purchase" and
    ''' "tax" build the two display queries read at the end.
    ''' </summary>
    Public Sub fill_Group()
        ' A Double assigned Nothing starts at 0. tot and creditTot keep growing across both the
        ' group rows and the ledger rows, so the label totals written after the ledger loop
        ' include the group figures too.
        Dim tot As Double = Nothing
        Dim creditTot As Double = Nothing
        Dim bal As Double
        Dim qrygroup As String = String.Empty
        Dim qryLed As String = String.Empty
        Dim ds As DataSet
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        ' The connection opens before the Try, so the Finally only runs once Open has succeeded.
        ' Every command and adapter below shares this single open connection.
        con.Open()
        Try
        ' Sale works on codes starting with J6, purchase on J5 and tax on D1. The three branches
        ' otherwise repeat the same steps: reset ledgers, sum vouchers, reset groups, sum ledgers,
        ' then pick display queries.
        If meLoadAs = "sale" Then

            ' Ledgers are zeroed first because the voucher sum below uses GROUP BY, which returns
            ' no row for a ledger with no vouchers in the period. Without the reset, such a ledger
            ' would keep figures from an earlier run. Both dialects test the first two characters
            ' of ordno.
            If DataFrom = "server" Then
                qrygroup = "update ledgername set debitd=0,creditd=0  where substring(ordno,1,2)='J6'"
            Else
                qrygroup = "update ledgername set debitd=0,creditd=0  where mid(ordno,1,2)='J6'"
            End If
            Dim cmdgrp As New OleDbCommand(qrygroup, con)
            cmdgrp.ExecuteNonQuery()
            If DataFrom = "server" Then
                qrygroup = "select id from Ledgername where substring(ordno,1,2)='J6'"
            Else
                qrygroup = "select id from Ledgername where mid(ordno,1,2)='J6'"
            End If
            Dim drled As New OleDbDataAdapter(qrygroup, con)
            ds = New DataSet
            drled.Fill(ds, "led")
            Dim cmd As New OleDbCommand
            ' Replacing ds inside the loop does not disturb the iteration, because For Each
            ' already holds the row collection of the original "led" table.
            For Each rsled As DataRow In ds.Tables("led").Rows
                cmd = New OleDbCommand
                cmd.Connection = con
                cmd.CommandText = "select sum(debit) as db,sum(credit) as cr from vouchers where pcode=? "
                ' OleDb placeholders are positional, so the id must be added first and the two
                ' dates after it, in the order the question marks appear. The parameter names
                ' themselves are ignored.
                cmd.Parameters.AddWithValue("@id", rsled("id").ToString)
                If meAsDaily = True Then
                    ' Daily mode keeps vouchers whose e_date lies between fromDate and toDate,
                    ' inclusive at both ends.
                    cmd.CommandText += " AND e_date>=? and e_date<=? group by pcode"
                    cmd.Parameters.AddWithValue("@a", fromDate)
                    cmd.Parameters.AddWithValue("@b", toDate)
                Else
                    ' Monthly mode filters on the month number and the year, so only vouchers from
                    ' that month of that year are summed.
                    cmd.CommandText += " AND month(e_date)=" & myMonth & " and year(e_date)=" & myYear & " group by pcode"
                End If
                Dim da As New OleDbDataAdapter(cmd)
                ' A fresh DataSet for each ledger means Tables("vch") always holds this ledger's
                ' result, never a previous one.
                ds = New DataSet
                da.Fill(ds, "vch")
                ' No row means no voucher matched, so the ledger keeps the zero written by the
                ' reset.
                If ds.Tables("vch").Rows.Count > 0 Then
                    ' Val turns each sum's text into a number, and a null sum (empty text) becomes
                    ' 0. For example, db 1500.5 and cr 0 give "update ledgername set debitd=1500.5
                    ' ,creditd=0 where id=?". Only the id is a parameter.
                    qrygroup = "update ledgername set debitd=" & Val(ds.Tables("vch").Rows(0)("db").ToString) & " ,creditd=" & Val(ds.Tables("vch").Rows(0)("cr").ToString) & " where id=?"
                    Dim cmd1 As New OleDbCommand(qrygroup, con)
                    cmd1.Parameters.AddWithValue("@id", rsled("id").ToString)
                    cmd1.ExecuteNonQuery()
                End If
            Next
            ' Groups with the prefix are zeroed for the same reason: the ledger sum below returns
            ' no row for a group that has no ledgers.
            If DataFrom = "server" Then
                qrygroup = "update acgroup set debitd=0,creditd=0 where substring(ordno,1,2)='J6'"
            Else
                qrygroup = "update acgroup set debitd=0,creditd=0 where mid(ordno,1,2)='J6'"
            End If
            Dim cmd2 As New OleDbCommand(qrygroup, con)
            cmd2.ExecuteNonQuery()
            If DataFrom = "server" Then
                qrygroup = "select ordno from Acgroup where substring(ordno,1,2)='J6'"
            Else
                qrygroup = "select ordno from Acgroup where mid(ordno,1,2)='J6'"
            End If
            Dim drac As New OleDbDataAdapter(qrygroup, con)
            ds = New DataSet
            drac.Fill(ds, "ac")
            ' Each group's totals are the sums over ledgers whose ordno equals the group's ordno
            ' exactly, not by prefix. Two such ledgers at 200/0 and 300/50 give the group debitd
            ' 500 and creditd 50.
            For Each rsac As DataRow In ds.Tables("ac").Rows
                If DataFrom = "server" Then
                    ' The CASE yields 0 only when ordno equals the parameter, so this is a plain
                    ' equality test.
                    qrygroup = "select sum(debitd) as db,sum(creditd) as cr from ledgername where (case when ordno=? then 0 else 1 end)=0 group by ordno"
                Else
                    ' StrComp with compare mode 0 is a binary comparison and returns 0 only on an
                    ' exact, case-sensitive match.
                    qrygroup = "select sum(debitd) as db,sum(creditd) as cr from ledgername where strcomp(ordno,?,0)=0 group by ordno"
                End If
                Dim drsum As New OleDbDataAdapter(qrygroup, con)
                drsum.SelectCommand.Parameters.AddWithValue("@ordno", rsac("ordno").ToString)
                ds = New DataSet
                drsum.Fill(ds, "led")
                If ds.Tables("led").Rows.Count > 0 Then
                    If DataFrom = "server" Then
                        ' The sums go in as literals through Val, as for ledgers. The WHERE clause
                        ' mirrors the select, so the row updated is the group whose ledgers were
                        ' summed.
                        qrygroup = "update acgroup set debitd=" & Val(ds.Tables("led").Rows(0)("db").ToString) & " ,creditd=" & Val(ds.Tables("led").Rows(0)("cr").ToString) & " where (case when ordno=? then 0 else 1 end)=0 "
                    Else
                        qrygroup = "update acgroup set debitd=" & Val(ds.Tables("led").Rows(0)("db").ToString) & " ,creditd=" & Val(ds.Tables("led").Rows(0)("cr").ToString) & " where strcomp(ordno,?,0)=0"
                    End If
                    Dim cmd1 As New OleDbCommand(qrygroup, con)
                    ' The ordno is bound again because this command has its own parameter
                    ' collection, separate from the adapter's select.
                    cmd1.Parameters.AddWithValue("@ordno", rsac("ordno").ToString)
                    cmd1.ExecuteNonQuery()
                End If
            Next
            ' The display reads groups whose [group] column is exactly the section code, ordered
            ' by parnam, and ledgers whose ordno is exactly the code, ordered by lname. The ledger
            ' query's bal is creditd minus debitd. GROUP is a reserved word on the server, hence
            ' the brackets.
            If DataFrom = "server" Then
                qrygroup = "select *,(creditd-debitd) as bal from acgroup where (case when [group]='J6' then 0 else 1 end)=0 order by parnam"
                qryLed = "select id,lname,debitd,creditd,(creditd-debitd) as bal from ledgername where (case when ordno='J6' then 0 else 1 end)=0 order by lname"
            Else
                qrygroup = "select *,(creditd-debitd) as bal from acgroup where strcomp(group,'J6',0)=0 order by parnam"
                qryLed = "select id,lname,debitd,creditd,(creditd-debitd) as bal from ledgername where strcomp(ordno,'J6',0)=0 order by lname"
            End If
        ElseIf meLoadAs = "purchase" Then
            ' Same steps as the sale branch, now for the J5 prefix. The voucher sum honours
            ' meAsDaily in the same way.
            If DataFrom = "server" Then
                qrygroup = "update ledgername set debitd=0,creditd=0  where substring(ordno,1,2)='J5'"
            Else
                qrygroup = "update ledgername set debitd=0,creditd=0  where mid(ordno,1,2)='J5'"
            End If
            Dim cmdgrp As New OleDbCommand(qrygroup, con)
            cmdgrp.ExecuteNonQuery()
            If DataFrom = "server" Then
                qrygroup = "select id from Ledgername where substring(ordno,1,2)='J5'"
            Else
                qrygroup = "select id from Ledgername where mid(ordno,1,2)='J5'"
            End If
            Dim drled As New OleDbDataAdapter(qrygroup, con)
            ds = New DataSet
            drled.Fill(ds, "led")
            Dim cmd As New OleDbCommand
            For Each rsled As DataRow In ds.Tables("led").Rows
                cmd = New OleDbCommand
                cmd.Connection = con
                cmd.CommandText = "select sum(debit) as db,sum(credit) as cr from vouchers where pcode=? "
                cmd.Parameters.AddWithValue("@id", rsled("id").ToString)
                If meAsDaily = True Then
                    cmd.CommandText += " AND e_date>=? and e_date<=? group by pcode"
                    cmd.Parameters.AddWithValue("@a", fromDate)
                    cmd.Parameters.AddWithValue("@b", toDate)
                Else
                    cmd.CommandText += " AND month(e_date)=" & myMonth & " and year(e_date)=" & myYear & " group by pcode"
                End If
                Dim da As New OleDbDataAdapter(cmd)
                ds = New DataSet
                da.Fill(ds, "vch")
                If ds.Tables("vch").Rows.Count > 0 Then
                    qrygroup = "update ledgername set debitd=" & Val(ds.Tables("vch").Rows(0)("db").ToString) & " ,creditd=" & Val(ds.Tables("vch").Rows(0)("cr").ToString) & " where id=?"
                    Dim cmd1 As New OleDbCommand(qrygroup, con)
                    cmd1.Parameters.AddWithValue("@id", rsled("id").ToString)
                    cmd1.ExecuteNonQuery()
                End If
            Next
            If DataFrom = "server" Then
                qrygroup = "update acgroup set debitd=0,creditd=0 where substring(ordno,1,2)='J5'"
            Else
                qrygroup = "update acgroup set debitd=0,creditd=0 where mid(ordno,1,2)='J5'"
            End If
            Dim cmd2 As New OleDbCommand(qrygroup, con)
            cmd2.ExecuteNonQuery()
            If DataFrom = "server" Then
                qrygroup = "select ordno from Acgroup where substring(ordno,1,2)='J5'"
            Else
                qrygroup = "select ordno from Acgroup where mid(ordno,1,2)='J5'"
            End If
            Dim drac As New OleDbDataAdapter(qrygroup, con)
            ds = New DataSet
            drac.Fill(ds, "ac")
            For Each rsac As DataRow In ds.Tables("ac").Rows
                If DataFrom = "server" Then
                    qrygroup = "select sum(debitd) as db,sum(creditd) as cr from ledgername where (case when ordno=? then 0 else 1 end)=0 group by ordno"
                Else
                    qrygroup = "select sum(debitd) as db,sum(creditd) as cr from ledgername where strcomp(ordno,?,0)=0 group by ordno"
                End If
                Dim drsum As New OleDbDataAdapter(qrygroup, con)
                drsum.SelectCommand.Parameters.AddWithValue("@ordno", rsac("ordno").ToString)
                ds = New DataSet
                drsum.Fill(ds, "led")
                If ds.Tables("led").Rows.Count > 0 Then
                    If DataFrom = "server" Then
                        qrygroup = "update acgroup set debitd=" & Val(ds.Tables("led").Rows(0)("db").ToString) & " ,creditd=" & Val(ds.Tables("led").Rows(0)("cr").ToString) & " where (case when ordno=? then 0 else 1 end)=0"
                    Else
                        qrygroup = "update acgroup set debitd=" & Val(ds.Tables("led").Rows(0)("db").ToString) & " ,creditd=" & Val(ds.Tables("led").Rows(0)("cr").ToString) & " where strcomp(ordno,?,0)=0"
                    End If
                    Dim cmd1 As New OleDbCommand(qrygroup, con)
                    cmd1.Parameters.AddWithValue("@ordno", rsac("ordno").ToString)
                    cmd1.ExecuteNonQuery()
                End If
            Next
            If DataFrom = "server" Then
                qrygroup = "select *,(creditd-debitd) as bal from acgroup where (case when [group]='J5' then 0 else 1 end)=0 order by parnam"
                qryLed = "select id,lname,debitd,creditd,(creditd-debitd) as bal from ledgername where (case when ordno='J5' then 0 else 1 end)=0 order by lname"
            Else
                qrygroup = "select *,(creditd-debitd) as bal from acgroup where strcomp(group,'J5',0)=0 order by parnam"
                qryLed = "select id,lname,debitd,creditd,(creditd-debitd) as bal from ledgername where strcomp(ordno,'J5',0)=0 order by lname"
            End If
        ElseIf meLoadAs = "tax" Then
            ' Tax repeats the steps for D1, but its voucher sum always filters on myMonth and
            ' myYear, whatever meAsDaily holds.
            If DataFrom = "server" Then
                qrygroup = "update ledgername set debitd=0,creditd=0  where substring(ordno,1,2)='D1'"
            Else
                qrygroup = "update ledgername set debitd=0,creditd=0  where mid(ordno,1,2)='D1'"
            End If
            Dim cmdgrp As New OleDbCommand(qrygroup, con)
            cmdgrp.ExecuteNonQuery()
            If DataFrom = "server" Then
                qrygroup = "select id from Ledgername where substring(ordno,1,2)='D1'"
            Else
                qrygroup = "select id from Ledgername where mid(ordno,1,2)='D1'"
            End If
            Dim drled As New OleDbDataAdapter(qrygroup, con)
            ds = New DataSet
            drled.Fill(ds, "led")
            For Each rsled As DataRow In ds.Tables("led").Rows
                ' Here the month and year are concatenated into the SQL. Only the ledger id is a
                ' parameter, added to the adapter's own select command.
                qrygroup = "select sum(debit) as db,sum(credit) as cr from vouchers where pcode=? AND month(e_date)=" & myMonth & "  and year(e_date)=" & myYear & " group by pcode"
                Dim da As New OleDbDataAdapter(qrygroup, con)
                da.SelectCommand.Parameters.AddWithValue("@id", rsled("id").ToString)
                ds = New DataSet
                da.Fill(ds, "vch")
                If ds.Tables("vch").Rows.Count > 0 Then
                    qrygroup = "update ledgername set debitd=" & Val(ds.Tables("vch").Rows(0)("db").ToString) & " ,creditd=" & Val(ds.Tables("vch").Rows(0)("cr").ToString) & " where id=?"
                    Dim cmd1 As New OleDbCommand(qrygroup, con)
                    cmd1.Parameters.AddWithValue("@id", rsled("id").ToString)
                    cmd1.ExecuteNonQuery()
                End If
            Next
            If DataFrom = "server" Then
                qrygroup = "update acgroup set debitd=0,creditd=0 where substring(ordno,1,2)='D1'"
            Else
                qrygroup = "update acgroup set debitd=0,creditd=0 where mid(ordno,1,2)='D1'"
            End If
            Dim cmd2 As New OleDbCommand(qrygroup, con)
            cmd2.ExecuteNonQuery()
            If DataFrom = "server" Then
                qrygroup = "select ordno from Acgroup where substring(ordno,1,2)='D1'"
            Else
                qrygroup = "select ordno from Acgroup where mid(ordno,1,2)='D1'"
            End If
            Dim drac As New OleDbDataAdapter(qrygroup, con)
            ds = New DataSet
            drac.Fill(ds, "ac")
            For Each rsac As DataRow In ds.Tables("ac").Rows
                If DataFrom = "server" Then
                    qrygroup = "select sum(debitd) as db,sum(creditd) as cr from ledgername where (case when ordno=? then 0 else 1 end)=0 group by ordno"
                Else
                    qrygroup = "select sum(debitd) as db,sum(creditd) as cr from ledgername where strcomp(ordno,?,0)=0 group by ordno"
                End If
                Dim drsum As New OleDbDataAdapter(qrygroup, con)
                drsum.SelectCommand.Parameters.AddWithValue("@ordno", rsac("ordno").ToString)
                ds = New DataSet
                drsum.Fill(ds, "led")
                If ds.Tables("led").Rows.Count > 0 Then
                    If DataFrom = "server" Then
                        qrygroup = "update acgroup set debitd=" & Val(ds.Tables("led").Rows(0)("db").ToString) & " ,creditd=" & Val(ds.Tables("led").Rows(0)("cr").ToString) & " where (case when ordno=? then 0 else 1 end)=0 "
                    Else
                        qrygroup = "update acgroup set debitd=" & Val(ds.Tables("led").Rows(0)("db").ToString) & " ,creditd=" & Val(ds.Tables("led").Rows(0)("cr").ToString) & " where strcomp(ordno,?,0)=0"
                    End If
                    Dim cmd1 As New OleDbCommand(qrygroup, con)
                    cmd1.Parameters.AddWithValue("@ordno", rsac("ordno").ToString)
                    cmd1.ExecuteNonQuery()
                End If
            Next
            If DataFrom = "server" Then
                qrygroup = "select *,(creditd-debitd) as bal from acgroup where (case when [group]='D1' then 0 else 1 end)=0 order by parnam"
                qryLed = "select id,lname,debitd,creditd,(creditd-debitd) as bal from ledgername where (case when ordno='D1' then 0 else 1 end)=0 order by lname"
            Else
                qrygroup = "select *,(creditd-debitd) as bal from acgroup where strcomp(group,'D1',0)=0 order by parnam"
                qryLed = "select id,lname,debitd,creditd,(creditd-debitd) as bal from ledgername where strcomp(ordno,'D1',0)=0 order by lname"
            End If
        End If
        ' Whichever branch ran, qrygroup now holds the group display query and qryLed the ledger
        ' one. Group rows are added to the grid first, ledger rows after them.
        Dim da1 As New OleDbDataAdapter(qrygroup, con)
        ds = New DataSet
        da1.Fill(ds, "ac")
        If ds.Tables("ac").Rows.Count > 0 Then

            ' Called only when at least one group row came back, and before any of them is added.
            Call Align_DGV_Group()
            For Each rs As DataRow In ds.Tables("ac").Rows
                bal = 0
                ' Rows are appended to whatever DGV already holds, since nothing in this method
                ' clears it. The With block targets the last row, which is the one just added.
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)

                    .Cells("ORDNO").Value = rs("ordno")
                    .Cells("NAME").Value = rs("parnam")

                    If Not IsDBNull(rs("debitd")) Then
                        ' A positive figure is formatted with Setting.Deci decimals; zero or
                        ' negative shows "- ". With Deci 2, a debit of 1234.5 shows "1234.50". A
                        ' null value adds nothing to the total.
                        .Cells("debit").Value = IIf(rs("debitd") > 0, Format(rs("debitd"), "0." & New String("0", Setting.Deci)), "- ")
                        tot += rs("debitd")
                    Else
                        .Cells("debit").Value = "- "
                    End If
                    If Not IsDBNull(rs("creditd")) Then
                        .Cells("credit").Value = IIf(rs("creditd") > 0, Format(rs("creditd"), "0." & New String("0", Setting.Deci)), "- ")
                        creditTot += rs("creditd")
                    Else
                        .Cells("credit").Value = "- "
                    End If
                    ' The group balance is debit minus credit, and a missing credit side counts as
                    ' nothing.
                    If Not IsDBNull(rs("debitd")) Then
                        If Not IsDBNull(rs("creditd")) Then
                            bal = rs("debitd") - rs("creditd")
                        Else
                            bal = rs("debitd")
                        End If
                    Else
                        bal = -rs("creditd")
                    End If
                    ' A negative balance is labelled Cr and a zero or positive one Dr, with the
                    ' absolute value shown. Debitd 200 and creditd 500 give bal -300, displayed as
                    ' "300.00 Cr" when Deci is 2.
                    .Cells("balance").Value = Format(Math.Abs(bal), "0." & New String("0", Setting.Deci)) & IIf(bal < 0, " Cr", " Dr")
                    ' typ marks each grid row as a group or a ledger row, so the two kinds can be
                    ' told apart later.
                    .Cells("typ").Value = "group"
                End With
            Next
            ' For sale the labels are crossed: the debit total goes to lblTotCredit and the credit
            ' total to lblTotDebit. Purchase and tax show them straight.
            If meLoadAs = "sale" Then
                lblTotCredit.Text = IIf(tot > 0, Format(Math.Abs(tot), "0." & New String("0", Setting.Deci)), "- ")
                lblTotDebit.Text = IIf(creditTot > 0, Format(Math.Abs(creditTot), "0." & New String("0", Setting.Deci)), "- ")
            Else
                lblTotDebit.Text = IIf(tot > 0, Format(Math.Abs(tot), "0." & New String("0", Setting.Deci)), "- ")
                lblTotCredit.Text = IIf(creditTot > 0, Format(Math.Abs(creditTot), "0." & New String("0", Setting.Deci)), "- ")
            End If

            lblTotMonth.Text = ""
        End If
        ' Ledger rows come next. The totals keep adding from the group figures, and the labels are
        ' rewritten afterwards with the combined sums.
        Dim dr As New OleDbDataAdapter(qryLed, con)
        ds = New DataSet
        dr.Fill(ds, "led")
        If ds.Tables("led").Rows.Count > 0 Then
            For Each rsc As DataRow In ds.Tables("led").Rows
                bal = 0
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    ' Ledger rows use a lighter shade of the text colour, each RGB channel raised
                    ' by 80, to set them apart from the group rows.
                    .DefaultCellStyle.ForeColor = ColorTranslator.FromOle(RGB(ColorTextFore.R + 80, ColorTextFore.G + 80, ColorTextFore.B + 80))
                    ' The ORDNO cell holds the ledger id here, not an ordno, and the name gets a
                    ' leading "-".
                    .Cells("ORDNO").Value = rsc("id")

                    .Cells("NAME").Value = "-" & rsc("lname")

                    If Not IsDBNull(rsc("debitd")) Then
                        .Cells("debit").Value = IIf(rsc("debitd") > 0, Format(rsc("debitd"), "0." & New String("0", Setting.Deci)), "- ")
                        tot += rsc("debitd")
                    Else
                        .Cells("debit").Value = "- "
                    End If
                    If Not IsDBNull(rsc("creditd")) Then
                        .Cells("credit").Value = IIf(rsc("creditd") > 0, Format(rsc("creditd"), "0." & New String("0", Setting.Deci)), "- ")
                        creditTot += rsc("creditd")
                    Else
                        .Cells("credit").Value = "- "
                    End If
                    ' The ledger balance comes from the query's bal (creditd minus debitd), so its
                    ' sign runs opposite to the group rows' balance.
                    If Not IsDBNull(rsc("bal")) Then
                        bal = bal + rsc("bal")
                    End If
                    ' Positive therefore means Cr here. Creditd 500 and debitd 200 give bal 300,
                    ' shown as "300.00 Cr". A null or zero bal shows "0.00 Dr" when Deci is 2.
                    .Cells("balance").Value = Format(Math.Abs(bal), "0." & New String("0", Setting.Deci)) & IIf(bal > 0, " Cr", " Dr")
                    .Cells("typ").Value = "ledger"
                End With

            Next
            ' Same crossing for sale as above, now with group and ledger sums together.
            If meLoadAs = "sale" Then
                lblTotCredit.Text = IIf(tot > 0, Format(Math.Abs(tot), "0." & New String("0", Setting.Deci)), "- ")
                lblTotDebit.Text = IIf(creditTot > 0, Format(Math.Abs(creditTot), "0." & New String("0", Setting.Deci)), "- ")
            Else
                lblTotDebit.Text = IIf(tot > 0, Format(Math.Abs(tot), "0." & New String("0", Setting.Deci)), "- ")
                lblTotCredit.Text = IIf(creditTot > 0, Format(Math.Abs(creditTot), "0." & New String("0", Setting.Deci)), "- ")
            End If


            ' lblTotMonth is emptied whenever ledger rows were listed, just as after the group
            ' rows.
            lblTotMonth.Text = ""
        End If
        Finally
            ' Closes the shared connection whether the refresh finishes or throws, once Open has
            ' succeeded.
            con.Close()
        End Try
    End Sub
End Class
