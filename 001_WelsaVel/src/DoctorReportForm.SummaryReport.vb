' Builds and outputs a party-wise summary of cash and final amounts for a date range. Grouped sale
' rows are read from mdis and kept only for parties found in dtDoctPat. They go into a randomly
' named scratch table, where return-type rows are negated, and are then summed again per party and
' city. The result fills repDt for the report_SummaryPrint page handler, a preview window, direct
' printing or export. The paging state set at the end (TotalPage, curRow, curPage, the totals) is
' shared with that handler.
Imports System.Data.OleDb

Partial Public Class DoctorReportForm
    Inherits System.Windows.Forms.Form

    Public Sub Report_Summary(ByVal pp As String)

        Dim MyprintDoc As New System.Drawing.Printing.PrintDocument
        Dim sqlStr As String = String.Empty
        ' The report target decides which mdis columns act as party name and city, and the same
        ' pair is used for grouping, the dtDoctPat lookup and the output rows.
        If myReportFor = "doctor" Then
            nameField = "gene4"
            cityField = "gene6"
        Else
            nameField = "gene1"
            cityField = "gene3"
        End If

        AddHandler MyprintDoc.PrintPage, AddressOf Me.report_SummaryPrint

        Dim rptCon As OleDb.OleDbConnection
        rptCon = New OleDb.OleDbConnection
        rptCon.ConnectionString = connectionString
        rptCon.Open()
        ' The Try starts only after Open succeeds, so the Finally closes only a connection that
        ' actually opened.
        Try

        rowPerPage = 45
        'Master Qury
        sqlStr = "select sum(M.cash) as cash,sum(m.final) as final,m." & nameField & ",m." & cityField & ",m.type from mdis m where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and m.account<>'C' AND m.canc='N' "

        ' Each choice adds a type filter, and "YES" in txtOther also lets type 'L' through; any
        ' other text in txtReportFor adds no type filter at all.
        If txtReportFor.Text = "SALE" Then
            sqlStr = sqlStr & " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE - S/R" Then
            sqlStr = sqlStr & " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
            sqlStr = sqlStr & " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE RETURN" Then
            sqlStr = sqlStr & " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
            sqlStr = sqlStr & " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "REPLACEMENT" Then
            sqlStr = sqlStr & " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        End If
        If Not mySeries Is Nothing AndAlso mySeries.Length > 0 Then
            ' The prefix test uses SUBSTRING for server data and MID otherwise, each comparing the
            ' first Len(mySeries) characters of the voucher or challan number.
            If DataFrom = "server" Then
                sqlStr = sqlStr & " AND (substring(m.vcn,1," & Len(mySeries) & ")=? OR substring(m.challan,1," & Len(mySeries) & ")=?) "
            Else
                sqlStr = sqlStr & " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
            End If
        End If
        sqlStr = sqlStr & " and (m.cash<>0 or m.final<>0) "
        sqlStr = sqlStr & " group by m." & nameField & ",m." & cityField & ",m.type order by m." & nameField & ",m." & cityField & " "

        Dim cmd As OleDbCommand
        cmd = New OleDbCommand()
        cmd.Connection = rptCon
        cmd.CommandText = sqlStr
        ' OleDb binds parameters by position, so these must be added in the same order as the ?
        ' marks: date pair, challan-date pair, then the two series values.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        cmd.Parameters.AddWithValue("@cdf", repDateFrom)
        cmd.Parameters.AddWithValue("@cdt", repDateTo)
        If Not mySeries Is Nothing AndAlso mySeries.Length > 0 Then
            cmd.Parameters.AddWithValue("@vs", mySeries)
            cmd.Parameters.AddWithValue("@cs", mySeries)
        End If
        Dim da As OleDbDataAdapter
        da = New OleDbDataAdapter(cmd)

        Dim ds As DataSet
        ds = New DataSet
        da.Fill(ds, "mdis")


        __TempConnection_For_Reports()
        Dim rnd As System.Random = New System.Random()
        ' The random suffix lets each run use its own scratch table on the report connection.
        Dim RandomTable As String = "partySummary_" & rnd.Next()

        cmd = New OleDbCommand()
        cmd.Connection = CompanyModule.rptCon
        cmd.CommandText = "create table " & RandomTable & "(cash double,final double,lname text(250),city text(250))"
        cmd.ExecuteNonQuery()

        Dim dr As DataRow

        If ds.Tables("mdis").Rows.Count > 0 Then
            For Each dr In ds.Tables("mdis").Rows
                Dim drs() As DataRow
                ' Single quotes are doubled so names containing an apostrophe still form a valid
                ' DataTable.Select filter.
                drs = dtDoctPat.Select("lname='" & Replace(dr(nameField) & String.Empty, "'", "''") & "' and city='" & Replace(dr(cityField) & String.Empty, "'", "''") & "' ")

                Dim PatExist As Boolean = False
                For Each dpt As DataRow In drs
                    PatExist = True
                Next

                ' Parties without a match in dtDoctPat are left out of the summary entirely.
                If PatExist = True Then
                    cmd = New OleDbCommand()
                    cmd.Connection = CompanyModule.rptCon
                    cmd.CommandText = "insert into " & RandomTable & "(cash,final,lname,city) values(?,?,?,?) "
                    ' Only sale 'S' and 'L' rows stay positive. R, W and O rows are negated, so a
                    ' party with sales of 500 and returns of 120 nets to 380 in the regrouping
                    ' below.
                    If dr("type") <> "S" And dr("type") <> "L" Then
                        cmd.Parameters.AddWithValue("@cash", dr("cash") * -1)
                        cmd.Parameters.AddWithValue("@final", dr("final") * -1)
                    Else
                        cmd.Parameters.AddWithValue("@cash", dr("cash"))
                        cmd.Parameters.AddWithValue("@final", dr("final"))
                    End If

                    ' Rows with a blank name are grouped under one suspense name with an empty
                    ' city.
                    If Trim(dr(nameField) & String.Empty).Length > 0 Then
                        cmd.Parameters.AddWithValue("@lname", dr(nameField))
                        cmd.Parameters.AddWithValue("@city", dr(cityField) & String.Empty)
                    Else
                        cmd.Parameters.AddWithValue("@lname", "SUSPANCE A/C")
                        cmd.Parameters.AddWithValue("@city", "")
                    End If
                    cmd.ExecuteNonQuery()
                End If
            Next
        End If


        cmd = New OleDbCommand()
        cmd.Connection = CompanyModule.rptCon
        ' The second grouping drops the type column, which merges a party's sale and return rows
        ' into one net line.
        cmd.CommandText = "select sum(cash) as cash,sum(final) as final,lname,city from " & RandomTable & " group by lname,city ORDER by lname"
        da = New OleDbDataAdapter(cmd)
        ds = New DataSet
        da.Fill(ds, "mdis")

        __TempConnection_Delete()

        totRecord = ds.Tables("mdis").Rows.Count


        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("tp") 'tp means table type 'main or total
        Dim crdt As String = ""
        Dim pname As String = ""
        Dim ad As String = ""
        For i As Integer = 0 To ds.Tables("mdis").Rows.Count - 1
            dr = ds.Tables("mdis").Rows(i)
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = i + 1
            repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname")
            repDt.Rows(repDt.Rows.Count - 1)("city") = dr("city")
            ' Setting.Deci sets the decimal places; with Deci = 2 the format is "0.00", and 1234.5
            ' is shown as "1234.50".
            repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(dr("cash"), "0." & New String("0", Setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1)("final") = Format(dr("final"), "0." & New String("0", Setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1)("total") = Format(dr("cash") + dr("final"), "0." & New String("0", Setting.Deci))

            totCash = totCash + dr("cash")
            totCr = totCr + dr("final")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"

        Next
        Finally
            rptCon.Close()
        End Try

        ' With 100 rows, 100/45 is about 2.22. If that is stored as a whole number it becomes 2,
        ' and since 2*45 = 90 < 100, one more page is added, giving 3.
        TotalPage = repDt.Rows.Count / rowPerPage
        If TotalPage * rowPerPage < repDt.Rows.Count Then
            TotalPage = TotalPage + 1
        End If
        ' The running totals are cleared before output, so the print handler starts from zero.
        totCash = 0
        totCr = 0


        ' Row and page counters restart at 1 for the print handler.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            ' "view" disables this form while the preview is open and passes it txtDateFrom to
            ' refocus. Any value other than "view" or "print" goes to export, and "email" also
            ' sends the exported report.
            If pp = "view" Then

                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = MyprintDoc

            ElseIf pp = "print" Then

                MyprintDoc.Print()
            Else
                ReportExport_Summary(pp)

                If pp = "email" Then
                    Email_send()
                End If

            End If
        Else
            ' With no rows, nothing is output and the form is re-enabled with focus back on the
            ' start date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
            Exit Sub
        End If
    End Sub

End Class
