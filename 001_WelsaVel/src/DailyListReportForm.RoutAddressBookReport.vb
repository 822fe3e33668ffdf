' Builds and outputs an address-book report of ledger records, optionally grouped by route. The
' method queries ledger rows joined to their route name, filtered by the form's date box and
' code-list fields. It then expands each ledger into a fixed run of typed rows in the shared repDt
' table, where the tp column tells the attached report_ROUT_ADDRESSBOOK_Print handler how to draw
' each row. It also resets the shared page and row counters before handing the document to the
' preview form or the printer.
Partial Public Class DailyListReportForm
    Inherits Form

#Region "ROUT Address book"
    ''' <summary>
    ''' pp selects the output: "view" opens the preview form, "print" prints directly, and any other
    ''' value builds the data but outputs nothing.
    ''' </summary>
    Public Sub Report_ROUT_ADDRESSBOOK(ByVal pp As String)
        Dim report As New Printing.PrintDocument
        Dim blankLine As String = String.Empty
        ' The handler is attached before the data is built, so the print pass reads repDt,
        ' rowPerPage, curRow and curPage as this method leaves them.
        AddHandler report.PrintPage, AddressOf Me.report_ROUT_ADDRESSBOOK_Print
        rowPerPage = 45
        ' Every column is untyped text, and each row fills only the columns its tp value needs.
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("add")
        repDt.Columns.Add("add1")
        repDt.Columns.Add("add2")
        repDt.Columns.Add("state")

        repDt.Columns.Add("phone")
        repDt.Columns.Add("phone1")
        repDt.Columns.Add("mobile")
        repDt.Columns.Add("office")
        repDt.Columns.Add("office1")
        repDt.Columns.Add("parnam")

        repDt.Columns.Add("tp")

        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = cn
        ' The join keeps only ledgers whose rout code matches a supportall entry in the ROUTE
        ' group, so a ledger with no matching route is left out.
        cmd.CommandText = "select l.*,a.sname as parnam from ledgername l,supportall a where a.code=l.rout and a.sgcode='ROUTE' "
        ' The date filter is skipped when the trimmed text equals the literal "-  -" or is not a
        ' valid date.
        If Not Trim(txtDateFrom.Text) = "-  -" AndAlso IsDate(txtDateFrom.Text) Then
            cmd.CommandText &= " and l.edt>=? "
            ' OleDb binds "?" placeholders by position, so this single parameter's name has no
            ' effect on the binding.
            cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateFrom.Text))
        End If
        ' Each code list is spliced into the SQL as given, so it must already be a comma-separated
        ' list of values the database accepts inside IN(...).
        If Not myPartyCodeList Is Nothing AndAlso myPartyCodeList.Length > 0 Then
            cmd.CommandText &= " and l.id in(" & myPartyCodeList & ") "
        End If
        If Not myAcGroupCodeList Is Nothing AndAlso myAcGroupCodeList.Length > 0 Then
            cmd.CommandText &= " and l.ordno in(" & myAcGroupCodeList & ") "
        End If
        If Not myStationCodeList Is Nothing AndAlso myStationCodeList.Length > 0 Then
            cmd.CommandText &= " and l.id in(" & myStationCodeList & ") "
        End If
        If Not myMrCodeList Is Nothing AndAlso myMrCodeList.Length > 0 Then
            cmd.CommandText &= " and l.mr in(" & myMrCodeList & ") "
        End If
        If Not myAreaCodeList Is Nothing AndAlso myAreaCodeList.Length > 0 Then
            cmd.CommandText &= " and l.area in(" & myAreaCodeList & ") "
        End If
        If Not myRoutCodeList Is Nothing AndAlso myRoutCodeList.Length > 0 Then
            cmd.CommandText &= " and l.id in(" & myRoutCodeList & ") "
        End If

        ' The ROUT ordering keeps each route's ledgers adjacent, which the group-change test in
        ' the loop depends on.
        If txtIndexOn.Text = "LEDGER" Then cmd.CommandText &= " ORDER by l.lname" _
        Else If txtIndexOn.Text = "ROUT" Then cmd.CommandText &= " ORDER by a.parnam,l.lname" _
        Else cmd.CommandText &= " ORDER by lname"

        Dim da As New OleDb.OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        Try
            da.Fill(ds, "ledger")
        Finally
            cn.Close()
        End Try

        Dim oldG As String = String.Empty
        Dim vSNO As Double = 0
        Dim vPSNO As Double = 0
        ' totalg counts route groups and totall counts ledgers, and both live outside this method.
        totalg = 0 : totall = 0
        For Each r As DataRow In ds.Tables("ledger").Rows
            ' A new group header starts whenever the route name differs from the previous row's,
            ' and only in ROUT mode; otherwise vPSNO keeps counting across all ledgers.
            If oldG <> r!parnam And txtIndexOn.Text = "ROUT" Then
                ' A separator row goes before every header except the first, because vSNO is still
                ' 0 for the first group.
                If vSNO > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                End If
                vSNO = vSNO + 1 : totalg = totalg + 1
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("sno") = vSNO
                repDt.Rows(repDt.Rows.Count - 1)("parnam") = r!parnam
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "group"
                ' Ledger numbering restarts at 1 inside each route group.
                vPSNO = 0
            End If

            ' Each ledger becomes five rows (ledger, add, add1, city, line) that share the same
            ' serial number, so, for example, two routes with one ledger each give 1+5+1+1+5 = 13
            ' rows.
            totall = totall + 1 : vPSNO = vPSNO + 1
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = vPSNO
            repDt.Rows(repDt.Rows.Count - 1)("lname") = r!lname
            repDt.Rows(repDt.Rows.Count - 1)("city") = r!city
            repDt.Rows(repDt.Rows.Count - 1)("add") = r!add
            repDt.Rows(repDt.Rows.Count - 1)("add1") = r!add1
            repDt.Rows(repDt.Rows.Count - 1)("add2") = r!add2
            repDt.Rows(repDt.Rows.Count - 1)("phone") = r!phone
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = r!phone1
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = r!mobile
            repDt.Rows(repDt.Rows.Count - 1)("office") = r!office
            repDt.Rows(repDt.Rows.Count - 1)("office1") = r!office1
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = r!parnam
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = vPSNO
            repDt.Rows(repDt.Rows.Count - 1)("lname") = r!lname
            repDt.Rows(repDt.Rows.Count - 1)("city") = r!city
            repDt.Rows(repDt.Rows.Count - 1)("add") = r!add
            repDt.Rows(repDt.Rows.Count - 1)("add1") = r!add1
            repDt.Rows(repDt.Rows.Count - 1)("add2") = r!add2
            repDt.Rows(repDt.Rows.Count - 1)("phone") = r!phone
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = r!phone1
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = r!mobile
            repDt.Rows(repDt.Rows.Count - 1)("office") = r!office
            repDt.Rows(repDt.Rows.Count - 1)("office1") = r!office1
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = r!parnam
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "add"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = vPSNO
            repDt.Rows(repDt.Rows.Count - 1)("lname") = r!lname
            repDt.Rows(repDt.Rows.Count - 1)("city") = r!city
            repDt.Rows(repDt.Rows.Count - 1)("add") = r!add
            repDt.Rows(repDt.Rows.Count - 1)("add1") = r!add1
            repDt.Rows(repDt.Rows.Count - 1)("add2") = r!add2
            repDt.Rows(repDt.Rows.Count - 1)("phone") = r!phone
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = r!phone1
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = r!mobile
            repDt.Rows(repDt.Rows.Count - 1)("office") = r!office
            repDt.Rows(repDt.Rows.Count - 1)("office1") = r!office1
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = r!parnam
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "add1"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = vPSNO
            repDt.Rows(repDt.Rows.Count - 1)("lname") = r!lname
            repDt.Rows(repDt.Rows.Count - 1)("city") = r!city
            ' The state column is filled from paradd only on the city row.
            repDt.Rows(repDt.Rows.Count - 1)("state") = r!paradd
            repDt.Rows(repDt.Rows.Count - 1)("add") = r!add
            repDt.Rows(repDt.Rows.Count - 1)("add1") = r!add1
            repDt.Rows(repDt.Rows.Count - 1)("add2") = r!add2
            repDt.Rows(repDt.Rows.Count - 1)("phone") = r!phone
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = r!phone1
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = r!mobile
            repDt.Rows(repDt.Rows.Count - 1)("office") = r!office
            repDt.Rows(repDt.Rows.Count - 1)("office1") = r!office1
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = r!parnam
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "city"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
            ' oldG is updated after the ledger's rows are written, so the next iteration compares
            ' against this ledger's route.
            oldG = r!parnam
        Next

        ' If the quotient is stored as a whole number, the check below adds a page for leftover
        ' rows; for example, 100/45 rounds to 2, and 2*45 = 90 < 100 gives 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then totalPage = totalPage + 1

        totCash = 0 : totCr = 0
        ' The counters restart at row 1 of page 1 so that a fresh preview or print starts from the
        ' top.
        curRow = 1 : curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open; the preview form receives
                ' this form and its date box through FromForm and FromFormFocus.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = Me.txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = report
            ElseIf pp = "print" Then
                report.Print()
            End If
        Else
            ' No rows means the query returned nothing, since every ledger adds at least five
            ' rows.
            MsgBox("No record found") : Me.Enabled = True : Me.txtDateFrom.Focus()
        End If
    End Sub
#End Region

End Class
