' Builds a month-by-month summary of sales and returns from the mdis table joined to ledgername,
' using the filters chosen on the form. Rows that come back in date order are folded into one row
' per month in repDt, with cash and credit sale, return and net columns, and the form-level tot
' fields collect the grand totals. After the query, the method resets the paging state (TotalPage,
' curRow, curPage, RowPerPage) that the report_MonthWisePrint handler reads. It then opens a
' preview, prints directly or calls ReportExport, depending on pp. The filter fields and
' repDateFrom/repDateTo must be set before the call.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class SecondarySalesReportForm
    Inherits System.Windows.Forms.Form

#Region "Report - MonthWise Statement "
    Public Sub Report_MonthWise(ByVal pp As String)
        Dim printDoc As New PrintDocument
        Dim sql As String = String.Empty
        ' The handler is attached before any data exists, but it only runs when the preview or
        ' Print asks for pages, which happens after repDt and the paging fields are filled.
        AddHandler printDoc.PrintPage, AddressOf report_MonthWisePrint
        ' Each filter field that is Nothing becomes an empty string, so the Length checks below
        ' treat it as "no filter".
        If myPartyCodeList = Nothing Then myPartyCodeList = ""
        If myCityCodeList = Nothing Then myCityCodeList = ""
        If myAreaCodeList = Nothing Then myAreaCodeList = ""
        If myRoutCodeList = Nothing Then myRoutCodeList = ""
        If myMrId = Nothing Then myMrId = ""
        If mySeries = Nothing Then mySeries = ""
        ' A missing store also clears the store name, while "Z" means every store and is emptied
        ' so that no godwon condition is added.
        If myStore = Nothing Then
            myStore = ""
            myStoreName = ""
        ElseIf myStore = "Z" Then
            myStore = ""
        End If
        ' Used with the page count below, so each printed page holds 45 month rows.
        RowPerPage = 45
        ' A voucher qualifies when either its date or its challan date falls in the range. The
        ' four ? markers are bound by position to the parameters added later, in the order date
        ' from, date to, challan date from, challan date to.
        sql = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and l.id=m.codep and m.account<>'C' and m.canc='N' "
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            sql = sql & " AND mid(m.vcn,1," & Len(mySeries) & ")='" & Replace(mySeries, "'", "''") & "' "
        End If
        ' The report-type text picks the allowed m.type codes, and txtOther = "YES" also admits
        ' type 'L'. Any other text adds no type condition.
        If txtReportFor.Text = "SALE" Then
            sql = sql & " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE - S/R" Then
            sql = sql & " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
            sql = sql & " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE RETURN" Then
            sql = sql & " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
            sql = sql & " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "REPLACEMENT" Then
            sql = sql & " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        End If
        ' The id and code lists are placed inside IN (...) as they stand, so they must already be
        ' comma-separated SQL values. Because each non-empty list adds its own AND, a party must
        ' appear in every list that was given.
        If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then
            sql = sql & " and m.mr in (" & myMrId & ") "
        End If
        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
            sql = sql & " and m.codep in (" & myAreaCodeList & ") "
        End If
        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
            sql = sql & " and m.codep in (" & myRoutCodeList & ") "
        End If
        If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
            sql = sql & " and m.codep in (" & myPartyCodeList & ") "
        End If
        If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then
            sql = sql & " and m.codep in (" & myCityCodeList & ") "
        End If
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            ' On the server, substring is used for the prefix test; otherwise mid is used. Either
            ' way a voucher matches when its vcn or its challan starts with the series.
            If DataFrom = "server" Then
                sql = sql & " AND (substring(m.vcn,1," & Len(mySeries) & ")='" & Replace(mySeries, "'", "''") & "' or substring(m.challan,1," & Len(mySeries) & ")='" & Replace(mySeries, "'", "''") & "') "
            Else
                sql = sql & " AND (mid(m.vcn,1," & Len(mySeries) & ")='" & Replace(mySeries, "'", "''") & "' or mid(m.challan,1," & Len(mySeries) & ")='" & Replace(mySeries, "'", "''") & "') "
            End If
        End If
        If myStore IsNot Nothing AndAlso myStore.Length > 0 AndAlso myStore <> "Z" Then
            sql = sql & " and m.godwon='" & Replace(myStore, "'", "''") & "' "
        End If
        ' Only "Cash" or "Credit" narrows by status. Any other value keeps CASH, CREDIT and SPLIT
        ' rows alike.
        If repStatus = "Cash" Then
            sql = sql & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            sql = sql & " AND M.status ='CREDIT' "
        End If
        ' Rows with both cash and final at zero are dropped, so they add nothing to a month.
        sql = sql & " and (m.cash<>0 or m.final<>0) "
        ' Sorting by year, month and day ignores the time of day, and it keeps rows of the same
        ' month next to each other. The grouping loop needs this because it closes a month by
        ' comparing each row with the next one.
        sql = sql & "ORDER BY year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = sql
        ' OleDb matches these to the ? markers by order, not by name, so this order must stay the
        ' same as in the WHERE clause.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        cmd.Parameters.AddWithValue("@cdf", repDateFrom)
        cmd.Parameters.AddWithValue("@cdt", repDateTo)
        repDa = New OleDbDataAdapter(cmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")

        ' These columns are added without a type, so the figures are stored as text, which the
        ' print and export code reads.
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

        Dim mDate As Date = Nothing
        Dim rowReturn As DataRow
        Dim challan As String = String.Empty
        Dim cash1 As Double = 0
        Dim cash2 As Double = 0
        Dim cash3 As Double = 0
        Dim creditSale As Double = 0
        Dim creditReturn As Double = 0
        Dim creditTotal As Double = 0
        totcashSale = 0
        totcashReturn = 0
        totcashTotal = 0
        totcreditSale = 0
        totcreditReturn = 0
        totcreditTotal = 0
        Dim Items As Double = 0
        ' isHead = 0 means the next row starts a new month group. That row's voucher number (vcn,
        ' or challan when vcn is empty) becomes the first half of the group's label.
        Dim isHead = 0
        For i As Integer = 0 To repDs.Tables("mdis").Rows.Count - 1
            rowReturn = repDs.Tables("mdis").Rows(i)
            If isHead = 0 Then
                challan = IIf(rowReturn("vcn") & "" = "", rowReturn("challan"), rowReturn("vcn"))
                isHead = 1
            End If
            ' Return (R) and scrap waste (W) rows go to the return side. CASH adds cash to the
            ' cash return, CREDIT adds final to the credit return, and SPLIT does both. Each net
            ' is sale minus return: a 500 cash sale followed by a 120 cash return gives 500, 120
            ' and 380.
            If rowReturn("type") = "R" Or rowReturn("type") = "W" Then
                If rowReturn("status") = "CASH" Then
                    cash1 = cash1 + 0
                    cash2 = cash2 + rowReturn("cash")
                    cash3 = cash1 - cash2
                ElseIf rowReturn("status") = "CREDIT" Then
                    creditSale = creditSale + 0
                    creditReturn = creditReturn + rowReturn("final")
                    creditTotal = creditSale - creditReturn
                ElseIf rowReturn("status") = "SPLIT" Then
                    cash1 = cash1 + 0
                    cash2 = cash2 + rowReturn("cash")
                    cash3 = cash1 - cash2
                    creditSale = creditSale + 0
                    creditReturn = creditReturn + rowReturn("final")
                    creditTotal = creditSale - creditReturn
                End If
            Else
                ' All other types go to the sale side. For SPLIT, the credit share comes from the
                ' credit column, not from final.
                If rowReturn("status") = "CASH" Then
                    cash1 = cash1 + rowReturn("cash")
                    cash2 = cash2 + 0
                    cash3 = cash1 - cash2
                ElseIf rowReturn("status") = "CREDIT" Then
                    creditSale = creditSale + rowReturn("final")
                    creditReturn = creditReturn + 0
                    creditTotal = creditSale - creditReturn
                ElseIf rowReturn("status") = "SPLIT" Then
                    cash1 = cash1 + rowReturn("cash")
                    cash2 = cash2 + 0
                    cash3 = cash1 - cash2
                    creditSale = creditSale + rowReturn("credit")
                    creditReturn = creditReturn + 0
                    creditTotal = creditSale - creditReturn
                End If
            End If
            ' When item counts are asked for, a separate query counts the dis rows for this
            ' voucher on the same open connection, and the result is added to the month's item
            ' total.
            If repItem = "Yes" Then
                Dim qry As String = "select count(vcn) as c from dis where voucher=" & rowReturn("voucher")
                Dim da4 As New OleDbDataAdapter(qry, cn)
                Dim ds5 As New DataSet
                da4.Fill(ds5, "items")
                Items += ds5.Tables("items").Rows(0)("c")
            End If
            ' The last row always closes the group still open, so the final month is never lost.
            If i = repDs.Tables("mdis").Rows.Count - 1 Then
                isHead = 0
                ' The label becomes "first - last" voucher. The date label is a three-letter month
                ' and two-digit year, so a challan date of 15 March 2024 gives "Mar-24".
                challan = challan & " - " & IIf(rowReturn("vcn") & "" = "", rowReturn("challan"), rowReturn("vcn"))
                repDt.Rows.Add()
                If rowReturn("vcn") & "" = "" Then
                    repDt.Rows(repDt.Rows.Count - 1)("date") = Mid(MonthName(Month(rowReturn("chdate")), False), 1, 3) & "-" & Mid(Year(rowReturn("chdate")).ToString, 3, 2)
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("date") = Mid(MonthName(Month(rowReturn("date")), False), 1, 3) & "-" & Mid(Year(rowReturn("date")).ToString, 3, 2)
                End If
                repDt.Rows(repDt.Rows.Count - 1)("challan") = challan
                repDt.Rows(repDt.Rows.Count - 1)("cashSale") = cash1
                repDt.Rows(repDt.Rows.Count - 1)("cashReturn") = cash2
                repDt.Rows(repDt.Rows.Count - 1)("cashTotal") = cash3
                repDt.Rows(repDt.Rows.Count - 1)("creditSale") = creditSale
                repDt.Rows(repDt.Rows.Count - 1)("creditReturn") = creditReturn
                repDt.Rows(repDt.Rows.Count - 1)("creditTotal") = creditTotal
                repDt.Rows(repDt.Rows.Count - 1)("items") = Items
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"
                ' The month's figures are added to the grand totals, and the running figures are
                ' reset to zero for the next group.
                totcashSale = totcashSale + cash1
                totcashReturn = totcashReturn + cash2
                totcashTotal = totcashTotal + cash3
                totcreditSale = totcreditSale + creditSale
                totcreditReturn = totcreditReturn + creditReturn
                totcreditTotal = totcreditTotal + creditTotal
                cash1 = 0
                cash2 = 0
                cash3 = 0
                creditSale = 0
                creditReturn = 0
                creditTotal = 0
                Items = 0
            ElseIf rowReturn("vcn") & "" = String.Empty Then
                If Month(rowReturn("chdate")) <> Month(repDs.Tables("mdis").Rows(i + 1)("chdate")) Then
                    isHead = 0
                    challan = challan & " - " & IIf(rowReturn("vcn") & "" = "", rowReturn("challan"), rowReturn("vcn"))
                    repDt.Rows.Add()
                    If rowReturn("vcn") & "" = "" Then
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Mid(MonthName(Month(rowReturn("chdate")), False), 1, 3) & "-" & Mid(Year(rowReturn("chdate")).ToString, 3, 2)
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Mid(MonthName(Month(rowReturn("date")), False), 1, 3) & "-" & Mid(Year(rowReturn("date")).ToString, 3, 2)
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("challan") = challan
                    repDt.Rows(repDt.Rows.Count - 1)("cashSale") = cash1
                    repDt.Rows(repDt.Rows.Count - 1)("cashReturn") = cash2
                    repDt.Rows(repDt.Rows.Count - 1)("cashTotal") = cash3
                    repDt.Rows(repDt.Rows.Count - 1)("creditSale") = creditSale
                    repDt.Rows(repDt.Rows.Count - 1)("creditReturn") = creditReturn
                    repDt.Rows(repDt.Rows.Count - 1)("creditTotal") = creditTotal
                    repDt.Rows(repDt.Rows.Count - 1)("items") = Items
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"
                    totcashSale = totcashSale + cash1
                    totcashReturn = totcashReturn + cash2
                    totcashTotal = totcashTotal + cash3
                    totcreditSale = totcreditSale + creditSale
                    totcreditReturn = totcreditReturn + creditReturn
                    totcreditTotal = totcreditTotal + creditTotal
                    cash1 = 0
                    cash2 = 0
                    cash3 = 0
                    creditSale = 0
                    creditReturn = 0
                    creditTotal = 0
                    Items = 0
                End If
            Else
                ' A row with a vcn is grouped by its voucher date and closes when the next row's
                ' voucher-date month is different.
                If Month(rowReturn("date")) <> Month(repDs.Tables("mdis").Rows(i + 1)("date")) Then
                    isHead = 0
                    challan = challan & " - " & IIf(rowReturn("vcn") & "" = "", rowReturn("challan"), rowReturn("vcn"))
                    repDt.Rows.Add()
                    If rowReturn("vcn") & "" = "" Then
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Mid(MonthName(Month(rowReturn("chdate")), False), 1, 3) & "-" & Mid(Year(rowReturn("chdate")).ToString, 3, 2)
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Mid(MonthName(Month(rowReturn("date")), False), 1, 3) & "-" & Mid(Year(rowReturn("date")).ToString, 3, 2)
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("challan") = challan
                    repDt.Rows(repDt.Rows.Count - 1)("cashSale") = cash1
                    repDt.Rows(repDt.Rows.Count - 1)("cashReturn") = cash2
                    repDt.Rows(repDt.Rows.Count - 1)("cashTotal") = cash3
                    repDt.Rows(repDt.Rows.Count - 1)("creditSale") = creditSale
                    repDt.Rows(repDt.Rows.Count - 1)("creditReturn") = creditReturn
                    repDt.Rows(repDt.Rows.Count - 1)("creditTotal") = creditTotal
                    repDt.Rows(repDt.Rows.Count - 1)("items") = Items
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"
                    totcashSale = totcashSale + cash1
                    totcashReturn = totcashReturn + cash2
                    totcashTotal = totcashTotal + cash3
                    totcreditSale = totcreditSale + creditSale
                    totcreditReturn = totcreditReturn + creditReturn
                    totcreditTotal = totcreditTotal + creditTotal
                    cash1 = 0
                    cash2 = 0
                    cash3 = 0
                    creditSale = 0
                    creditReturn = 0
                    creditTotal = 0
                    Items = 0
                End If
            End If
        Next
        ' The connection stays open through the loop because the item-count queries reuse it.
        cn.Close()

        ' When TotalPage is an integer, the division is rounded, and the next line adds a page
        ' when rounding went down. 100 rows gives 2.22, rounded to 2, and since 90 < 100 it
        ' becomes 3. 68 rows gives 1.51, rounded to 2, and it stays 2.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1
        ' The print handler starts from the first row and the first page.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            ' "view" disables this form and shows the preview with printDoc, which is told which
            ' form and field to return to. "print" sends the document straight to the printer. Any
            ' other value exports instead.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = printDoc
            ElseIf pp = "print" Then
                printDoc.DocumentName = "WAVES-DayWiseStatement"
                printDoc.Print()
            Else
                ReportExport()
            End If
        Else
            ' With no month rows, nothing is shown or printed, and focus goes back to the
            ' from-date field.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub
#End Region

End Class
