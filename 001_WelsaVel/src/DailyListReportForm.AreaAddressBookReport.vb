' Builds an area-wise address book report. It queries ledgers joined to their area names, filters
' them by the form's date box and code-list selections, and expands each ledger into several typed
' rows of the shared repDt table. The tp column marks each row as a group header, one of four
' per-ledger rows, or a separator line. report_AREA_ADDRESSBOOK_Print is registered as the page
' handler for that table. The shared paging fields rowPerPage, totalPage, curRow and curPage are
' all set before any page is drawn, and pp chooses preview or direct printing.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form

    'AREA_ADDRESSBOOK


    Public Sub Report_AREA_ADDRESSBOOK(ByVal pp As String)
        Dim pd As PrintDocument = New PrintDocument
        Dim strTitle As String = String.Empty

        ' The handler is attached before the document reaches the preview control or Print, so
        ' each rendered page raises report_AREA_ADDRESSBOOK_Print.
        AddHandler pd.PrintPage, AddressOf Me.report_AREA_ADDRESSBOOK_Print

        ' The page count below treats every repDt row as one line, including headers, separators
        ' and the four rows each ledger produces.
        rowPerPage = 45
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

        Dim con As OleDbConnection = New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()

        Dim cmd As OleDbCommand = New OleDbCommand
        cmd.Connection = con

        ' The left join keeps ledgers with no matching area, and their parnam comes back null.
        ' Ledgers with a blank name are excluded.
        cmd.CommandText = "select l.*,a.sname as parnam from ledgername l LEFT JOIN supportall a on (a.code=l.area and a.sgcode='AREA') where l.lname<>''  "

        ' An empty date mask trims to "-  -". The date filter is added only when the text also
        ' parses as a date.
        If Trim(txtDateFrom.Text) <> "-  -" Then
            If IsDate(txtDateFrom.Text) = True Then
                cmd.CommandText = cmd.CommandText + " and l.edt>=? "
                Dim dt = Convert.ToDateTime(txtDateFrom.Text)
                ' OleDb binds "?" markers by position, so any parameter added later must follow
                ' the order of the markers.
                cmd.Parameters.AddWithValue("@dt", dt)
            End If
        End If

        ' Each code list is pasted as raw text inside IN(...), so it must already be a
        ' comma-separated list of codes. A list that is Nothing or empty adds no filter.
        If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
            cmd.CommandText = cmd.CommandText + " and l.id in(" + myPartyCodeList + ") "
        End If

        If myAcGroupCodeList IsNot Nothing AndAlso myAcGroupCodeList.Length > 0 Then
            cmd.CommandText = cmd.CommandText + " and l.ordno in(" + myAcGroupCodeList + ") "
        End If

        If myStationCodeList IsNot Nothing AndAlso myStationCodeList.Length > 0 Then
            cmd.CommandText = cmd.CommandText + " and l.id in(" + myStationCodeList + ") "
        End If

        If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
            cmd.CommandText = cmd.CommandText + " and l.mr in(" + myMrCodeList + ") "
        End If

        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
            cmd.CommandText = cmd.CommandText + " and l.area in(" + myAreaCodeList + ") "
        End If

        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
            cmd.CommandText = cmd.CommandText + " and l.id in(" + myRoutCodeList + ") "
        End If

        ' The grouping loop relies on rows with the same area name arriving together, which only
        ' the AREA ordering by a.sname guarantees.
        If txtIndexOn.Text = "AREA" Then
            cmd.CommandText = cmd.CommandText & " ORDER by a.sname,l.lname"
        ElseIf txtIndexOn.Text = "LEDGER" Then
            cmd.CommandText = cmd.CommandText & " ORDER by l.lname"
        Else
            cmd.CommandText = cmd.CommandText & " ORDER by lname"
        End If
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
        Dim ds As DataSet = New DataSet
        Try
            ' Finally closes the connection even when Fill throws.
            da.Fill(ds, "ledger")
        Finally
            con.Close()
        End Try

        Dim lastpn As String = String.Empty
        Dim count As Double = 0.0
        Dim countg As Double = 0.0
        totalg = 0
        totall = 0
        For Each r As DataRow In ds.Tables("ledger").Rows

            ' Under the AREA index, a header row is added whenever the trimmed area name changes.
            ' Appending String.Empty turns a DBNull area into "". Because lastpn starts empty,
            ' leading ledgers with no area get no header.
            If lastpn <> Trim(r("parnam") & String.Empty) And txtIndexOn.Text = "AREA" Then
                ' count numbers the groups, so a separator goes only between groups, never before
                ' the first one.
                If count > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                End If

                count = count + 1
                totalg = totalg + 1
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("sno") = count

                repDt.Rows(repDt.Rows.Count - 1)("parnam") = r("parnam") & String.Empty
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "group"

                ' Ledger numbering restarts in each area. Under other indexes countg is never
                ' reset, so ledgers are numbered in one run.
                countg = 0.0
            End If

            totall = totall + 1
            countg = countg + 1

            ' Each ledger becomes four rows carrying the same data, tagged "ledger", "add", "add1"
            ' and "city", followed by a "line" row. For example, one area with 9 ledgers yields 1
            ' header plus 45 rows, which is 46 rows.
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = countg
            repDt.Rows(repDt.Rows.Count - 1)("lname") = r("lname")
            repDt.Rows(repDt.Rows.Count - 1)("city") = r("city")
            repDt.Rows(repDt.Rows.Count - 1)("add") = r("add")
            repDt.Rows(repDt.Rows.Count - 1)("add1") = r("add1")
            repDt.Rows(repDt.Rows.Count - 1)("add2") = r("add2")
            repDt.Rows(repDt.Rows.Count - 1)("phone") = r("phone")
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = r("phone1")
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = r("mobile")
            repDt.Rows(repDt.Rows.Count - 1)("office") = r("office")
            repDt.Rows(repDt.Rows.Count - 1)("office1") = r("office1")
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = r("parnam")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = countg
            repDt.Rows(repDt.Rows.Count - 1)("lname") = r("lname")
            repDt.Rows(repDt.Rows.Count - 1)("city") = r("city")
            repDt.Rows(repDt.Rows.Count - 1)("add") = r("add")
            repDt.Rows(repDt.Rows.Count - 1)("add1") = r("add1")
            repDt.Rows(repDt.Rows.Count - 1)("add2") = r("add2")
            repDt.Rows(repDt.Rows.Count - 1)("phone") = r("phone")
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = r("phone1")
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = r("mobile")
            repDt.Rows(repDt.Rows.Count - 1)("office") = r("office")
            repDt.Rows(repDt.Rows.Count - 1)("office1") = r("office1")
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = r("parnam")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "add"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = countg
            repDt.Rows(repDt.Rows.Count - 1)("lname") = r("lname")
            repDt.Rows(repDt.Rows.Count - 1)("city") = r("city")
            repDt.Rows(repDt.Rows.Count - 1)("add") = r("add")
            repDt.Rows(repDt.Rows.Count - 1)("add1") = r("add1")
            repDt.Rows(repDt.Rows.Count - 1)("add2") = r("add2")
            repDt.Rows(repDt.Rows.Count - 1)("phone") = r("phone")
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = r("phone1")
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = r("mobile")
            repDt.Rows(repDt.Rows.Count - 1)("office") = r("office")
            repDt.Rows(repDt.Rows.Count - 1)("office1") = r("office1")
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = r("parnam")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "add1"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = countg
            repDt.Rows(repDt.Rows.Count - 1)("lname") = r("lname")
            repDt.Rows(repDt.Rows.Count - 1)("city") = r("city")
            ' Only the "city" row receives the state value, taken from the paradd column.
            repDt.Rows(repDt.Rows.Count - 1)("state") = r("paradd")
            repDt.Rows(repDt.Rows.Count - 1)("add") = r("add")
            repDt.Rows(repDt.Rows.Count - 1)("add1") = r("add1")
            repDt.Rows(repDt.Rows.Count - 1)("add2") = r("add2")
            repDt.Rows(repDt.Rows.Count - 1)("phone") = r("phone")
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = r("phone1")
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = r("mobile")
            repDt.Rows(repDt.Rows.Count - 1)("office") = r("office")
            repDt.Rows(repDt.Rows.Count - 1)("office1") = r("office1")
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = r("parnam")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "city"

            ' When the next ledger starts a new area, this separator is followed by the
            ' between-groups separator, so two "line" rows sit together.
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"

            lastpn = Trim(r("parnam") & String.Empty)

        Next

        ' If the stored quotient covers fewer rows than exist, the check below adds one more page.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If


        totCash = 0
        totCr = 0
        ' curRow is 1-based, and both counters start at 1 so the first page begins at the first
        ' table row.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then

            ' "view" disables this form and hands the document to the preview form, while "print"
            ' prints directly. Any other value builds the table but shows nothing.
            If pp = "view" Then
                Me.Enabled = False

                ' totalPage is handed to the preview form before it is shown.
                PrintPriviewForm.totalPage = totalPage

                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                pd.Print()
            End If
        Else
            ' With no rows, nothing is previewed or printed, and focus returns to the date box.
            MsgBox("No record found")

            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub



End Class
