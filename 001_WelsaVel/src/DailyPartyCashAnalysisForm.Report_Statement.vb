' Builds and outputs a cash/credit statement of bills grouped by party for the chosen date range
' and filters. Report_Statement reads each party from ledgername, then for each one fetches its
' bills from mdis and, when items are asked for, their item lines from dis. Each bill becomes a
' row in the form-level repDt table, tagged by kind in its tp column. The method sets the page
' counters, then previews, prints, exports or emails the result. AddListParameters turns each
' comma-separated id or code list into OleDb "?" placeholders plus bound parameters, and every
' query relies on it.
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.Net.Mail
Partial Public Class DailyPartyCashAnalysisForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The pp value picks the output: "view" opens the preview form, "print" prints at once, and
    ''' any other value goes to ReportExport_Statement, with "email" then also sent by Email_send.
    ''' </summary>
    Public Sub Report_Statement(ByVal pp As String)
        Dim repDs As DataSet
        Dim repDa As OleDbDataAdapter

        ' The document is built here but draws nothing until preview or print asks for pages,
        ' through report_StatementPrint.
        Dim PrintPageReport_Statement As New System.Drawing.Printing.PrintDocument
        Dim printFont As System.Drawing.Font
        Dim query As String = String.Empty

        AddHandler PrintPageReport_Statement.PrintPage, AddressOf report_StatementPrint
        ' The page count below is worked out from this value, so changing it changes how many
        ' pages the report has.
        rowPerPage = 45

        ' Every cell is stored as preformatted text, and tp marks the row kind: "ledger" header,
        ' "main" bill, "item" line, "line" rule or "total" footer.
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

        Dim conn As New OleDbConnection
        conn.ConnectionString = CompanyModule.connectionString
        conn.Open()
        Try
            Dim ledgerCom As New OleDbCommand
            ledgerCom.Connection = conn
            ' The party list is expanded into one "?" per entry, so the ids are bound as
            ' parameters and not pasted into the SQL.
            query = "select lname,id,city from ledgername where id in (" & AddListParameters(ledgerCom, myPartyId, "pid") & ") ORDER by lname"
            ledgerCom.CommandText = query
            Dim ledgerDa As OleDbDataAdapter = New OleDbDataAdapter(ledgerCom)
            Dim ledgerDs As New DataSet()
            ledgerDa.Fill(ledgerDs, "ledger")
            ' A party list that opens with an empty quoted entry ('') adds one more party,
            ' SUSPANCEA/C with an empty id, so bills whose codep is empty get their own section.
            If Microsoft.VisualBasic.Left$(myPartyId, 2) = "''" Then
                ' Add the extra row to the DataTable
                ledgerDs.Tables("ledger").Rows.Add()
                ledgerDs.Tables("ledger").Rows(ledgerDs.Tables("ledger").Rows.Count - 1).Item("lname") = "SUSPANCEA/C"
                ledgerDs.Tables("ledger").Rows(ledgerDs.Tables("ledger").Rows.Count - 1).Item("city") = ""
                ' "ID" reaches the "id" column filled by the query, because DataTable column
                ' lookup ignores case.
                ledgerDs.Tables("ledger").Rows(ledgerDs.Tables("ledger").Rows.Count - 1).Item("ID") = ""
            End If
            Dim totb As Double = 0
            ' totRecord counts bills over all parties, while billCount counts them for one party
            ' only.
            totRecord = 0
            ' One mdis query runs per party, and the party's id is bound as the last parameter.
            For Each ledgerRow As DataRow In ledgerDs.Tables("ledger").Rows

                Dim com As New OleDbCommand
                com.Connection = conn
                ' OleDb binds "?" by position, so parameters must be added in the same order as
                ' their placeholders. The four dates come first because the date test is the first
                ' thing in the WHERE clause.
                com.Parameters.AddWithValue("@df", repDateFrom)
                com.Parameters.AddWithValue("@dt", repDateTo)
                com.Parameters.AddWithValue("@cdf", repDateFrom)
                com.Parameters.AddWithValue("@cdt", repDateTo)

                ' A bill counts if either its date or its chdate falls in the range, and account
                ' 'C' rows are always left out.
                query = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l" _
                    & " where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and l.id=m.codep and m.account<>'C'"

                ' Each report kind chooses mdis types, and txtOther "YES" adds type 'L'. Both IIf
                ' branches close the parenthesis. Text that matches no kind adds no type filter.
                If txtReportFor.Text = "SALE" Then
                    query = query & " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE - S/R" Then
                    query = query & " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                    query = query & " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE RETURN" Then
                    query = query & " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
                ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                    query = query & " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
                ElseIf txtReportFor.Text = "REPLACEMENT" Then
                    query = query & " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
                End If

                ' List filters add their parameters while the text is being built, so they land
                ' after the dates and before the series and party values, in the same order as
                ' their "?" marks.
                If Not myMrCodeList Is Nothing AndAlso myMrCodeList.Length > 0 Then
                    query = query & " and m.mr in (" & AddListParameters(com, myMrCodeList, "mr") & ") "
                End If
                If Not myAreaCodeList Is Nothing AndAlso myAreaCodeList.Length > 0 Then
                    query = query & " and m.codep in (" & AddListParameters(com, myAreaCodeList, "area") & ") "
                End If
                If Not myRoutCodeList Is Nothing AndAlso myRoutCodeList.Length > 0 Then
                    query = query & " and m.codep in (" & AddListParameters(com, myRoutCodeList, "rout") & ") "
                End If
                If Not mySeries Is Nothing AndAlso mySeries.Length > 0 Then
                    ' A server source uses SQL's substring, and any other source uses Access mid.
                    ' Both compare the first Len(mySeries) characters of vcn or challan with the
                    ' series.
                    If DataFrom = "server" Then
                        query = query & " AND (substring(m.vcn,1," & Len(mySeries) & ")=? OR substring(m.challan,1," & Len(mySeries) & ")=?) "
                    Else
                        query = query & " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
                    End If
                End If
                If Not myPartyId Is Nothing AndAlso myPartyId.Length > 0 Then
                    query = query & " and m.codep =? "
                End If

                ' Bills with both cash and final at zero are dropped.
                query = query & " and (m.cash<>0 or m.final<>0) "
                query = query & " order by year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"
                com.CommandText = query

                ' These two values are added in vcn-then-challan order to match the series clause
                ' placeholders.
                If Not mySeries Is Nothing AndAlso mySeries.Length > 0 Then
                    com.Parameters.AddWithValue("@vs", mySeries)
                    com.Parameters.AddWithValue("@cs", mySeries)
                End If
                If Not myPartyId Is Nothing AndAlso myPartyId.Length > 0 Then
                    ' The party's own id goes last, matching the final "m.codep =?" placeholder.
                    com.Parameters.AddWithValue("@codep", ledgerRow("id"))
                End If
                Dim mainDa As OleDbDataAdapter = New OleDbDataAdapter(com)
                Dim mainDt As DataSet = New DataSet


                mainDa.Fill(mainDt, "mdis")

                Dim billCount As Double = mainDt.Tables("mdis").Rows.Count
                ' A party header row is written only for parties that have at least one bill.
                If billCount > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("sno") = i + 1
                    repDt.Rows(repDt.Rows.Count - 1).Item("lname") = ledgerRow("lname")
                    repDt.Rows(repDt.Rows.Count - 1).Item("city") = ledgerRow("city")
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "ledger"
                End If
                Dim enam, tename, mrnam, asmnam As String
                enam = String.Empty
                tename = String.Empty
                mrnam = String.Empty
                ' totQty and the local totals restart for each party, while totCash and totCr run
                ' across all parties.
                totQty = 0
                Dim localTotCr As Double = 0
                Dim localTotCash As Double = 0
                For k As Integer = 0 To mainDt.Tables("mdis").Rows.Count - 1
                    Dim mainRow As DataRow = mainDt.Tables("mdis").Rows(k)
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("sno") = k + 1
                    ' A bill with a date shows that date and its vcn. Otherwise its chdate and
                    ' challan are used instead.
                    If Not IsDBNull(mainRow.Item("date")) Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(mainRow.Item("date"), "dd-MM-yyyy")
                        repDt.Rows(repDt.Rows.Count - 1).Item("challan") = mainRow.Item("vcn")
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(mainRow.Item("Chdate"), "dd-MM-yyyy")
                        repDt.Rows(repDt.Rows.Count - 1).Item("challan") = mainRow.Item("challan")
                    End If

                    repDt.Rows(repDt.Rows.Count - 1).Item("lname") = mainRow.Item("lname")
                    repDt.Rows(repDt.Rows.Count - 1).Item("city") = mainRow.Item("city")

                    ' Cancelled bills show a marker in place of amounts and add nothing to any
                    ' total.
                    If mainRow.Item("canc") = "Y" Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("cash") = ""
                        repDt.Rows(repDt.Rows.Count - 1).Item("final") = "** CANCEL **"
                        repDt.Rows(repDt.Rows.Count - 1).Item("total") = ""
                    ElseIf mainRow.Item("type") = "R" Or mainRow.Item("type") = "W" Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(mainRow.Item("cash") * -1, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(mainRow.Item("final") * -1, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format((mainRow.Item("cash") + mainRow.Item("final")) * -1, "0." & New String("0", Setting.Deci))
                        totCash -= mainRow.Item("cash")
                        totCr -= mainRow.Item("final")

                        localTotCash -= mainRow.Item("cash")
                        localTotCr -= mainRow.Item("final")
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(mainRow.Item("cash"), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(mainRow.Item("final"), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format((mainRow.Item("cash") + mainRow.Item("final")), "0." & New String("0", Setting.Deci))
                        totCash += mainRow.Item("cash")
                        totCr += mainRow.Item("final")

                        localTotCash += mainRow.Item("cash")
                        localTotCr += mainRow.Item("final")
                    End If
                    repDt.Rows(repDt.Rows.Count - 1).Item("voucher") = mainRow.Item("voucher")
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "main"

                    ' Item lines are fetched only when canc is exactly "N".
                    If txtItem.Text = "YES" And mainRow.Item("canc") = "N" Then
                        Dim vcnValue As String
                        ' Both branches run the same query. Only the value bound for d.vcn
                        ' changes, taken from vcn or else from challan.
                        If Not IsDBNull(mainRow.Item("vcn")) Then
                            query = "select d.flag,d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,i.billname from dis d,items i where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                            vcnValue = "" & mainRow.Item("vcn")
                        Else
                            query = "select d.flag,d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,i.billname from dis d,items i where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                            vcnValue = "" & mainRow.Item("challan")
                        End If

                        Dim disDa As OleDbDataAdapter = New OleDbDataAdapter(query, conn)
                        disDa.SelectCommand.Parameters.AddWithValue("@voucher", mainRow.Item("voucher"))
                        disDa.SelectCommand.Parameters.AddWithValue("@vcn", vcnValue)
                        Dim disDs As New DataSet()
                        disDa.Fill(disDs, "dis")
                        Dim mult As Integer = 1
                        For Each disRow As DataRow In disDs.Tables("dis").Rows
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1).Item("billname") = disRow.Item("billname")
                            ' For optical companies, the batch cell joins batch, sph, cyl, axis
                            ' and addd with "/".
                            If InStr(comptype, "OPTICAL") > 0 Then
                                repDt.Rows(repDt.Rows.Count - 1).Item("batch") = disRow.Item("batch") & "/" & disRow.Item("sph") & "/" & disRow.Item("cyl") & "/" & disRow.Item("axis") & "/" & disRow.Item("addd")
                            Else
                                If Not IsDBNull(disRow.Item("batch")) Then
                                    repDt.Rows(repDt.Rows.Count - 1).Item("batch") = disRow.Item("batch")
                                Else
                                    repDt.Rows(repDt.Rows.Count - 1).Item("batch") = ""
                                End If
                            End If
                            ' Lines with flag "5" are shown negated. With qty 10, free 2 and
                            ' DeciStock 2, the qty cell shows -12.00, the free cell -2.00, and the
                            ' amount is rate_qty times -1.
                            If disRow.Item("flag") = "5" Then
                                mult = -1
                            Else
                                mult = 1
                            End If
                            repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(Val(disRow.Item("qty") + disRow.Item("free")) * mult, "0." & New String("0", Val(Setting.DeciStock)))
                            repDt.Rows(repDt.Rows.Count - 1).Item("free") = Format(Val(disRow.Item("free")) * mult, "0." & New String("0", Val(Setting.DeciStock)))
                            repDt.Rows(repDt.Rows.Count - 1).Item("pack") = Format(disRow.Item("pack"), "0." & New String("0", Val(Setting.DeciStock)))

                            repDt.Rows(repDt.Rows.Count - 1).Item("rate") = Format(disRow.Item("rate"), "0." & New String("0", Setting.Deci))
                            repDt.Rows(repDt.Rows.Count - 1).Item("amount") = Format(Val(disRow.Item("rate_qty")) * mult, "0." & New String("0", Setting.Deci))
                            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "item"
                            ' totQty adds qty plus free without the flag sign.
                            totQty = totQty + disRow.Item("qty") + disRow.Item("free")
                        Next
                    End If

                Next

                ' Each party section with bills ends with a rule row and a totals row.
                If billCount > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "line"
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(localTotCash, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(localTotCr, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(localTotCash + localTotCr, "0." & New String("0", Setting.Deci))
                    ' In the totals row, the qty column holds the party's bill count, not a
                    ' quantity.
                    repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(billCount, "0")
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"
                End If

                totRecord += billCount
            Next

        Catch ex As Exception
            ' Any error ends the loops, and no report is shown.
            conn.Close()
            ' The running totals are cleared so the next run does not start from partial sums.
            totCash = 0
            totCr = 0
            MsgBox(ex.Message)
            Me.Enabled = True
            txtDateFrom.Focus()
            Exit Sub
        End Try
        conn.Close()

        ' The division can leave part of a page uncovered. With 100 rows, a stored value of 2
        ' gives 2×45=90, which is under 100, so a third page is added.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then totalPage = totalPage + 1

        ' The build totals are cleared, and the row and page counters restart at the first row and
        ' first page.
        totCash = 0
        totCr = 0
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then

            If pp = "view" Then
                ' The form stays disabled while the preview is open, and PrintPriviewForm gets
                ' this form and txtDateFrom so it knows where to go back to.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = PrintPageReport_Statement
            ElseIf pp = "print" Then
                PrintPageReport_Statement.Print()
            Else
                ' Export runs before Email_send, so the email step comes after the exported report
                ' is made.
                ReportExport_Statement(pp)
                If pp = "email" Then
                    Email_send()
                End If
            End If
        Else
            ' No rows at all means no output, and the form is re-enabled for a new attempt.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Scans a comma-separated list and adds each value to cmd as a parameter named name plus its
    ''' index, returning the matching "?" marks. Quoted entries stay strings, and unquoted entries
    ''' must parse as numbers.
    ''' </summary>
    Private Function AddListParameters(ByVal cmd As OleDbCommand, ByVal list As String, ByVal name As String) As String
        Dim marks As New List(Of String)
        ' A missing list gives an empty string, and so does an empty list, since the loop never
        ' runs.
        If list Is Nothing Then Return String.Empty
        Dim pos As Integer = 0
        Do While pos < list.Length
            Dim c As Char = list(pos)
            ' Commas and spaces between entries are skipped, so repeated or trailing commas add no
            ' values.
            If Char.IsWhiteSpace(c) OrElse c = ","c Then
                pos += 1
            ElseIf c = "'"c OrElse c = """"c Then
                Dim sb As New System.Text.StringBuilder
                pos += 1
                Do While pos < list.Length
                    If list(pos) = c Then
                        ' A doubled quote inside a quoted value stands for one quote character, so
                        ' 'A''B' yields A'B.
                        If pos + 1 < list.Length AndAlso list(pos + 1) = c Then
                            sb.Append(c)
                            pos += 2
                        Else
                            Exit Do
                        End If
                    Else
                        sb.Append(list(pos))
                        pos += 1
                    End If
                Loop
                ' A quote that is never closed raises ArgumentException, and the calling query
                ' never runs.
                If pos >= list.Length Then Throw New ArgumentException("Unterminated value in list.", name)
                pos += 1
                ' The name only keeps the entries distinct. Binding still follows the order in
                ' which parameters are added.
                cmd.Parameters.AddWithValue("@" & name & marks.Count, sb.ToString())
                marks.Add("?")
            Else
                ' An unquoted entry runs up to the next comma and is then trimmed.
                Dim stopAt As Integer = list.IndexOf(","c, pos)
                If stopAt < 0 Then stopAt = list.Length
                Dim token As String = list.Substring(pos, stopAt - pos).Trim()
                Dim intValue As Integer
                Dim dblValue As Double
                ' Numbers are parsed with the invariant culture, trying Integer before Double: 12
                ' binds as Integer, 3.5 as Double, and abc raises ArgumentException.
                If Integer.TryParse(token, NumberStyles.Integer, CultureInfo.InvariantCulture, intValue) Then
                    cmd.Parameters.AddWithValue("@" & name & marks.Count, intValue)
                ElseIf Double.TryParse(token, NumberStyles.Float, CultureInfo.InvariantCulture, dblValue) Then
                    cmd.Parameters.AddWithValue("@" & name & marks.Count, dblValue)
                Else
                    Throw New ArgumentException("Invalid value in list.", name)
                End If
                marks.Add("?")
                pos = stopAt
            End If
        Loop
        ' For the list "'A''B', 12, 3.5", three parameters are added and "?,?,?" is returned.
        Return String.Join(",", marks)
    End Function
End Class
