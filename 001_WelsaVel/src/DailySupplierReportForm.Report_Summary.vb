' Builds a supplier-wise purchase summary for the chosen date range. It sums cash and final
' amounts from mdis per party code and type, then gives them a sign by type. It names each party
' from dtLedger and regroups the rows by name and city. The formatted rows go into repDt. It then
' sets the paging fields and either previews, prints through report_SummaryPrint, or passes pp to
' ReportExport_Summary.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Partial Public Class DailySupplierReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp "view" opens the preview form, "print" prints directly, and any other value goes to
    ''' ReportExport_Summary.
    ''' </summary>
    Public Sub Report_Summary(ByVal pp As String)
        Dim report As New Printing.PrintDocument
        Dim sql As String = String.Empty
        ' The handler is attached before output so both preview and direct printing draw pages
        ' through report_SummaryPrint.
        AddHandler report.PrintPage, AddressOf report_SummaryPrint
        rowPerPage = 45
        ' A row matches if either date or chdate is in range. The four ? placeholders are filled
        ' by position, so the date parameters must be added in this order.
        sql = "select sum(M.cash) as cash,sum(m.final) as final,m.codep,m.type from mdis m where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and m.account<>'C' AND m.canc='N' "
        If txtReportFor.Text = "PURCHASE" Then
            ' When txtOther is YES, type D is added inside the same parenthesis. If txtReportFor
            ' matches none of these texts, no type filter is applied.
            sql &= " and (m.type='P'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
        ElseIf txtReportFor.Text = "PURCHASE - P/R" Then
            sql &= " and (m.type='P' OR m.type='B'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
        ElseIf txtReportFor.Text = "PURCHASE - P/R - S/W" Then
            sql &= " and (m.type='P' OR m.type='B' or m.type='Q'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
        ElseIf txtReportFor.Text = "PURCHASE RETURN" Then
            sql &= " and (m.type='B'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
        ElseIf txtReportFor.Text = "P/R SCRAPE WASTE" Then
            sql &= " and (m.type='Q'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
        ElseIf txtReportFor.Text = "REPLACEMENT" Then
            sql &= " and (m.type='C'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
        End If

        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            If DataFrom = "server" Then
                ' Compares a prefix as long as mySeries against vcn or challan. The server branch
                ' uses substring and the other uses mid. Its two placeholders follow the dates,
                ' matching the parameter order below.
                sql &= " AND (substring(m.vcn,1," & Len(mySeries) & ")=? OR substring(m.challan,1," & Len(mySeries) & ")=?) "
            Else
                sql &= " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
            End If
        End If
        If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
            ' The list is pasted straight into IN, so it must already be a comma-separated list of
            ' SQL literals.
            sql &= " and m.mr in (" & myMrCodeList & ") "
        End If
        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
            sql &= " and m.codep in (" & myAreaCodeList & ") "
        End If
        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
            ' Area and route lists both filter codep, so when both are set a code must appear in
            ' each.
            sql &= " and m.codep in (" & myRoutCodeList & ") "
        End If
        ' Drops rows where both amounts are zero before grouping.
        sql = sql & " and (m.cash<>0 or m.final<>0) "
        sql &= " group by m.codep,m.type order by m.codep"
        Dim cn As New System.Data.OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try
            Dim cmd As New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = sql
            ' OleDb binds ? placeholders by position; the names are ignored.
            cmd.Parameters.AddWithValue("@df", repDateFrom)
            cmd.Parameters.AddWithValue("@dt", repDateTo)
            cmd.Parameters.AddWithValue("@cdf", repDateFrom)
            cmd.Parameters.AddWithValue("@cdt", repDateTo)
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                cmd.Parameters.AddWithValue("@ser1", mySeries)
                cmd.Parameters.AddWithValue("@ser2", mySeries)
            End If
            Dim da As New System.Data.OleDb.OleDbDataAdapter(cmd)
            Dim dss As New DataSet
            da.Fill(dss, "mdis")

            Dim dtSupplier As New DataTable
            dtSupplier.Columns.Add("cash", GetType(Double))
            dtSupplier.Columns.Add("final", GetType(Double))
            dtSupplier.Columns.Add("codep", GetType(String))
            dtSupplier.Columns.Add("lname", GetType(String))
            dtSupplier.Columns.Add("city", GetType(String))
            If dss.Tables("mdis").Rows.Count > 0 Then
                For Each r As DataRow In dss.Tables("mdis").Rows
                    dtSupplier.Rows.Add()
                    With dtSupplier.Rows(dtSupplier.Rows.Count - 1)
                        ' Types other than P and D are negated, so a return of 500 becomes -500
                        ' and reduces the party's total.
                        If r("type") <> "P" And r("type") <> "D" Then
                            .Item("cash") = r("cash") * -1
                            .Item("final") = r("final") * -1
                        Else
                            .Item("cash") = r("cash")
                            .Item("final") = r("final")
                        End If

                        .Item("codep") = r("codep")
                        Dim dvledger As New DataView
                        ' Codes with no ledger row are labelled SUSPANCE A/C with a blank city, so
                        ' they merge into one line after regrouping.
                        dvledger = New DataView(dtLedger, "id='" & r("codep") & "'", "", DataViewRowState.CurrentRows)
                        Dim dtl As New DataTable
                        dtl = dvledger.ToTable()
                        If dtl.Rows.Count > 0 Then
                            .Item("lname") = dtl.Rows(0)("lname")
                            .Item("city") = dtl.Rows(0)("city")
                        Else
                            .Item("lname") = "SUSPANCE A/C"
                            .Item("city") = ""
                        End If
                    End With
                Next

            End If

            ' A codep can arrive once per type, so rows are summed again by name and city. For
            ' example, P 1000 and B 200 (stored as -200) give 800.
            Dim items = From p In dtSupplier
                        Group p By lname = p.Field(Of String)("Lname"), city = p.Field(Of String)("city") Into g = Group
                        Order By lname
                        Select lname, city, cash = g.Sum(Function(p) p.Field(Of Double)("cash")), final = g.Sum(Function(p) p.Field(Of Double)("final"))
            repDt = New DataTable
            repDt.Columns.Add("sno")
            repDt.Columns.Add("lname")
            repDt.Columns.Add("city")
            repDt.Columns.Add("cash")
            repDt.Columns.Add("final")
            repDt.Columns.Add("total")
            repDt.Columns.Add("tp")  'Main or gr /e /p


            Dim partyName As String = String.Empty
            Dim partyCity As String = String.Empty
            Dim cnm As String = String.Empty
            totRecord = 0
            i = 0
            For Each q As Object In items
                totRecord += 1
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("sno") = i + 1
                repDt.Rows(repDt.Rows.Count - 1)("lname") = q.lname
                repDt.Rows(repDt.Rows.Count - 1)("city") = q.city
                ' Setting.Deci gives the number of decimals; with 2 the pattern is "0.00", so 12.5
                ' shows as 12.50.
                repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(q.cash, "0." & StrDup(Setting.Deci, "0"))
                repDt.Rows(repDt.Rows.Count - 1)("final") = Format(q.final, "0." & StrDup(Setting.Deci, "0"))
                repDt.Rows(repDt.Rows.Count - 1)("total") = Format((q.cash + q.final), "0." & StrDup(Setting.Deci, "0"))
                ' These totals accumulate here but are cleared after the query, before any output.
                totCash += q.cash
                totCr += q.final
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"
                i += 1
            Next

        Catch ex As Exception
            ' On any error the totals are cleared, the form is re-enabled, and the method returns
            ' without output.
            cn.Close()
            totCash = 0 : totCr = 0
            MsgBox(ex.Message)
            Me.Enabled = True
            txtDateFrom.Focus()
            Exit Sub
        End Try
        cn.Close()

        ' If totalPage holds a whole number, the check below adds a page for a shortfall. For
        ' example, 100 rows / 45 stores 2, and since 90 < 100 it becomes 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage += 1
        End If
        totCash = 0 : totCr = 0
        ' The paging position restarts at the first row and page for each run.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then

            If pp = "view" Then
                ' The form stays disabled while the preview is open; the preview receives this
                ' form and txtDateFrom.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = report
            ElseIf pp = "print" Then
                report.Print()
            Else
                ReportExport_Summary(pp)
            End If
        Else
            ' An empty result only shows a message and returns focus to the start date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub

End Class
