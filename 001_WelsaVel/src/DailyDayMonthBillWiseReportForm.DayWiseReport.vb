' Builds a day-wise sales or purchase statement. A query over mdis joined to ledgername is built
' from the form's filter fields and run once, and its rows are folded into one summary row per day
' in repDt, with cash and credit sale, return and net columns. Rows are grouped while walking them
' in the query's sort order, and each closed day is also added to the form-level tot* totals. The
' ? placeholders are positional, so parameters must be added in the same order the filters append
' them. The result then goes to the preview form, the printer or ReportExport_DAYWISE, depending
' on pp.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' pp selects the output: "view" opens the preview, "print" prints directly, and any other
    ''' value exports. repDa, repDs, repDt and the report totals are rebuilt on every call.
    ''' </summary>
    Sub Report_DayWise(ByVal pp As String)

        Dim PrintDoc As New PrintDocument
        Dim mQry As String = String.Empty
        ' The PrintPage handler is attached up front, but the document is only used on the view
        ' and print paths.
        AddHandler PrintDoc.PrintPage, AddressOf report_DayWisePrint
        ' In Visual Basic, comparing a string with = Nothing is also true for an empty string, so
        ' these blocks turn Nothing into "" and leave empty values as they are. The later Is
        ' Nothing checks therefore always pass, and only the length decides.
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
        ' A missing store also clears myStoreName, and the value "Z" is treated as no store filter
        ' and becomes "".
        If myStore = Nothing Then
            myStore = ""
            myStoreName = ""
        ElseIf myStore = "Z" Then
            myStore = ""
        End If
        RowPerPage = 45
        ' A row is kept if either its own date or its challan date lies in the range. Account 'C'
        ' and cancelled rows are skipped. The first four ? must be filled with from, to, from, to.
        mQry = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and l.id=m.codep and m.account<>'C' AND m.canc='N' "
        ' myReportFor chooses the sale or purchase type set. When txtOther is YES, type L (sales)
        ' or D (purchases) is added inside the same parenthesis. An unmatched txtReportFor adds no
        ' type filter at all, and REPLACEMENT maps to O for sales but C for purchases.
        If myReportFor = "sale" Then
            If txtReportFor.Text = "SALE" Then
                mQry = mQry & " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                mQry = mQry & " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                mQry = mQry & " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                mQry = mQry & " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                mQry = mQry & " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                mQry = mQry & " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            End If
        Else
            If txtReportFor.Text = "PURCHASE" Then
                mQry = mQry & " and (m.type='P'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE - P/R" Then
                mQry = mQry & " and (m.type='P' OR m.type='B'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE - P/R - S/W" Then
                mQry = mQry & " and (m.type='P' OR m.type='B' or m.type='Q'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE RETURN" Then
                mQry = mQry & " and (m.type='B'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "P/R SCRAPE WASTE" Then
                mQry = mQry & " and (m.type='Q'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                mQry = mQry & " and (m.type='C'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            End If
        End If
        ' Code lists are pasted into IN clauses as given, so they must already be comma-separated
        ' values. All four apply to m.codep and are ANDed, so a party must appear in every
        ' non-empty list.
        If Not myMrId Is Nothing Then
            If myMrId.Length > 0 Then
                mQry = mQry & " and m.mr in (" & myMrId & ") "
            End If
        End If
        If Not myAreaCodeList Is Nothing Then
            If myAreaCodeList.Length > 0 Then
                mQry = mQry & " and m.codep in (" & myAreaCodeList & ") "
            End If
        End If
        If Not myRoutCodeList Is Nothing Then
            If myRoutCodeList.Length > 0 Then
                mQry = mQry & " and m.codep in (" & myRoutCodeList & ") "
            End If
        End If
        If Not myPartyCodeList Is Nothing Then
            If myPartyCodeList.Length > 0 Then
                mQry = mQry & " and m.codep in (" & myPartyCodeList & ") "
            End If
        End If
        If Not myCityCodeList Is Nothing Then
            If myCityCodeList.Length > 0 Then
                mQry = mQry & " and m.codep in (" & myCityCodeList & ") "
            End If
        End If
        ' The series matches the leading characters of either vcn or challan. With DataFrom
        ' "server" the query uses substring, otherwise mid, both taking Len(mySeries) as the
        ' length; for example, series "AB" compares the first 2 characters.
        If Not mySeries Is Nothing Then
            If mySeries.Length > 0 Then
                If DataFrom = "server" Then
                    mQry = mQry & " AND (substring(m.vcn,1," & Len(mySeries) & ")=? or substring(m.challan,1," & Len(mySeries) & ")=?) "
                Else
                    mQry = mQry & " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
                End If

            End If
        End If
        If Not myStore Is Nothing Then
            If myStore.Length > 0 AndAlso myStore <> "Z" Then
                mQry = mQry & " and m.godwon=? "
            End If
        End If
        ' repStatus Cash or Credit restricts status; any other value keeps CASH, CREDIT and SPLIT
        ' rows alike.
        If Me.repStatus = "Cash" Then
            mQry = mQry & " AND M.status ='CASH' "
        ElseIf Me.repStatus = "Credit" Then
            mQry = mQry & " AND M.status ='CREDIT' "
        End If
        ' Rows with neither a cash nor a final amount are dropped.
        mQry = mQry & " and (m.cash<>0 or m.final<>0) "
        ' The loop below groups consecutive rows by effective date, so this order decides which
        ' rows fall into the same day.
        mQry = mQry & "ORDER BY year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"

        Dim mConn As New OleDbConnection
        mConn.ConnectionString = connectionString
        mConn.Open()
        ' The connection stays open through the whole loop because the per-bill item count queries
        ' reuse it. Finally closes it even if a query throws.
        Try

        Dim mCmd As New OleDbCommand
        mCmd.Connection = mConn
        mCmd.CommandText = mQry
        ' OleDb binds by position, not by name. These four fill the date placeholders, followed by
        ' the two series values and then the store, in the order their clauses were appended.
        mCmd.Parameters.AddWithValue("@df", repDateFrom)
        mCmd.Parameters.AddWithValue("@dt", repDateTo)
        mCmd.Parameters.AddWithValue("@cdf", repDateFrom)
        mCmd.Parameters.AddWithValue("@cdt", repDateTo)
        If Not mySeries Is Nothing AndAlso mySeries.Length > 0 Then
            mCmd.Parameters.AddWithValue("@sv", mySeries)
            mCmd.Parameters.AddWithValue("@sc", mySeries)
        End If
        If Not myStore Is Nothing AndAlso myStore.Length > 0 AndAlso myStore <> "Z" Then
            mCmd.Parameters.AddWithValue("@st", myStore)
        End If

        repDa = New OleDbDataAdapter(mCmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")


        repDt = New DataTable

        ' One row per day: challan holds the day's first and last bill numbers, the cash and
        ' credit columns hold sale, return and net, and tp is set to "job". total is added but not
        ' filled here.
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

        Dim dr1 As DataRow
        Dim challan As String
        Dim amount1, amount2, cs1, cs2, cs3, amount3 As Double
        challan = String.Empty
        ' amount1/2/3 are the day's cash sale, return and net, and cs1/2/3 the same for credit. x
        ' = 0 means the next row opens a new day.
        amount1 = 0 : amount2 = 0 : amount3 = 0 : cs1 = 0 : cs2 = 0 : cs3 = 0
        Dim x As Integer = 0
        ' Report totals are form fields, reset here so a second run does not add onto the first.
        totcashSale = 0 : totcashReturn = 0 : totcashTotal = 0 : totcreditSale = 0 : totcreditReturn = 0 : totcreditTotal = 0
        Dim totItems As Double = 0
        For i As Integer = 0 To repDs.Tables("mdis").Rows.Count - 1
            dr1 = repDs.Tables("mdis").Rows(i)
            If x = 0 Then
                ' The bill number is vcn when present, else challan. The same rule picks date or
                ' chdate as the effective date below.
                challan = IIf(dr1!vcn & "" = "", dr1!challan, dr1!vcn)
                x = 1
            End If
            ' Types R, W, B and Q count as returns, and all other types count as sales. CASH uses
            ' the cash amount, CREDIT uses final, and SPLIT adds cash to the cash side and final
            ' to the credit side. Example: a CASH sale of 100, a CASH return of 30 and a SPLIT
            ' sale with cash 50 and final 20 on one day give cash 150, 30, 120 and credit 20, 0,
            ' 20.
            If dr1!type = "R" Or dr1!type = "W" Or dr1!type = "B" Or dr1!type = "Q" Then
                If dr1!status = "CASH" Then
                    amount1 = amount1 + 0
                    amount2 = amount2 + dr1!cash
                    amount3 = amount1 - amount2

                ElseIf dr1!status = "CREDIT" Then
                    cs1 = cs1 + 0
                    cs2 = cs2 + dr1!final
                    cs3 = cs1 - cs2
                ElseIf dr1!status = "SPLIT" Then
                    amount1 = amount1 + 0
                    amount2 = amount2 + dr1!cash
                    amount3 = amount1 - amount2

                    cs1 = cs1 + 0
                    cs2 = cs2 + dr1!final
                    cs3 = cs1 - cs2
                End If
            Else
                If dr1!status = "CASH" Then
                    amount1 = amount1 + dr1!cash
                    amount2 = amount2 + 0
                    amount3 = amount1 - amount2

                ElseIf dr1!status = "CREDIT" Then
                    cs1 = cs1 + dr1!final
                    cs2 = cs2 + 0
                    cs3 = cs1 - cs2
                ElseIf dr1!status = "SPLIT" Then
                    amount1 = amount1 + dr1!cash
                    amount2 = amount2 + 0
                    amount3 = amount1 - amount2

                    cs1 = cs1 + dr1!final
                    cs2 = cs2 + 0
                    cs3 = cs1 - cs2
                End If
            End If

            ' With repItem "Yes", each bill runs one extra count query on dis for its voucher and
            ' adds that count to the day's item total.
            If Me.repItem = "Yes" Then

                Dim mStr As String = "select count(vcn) as c from dis where voucher=?"
                Dim ds As New DataSet
                Dim da As New OleDbDataAdapter(mStr, mConn)
                da.SelectCommand.Parameters.AddWithValue("@v", dr1("voucher"))
                da.Fill(ds, "items")
                totItems = totItems + ds.Tables("items").Rows(0)("c")
            End If

            ' The last row always closes the open day.
            If i = repDs.Tables("mdis").Rows.Count - 1 Then
                x = 0
                challan = challan & " - " & IIf(dr1!vcn & "" = "", dr1!challan, dr1!vcn)
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(IIf(dr1!vcn & "" = "", dr1!chdate, dr1!date), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1).Item("challan") = challan
                repDt.Rows(repDt.Rows.Count - 1).Item("cashSale") = amount1
                repDt.Rows(repDt.Rows.Count - 1).Item("cashReturn") = amount2
                repDt.Rows(repDt.Rows.Count - 1).Item("cashTotal") = amount3
                repDt.Rows(repDt.Rows.Count - 1).Item("creditSale") = cs1
                repDt.Rows(repDt.Rows.Count - 1).Item("creditReturn") = cs2
                repDt.Rows(repDt.Rows.Count - 1).Item("creditTotal") = cs3
                repDt.Rows(repDt.Rows.Count - 1).Item("items") = totItems
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "job"

                ' The day's values are added to the report totals before the accumulators are
                ' cleared for the next day.
                totcashSale = totcashSale + amount1
                totcashReturn = totcashReturn + amount2
                totcashTotal = totcashTotal + amount3
                totcreditSale = totcreditSale + cs1
                totcreditReturn = totcreditReturn + cs2
                totcreditTotal = totcreditTotal + cs3

                amount1 = 0
                amount2 = 0
                amount3 = 0
                cs1 = 0
                cs2 = 0
                cs3 = 0
                totItems = 0
            Else
                ' A day closes when the next row's effective date differs from this one's. Rows
                ' sharing a date but not adjacent in the sort become separate days.
                If IIf(dr1!vcn & "" = String.Empty, dr1!chdate, dr1!date) <> IIf(repDs.Tables("mdis").Rows(i + 1)!vcn & String.Empty = String.Empty, repDs.Tables("mdis").Rows(i + 1)!chdate, repDs.Tables("mdis").Rows(i + 1)!date) Then
                    x = 0
                    challan = challan & " - " & IIf(dr1!vcn & "" = "", dr1!challan, dr1!vcn)
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(IIf(dr1!vcn & "" = "", dr1!chdate, dr1!date), "dd-MM-yyyy")
                    repDt.Rows(repDt.Rows.Count - 1).Item("challan") = challan
                    repDt.Rows(repDt.Rows.Count - 1).Item("cashSale") = amount1
                    repDt.Rows(repDt.Rows.Count - 1).Item("cashReturn") = amount2
                    repDt.Rows(repDt.Rows.Count - 1).Item("cashTotal") = amount3
                    repDt.Rows(repDt.Rows.Count - 1).Item("creditSale") = cs1
                    repDt.Rows(repDt.Rows.Count - 1).Item("creditReturn") = cs2
                    repDt.Rows(repDt.Rows.Count - 1).Item("creditTotal") = cs3
                    repDt.Rows(repDt.Rows.Count - 1).Item("items") = totItems
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "job"

                    totcashSale = totcashSale + amount1
                    totcashReturn = totcashReturn + amount2
                    totcashTotal = totcashTotal + amount3
                    totcreditSale = totcreditSale + cs1
                    totcreditReturn = totcreditReturn + cs2
                    totcreditTotal = totcreditTotal + cs3

                    amount1 = 0
                    amount2 = 0
                    amount3 = 0
                    cs1 = 0
                    cs2 = 0
                    cs3 = 0
                    totItems = 0
                End If
            End If
        Next

        Finally
            mConn.Close()
        End Try

        ' Page count rounds up: a page is added whenever TotalPage pages of 45 rows hold fewer
        ' than all rows. For example, if TotalPage keeps 50/45 as 1, then 1 * 45 < 50 lifts it to
        ' 2.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage = TotalPage + 1


        ' Paging starts at the first row and first page for preview, print or export.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' Preview disables this form, passes it and txtDateFrom to the preview form, and
                ' hands that form the PrintDocument to render.
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDoc
            ElseIf pp = "print" Then
                ' Direct printing uses the default printer settings under this document name.
                PrintDoc.DocumentName = "WAVES-DayWiseStatement"
                PrintDoc.Print()
            Else
                ReportExport_DAYWISE()
            End If
        Else
            ' With no rows nothing is output; the form is re-enabled and focus returns to the
            ' start date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub


End Class
