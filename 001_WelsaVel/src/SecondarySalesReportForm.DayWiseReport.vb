' Builds the day-wise secondary sales statement by running one OleDb query over the mdis vouchers
' joined to ledgername. The query is narrowed by the form's date range, report type, MR, area,
' route, party and city lists, series, store and cash/credit status. The rows come back sorted by
' challan date and then voucher date, and are folded into one summary row per day in repDt. Each
' summary row has cash and credit sale, return and net amounts, and the grand totals collect in
' the form's tot* fields. Finally the paging fields are reset and pp chooses preview, direct print
' or export, with pages drawn by the PrintPage handler attached at the start.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports CyvaVio.Company

Partial Public Class SecondarySalesReportForm
    Inherits System.Windows.Forms.Form


#Region "Day Wise"

    ''' <summary>
    ''' pp picks the output: "view" opens the preview form, "print" sends the document straight to
    ''' the printer, and any other value calls ReportExport. connectionString, repDateFrom,
    ''' repDateTo and the filter fields must be set before this is called.
    ''' </summary>
    Sub Report_DayWise(ByVal pp As String)
        ' Access Table

        Dim pr As New PrintDocument
        Dim TSQLstr As String = String.Empty
        ' Holds values for the ? placeholders that follow the four dates. OleDb binds placeholders
        ' by position, so each value must be added in the same order its ? is appended to the SQL
        ' text.
        Dim sqlParams As New List(Of String)
        AddHandler pr.PrintPage, AddressOf report_DayWisePrint


        ' In VB, comparing a String to Nothing with = is also true for an empty string, so these
        ' blocks only turn Nothing into "" and leave real lists as they are.
        If myPartyCodeList = Nothing Then
            myPartyCodeList = ""

        End If

        If myCityCodeList = Nothing Then
            myCityCodeList = ""

        End If
        If myAreaCodeList = Nothing Then
            myAreaCodeList = ""

        End If
        If myRoutCodeList = Nothing Then
            myRoutCodeList = ""

        End If
        If myMrId = Nothing Then
            myMrId = ""
        End If


        If mySeries = Nothing Then
            mySeries = ""
        End If
        ' A store of "Z" is cleared here so no godown filter is added later; only a Nothing store
        ' also clears myStoreName.
        If myStore = Nothing Then
            myStore = ""
            myStoreName = ""
        ElseIf myStore = "Z" Then
            myStore = ""
        End If
        ' Fixed page size; TotalPage is derived from it after the rows are grouped.
        RowPerPage = 45


        ' The four leading ? are the voucher date range and then the challan date range, so a row
        ' qualifies if either its date or its chdate falls inside. Account 'C' and cancelled
        ' vouchers are left out.
        TSQLstr = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where ((m.date>=? AND " &
            "m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and l.id=m.codep and m.account<>" & "'C' AND m.canc='N' "

        ' Compares the first Len(mySeries) characters of vcn with the series; for series "AB" that
        ' is mid(m.vcn,1,2)=?.
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            TSQLstr = TSQLstr & " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
            sqlParams.Add(mySeries)
        End If

        ' Each report type maps to a set of mdis.type codes, and txtOther "YES" also admits type
        ' 'L' inside the same parentheses. Any other report text adds no type filter.
        If txtReportFor.Text = "SALE" Then
            TSQLstr = TSQLstr & " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")

        ElseIf txtReportFor.Text = "SALE - S/R" Then
            TSQLstr = TSQLstr & " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")

        ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then ' added 15 june 2010 for scrape waste sale in ledger

            TSQLstr = TSQLstr & " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")

        ElseIf txtReportFor.Text = "SALE RETURN" Then
            TSQLstr = TSQLstr & " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")

        ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
            TSQLstr = TSQLstr & " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")

        ElseIf txtReportFor.Text = "REPLACEMENT" Then
            TSQLstr = TSQLstr & " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        End If

        ' These lists are pasted into the SQL as text, so each must already be a comma-separated
        ' list valid inside IN (...). Every list present adds its own clause, and the clauses are
        ' joined with AND.
        If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then
            TSQLstr = TSQLstr & " and m.mr in (" & myMrId & ") "
        End If

        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
            TSQLstr = TSQLstr & " and m.codep in (" & myAreaCodeList & ") "
        End If

        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
            TSQLstr = TSQLstr & " and m.codep in (" & myRoutCodeList & ") "
        End If

        If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
            TSQLstr = TSQLstr & " and m.codep in (" & myPartyCodeList & ") "
        End If

        If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then
            TSQLstr = TSQLstr & " and m.codep in (" & myCityCodeList & ") "
        End If
        ' The server path uses substring and the other path uses mid for the same prefix test,
        ' this time on vcn or challan. Either way two more values are queued, one per ?.
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            If DataFrom = "server" Then
                TSQLstr = TSQLstr & " AND (substring(m.vcn,1," & Len(mySeries) & ")=? or substring(m.challan,1," & Len(mySeries) & ")=?) "
                sqlParams.Add(mySeries)
                sqlParams.Add(mySeries)
            Else
                TSQLstr = TSQLstr & " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
                sqlParams.Add(mySeries)
                sqlParams.Add(mySeries)
            End If
        End If

        If myStore IsNot Nothing AndAlso myStore.Length > 0 Then
            If myStore <> "Z" Then
                TSQLstr = TSQLstr & " and m.godwon=? "
                sqlParams.Add(myStore)
            End If
        End If

        ' Any other repStatus keeps every status, including SPLIT.
        If repStatus = "Cash" Then
            TSQLstr = TSQLstr & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            TSQLstr = TSQLstr & " AND M.status ='CREDIT' "
        End If

        ' Drops vouchers whose cash and final amounts are both zero.
        TSQLstr = TSQLstr & " and (m.cash<>0 or m.final<>0) "

        ' Sorting by challan date, challan, voucher date and then vcn keeps rows of one day next
        ' to each other. The grouping loop below only compares each row with the next one, so it
        ' depends on this order.
        TSQLstr = TSQLstr + "ORDER BY year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"

        Dim ConnectionSQL As OleDbConnection = New OleDbConnection()
        ConnectionSQL.ConnectionString = connectionString
        ConnectionSQL.Open()

        Dim cmd As OleDbCommand = New OleDbCommand()
        cmd.Connection = ConnectionSQL
        cmd.CommandText = TSQLstr
        ' OleDb ignores these names and binds by order: the four dates first, then sqlParams in
        ' the order they were queued.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        cmd.Parameters.AddWithValue("@cdf", repDateFrom)
        cmd.Parameters.AddWithValue("@cdt", repDateTo)
        For pIndex As Integer = 0 To sqlParams.Count - 1
            cmd.Parameters.AddWithValue("@p" & pIndex, sqlParams(pIndex))
        Next
        repDa = New OleDbDataAdapter(cmd)

        repDs = New DataSet
        repDa.Fill(repDs, "mdis")

        ' Summary table with one row per day group; "tp" marks each row "job".
        repDt = New DataTable
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("cashSale")
        repDt.Columns.Add("cashReturn")
        repDt.Columns.Add("cashTotal")
        repDt.Columns.Add("creditSale")
        repDt.Columns.Add("creditReturn")
        repDt.Columns.Add("creditTotal")
        repDt.Columns.Add("total")
        repDt.Columns.Add("items")
        repDt.Columns.Add("tp")

        Dim rRow As DataRow
        ' challans holds the first voucher number of the current group. switch = 0 means the next
        ' row starts a new group and sets it.
        Dim challans As String = String.Empty
        Dim cashSale As Double = 0
        Dim cashReturn As Double = 0
        Dim cashTotal As Double = 0
        Dim creditSale As Double = 0
        Dim creditReturn As Double = 0
        Dim creditTotal As Double = 0
        totcashSale = 0
        totcashReturn = 0
        totcashTotal = 0
        totcreditSale = 0
        totcreditReturn = 0
        totcreditTotal = 0

        Dim items As Double = 0

        Dim switch As Integer = 0
        For i As Integer = 0 To repDs.Tables("mdis").Rows.Count - 1
            rRow = repDs.Tables("mdis").Rows(i)
            If switch = 0 Then
                challans = IIf(rRow("vcn") & "" = "", rRow("challan"), rRow("vcn"))
                switch = 1

            End If
            ' Types R and W are returns. CASH adds cash to the cash return, CREDIT adds final to
            ' the credit return, and SPLIT adds both. Each net is sale minus return, e.g. a cash
            ' sale of 500 and a cash return of 200 give a cashTotal of 300.
            If rRow("type") = "R" Or rRow("type") = "W" Then
                If rRow("status") = "CASH" Then
                    cashSale = cashSale + 0
                    cashReturn = cashReturn + rRow("cash")
                    cashTotal = cashSale - cashReturn
                ElseIf rRow("status") = "CREDIT" Then
                    creditSale = creditSale + 0
                    creditReturn = creditReturn + rRow("final")
                    creditTotal = creditSale - creditReturn
                ElseIf rRow("status") = "SPLIT" Then
                    cashSale = cashSale + 0
                    cashReturn = cashReturn + rRow("cash")
                    cashTotal = cashSale - cashReturn
                    creditSale = creditSale + 0
                    creditReturn = creditReturn + rRow("final")
                    creditTotal = creditSale - creditReturn
                End If
            Else
                ' Sales: a SPLIT voucher takes its cash part from the cash column and its credit
                ' part from the credit column. A status other than CASH, CREDIT or SPLIT adds no
                ' amount, but the row still belongs to the group.
                If rRow("status") = "CASH" Then
                    cashSale = cashSale + rRow("cash")
                    cashReturn = cashReturn + 0
                    cashTotal = cashSale - cashReturn
                ElseIf rRow("status") = "CREDIT" Then
                    creditSale = creditSale + rRow("final")
                    creditReturn = creditReturn + 0
                    creditTotal = creditSale - creditReturn
                ElseIf rRow("status") = "SPLIT" Then
                    cashSale = cashSale + rRow("cash")
                    cashReturn = cashReturn + 0
                    cashTotal = cashSale - cashReturn
                    creditSale = creditSale + rRow("credit")
                    creditReturn = creditReturn + 0
                    creditTotal = creditSale - creditReturn
                End If
            End If

            'item count
            If repItem = "Yes" Then
                ' Runs one extra query per fetched row on the still-open connection to count the
                ' dis lines of that voucher. The connection therefore has to stay open until the
                ' loop ends.
                Dim dsS As OleDbDataAdapter = New OleDbDataAdapter("select count(vcn) as c from dis where voucher=?", ConnectionSQL)
                dsS.SelectCommand.Parameters.AddWithValue("@v", rRow("voucher"))
                Dim ds As DataSet = New DataSet

                dsS.Fill(ds, "items")

                items = items + ds.Tables("items").Rows(0)("c")
            End If
            'end item count

            If i = (repDs.Tables("mdis").Rows.Count - 1) Then
                switch = 0
                ' challans becomes "first - last": rows A1, A2, A3 give "A1 - A3", and a
                ' single-row group ending on A5 gives "A5 - A5".
                challans = challans + " - " + IIf(rRow("vcn") & "" = "", rRow("challan"), rRow("vcn"))
                repDt.Rows.Add()
                ' Rows without vcn are dated by chdate and the others by date, formatted as
                ' dd-MM-yyyy.
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(IIf(rRow("vcn") & "" = "", rRow("chdate"), rRow("date")), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = challans
                repDt.Rows(repDt.Rows.Count - 1)("cashSale") = cashSale
                repDt.Rows(repDt.Rows.Count - 1)("cashReturn") = cashReturn
                repDt.Rows(repDt.Rows.Count - 1)("cashTotal") = cashTotal
                repDt.Rows(repDt.Rows.Count - 1)("creditSale") = creditSale
                repDt.Rows(repDt.Rows.Count - 1)("creditReturn") = creditReturn
                repDt.Rows(repDt.Rows.Count - 1)("creditTotal") = creditTotal
                repDt.Rows(repDt.Rows.Count - 1)("items") = items
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"

                ' Folds the finished group into the grand totals and then zeroes the group
                ' accumulators for the next day.
                totcashSale = totcashSale + cashSale
                totcashReturn = totcashReturn + cashReturn
                totcashTotal = totcashTotal + cashTotal

                totcreditSale = totcreditSale + creditSale
                totcreditReturn = totcreditReturn + creditReturn
                totcreditTotal = totcreditTotal + creditTotal
                cashSale = 0
                cashReturn = 0
                cashTotal = 0
                creditSale = 0
                creditReturn = 0
                creditTotal = 0
                items = 0

            ElseIf rRow("vcn") & "" = String.Empty Then
                If rRow("chdate") <> repDs.Tables("mdis").Rows(i + 1)("chdate") Then  'group
                    switch = 0
                    challans = challans + " - " + IIf(rRow("vcn") & "" = "", rRow("challan"), rRow("vcn"))
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("date") = Format(IIf(rRow("vcn") & "" = "", rRow("chdate"), rRow("date")), "dd-MM-yyyy")
                    repDt.Rows(repDt.Rows.Count - 1)("challan") = challans
                    repDt.Rows(repDt.Rows.Count - 1)("cashSale") = cashSale
                    repDt.Rows(repDt.Rows.Count - 1)("cashReturn") = cashReturn
                    repDt.Rows(repDt.Rows.Count - 1)("cashTotal") = cashTotal
                    repDt.Rows(repDt.Rows.Count - 1)("creditSale") = creditSale
                    repDt.Rows(repDt.Rows.Count - 1)("creditReturn") = creditReturn
                    repDt.Rows(repDt.Rows.Count - 1)("creditTotal") = creditTotal
                    repDt.Rows(repDt.Rows.Count - 1)("items") = items
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"

                    totcashSale = totcashSale + cashSale
                    totcashReturn = totcashReturn + cashReturn
                    totcashTotal = totcashTotal + cashTotal

                    totcreditSale = totcreditSale + creditSale
                    totcreditReturn = totcreditReturn + creditReturn
                    totcreditTotal = totcreditTotal + creditTotal

                    cashSale = 0
                    cashReturn = 0
                    cashTotal = 0
                    creditSale = 0
                    creditReturn = 0
                    creditTotal = 0
                    items = 0
                End If

            ElseIf rRow("date") <> repDs.Tables("mdis").Rows(i + 1)("date") Then  'group
                switch = 0
                challans = challans + " - " + IIf(rRow("vcn") & "" = "", rRow("challan"), rRow("vcn"))
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(IIf(rRow("vcn") & "" = "", rRow("chdate"), rRow("date")), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = challans

                repDt.Rows(repDt.Rows.Count - 1)("cashSale") = cashSale
                repDt.Rows(repDt.Rows.Count - 1)("cashReturn") = cashReturn
                repDt.Rows(repDt.Rows.Count - 1)("cashTotal") = cashTotal
                repDt.Rows(repDt.Rows.Count - 1)("creditSale") = creditSale
                repDt.Rows(repDt.Rows.Count - 1)("creditReturn") = creditReturn
                repDt.Rows(repDt.Rows.Count - 1)("creditTotal") = creditTotal
                repDt.Rows(repDt.Rows.Count - 1)("items") = items
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"

                totcashSale = totcashSale + cashSale
                totcashReturn = totcashReturn + cashReturn
                totcashTotal = totcashTotal + cashTotal

                totcreditSale = totcreditSale + creditSale
                totcreditReturn = totcreditReturn + creditReturn
                totcreditTotal = totcreditTotal + creditTotal

                cashSale = 0
                cashReturn = 0
                cashTotal = 0
                creditSale = 0
                creditReturn = 0
                creditTotal = 0
                items = 0

            End If

        Next
        ' Closed only after the loop, because the per-row item count uses this connection.
        ConnectionSQL.Close()

        ' CInt rounds to nearest, so the check below adds a page when rounding fell short. For 100
        ' rows: 2.22 becomes 2, and 90 < 100 gives 3. For 68 rows: 1.51 becomes 2, and 90 >= 68
        ' keeps 2.
        TotalPage = CInt(repDt.Rows.Count / RowPerPage)
        If TotalPage * RowPerPage < repDt.Rows.Count Then
            TotalPage = TotalPage + 1
        End If

        ' Paging state is reset before any output so printing starts from the first row and first
        ' page.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then

                ' The form stays disabled while the preview is open. FromForm and FromFormFocus
                ' tell the preview where to return.
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = pr

            ElseIf pp = "print" Then
                pr.DocumentName = "WAVES-DayWiseStatement"
                ' Print raises PrintPage through report_DayWisePrint until that handler reports no
                ' more pages.
                pr.Print()
            Else
                ReportExport()
            End If
        Else
            ' With no grouped rows nothing is printed or exported, and the form is re-enabled with
            ' focus on the start date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub


#End Region


End Class
