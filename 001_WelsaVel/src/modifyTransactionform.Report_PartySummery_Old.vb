' Builds the party-wise summary or party register report for the current transaction type and then
' previews, prints or exports it. Report_PartySummery_Old first picks a PrintPage handler from
' repFormat and comptype. It then assembles one SQL query over mdis and ledgername from the form's
' filter controls and loads the result into repDs. Next it folds the headers into the form-level
' table repDt, one party at a time, adding optional item lines and subtotal rows. TotalPage,
' RowPerPage, curRow and curPage are set at the end, before the chosen output path runs.
Imports System.DirectoryServices.ActiveDirectory
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports MaterialSkin
Imports WavesControlsLib
Partial Friend Class modifyTransactionform
    Inherits Form

    Public Sub Report_PartySummery_Old(ByVal pp As String)
        Dim docToPrint As New PrintDocument
        Dim query As String = String.Empty
        ' Only "Party Summary" and "Party Register" attach a page handler. For any other repFormat
        ' the document has no handler, and only the export branches at the end produce output.
        If repFormat = "Party Summary" Then
            AddHandler docToPrint.PrintPage, AddressOf report_PartySummeryPrint
        ElseIf repFormat = "Party Register" Then
            If InStr(comptype, "PETROL PUMP") > 0 Then
                AddHandler docToPrint.PrintPage, AddressOf report_PartyRegisterPrint_PetrolPump
            Else
                AddHandler docToPrint.PrintPage, AddressOf report_PartyRegisterPrint
            End If
        End If
        ' These selection lists are appended later and tested with .Length, so a Nothing value is
        ' turned into an empty string first. An empty list then simply adds no filter.
        If myPartyCodeListReport = Nothing Then
            myPartyCodeListReport = ""
        End If
        If myCityCodeListReport = Nothing Then
            myCityCodeListReport = ""
        End If
        If myAreaCodeListReport = Nothing Then
            myAreaCodeListReport = ""
        End If
        If myRoutCodeListReport = Nothing Then
            myRoutCodeListReport = ""
        End If
        If myMrCodeListReport = Nothing Then
            myMrCodeListReport = ""
        End If

        ' With a remark condition the report is printed landscape (see the output branch), so
        ' fewer rows fit per page: 28 instead of 45.
        If txtRemarkCond.Text <> "Not Req." Then
            RowPerPage = 28
        Else
            RowPerPage = 45
        End If

        Dim gross As Double = 0
        Dim final As Double = 0
        Dim inv As String = String.Empty
        ' Collects the voucher values of the ticked grid rows into a comma list for an IN filter.
        ' For example, vouchers 12 and 15 give "12,15" after the trailing comma is cut off. When
        ' nothing is ticked, inv stays empty and no voucher filter is added.
        If txtSelected.Text = "SELECTED RECORD" Then
            For Each row As DataGridViewRow In DGV.Rows
                If row.Cells("check").Value = True Then
                    inv = inv & row.Cells("voucher").Value & ","
                End If
            Next
            If inv.Length > 0 Then
                inv = Mid(inv, 1, Len(inv) - 1)
            End If
        End If
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Dim comm As New OleDb.OleDbCommand
        comm.Connection = conn
        ' When meChallan is set, rows are selected by challan date with account 'N', and the
        ' challan number is exposed as vcn. Otherwise voucher date and number are used with
        ' account 'Y'. The constant 'NO' in column prn serves as a per-row "already grouped"
        ' marker in the loop below.
        If meChallan = False Then
            comm.CommandText = "select 'NO' as prn,m.codep,m.voucher,m.vcn as vcn,m.account,m.canc,m.cash,m.final,m.rfndexia,m.gene1,l.lname,l.id,l.city from mdis m,ledgername l where m.date>=? AND m.Date<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='Y' "
        Else
            comm.CommandText = "select 'NO' as prn,m.codep,m.voucher,m.challan as vcn,m.account,m.canc,m.cash,m.final,m.rfndexia,m.gene1,l.lname,l.id,l.city from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='N'"
        End If
        If inv.Length > 0 Then
            comm.CommandText = comm.CommandText & " and voucher in (" & inv & ") "
        End If
        ' Each comma-separated series prefix becomes a prefix test on m.<vcnname>, all joined with
        ' "or" inside one bracket.
        If MySeries.Series IsNot Nothing Then
            If MySeries.Series.Length > 0 Then
                ' mid is used unless DataFrom is "server", in which case substring is used. The
                ' remark filter below makes the same choice.
                Dim substring As String = "mid"
                If DataFrom = "server" Then
                    substring = "substring"
                End If
                Dim S() As String = Split(MySeries.Series, ",")
                comm.CommandText = comm.CommandText & " and ("
                For i = 0 To S.Length - 1
                    ' A prefix that already carries quotes has its length reduced by 2 for them.
                    ' For example, "'AB'" gives mid(m.x,1,2)='AB', while a bare AB gives
                    ' mid(m.x,1,2)='AB' with quotes added here.
                    If InStr(S(i), "'") > 0 Then
                        comm.CommandText = comm.CommandText & " " & substring & "(m." & vcnname & ",1," & (Len(S(i)) - 2) & ")=" & S(i) & " or"
                    Else
                        comm.CommandText = comm.CommandText & " " & substring & "(m." & vcnname & ",1," & (Len(S(i))) & ")='" & S(i) & "' or"
                    End If
                Next
                ' Drops the final two characters, the trailing "or", and closes the bracket.
                ' Series "A,B" becomes " and ( mid(...,1,1)='A' or mid(...,1,1)='B')".
                comm.CommandText = Mid(comm.CommandText, 1, Len(comm.CommandText) - 2) & ")"
            End If
        End If
        ' repNoFromTO is inserted as-is into an IN list, matched against the challan column or the
        ' voucher number column depending on meChallan.
        If repNoFromTO.ToString.Length > 0 Then
            If meChallan = True Then
                comm.CommandText = comm.CommandText & " AND M.challan in (" & repNoFromTO & ")"
            Else
                comm.CommandText = comm.CommandText & " AND M.vcn in (" & repNoFromTO & ")"
            End If
        End If
        If txtPartyReport.Text = "Selected" And myPartyCodeListReport.Length > 0 Then
            comm.CommandText = comm.CommandText & " and M.codep in (" & myPartyCodeListReport & ") "
        End If
        ' The city, area and route selections are each applied as lists of values for M.codep, the
        ' same column used by the party selection.
        If txtCityReport.Text = "Selected" And myCityCodeListReport.Length > 0 Then
            comm.CommandText = comm.CommandText & " and M.codep in (" & myCityCodeListReport & ") "
        End If
        If txtAreaRerpot.Text = "Selected" And myAreaCodeListReport.Length > 0 Then
            comm.CommandText = comm.CommandText & " and M.codep in (" & myAreaCodeListReport & ") "
        End If
        If txtRoutReport.Text = "Selected" And myRoutCodeListReport.Length > 0 Then
            comm.CommandText = comm.CommandText & " and M.codep in (" & myRoutCodeListReport & ") "
        End If
        If txtMrReport.Text = "Selected" And myMrCodeListReport.Length > 0 Then
            comm.CommandText = comm.CommandText & " and M.mr in (" & myMrCodeListReport & ") "
        End If
        If repStatus = "Cash" Then
            comm.CommandText = comm.CommandText & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            comm.CommandText = comm.CommandText & " AND M.status ='CREDIT' "
        End If
        ' The remark parameter is added here, before the date parameters are inserted at positions
        ' 0 and 1 further down. This keeps the positional placeholders in query order: dates
        ' first, remark last.
        If txtRemarkCond.Text <> "Not Req." Then
            If txtRemarkCond.Text = "Exact" Then
                comm.CommandText = comm.CommandText & " AND M.remark1=? "
                comm.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "In Start" Then
                If DataFrom = "server" Then
                    comm.CommandText = comm.CommandText & " AND substring(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                Else
                    comm.CommandText = comm.CommandText & " AND mid(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                End If
                comm.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "Any Where" Then
                comm.CommandText = comm.CommandText & " AND M.remark1 like ? "
                comm.Parameters.AddWithValue("@remark1", "%" & txtRemark.Text & "%")
            End If
        End If
        ' When ShowTransaction is "O", only rows whose ceby equals the encrypted current user name
        ' are kept.
        If UserPower.ShowTransaction = "O" Then
            comm.CommandText = comm.CommandText & " and M.ceby='" & EncryptDecrypt.EncryptData(currentuserNAME) & "' "
        End If
        ' The ORDER BY clause decides which rows are adjacent, and the subtotal logic below
        ' depends on that adjacency. Any value other than Party, Station or Status falls back to
        ' ordering by party name.
        If repOrder = "Party" Then
            comm.CommandText = comm.CommandText & " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            comm.CommandText = comm.CommandText & " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            comm.CommandText = comm.CommandText & " ORDER BY m.status "
        Else
            comm.CommandText = comm.CommandText & " ORDER BY l.lname "
        End If
        ' OleDb placeholders are matched by position, not name. The two date values must therefore
        ' come first, matching the first two "?" in the WHERE clause.
        comm.Parameters.Insert(0, New OleDb.OleDbParameter("@df", repDateFrom))
        comm.Parameters.Insert(1, New OleDb.OleDbParameter("@dt", repDateTo))

        repDa = New OleDb.OleDbDataAdapter(comm)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")
        ' repDt holds every printed line for all formats. Column tp marks the line kind: "job" is
        ' a party header, "item" a detail line, "itemTotal" a party's quantity total, and "total"
        ' a group total.
        repDt = New DataTable
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("gene1")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("voucher")
        repDt.Columns.Add("account")
        repDt.Columns.Add("status")
        repDt.Columns.Add("gross")
        repDt.Columns.Add("disc")
        repDt.Columns.Add("tax")
        repDt.Columns.Add("other")
        repDt.Columns.Add("roff")
        repDt.Columns.Add("remark")
        repDt.Columns.Add("name")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("free")
        repDt.Columns.Add("pack")
        repDt.Columns.Add("rate")
        repDt.Columns.Add("amount")
        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")
        repDt.Columns.Add("othCash")
        repDt.Columns.Add("tp")
        ' Each header row is visited, but only the first row seen for a party does any work. The
        ' Select gathers every still-unmarked row with the same ledger id and marks each one
        ' "YES". Later rows of that party therefore find nothing, add no party line, and leave
        ' Vouc empty.
        For i = 0 To repDs.Tables("mdis").Rows.Count - 1
            Dim row As DataRow
            row = repDs.Tables("mdis").Rows(i)
            Dim Vouc As String = String.Empty
            Dim Vocher As String = String.Empty
            Dim b As Integer = 0
            For Each row1 As DataRow In repDs.Tables("mdis").Select("prn='NO' and id='" & row("id") & "'")

                row1("prn") = "YES"
                ' The party line is created once, on the first matching header. Later headers of
                ' the same party add into that same last row.
                If b = 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = row("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = row("city")
                    repDt.Rows(repDt.Rows.Count - 1)("remark") = String.Empty
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"
                End If
                ' Cash is reduced by rfndexia when that column is not null, and total is cash plus
                ' final. For example, headers (cash 100, final 20, rfndexia 10) and (cash 50,
                ' final 0, null) give cash 140, final 20 and total 160. With Setting.Deci of 2
                ' these appear as "140.00", "20.00" and "160.00". The empty cell concatenated with
                ' String.Empty gives Val 0 on the first pass.
                If IsDBNull(row1("rfndexia")) = False Then
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("cash") & String.Empty) + row1("cash") - row1("rfndexia"), "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("total") & String.Empty) + row1("cash") + row1("final") - row1("rfndexia"), "0." & New String("0", Setting.Deci))
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("cash") & String.Empty) + row1("cash"), "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("total") & String.Empty) + row1("cash") + row1("final"), "0." & New String("0", Setting.Deci))
                End If
                repDt.Rows(repDt.Rows.Count - 1)("final") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("final") & String.Empty) + row1("final"), "0." & New String("0", Setting.Deci))
                ' gross and final are running group totals. Unlike the party line, they are only
                ' cleared when a subtotal row is written.
                If IsDBNull(row1("rfndexia")) = False Then
                    gross = gross + (row1("cash") - row1("rfndexia"))
                Else
                    gross = gross + row1("cash")
                End If
                final = final + row1("final")
                ' Vouc collects raw voucher values and Vocher collects quoted vcn values. Both are
                ' used as IN lists to fetch this party's item lines.
                Vouc = Vouc & row1("voucher") & ","
                Vocher = Vocher & "'" & row1("vcn") & "',"
                b = 1
            Next
            ' Item lines are loaded only when items or batches are requested, or when the format
            ' is Party Register, and only if this header actually grouped some vouchers.
            If (repItem = "Yes" Or repItem = "Batch" Or repFormat = "Party Register") And Vouc.Length > 0 And Vocher.Length > 0 Then
                If Vouc.Length > 0 Then
                    Vouc = Mid(Vouc, 1, Len(Vouc) - 1)
                End If
                If Vocher.Length > 0 Then
                    Vocher = Mid(Vocher, 1, Len(Vocher) - 1)
                End If

                ' Party Register lists every dis line joined back to its mdis header, in vcn then
                ' misc1 order. The other formats sum quantity, free and amount per item, pack,
                ' rate and flag. With Batch they also group by the batch column, or by sph, cyl,
                ' axis and addd for optical company types.
                If repFormat = "Party Register" Then
                    query = "select d.*,i.name as name,i.billname,M.gene1,m.othamt1 from dis d,items i,mdis as m where d.voucher in(" & Vouc & ") and d.vcn in(" & Vocher & ") and d.codep='" & row("codep") & "' and d.date>=? and d.date<=? and d.qty<>0 and i.code=d.code and m.voucher=d.voucher and mfritem<>'DELETE' and mfritem<>'CANCEL' order by d.vcn,d.misc1"
                Else
                    If InStr(comptype, "OPTICAL") > 0 Then
                        query = "select d.code," & IIf(repItem = "Batch", "d.sph,d.cyl,d.axis,d.addd,", "") & "SUM(d.qty)as qty,sum(d.free)as free,d.pack,d.rate,sum(d.amount)as amount,sum(d.rate_qty) as rate_qty,d.flag,i.name,i.billname from dis d,items i where d.voucher in(" & Vouc & ") and d.vcn in(" & Vocher & ") and d.codep='" & row("codep") & "' and d.date>=? and d.date<=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' group by d.code," & IIf(repItem = "Batch", "d.sph,d.cyl,d.axis,d.addd,", "") & "d.pack,d.rate,d.flag,i.name,i.billname order by i.billname"
                    Else
                        query = "select d.code," & IIf(repItem = "Batch", "d.batch,", "") & "SUM(d.qty)as qty,sum(d.free)as free,d.pack,d.rate,sum(d.amount)as amount,sum(d.rate_qty) as rate_qty,d.flag,i.name,i.billname from dis d,items i where d.voucher in(" & Vouc & ") and d.vcn in(" & Vocher & ") and d.codep='" & row("codep") & "' and d.date>=? and d.date<=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' group by d.code," & IIf(repItem = "Batch", "d.batch,", "") & "d.pack,d.rate,d.flag,i.name,i.billname order by i.billname"
                    End If

                End If

                ' A fresh command is built on the still-open connection. Its only placeholders are
                ' the two dates, added in query order.
                comm = New OleDb.OleDbCommand
                comm.Connection = conn
                comm.CommandText = query
                comm.Parameters.AddWithValue("@df", repDateFrom)
                comm.Parameters.AddWithValue("@dt", repDateTo)
                Dim reportDa As New OleDb.OleDbDataAdapter(comm)
                Dim itemDs As New DataSet
                reportDa.Fill(itemDs, "dis")
                Dim f1 As Integer = 1
                Dim itemQTY As Double = 0
                Dim itemFree As Double = 0

                For Each row1 As DataRow In itemDs.Tables("dis").Rows
                    ' Lines whose flag equals myFlag keep their sign. All other lines have qty,
                    ' free and amount negated through f1 = -1, which also affects the running
                    ' itemQTY and itemFree.
                    If Val(row1("flag")) = myFlag Then
                        f1 = 1
                    Else
                        f1 = -1
                    End If
                    repDt.Rows.Add()
                    If repFormat = "Party Register" Then
                        repDt.Rows(repDt.Rows.Count - 1)("challan") = row1("vcn")
                        ' In the register, the date column shows the line's challan text when it
                        ' is not blank, otherwise the line date as dd-MM-yy.
                        If Trim(row1("challan") & String.Empty).Length > 0 Then
                            repDt.Rows(repDt.Rows.Count - 1)("date") = row1("challan")
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("date") = Format(row1("date"), "dd-MM-yy")
                        End If
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("othCash") = ""
                    repDt.Rows(repDt.Rows.Count - 1)("gene1") = ""
                    repDt.Rows(repDt.Rows.Count - 1)("name") = row1("name")
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = row1("billname")
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(Val(row1("qty")) * f1, "0." & New String("0", Val(Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("free") = Format(Val(row1("free")) * f1, "0." & New String("0", Val(Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(row1("pack"), "0." & New String("0", Val(Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(row1("rate"), "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("amount") = Format(Val(row1("rate_qty")) * f1, "0." & New String("0", Setting.Deci))
                    If repItem = "Batch" Then
                        If InStr(comptype, "OPTICAL") > 0 Then
                            repDt.Rows(repDt.Rows.Count - 1)("sph") = row1("sph")
                            repDt.Rows(repDt.Rows.Count - 1)("cyl") = row1("cyl")
                            repDt.Rows(repDt.Rows.Count - 1)("axis") = row1("axis")
                            repDt.Rows(repDt.Rows.Count - 1)("addi") = row1("addd")
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("batch") = row1("batch")
                        End If
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                    itemQTY = itemQTY + (row1("qty") * f1)
                    itemFree = itemFree + (row1("free") * f1)
                Next
                ' A quantity total line is added only when the signed sums are not both zero. A
                ' party whose positive and negative lines cancel out gets no total line.
                If itemQTY <> 0 Or itemFree <> 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(itemQTY, "0." & New String("0", Val(Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("free") = Format(itemFree, "0." & New String("0", Val(Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "itemTotal"
                End If
            End If
            ' At the last header a total row is always written. Before that, a total row is
            ' written whenever the key selected by repOrder differs between this header and the
            ' next one. Date, Party, Station or Status is compared as text.
            If repTotal = "Yes" Then
                If i = (repDs.Tables("mdis").Rows.Count - 1) Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(gross, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(final, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(gross + final, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    gross = 0.0
                    final = 0.0
                Else
                    ' Rows already absorbed into an earlier party still reach this check. So a
                    ' group break can be detected on a header that produced no output of its own.
                    If (row("date") <> repDs.Tables("mdis").Rows(i + 1)("date").ToString And repOrder = "Date") Or (row("codep") <> repDs.Tables("mdis").Rows(i + 1)("codep").ToString And repOrder = "Party") _
                        Or ((row("city") & String.Empty) <> repDs.Tables("mdis").Rows(i + 1)("city").ToString And repOrder = "Station") _
                        Or (row("status") <> repDs.Tables("mdis").Rows(i + 1)("status").ToString And repOrder = "Status") Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(gross, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("final") = Format(final, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("total") = Format(gross + final, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                        gross = 0.0
                        final = 0.0
                    End If
                End If
            End If
        Next

        ' The connection is kept open until every party's item query has run, and is closed only
        ' after the loop.
        conn.Close()
        ' The page count is rows divided by RowPerPage, raised by one when the stored value times
        ' RowPerPage still falls short of the row count. For example, 60 rows at 45 per page give
        ' a quotient of 1.33. If that is rounded down to 1 on assignment, then 45 < 60 raises it
        ' to 2.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then
            TotalPage = TotalPage + 1
        End If
        gross = 0.0
        final = 0.0
        ' Counters start at the first row and page before any output path begins. repDt,
        ' RowPerPage and TotalPage are left in form fields rather than passed along.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            ' "view" disables this form and hands the document to the preview form, together with
            ' this form and the grid to return focus to. "print" prints directly. Any other pp
            ' value exports according to repFormat.
            If pp = "view" Then
                Me.Enabled = False
                If Me.txtRemarkCond.Text <> "Not Req." Then
                    docToPrint.DefaultPageSettings.Landscape = True
                End If
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = docToPrint
            ElseIf pp = "print" Then
                If Me.txtRemarkCond.Text <> "Not Req." Then
                    docToPrint.DefaultPageSettings.Landscape = True
                End If
                docToPrint.Print()
            ElseIf repFormat = "Party Summary" Then
                ReportExport_PartySUMMERY()
            ElseIf repFormat = "Register" Then
                ReportExport_Register()
            ElseIf repFormat = "Party Register" Then
                Export_PartyRegister_Excel()
            End If
        Else
            ' An empty repDt means no output at all, only this message. This happens when no
            ' header matched the filters.
            MsgBox("No record found")
        End If
    End Sub

End Class
