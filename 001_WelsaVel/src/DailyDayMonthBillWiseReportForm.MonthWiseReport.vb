' Builds a month-wise summary of bills for this form, with cash and credit amounts kept apart. It
' composes a filtered query over mdis joined to ledgername and reads the matching rows.
' Consecutive rows are folded into one output row per month group in repDt, and grand totals are
' accumulated into the form's tot* fields. Page counters are then set and the result is previewed,
' printed or exported. Printing runs through report_MonthWisePrint on the PrintPage event, so
' repDt, RowPerPage, TotalPage, curRow and curPage must be set before the document renders; filter
' fields such as the code lists, series, store, status and date range must be filled by other code
' first.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits Form

    ''' <summary>
    ''' pp chooses the output: "view" opens the preview form, "print" prints directly, and any other
    ''' value goes to ReportExport_MONTHWISE; all three happen only when at least one summary row
    ''' was built.
    ''' </summary>
    Public Sub Report_MonthWise(ByVal pp As String)
        Dim DayBook As New PrintDocument
        Dim strSQL As String = String.Empty


        ' The handler is attached before any data exists; PrintPage only fires later, when the
        ' preview control renders the document or Print is called.
        AddHandler DayBook.PrintPage, AddressOf report_MonthWisePrint
        ' The filter fields are turned into empty strings so that the later Length checks decide
        ' whether each filter clause is added.
        If myPartyCodeList = Nothing Then myPartyCodeList = ""
        If myCityCodeList = Nothing Then myCityCodeList = ""
        If myAreaCodeList = Nothing Then myAreaCodeList = ""
        If myRoutCodeList = Nothing Then myRoutCodeList = ""
        If myMrId = Nothing Then myMrId = ""
        If mySeries = Nothing Then mySeries = ""
        ' A missing store clears both the code and its display name, while "Z" clears only the
        ' code; either way no godwon filter is appended further down.
        If myStore = Nothing Then
            myStore = ""
            myStoreName = ""
        ElseIf myStore = "Z" Then
            myStore = ""
        End If

        ' Forty-five summary rows fit on a printed page; this value feeds the TotalPage
        ' calculation after the loop.
        RowPerPage = 45

        ' A bill matches if either its date or its chdate falls in the range; OleDb placeholders
        ' are positional, so the four ? here must be bound in the same order as the AddWithValue
        ' calls below.
        strSQL = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and l.id=m.codep and m.account<>'C' and m.canc='N' "

        ' myReportFor picks the sale or purchase type-letter set, and txtReportFor picks which
        ' letters go inside the parentheses; txtOther "YES" adds L (sale) or D (purchase) to the
        ' same group. For example, "SALE - S/R" with YES appends " and (m.type='S' OR m.type='R'
        ' or m.type='L') ". A txtReportFor value that matches no branch adds no type filter.
        If myReportFor = "sale" Then
            If txtReportFor.Text = "SALE" Then
                strSQL = strSQL & " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                strSQL = strSQL & " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                strSQL = strSQL & " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                strSQL = strSQL & " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                strSQL = strSQL & " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                strSQL = strSQL & " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            End If
        Else
            If txtReportFor.Text = "PURCHASE" Then
                strSQL = strSQL & " and (m.type='P'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE - P/R" Then
                strSQL = strSQL & " and (m.type='P' OR m.type='B'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE - P/R - S/W" Then
                strSQL = strSQL & " and (m.type='P' OR m.type='B' or m.type='Q'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE RETURN" Then
                strSQL = strSQL & " and (m.type='B'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "P/R SCRAPE WASTE" Then
                strSQL = strSQL & " and (m.type='Q'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                strSQL = strSQL & " and (m.type='C'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            End If
        End If

        ' The code lists are pasted straight into IN (...), so they must already be
        ' comma-separated SQL values; each non-empty list is ANDed on, so several lists on codep
        ' narrow to codes present in all of them.
        If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then
            strSQL &= " and m.mr in (" & myMrId & ") "
        End If
        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
            strSQL &= " and m.codep in (" & myAreaCodeList & ") "
        End If
        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
            strSQL &= " and m.codep in (" & myRoutCodeList & ") "
        End If
        If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
            strSQL &= " and m.codep in (" & myPartyCodeList & ") "
        End If
        If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then
            strSQL &= " and m.codep in (" & myCityCodeList & ") "
        End If
        ' A series filter is a prefix match on vcn or challan, with the prefix length taken from
        ' mySeries, so "AB" yields substring(m.vcn,1,2)=?. The server path uses substring and the
        ' other path uses mid. Both placeholders are bound further down, after the four date
        ' values.
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            If DataFrom = "server" Then
                strSQL &= " AND (substring(m.vcn,1," & Len(mySeries) & ")=? or substring(m.challan,1," & Len(mySeries) & ")=?) "
            Else
                strSQL &= " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
            End If
        End If
        ' The store placeholder comes after the series placeholders, matching the binding order
        ' below.
        If myStore IsNot Nothing AndAlso myStore.Length > 0 Then
            If myStore <> "Z" Then
                strSQL &= " and m.godwon=? "
            End If
        End If
        ' Only "Cash" and "Credit" narrow by status; any other repStatus keeps all statuses,
        ' including SPLIT.
        If repStatus = "Cash" Then
            strSQL &= " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            strSQL &= " AND M.status ='CREDIT' "
        End If
        ' Bills whose cash and final are both zero are dropped, so they neither open nor close a
        ' group.
        strSQL &= " and (m.cash<>0 or m.final<>0) "

        ' The grouping loop depends on this ordering, which puts rows of the same month next to
        ' each other; challan and vcn also order the rows within a day.
        strSQL += "ORDER BY year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"

        ' The connection stays open through the whole loop because the item-count queries reuse
        ' it.
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        ' Finally closes the connection even if a query fails; the exception still propagates, and
        ' page setup and output are skipped.
        Try
        Dim com As New OleDbCommand
        com.Connection = conn
        com.CommandText = strSQL
        ' Binding order mirrors the order clauses were appended: date pair, chdate pair, then the
        ' two series values, then the store.
        com.Parameters.AddWithValue("@df", repDateFrom)
        com.Parameters.AddWithValue("@dt", repDateTo)
        com.Parameters.AddWithValue("@cdf", repDateFrom)
        com.Parameters.AddWithValue("@cdt", repDateTo)
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            com.Parameters.AddWithValue("@vcnSeries", mySeries)
            com.Parameters.AddWithValue("@challanSeries", mySeries)
        End If
        If myStore IsNot Nothing AndAlso myStore.Length > 0 Then
            If myStore <> "Z" Then
                com.Parameters.AddWithValue("@store", myStore)
            End If
        End If
        ' repDa and repDs are form-level, so the raw query result stays reachable after this
        ' method returns.
        repDa = New OleDbDataAdapter(com)
        repDs = New DataSet()
        repDa.Fill(repDs, "mdis")

        ' Each repDt row is one month group; the columns are untyped, so the numbers are stored in
        ' whatever form DataTable gives untyped columns.
        repDt = New DataTable()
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

        ' These running sums hold the current month group and are zeroed each time a group row is
        ' emitted.
        Dim row As DataRow
        Dim challanNo As String = String.Empty
        Dim cashSale As Double = 0
        Dim cashReturn As Double = 0
        Dim cashTotal As Double = 0
        Dim creditSale As Double = 0
        Dim creditReturn As Double = 0
        Dim creditTotal As Double = 0
        ' Grand totals restart on every call and grow by each emitted group's figures, for use
        ' outside this method.
        totcashSale = 0
        totcashReturn = 0
        totcashTotal = 0
        totcreditSale = 0
        totcreditReturn = 0
        totcreditTotal = 0

        Dim totitems As Double = 0
        ' stFDate = 0 means the next row opens a new group, whose first bill number starts the
        ' challan range.
        Dim stFDate = 0
        For i = 0 To repDs.Tables("mdis").Rows.Count - 1
            row = repDs.Tables("mdis").Rows(i)


            If stFDate = 0 Then
                ' A row without a vcn is identified by its challan, so the range can mix both
                ' kinds of number.
                challanNo = IIf(row!vcn & "" = "", row!challan, row!vcn)
                stFDate = 1
            End If
            ' R, W, B and Q rows go to the return columns and other types to the sale columns.
            ' CASH uses the cash column, CREDIT uses final, and SPLIT feeds both. Totals are
            ' recomputed as sale minus return: a CASH S row of 500 followed by a CASH R row of 100
            ' gives cashSale 500, cashReturn 100, cashTotal 400. Rows with any other status add
            ' nothing.
            If row!type = "R" Or row!type = "W" Or row!type = "B" Or row!type = "Q" Then
                If row!status = "CASH" Then
                    cashSale += 0
                    cashReturn += row!cash
                    cashTotal = cashSale - cashReturn
                ElseIf row!status = "CREDIT" Then
                    creditSale += 0
                    creditReturn += row!final
                    creditTotal = creditSale - creditReturn
                ElseIf row!status = "SPLIT" Then
                    cashSale += 0
                    cashReturn += row!cash
                    cashTotal = cashSale - cashReturn
                    creditSale += 0
                    creditReturn += row!final
                    creditTotal = creditSale - creditReturn
                End If
            Else
                If row!status = "CASH" Then
                    cashSale += row!cash
                    cashReturn += 0
                    cashTotal = cashSale - cashReturn
                ElseIf row!status = "CREDIT" Then
                    creditSale += row!final
                    creditReturn += 0
                    creditTotal = creditSale - creditReturn
                ElseIf row!status = "SPLIT" Then
                    cashSale += row!cash
                    cashReturn += 0
                    cashTotal = cashSale - cashReturn
                    creditSale += row!final
                    creditReturn += 0
                    creditTotal = creditSale - creditReturn
                End If
            End If

            ' With repItem "Yes", each bill runs one extra count query over dis for its voucher,
            ' and the counts are summed into the group's item total.
            If repItem = "Yes" Then

                Dim strSQL1 As String = "select count(vcn) as c from dis where voucher=?"

                Dim itemCom As New OleDbCommand(strSQL1, conn)
                itemCom.Parameters.AddWithValue("@voucher", row!voucher)
                Dim da As New OleDbDataAdapter(itemCom)
                Dim ds As New DataSet
                da.Fill(ds, "items")

                totitems += ds.Tables("items").Rows(0)("c")
            End If
            ' The last row always closes the open group, whatever its month.
            If i = repDs.Tables("mdis").Rows.Count - 1 Then
                stFDate = 0

                ' The range text becomes "first - last"; a group of one bill shows the same number
                ' twice.
                challanNo = challanNo & " - " & IIf(row!vcn & "" = "", row!challan, row!vcn)
                repDt.Rows.Add()
                If row!vcn & "" = "" Then
                    ' The label uses chdate when the row has no vcn and date otherwise, and is
                    ' formatted as a three-letter month name and two-digit year, so March 2024
                    ' becomes "Mar-24".
                    repDt.Rows(repDt.Rows.Count - 1)("date") = Mid(MonthName(Month(row!chdate)), 1, 3) & "-" & Mid(Year(row!chdate).ToString(), 3, 2)
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("date") = Mid(MonthName(Month(row!date)), 1, 3) & "-" & Mid(Year(row!date).ToString(), 3, 2)
                End If
                repDt.Rows(repDt.Rows.Count - 1)("challan") = challanNo
                repDt.Rows(repDt.Rows.Count - 1)("cashSale") = cashSale
                repDt.Rows(repDt.Rows.Count - 1)("cashReturn") = cashReturn
                repDt.Rows(repDt.Rows.Count - 1)("cashTotal") = cashTotal
                repDt.Rows(repDt.Rows.Count - 1)("creditSale") = creditSale
                repDt.Rows(repDt.Rows.Count - 1)("creditReturn") = creditReturn
                repDt.Rows(repDt.Rows.Count - 1)("creditTotal") = creditTotal
                repDt.Rows(repDt.Rows.Count - 1)("items") = totitems
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"

                totcashSale += cashSale
                totcashReturn += cashReturn
                totcashTotal += cashTotal
                totcreditSale += creditSale
                totcreditReturn += creditReturn
                totcreditTotal += creditTotal

                cashSale = 0
                cashReturn = 0
                cashTotal = 0
                creditSale = 0
                creditReturn = 0
                creditTotal = 0
                totitems = 0

            ElseIf (row!vcn & String.Empty) = (String.Empty) Then
                ' The month-change test compares the current row with the next one. Each side uses
                ' chdate if its vcn is empty and date otherwise, which gives the four branches
                ' that follow.
                If (repDs.Tables("mdis").Rows(i + 1)!vcn & String.Empty) = (String.Empty) Then

                    ' Both rows lack a vcn, so the chdate months are compared. Only the month
                    ' number is checked: January rows followed by a February row close the group
                    ' at the last January row.
                    If Month(row!chdate) <> Month(repDs.Tables("mdis").Rows(i + 1)!chdate & String.Empty) Then
                        stFDate = 0
                        challanNo = challanNo & " - " & IIf(row!vcn & "" = "", row!challan, row!vcn)
                        repDt.Rows.Add()
                        If row!vcn & "" = "" Then
                            repDt.Rows(repDt.Rows.Count - 1)("date") = Mid(MonthName(Month(row!chdate)), 1, 3) & "-" & Mid(Year(row!chdate).ToString(), 3, 2)
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("date") = Mid(MonthName(Month(row!date)), 1, 3) & "-" & Mid(Year(row!date).ToString(), 3, 2)
                        End If
                        repDt.Rows(repDt.Rows.Count - 1)("challan") = challanNo
                        repDt.Rows(repDt.Rows.Count - 1)("cashSale") = cashSale
                        repDt.Rows(repDt.Rows.Count - 1)("cashReturn") = cashReturn
                        repDt.Rows(repDt.Rows.Count - 1)("cashTotal") = cashTotal
                        repDt.Rows(repDt.Rows.Count - 1)("creditSale") = creditSale
                        repDt.Rows(repDt.Rows.Count - 1)("creditReturn") = creditReturn
                        repDt.Rows(repDt.Rows.Count - 1)("creditTotal") = creditTotal
                        repDt.Rows(repDt.Rows.Count - 1)("items") = totitems
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"

                        totcashSale += cashSale
                        totcashReturn += cashReturn
                        totcashTotal += cashTotal
                        totcreditSale += creditSale
                        totcreditReturn += creditReturn
                        totcreditTotal += creditTotal

                        cashSale = 0
                        cashReturn = 0
                        cashTotal = 0
                        creditSale = 0
                        creditReturn = 0
                        creditTotal = 0
                        totitems = 0
                    End If

                ElseIf Month(row!chdate & String.Empty) <> Month(repDs.Tables("mdis").Rows(i + 1)!date & String.Empty) Then
                    ' This is reached when the current row has no vcn and the next has one, so the
                    ' current chdate month was set against the next row's date month.
                    stFDate = 0
                    challanNo = challanNo & " - " & IIf(row!vcn & "" = "", row!challan, row!vcn)
                    repDt.Rows.Add()
                    If row!vcn & "" = "" Then
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Mid(MonthName(Month(row!chdate)), 1, 3) & "-" & Mid(Year(row!chdate).ToString(), 3, 2)
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Mid(MonthName(Month(row!date)), 1, 3) & "-" & Mid(Year(row!date).ToString(), 3, 2)
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("challan") = challanNo
                    repDt.Rows(repDt.Rows.Count - 1)("cashSale") = cashSale
                    repDt.Rows(repDt.Rows.Count - 1)("cashReturn") = cashReturn
                    repDt.Rows(repDt.Rows.Count - 1)("cashTotal") = cashTotal
                    repDt.Rows(repDt.Rows.Count - 1)("creditSale") = creditSale
                    repDt.Rows(repDt.Rows.Count - 1)("creditReturn") = creditReturn
                    repDt.Rows(repDt.Rows.Count - 1)("creditTotal") = creditTotal
                    repDt.Rows(repDt.Rows.Count - 1)("items") = totitems
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"

                    totcashSale += cashSale
                    totcashReturn += cashReturn
                    totcashTotal += cashTotal
                    totcreditSale += creditSale
                    totcreditReturn += creditReturn
                    totcreditTotal += creditTotal

                    cashSale = 0
                    cashReturn = 0
                    cashTotal = 0
                    creditSale = 0
                    creditReturn = 0
                    creditTotal = 0
                    totitems = 0

                End If
            ElseIf (repDs.Tables("mdis").Rows(i + 1)!vcn & String.Empty) = (String.Empty) Then
                ' The current row has a vcn and the next does not, so the current date month is
                ' compared with the next row's chdate month.
                If Month(row!date) <> Month(repDs.Tables("mdis").Rows(i + 1)!chdate & String.Empty) Then
                    stFDate = 0
                    challanNo = challanNo & " - " & IIf(row!vcn & "" = "", row!challan, row!vcn)
                    repDt.Rows.Add()
                    If row!vcn & "" = "" Then
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Mid(MonthName(Month(row!chdate)), 1, 3) & "-" & Mid(Year(row!chdate).ToString(), 3, 2)
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Mid(MonthName(Month(row!date)), 1, 3) & "-" & Mid(Year(row!date).ToString(), 3, 2)
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("challan") = challanNo
                    repDt.Rows(repDt.Rows.Count - 1)("cashSale") = cashSale
                    repDt.Rows(repDt.Rows.Count - 1)("cashReturn") = cashReturn
                    repDt.Rows(repDt.Rows.Count - 1)("cashTotal") = cashTotal
                    repDt.Rows(repDt.Rows.Count - 1)("creditSale") = creditSale
                    repDt.Rows(repDt.Rows.Count - 1)("creditReturn") = creditReturn
                    repDt.Rows(repDt.Rows.Count - 1)("creditTotal") = creditTotal
                    repDt.Rows(repDt.Rows.Count - 1)("items") = totitems
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"

                    totcashSale += cashSale
                    totcashReturn += cashReturn
                    totcashTotal += cashTotal
                    totcreditSale += creditSale
                    totcreditReturn += creditReturn
                    totcreditTotal += creditTotal

                    cashSale = 0
                    cashReturn = 0
                    cashTotal = 0
                    creditSale = 0
                    creditReturn = 0
                    creditTotal = 0
                    totitems = 0
                End If
            ElseIf Month(row!date & String.Empty) <> Month(repDs.Tables("mdis").Rows(i + 1)!date & String.Empty) Then
                stFDate = 0
                challanNo = challanNo & " - " & IIf(row!vcn & "" = "", row!challan, row!vcn)
                repDt.Rows.Add()
                If row!vcn & "" = "" Then
                    repDt.Rows(repDt.Rows.Count - 1)("date") = Mid(MonthName(Month(row!chdate)), 1, 3) & "-" & Mid(Year(row!chdate).ToString(), 3, 2)
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("date") = Mid(MonthName(Month(row!date)), 1, 3) & "-" & Mid(Year(row!date).ToString(), 3, 2)
                End If
                repDt.Rows(repDt.Rows.Count - 1)("challan") = challanNo
                repDt.Rows(repDt.Rows.Count - 1)("cashSale") = cashSale
                repDt.Rows(repDt.Rows.Count - 1)("cashReturn") = cashReturn
                repDt.Rows(repDt.Rows.Count - 1)("cashTotal") = cashTotal
                repDt.Rows(repDt.Rows.Count - 1)("creditSale") = creditSale
                repDt.Rows(repDt.Rows.Count - 1)("creditReturn") = creditReturn
                repDt.Rows(repDt.Rows.Count - 1)("creditTotal") = creditTotal
                repDt.Rows(repDt.Rows.Count - 1)("items") = totitems
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"

                totcashSale += cashSale
                totcashReturn += cashReturn
                totcashTotal += cashTotal
                totcreditSale += creditSale
                totcreditReturn += creditReturn
                totcreditTotal += creditTotal

                cashSale = 0
                cashReturn = 0
                cashTotal = 0
                creditSale = 0
                creditReturn = 0
                creditTotal = 0
                totitems = 0
            End If
        Next
        Finally
            conn.Close()
        End Try

        ' CInt rounds the quotient, and the next line adds a page when rounding left rows over:
        ' 100 rows gives 2.22, CInt 2, and 90 < 100 gives 3 pages, while 90 rows stays at 2.
        TotalPage = CInt(repDt.Rows.Count / RowPerPage)
        If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1
        ' The print handler reads these counters, so they restart at the first row and page before
        ' any rendering.
        curRow = 1
        curPage = 1


        If repDt.Rows.Count > 0 Then
            ' The preview form gets this form and a focus target so it can hand control back; this
            ' form stays disabled while the preview is open.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = DayBook
            ElseIf pp = "print" Then
                ' Direct printing sends the document to the default printer without a dialog,
                ' driving the same PrintPage handler.
                DayBook.DocumentName = "WAVES-DayWiseStatement"
                DayBook.Print()
            Else
                ReportExport_MONTHWISE()

            End If
        Else
            ' With no summary rows, the form is re-enabled and focus returns to the start-date box
            ' so the user can change the filters.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub
End Class
