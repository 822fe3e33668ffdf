' Builds a party-by-party statement of vouchers for a date range and sends it to preview,
' printing, export or email. For each chosen ledger party it queries the matching mdis voucher
' rows. It then appends rows to the form-level repDt table: a heading row, one row per voucher,
' optional item rows from dis, a rule and a subtotal row, each tagged in the tp column. Running
' totals, page counters and rowPerPage are form fields set here before paging begins. Code-list
' filters arrive as comma-separated strings and become positional OLE DB parameters, so parameters
' must be added in the same order as their ? markers appear in the SQL.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports WavesControlsLib
Imports System.Drawing.Printing
Imports WelsaVel.CompanyModule

Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp selects the output: "view", "print", or any other value for export, where "email" also
    ''' sends the exported report.
    ''' </summary>
    Sub Report_Statement(ByVal pp As String)
        Dim pDoc As New Printing.PrintDocument
        Dim stt As String = String.Empty
        ' The PrintDocument raises PrintPage once per page, and report_StatementPrint draws each
        ' page.
        AddHandler pDoc.PrintPage, AddressOf report_StatementPrint
        ' Page size used below to work out totalPage from the number of rows in repDt.
        rowPerPage = 45
        ' repDt holds everything as untyped columns filled with formatted strings. The first group
        ' of columns is filled by party and voucher rows, the second group by item rows. tp
        ' records which kind of row each one is.
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("voucher")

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
        repDt.Columns.Add("tp")

        Dim dbCon As New OleDbConnection
        dbCon.ConnectionString = CompanyModule.connectionString
        dbCon.Open()

        Dim da As OleDbDataAdapter
        Dim cmd As OleDbCommand
        Dim ds, mds, ids As DataSet
        Dim dr, mr, ir As DataRow
        Dim rowTotal As Double
        Try
            cmd = New OleDbCommand
            cmd.Connection = dbCon
            ' myPartyId is split into one ? per code, and each code is bound as a parameter, so
            ' quotes in the list are never pasted into the SQL.
            stt = "select lname,id,city from ledgername where id in (" & AddCodeListParameters(cmd, myPartyId, "@id") & ") ORDER by lname"
            cmd.CommandText = stt
            da = New OleDbDataAdapter(cmd)
            ds = New DataSet
            da.Fill(ds, "ledger")

            ' When the party list starts with an empty quoted code, a placeholder party
            ' SUSPANCEA/C with an empty id is appended. The per-party query then matches vouchers
            ' whose codep equals that empty id.
            If Microsoft.VisualBasic.Left(myPartyId, 2) = "''" Then
                ds.Tables("ledger").Rows.Add()
                ds.Tables("ledger").Rows(ds.Tables("ledger").Rows.Count - 1)("lname") = "SUSPANCEA/C"
                ds.Tables("ledger").Rows(ds.Tables("ledger").Rows.Count - 1)("city") = ""
                ds.Tables("ledger").Rows(ds.Tables("ledger").Rows.Count - 1)("ID") = ""
            End If

            rowTotal = 0
            ' totRecord sums the per-party voucher counts across the whole report.
            totRecord = 0
            ' totQty runs over every party: the last page prints it as the grand quantity.
            totQty = 0
            For Each dr In ds.Tables("ledger").Rows
                cmd = New OleDbCommand
                cmd.Connection = dbCon
                ' Each ? consumes one parameter in order, so the same two dates are bound twice:
                ' once for the date range and once for the chdate range.
                cmd.Parameters.AddWithValue("@df", repDateFrom)
                cmd.Parameters.AddWithValue("@dt", repDateTo)
                cmd.Parameters.AddWithValue("@cdf", repDateFrom)
                cmd.Parameters.AddWithValue("@cdt", repDateTo)
                stt = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where " _
                    & "((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and l.id=m.codep and m.account<>'C'"

                ' The report choice picks which m.type codes are included. When txtOther is "YES",
                ' type 'L' is OR-ed into the same bracket. A choice not listed here adds no type
                ' filter.
                If txtReportFor.Text = "SALE" Then
                    stt = stt & " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE - S/R" Then
                    stt = stt & " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                    stt = stt & " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE RETURN" Then
                    stt = stt & " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
                ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                    stt = stt & " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
                ElseIf txtReportFor.Text = "REPLACEMENT" Then
                    stt = stt & " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
                End If

                ' The list parameters are added while the SQL is being built, right after the four
                ' dates. This keeps their order the same as their ? markers.
                If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
                    stt = stt & " and m.mr in (" & AddCodeListParameters(cmd, myMrCodeList, "@mr") & ") "
                End If
                ' Area and rout lists both restrict m.codep, so when both are given a voucher must
                ' match both lists.
                If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
                    stt = stt & " and m.codep in (" & AddCodeListParameters(cmd, myAreaCodeList, "@area") & ") "
                End If
                If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
                    stt = stt & " and m.codep in (" & AddCodeListParameters(cmd, myRoutCodeList, "@rout") & ") "
                End If
                If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                    ' The "server" source uses substring and other sources use mid, to match each
                    ' database dialect. Both compare the first Len(mySeries) characters of vcn or
                    ' challan with the series.
                    If DataFrom = "server" Then
                        stt = stt & " AND (substring(m.vcn,1," & Len(mySeries) & ")=? " _
                            & "OR substring(m.challan,1," & Len(mySeries) & ")=?) "
                    Else
                        stt = stt & " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
                    End If
                End If
                ' Each pass of the loop restricts the voucher query to the current party through
                ' this marker. The id is bound further down.
                If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
                    stt = stt & " and m.codep =? "
                End If

                ' Vouchers with both cash and final equal to zero are left out.
                stt = stt & " and (m.cash<>0 or m.final<>0) "
                ' Rows are ordered by challan date, then challan, then bill date, then vcn.
                stt = stt & " order by year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"

                cmd.CommandText = stt
                ' The series and party parameters are added after the list parameters because
                ' their ? markers come last in the SQL.
                If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                    cmd.Parameters.AddWithValue("@vcnSeries", mySeries)
                    cmd.Parameters.AddWithValue("@challanSeries", mySeries)
                End If
                If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
                    cmd.Parameters.AddWithValue("@codep", dr("id").ToString())
                End If

                da = New OleDbDataAdapter(cmd)
                mds = New DataSet
                da.Fill(mds, "mdis")

                ' rowTotal is this party's voucher count. It decides whether a heading and
                ' subtotal are written, and it becomes the subtotal's qty.
                rowTotal = mds.Tables("mdis").Rows.Count
                If rowTotal > 0 Then
                    repDt.Rows.Add()
                    ' Heading row for a party that has at least one voucher. Parties with no
                    ' vouchers get no rows at all.
                    repDt.Rows(repDt.Rows.Count - 1)("sno") = i + 1
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = dr("city")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"

                End If

                ' lCash and lFinal are this party's subtotals and start again from zero for each
                ' party.
                Dim lCash, lFinal As Double
                lCash = 0
                lFinal = 0
                For j As Integer = 0 To mds.Tables("mdis").Rows.Count - 1
                    mr = mds.Tables("mdis").Rows(j)

                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("sno") = j + 1

                    ' A voucher with a date is shown by its date and vcn. Otherwise its challan
                    ' date and challan number are used.
                    If Not IsDBNull(mr("date")) Then
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Format(mr("date"), "dd-MM-yyyy")
                        repDt.Rows(repDt.Rows.Count - 1)("challan") = mr("vcn")
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Format(mr("Chdate"), "dd-MM-yyyy")
                        repDt.Rows(repDt.Rows.Count - 1)("challan") = mr("challan")
                    End If

                    repDt.Rows(repDt.Rows.Count - 1)("lname") = mr("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = mr("city")
                    ' A cancelled voucher shows a cancel marker and adds nothing to any total.
                    If mr("canc") = "Y" Then
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = ""
                        repDt.Rows(repDt.Rows.Count - 1)("final") = "** CANCEL **"
                        repDt.Rows(repDt.Rows.Count - 1)("total") = ""
                    ElseIf mr("type") = "R" Or mr("type") = "W" Then
                        ' The format string is "0." followed by Setting.Deci zeros. For example,
                        ' Deci = 2 gives "0.00".
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(mr("cash") * -1, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("final") = Format(mr("final") * -1, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("total") = Format((mr("cash") + mr("final")) * -1, "0." & New String("0", Setting.Deci))
                        totCash = totCash - mr("cash")
                        totCr = totCr - mr("final")
                        lCash = lCash - mr("cash")
                        lFinal = lFinal - mr("final")
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(mr("cash"), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("final") = Format(mr("final"), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("total") = Format(mr("cash") + mr("final"), "0." & New String("0", Setting.Deci))
                        totCash = totCash + mr("cash")
                        totCr = totCr + mr("final")
                        lCash = lCash + mr("cash")
                        lFinal = lFinal + mr("final")
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("voucher") = mr("voucher")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"

                    ' Item rows are fetched only when txtItem is "YES" and canc is "N", so
                    ' cancelled vouchers never list items.
                    If txtItem.Text = "YES" And mr("canc") = "N" Then
                        Dim itemVcn As Object
                        ' The item lookup matches dis rows by voucher and by vcn. When the voucher
                        ' has no vcn, the challan number is used for the d.vcn match instead.
                        If Not IsDBNull(mr("vcn")) Then
                            stt = "select d.flag,d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty" & _
                                  ",d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,i.billname" & _
                                  " from dis d,items i where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                            itemVcn = mr("vcn")
                        Else
                            stt = "select d.flag,d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty" & _
                                  ",d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,i.billname" & _
                                  " from dis d,items i where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                            itemVcn = mr("challan")
                        End If

                        ' This adapter creates its own command, so only these two parameters are
                        ' bound, in the order of the two ? markers.
                        da = New OleDbDataAdapter(stt, dbCon)
                        da.SelectCommand.Parameters.AddWithValue("@voucher", mr("voucher"))
                        da.SelectCommand.Parameters.AddWithValue("@vcn", itemVcn.ToString())
                        ids = New DataSet
                        da.Fill(ids, "dis")
                        Dim flg As Integer
                        flg = 1
                        For Each ir In ids.Tables("dis").Rows
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("billname") = ir("billname")
                            ' For companies whose comptype contains OPTICAL, batch is joined with
                            ' the sph, cyl, axis and addd values, separated by slashes.
                            If InStr(comptype, "OPTICAL") > 0 Then
                                repDt.Rows(repDt.Rows.Count - 1)("batch") = ir("batch") & "/" & ir("sph") & "/" & ir("cyl") & "/" & ir("axis") & "/" & ir("addd")
                            Else
                                If Not IsDBNull(ir("batch")) Then
                                    repDt.Rows(repDt.Rows.Count - 1)("batch") = ir("batch")
                                Else
                                    repDt.Rows(repDt.Rows.Count - 1)("batch") = ""
                                End If
                            End If
                            ' Items with flag "5" have qty, free and amount negated, while pack
                            ' and rate stay as stored.
                            If ir("flag") = "5" Then
                                flg = -1
                            Else
                                flg = 1
                            End If
                            ' The qty column shows qty plus free. For example, qty 10, free 2,
                            ' flag "5" and DeciStock 2 give -12.00.
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(Val(ir("qty") + ir("free")) * flg, "0." & New String("0", Val(Setting.DeciStock)))
                            repDt.Rows(repDt.Rows.Count - 1)("free") = Format(Val(ir("free")) * flg, "0." & New String("0", Val(Setting.DeciStock)))
                            repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(ir("pack"), "0." & New String("0", Val(Setting.DeciStock)))
                            repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(ir("rate"), "0." & New String("0", Setting.Deci))
                            repDt.Rows(repDt.Rows.Count - 1)("amount") = Format(Val(ir("rate_qty")) * flg, "0." & New String("0", Setting.Deci))
                            repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                            ' totQty adds qty plus free without the flag sign, and it runs across
                            ' every party.
                            totQty = totQty + ir("qty") + ir("free")
                        Next 'ir

                    End If

                Next 'mr
                ' Closes the party block with a "line" row, then a "total" row holding the party's
                ' cash, final and combined subtotals and its voucher count.
                If rowTotal > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"

                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(lCash, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(lFinal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(lCash + lFinal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(rowTotal, "0")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"

                End If

                ' Vouchers of parties with no matches add zero, because rowTotal is 0 for them.
                totRecord = totRecord + rowTotal

            Next 'dr
        Catch ex As Exception
            ' On a failure the error is shown and no partial report is paged or output.
            dbCon.Close()
            ' The totals are zeroed, the form is re-enabled and focus returns to the date field
            ' before leaving.
            totCash = 0
            totCr = 0
            MsgBox(ex.Message)
            Me.Enabled = True
            txtDateFrom.Focus()
            Exit Sub
        End Try
        dbCon.Close()
        ' If totalPage holds a whole number, the quotient is rounded and then raised by one page
        ' when that falls short. For example, 100 rows / 45 ≈ 2.22, rounded to 2, and 2 × 45 = 90
        ' < 100, so there are 3 pages. With 80 rows, 1.78 rounds to 2 and 90 ≥ 80, so there are 2
        ' pages.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then totalPage = totalPage + 1

        ' The totals gathered while building are cleared here, before any output starts.
        totCash = 0
        totCr = 0

        ' The page position starts at the first row of the first page before the document is
        ' shown, printed or exported.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            ' Preview disables this form and hands the document to PrintPriviewForm, which is
            ' given this form and the date field to return to.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = pDoc
            ElseIf pp = "print" Then
                pDoc.Print()
            Else
                ReportExport_Statement(pp)
                If pp = "email" Then
                    Email_send()
                End If
            End If
        Else
            ' No rows means every selected party had no matching vouchers.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Appends one ? per code from a comma-separated list, binding each code as a parameter, and
    ''' returns the markers joined by commas. OLE DB matches parameters by position, so the names
    ''' only need to be distinct: the current parameter count is appended to name to make them
    ''' unique. An empty or null list yields a single empty code and one "?".
    ''' </summary>
    Private Shared Function AddCodeListParameters(ByVal cmd As OleDbCommand, ByVal list As String, ByVal name As String) As String
        Dim marks As New System.Text.StringBuilder
        For Each code As String In SplitCodeList(list)
            If marks.Length > 0 Then marks.Append(",")
            marks.Append("?")
            cmd.Parameters.AddWithValue(name & cmd.Parameters.Count, code)
        Next
        Return marks.ToString()
    End Function

    ''' <summary>
    ''' Splits a comma-separated list where items may be wrapped in single quotes. Outside quotes,
    ''' whitespace is dropped and a comma ends an item. Inside quotes, everything is kept and a
    ''' doubled quote gives one quote. For example, "'A1', 'B''C'" gives A1 and B'C.
    ''' </summary>
    Private Shared Function SplitCodeList(ByVal list As String) As System.Collections.Generic.List(Of String)
        Dim items As New System.Collections.Generic.List(Of String)
        Dim sb As New System.Text.StringBuilder
        Dim inQuote As Boolean = False
        Dim pos As Integer = 0
        If list Is Nothing Then list = String.Empty
        While pos < list.Length
            Dim c As Char = list(pos)
            If inQuote Then
                If c = "'"c Then
                    ' A quote followed by another quote is a literal quote, so both characters are
                    ' consumed. Any other quote closes the quoted part.
                    If pos + 1 < list.Length AndAlso list(pos + 1) = "'"c Then
                        sb.Append(c)
                        pos += 1
                    Else
                        inQuote = False
                    End If
                Else
                    sb.Append(c)
                End If
            ElseIf c = "'"c Then
                inQuote = True
            ElseIf c = ","c Then
                items.Add(sb.ToString())
                sb.Clear()
            ElseIf Not Char.IsWhiteSpace(c) Then
                sb.Append(c)
            End If
            pos += 1
        End While
        ' The final item is always added, even when it is empty, so a trailing comma or empty
        ' input yields an empty code.
        items.Add(sb.ToString())
        Return items
    End Function

End Class
