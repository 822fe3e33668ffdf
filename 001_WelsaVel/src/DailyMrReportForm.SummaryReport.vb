' Builds a salesman-wise cash and credit summary for the chosen date range, then previews or
' prints it. Report_Summary sums mdis amounts per MR and voucher type, makes non-sale types
' negative, names each MR from dtLedger, and groups the rows by ledger name and city into repDt.
' It also sets the page counters and resets the running totals used by report_SummaryPrint, which
' handles the PrintDocument's PrintPage event. The filters come from form state such as mySeries,
' myMrId, myAreaCodeList, myRoutCodeList and myOperatorList, and repDateFrom and repDateTo must
' already hold the range.
Imports System.Data.OleDb

Imports TaxProEInvoice

Partial Public Class DailyMrReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp chooses the output: "view" opens the preview, "print" sends the document to the printer,
    ''' and any other value fills repDt but produces no output.
    ''' </summary>
    Public Sub Report_Summary(ByVal pp As String)
        Dim pd As New Printing.PrintDocument
        Dim strSq As String = String.Empty
        Dim sqlParams As New List(Of String)
        AddHandler pd.PrintPage, AddressOf report_SummaryPrint

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try

        rowPerPage = 45
        ' A row is in range when either its date or its chdate falls inside the range. Only rows
        ' whose account is not 'C' and whose canc is 'N' are counted.
        strSq = "select sum(M.cash) as cash,sum(m.final) as final,m.mr,m.type " & _
                "from mdis m where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) " & _
                "and m.account<>'C' and m.canc='N'"
        ' OleDb parameters are positional, so values go into sqlParams in the same order as their
        ' "?" marks. They follow the four date values that are bound later.
        If Not mySeries Is Nothing AndAlso mySeries.Length > 0 Then
            If Module1.DataFrom = "server" Then
                ' Matches vouchers whose vcn or challan starts with the series; for example,
                ' series "AB" compares the first 2 characters. The server branch uses substring
                ' and the other branch uses mid for the same prefix test.
                strSq &= " AND (substring(m.vcn,1," & Len(mySeries) & ")=? or substring(m.challan,1," & Len(mySeries) & ")=?) "
            Else
                strSq &= " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
            End If
            sqlParams.Add(mySeries)
            sqlParams.Add(mySeries)
        End If
        ' When txtOther is YES, type 'L' is added to each type set. A txtReportFor value that
        ' matches none of these adds no type filter.
        If txtReportFor.Text = "SALE" Then
            strSq &= " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE - S/R" Then
            strSq &= " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
            strSq &= " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE RETURN" Then
            strSq &= " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
            strSq &= " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "REPLACEMENT" Then
            strSq &= " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        End If

        If Not myMrId Is Nothing AndAlso myMrId.Length > 0 Then
            strSq &= " and m.mr=? "
            sqlParams.Add(myMrId)
        End If
        If Not myAreaCodeList Is Nothing AndAlso myAreaCodeList.Length > 0 Then
            strSq &= " and m.codep in (" & myAreaCodeList & ") "
        End If
        If Not myRoutCodeList Is Nothing AndAlso myRoutCodeList.Length > 0 Then
            strSq &= " and m.codep in (" & myRoutCodeList & ") "
        End If

        ' If txtOperator is not ALL but myOperatorList is empty, no operator filter is applied.
        If Not txtOperator.Text = "ALL" Then
            If Not myOperatorList.Length <= 0 Then
                strSq &= " and m.ceby IN(" & myOperatorList & ")  "
            End If
        End If

        If Not mySeries Is Nothing AndAlso mySeries.Length > 0 Then
            If Module1.DataFrom = "server" Then
                strSq &= " AND (substring(m.vcn,1," & Len(mySeries) & ")=? or substring(m.challan,1," & Len(mySeries) & ")=?) "
            Else
                strSq &= " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
            End If
            sqlParams.Add(mySeries)
            sqlParams.Add(mySeries)
        End If
        ' Source rows where both cash and final are zero are left out before grouping.
        strSq &= " and (m.cash<>0 or m.final<>0) "
        strSq &= " group by m.mr,m.type order by m.mr"

        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = strSq
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        cmd.Parameters.AddWithValue("@cdf", repDateFrom)
        cmd.Parameters.AddWithValue("@cdt", repDateTo)
        For Each sqlParam As String In sqlParams
            ' The names follow the running count, such as "@p4", but OleDb binds by order alone.
            cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, sqlParam)
        Next
        Dim da As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        da.Fill(ds, "mdis")
        Dim dtSaleMr As New DataTable
        dtSaleMr.Columns.Add("cash", GetType(Double))
        dtSaleMr.Columns.Add("final", GetType(Double))
        dtSaleMr.Columns.Add("mr", GetType(String))
        dtSaleMr.Columns.Add("lname", GetType(String))
        dtSaleMr.Columns.Add("city", GetType(String))

        If ds.Tables("mdis").Rows.Count > 0 Then
            For Each ro As DataRow In ds.Tables("mdis").Rows
                dtSaleMr.Rows.Add()
                With dtSaleMr.Rows(dtSaleMr.Rows.Count - 1)
                    ' Only types S and L stay positive and every other type is negated, so a
                    ' return row with cash 100 enters as -100.
                    If ro("type") <> "S" And ro("type") <> "L" Then
                        .Item("cash") = ro("cash") * -1
                        .Item("final") = ro("final") * -1
                    Else
                        .Item("cash") = ro("cash")
                        .Item("final") = ro("final")
                    End If
                    .Item("mr") = ro("mr")
                    Dim dv As New DataView
                    ' Looks up the MR's ledger by id. An MR with no ledger row is reported as
                    ' "SUSPANCE A/C" with an empty city.
                    dv = New DataView(dtLedger, "id='" & ro("mr") & "'", "", DataViewRowState.CurrentRows)
                    Dim dt As New DataTable
                    dt = dv.ToTable
                    If dt.Rows.Count > 0 Then .Item("lname") = dt.Rows(0).Item("lname")
                    If dt.Rows.Count > 0 Then .Item("city") = dt.Rows(0).Item("city")
                    If dt.Rows.Count = 0 Then .Item("lname") = "SUSPANCE A/C"
                    If dt.Rows.Count = 0 Then .Item("city") = ""
                End With
            Next
        End If

        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("tp")

        Dim oldCity As String = String.Empty
        Dim oldCat As String = String.Empty
        Dim oldSup As String = String.Empty
        totRecord = 0
        ' Rows with the same ledger name and city merge into one line, so an MR's sale and return
        ' amounts net off. For example, sale cash 1000 and final 200 with return cash 100 give
        ' cash 900, final 200 and total 1100.
        Dim qSaleMr = From p In dtSaleMr
                      Group p By lname = p.Field(Of String)("lname"), city = p.Field(Of String)("city") Into g = Group
                      Order By lname, city
                      Select lname, city, cash = g.Sum(Function(p) p.Field(Of Double)("cash")), final = g.Sum(Function(p) p.Field(Of Double)("final"))
        For Each r In qSaleMr
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1).Item("sno") = totRecord + 1
            repDt.Rows(repDt.Rows.Count - 1).Item("lname") = r.lname & ""
            repDt.Rows(repDt.Rows.Count - 1).Item("city") = r.city & ""
            ' Setting.Deci sets the number of decimal places, so with Deci 2 the value 900 becomes
            ' "900.00".
            repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(r.cash, "0." & New String("0", Setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(r.final, "0." & New String("0", Setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(r.cash + r.final, "0." & New String("0", Setting.Deci))
            totCash += r.cash
            totCr += r.final
            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "main"
            totRecord += 1
        Next
        Finally
            ' The connection is closed even when the query or the grouping throws.
            cn.Close()
        End Try
        ' CLng rounds, so the next line adds a page when rounding went down. For example, 100 rows
        ' give 2.22, which rounds to 2, and because 90 < 100 the count becomes 3.
        totalPage = CLng(repDt.Rows.Count / rowPerPage)
        If totalPage * rowPerPage < repDt.Rows.Count Then totalPage += 1
        ' The totals built in the loop are zeroed before printing starts, and curRow and curPage
        ' begin at 1 for the first page.
        totCash = 0
        totCr = 0
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                pd.DocumentName = "WAVES-SalManSummary"
                pd.Print()
            End If
        Else
            ' With no rows, the form is enabled again and focus goes back to the start date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub
End Class
