' Builds the party cash summary: it sums cash and credit per party code and voucher type from
' mdis, turns these into one row per party in repDt, then previews, prints, exports or emails
' them. The query's filters come from the form's report type, series and code lists, and parties
' are named through dtLedger and merged by name and city. repDt, rowPerPage, totalPage, curRow,
' curPage and the running totals are form state that report_SummaryPrint reads page by page, so
' they must be set before the document prints.
Imports System.Data.OleDb
Imports Newtonsoft.Json.Linq
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers

Partial Public Class DailyPartyCashAnalysisForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' pp picks the output: "view" opens the preview, "print" prints directly, and any other value
    ''' goes to ReportExport_Summary, with "email" also sending mail afterwards.
    ''' </summary>
    Sub Report_Summary(pp As String)
        Dim pd As New Printing.PrintDocument
        Dim repCmd As OleDbCommand
        Dim repDa As OleDbDataAdapter
        Dim repSqlStr As String

        ' A new PrintDocument is made on each call, so this handler is wired only to this run's
        ' document.
        AddHandler pd.PrintPage, AddressOf report_SummaryPrint
        ' Used both for the page count below and as the print handler's row limit per page.
        rowPerPage = 45

        ' A voucher counts if either its date or its chdate falls in the range. Account 'C' and
        ' cancelled vouchers are left out.
        repSqlStr = "select sum(M.cash) as cash,sum(m.final) as final,m.codep,m.type " & _
            "from mdis m where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and m.account<>'C' AND m.canc='N' "


        ' The report type picks which voucher types are summed, and txtOther = "YES" adds type L
        ' to each set. A report type that matches none of these adds no type filter, so all types
        ' are summed.
        If txtReportFor.Text = "SALE" Then
            repSqlStr = repSqlStr & " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        Else
            If txtReportFor.Text = "SALE - S/R" Then
                repSqlStr = repSqlStr & " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            Else
                If txtReportFor.Text = "SALE - S/R - S/W" Then
                    repSqlStr = repSqlStr & " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
                Else
                    If txtReportFor.Text = "SALE RETURN" Then
                        repSqlStr = repSqlStr & " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
                    Else
                        If txtReportFor.Text = "S/R SCRAPE WASTE" Then
                            repSqlStr = repSqlStr & " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
                        Else
                            If txtReportFor.Text = "REPLACEMENT" Then
                                repSqlStr = repSqlStr & " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Matches the first Len(mySeries) characters of vcn or challan. The server path uses
        ' substring and the local path uses mid. Its two ? marks come after the four date ones.
        If (mySeries IsNot Nothing) AndAlso (mySeries.Length > 0) Then
            If (DataFrom = "server") Then
                repSqlStr = repSqlStr & " AND (substring(m.vcn,1," & Len(mySeries) & ")=? OR " &
                                                                "substring(m.challan,1," & Len(mySeries) & ")=?) "
            Else
                repSqlStr = repSqlStr & " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or " &
                    "mid(m.challan,1," & Len(mySeries) & ")=?) "

            End If
        End If

        ' The lists go into the IN clauses as they stand, so they must already be comma-separated
        ' SQL values. Area and route both filter codep, so when both are set a party must appear
        ' in both.
        If (myMrCodeList IsNot Nothing) AndAlso (myMrCodeList.Length > 0) Then
            repSqlStr = repSqlStr & " and m.mr in (" & myMrCodeList & ") "

        End If

        If (myAreaCodeList IsNot Nothing) AndAlso (myAreaCodeList.Length > 0) Then
            repSqlStr = repSqlStr & " and m.codep in (" & myAreaCodeList & ") "

        End If
        If (myRoutCodeList IsNot Nothing) AndAlso (myRoutCodeList.Length > 0) Then
            repSqlStr = repSqlStr & " and m.codep in (" & myRoutCodeList & ") "

        End If

        ' Voucher rows with both amounts zero are dropped before grouping.
        repSqlStr = repSqlStr & " and (m.cash<>0 or m.final<>0) "
        repSqlStr = repSqlStr & " group by m.codep,m.type order by m.codep"
        Dim mycn As New OleDbConnection
        mycn.ConnectionString = connectionString
        mycn.Open()

        Try
            repCmd = New Data.OleDb.OleDbCommand()
            repCmd.Connection = mycn
            repCmd.CommandText = repSqlStr
            ' OleDb binds parameters by position, not by name, so these must stay in the same
            ' order as the ? marks built above.
            repCmd.Parameters.AddWithValue("@df", repDateFrom)
            repCmd.Parameters.AddWithValue("@dt", repDateTo)
            repCmd.Parameters.AddWithValue("@cdf", repDateFrom)
            repCmd.Parameters.AddWithValue("@cdt", repDateTo)
            If (mySeries IsNot Nothing) AndAlso (mySeries.Length > 0) Then
                repCmd.Parameters.AddWithValue("@vcn", mySeries)
                repCmd.Parameters.AddWithValue("@challan", mySeries)
            End If

            repDa = New Data.OleDb.OleDbDataAdapter(repCmd)
            Dim dataSet As New DataSet()
            Dim newDt As New DataTable()
            newDt.Columns.Add("cash", GetType(Double))
            newDt.Columns.Add("final", GetType(Double))
            newDt.Columns.Add("codep", GetType(String))
            newDt.Columns.Add("lname", GetType(String))
            newDt.Columns.Add("city", GetType(String))
            repDa.Fill(dataSet, "mdis")
            If dataSet.Tables("mdis").Rows.Count > 0 Then
                For Each row As DataRow In dataSet.Tables("mdis").Rows
                    newDt.Rows.Add()
                    With newDt.Rows(newDt.Rows.Count - 1)
                        ' Types S and L keep their sign and every other type is negated. For
                        ' example, a sale of 500 and a return of 200 for one party give 500 and
                        ' -200, which net to 300 after grouping.
                        If row("type") <> "S" And row("type") <> "L" Then
                            .Item("cash") = row("cash") * (-1)
                            .Item("final") = row("final") * (-1)
                        Else
                            .Item("cash") = row("cash")
                            .Item("final") = row("final")

                        End If
                        .Item("codep") = row("codep")
                        Dim myLedgerView As New DataView
                        Dim ledgerDt As DataTable
                        ' Looks up the party in dtLedger by id. Codes with no ledger entry are all
                        ' named SUSPANCE A/C with a blank city.
                        myLedgerView = New DataView(dtLedger, "id='" & row("codep") & "'", "", DataViewRowState.CurrentRows)
                        ledgerDt = New DataTable
                        ledgerDt = myLedgerView.ToTable

                        If ledgerDt.Rows.Count > 0 Then
                            .Item("lname") = ledgerDt.Rows(0)("lname")
                            .Item("city") = ledgerDt.Rows(0)("city")
                        Else
                            .Item("lname") = "SUSPANCE A/C"
                            .Item("city") = ""

                        End If

                    End With
                Next
            End If

            ' Merges rows with the same name and city, so all of a party's voucher types, and
            ' every unmatched code, collapse into one line ordered by name.
            Dim query2 = From p In newDt
                         Group By lname = p.Field(Of String)("Lname"), city = p.Field(Of String)("city") Into g = Group
                         Order By lname
                         Select lname, city,
                                cash = g.Sum(Function(p) p.Field(Of Double)("cash")),
                                final = g.Sum(Function(p) p.Field(Of Double)("final"))

            repDt = New DataTable
            With repDt
                .Columns.Add("sno")
                .Columns.Add("lname")
                .Columns.Add("city")
                .Columns.Add("cash")
                .Columns.Add("final")
                .Columns.Add("total")
                .Columns.Add("tp")
            End With

            totRecord = 0
            For Each row As Object In query2

                totRecord += 1
                repDt.Rows.Add()

                repDt.Rows(repDt.Rows.Count - 1)("sno") = totRecord
                repDt.Rows(repDt.Rows.Count - 1)("lname") = row.lname
                repDt.Rows(repDt.Rows.Count - 1)("city") = row.city

                ' Amounts are stored as text with Setting.Deci decimals, and the print handler
                ' reads them back with Val.
                repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(row.cash, "0." & StrDup(Setting.Deci, "0"))
                repDt.Rows(repDt.Rows.Count - 1)("final") = Format(row.final, "0." & StrDup(Setting.Deci, "0"))
                repDt.Rows(repDt.Rows.Count - 1)("total") = Format(row.cash + row.final, "0." & StrDup(Setting.Deci, "0"))
                totCash += row.cash
                totCr += row.final

                repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"
            Next
        Catch ex As Exception
            ' On failure the connection is closed, the form is re-enabled and focus returns to the
            ' start date. Nothing is output.
            ex.ToString()
            mycn.Close()
            MsgBox(ex.Message)
            Me.Enabled = True
            txtDateFrom.Focus()
            Exit Sub
        End Try
        mycn.Close()

        ' Counts the pages needed at rowPerPage rows each. The check below adds a page when the
        ' stored count leaves rows uncovered.
        totalPage = repDt.Rows.Count / rowPerPage


        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If

        ' The totals gathered in the loop above are cleared because report_SummaryPrint adds each
        ' row to them again as it prints. curRow and curPage make the handler start at the first
        ' row and page.
        totCash = 0
        totCr = 0

        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            If pp = "view" Then


                ' The form stays disabled while the preview is open. The preview receives this
                ' form and txtDateFrom so it can hand control back.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = pd

            ElseIf pp = "print" Then
                pd.Print()

            Else
                ReportExport_Summary(pp)
                If pp = "email" Then
                    Email_send()
                End If


            End If
        Else
            ' An empty result shows a message and produces no output.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
            Exit Sub

        End If

    End Sub

End Class
