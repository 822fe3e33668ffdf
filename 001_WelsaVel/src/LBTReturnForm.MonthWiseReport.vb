' Builds a month-wise summary of sale and return vouchers and sends it to preview, printing or
' export. Report_MonthWise builds a parameterised OleDb query from the form's filter fields and
' reads the matching vouchers. It then folds consecutive rows of the same month into one repDt row
' holding cash and credit sale, return and net amounts, an optional item count and the voucher
' range covered. The grand totals, repDt and the paging counters stay in form-level fields, and
' report_MonthWisePrint is attached as the PrintPage handler.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports WelsaVel.CompanyModule

Partial Public Class LBTReturnForm
    Inherits Form

    ''' <summary>
    ''' pp picks the output: "view" opens the preview form, "print" prints directly, and any other
    ''' value calls ReportExport; all filters come from form fields rather than parameters.
    ''' </summary>
    Public Sub Report_MonthWise(ByVal pp As String)
        Dim PrintDoc As New PrintDocument
        Dim qry As String = String.Empty

        ' A new PrintDocument is created on each call, so the handler is attached once per
        ' document and not stacked across runs.
        AddHandler PrintDoc.PrintPage, AddressOf report_MonthWisePrint

        ' In VB, comparing a String to Nothing is also true for "", so a null or empty filter ends
        ' up as "" and the later Length checks never meet a null.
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

        ' A store of "Z" is cleared here, so it never reaches the godwon filter; a missing store
        ' also blanks myStoreName.
        If myStore = Nothing Then
            myStore = ""
            myStoreName = ""
        ElseIf myStore = "Z" Then
            myStore = ""
        End If

        ' Fixed at 45 rows per page; TotalPage below is derived from this.
        RowPerPage = 45

        ' A voucher qualifies if either its date or its chdate lies in the range; these four ?
        ' placeholders are always the first four parameters.
        qry = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l " &
              "where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and l.id=m.codep and m.account<>'C' and m.canc='N' "

        ' Matches vouchers whose vcn begins with the series; for "AB", Len gives 2, so the test is
        ' mid(m.vcn,1,2)=?.
        If Not mySeries Is Nothing AndAlso mySeries.Length > 0 Then
            qry &= " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
        End If


        ' Each report type maps to a set of m.type codes, and "YES" in txtTinNo also admits type
        ' 'L'; any other txtType text adds no type filter.
        If txtType.Text = "SALE" Then
            qry &= " and (m.type='S'" & IIf(txtTinNo.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtType.Text = "SALE - S/R" Then
            qry &= " and (m.type='S' OR m.type='R'" & IIf(txtTinNo.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtType.Text = "SALE - S/R - S/W" Then
            qry &= " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtTinNo.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtType.Text = "SALE RETURN" Then
            qry &= " and (m.type='R'" & IIf(txtTinNo.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtType.Text = "S/R SCRAPE WASTE" Then
            qry &= " and (m.type='W'" & IIf(txtTinNo.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtType.Text = "REPLACEMENT" Then
            qry &= " and (m.type='O'" & IIf(txtTinNo.Text = "YES", " or m.type='L') ", ") ")
        End If

        If Not myMrId Is Nothing AndAlso myMrId.Length > 0 Then
            qry &= " and m.mr=? "
        End If
        ' The code lists are spliced in as written and must already be comma-separated SQL values;
        ' each non-empty list is ANDed, so a voucher must appear in every list given.
        If Not myAreaCodeList Is Nothing AndAlso myAreaCodeList.Length > 0 Then
            qry &= " and m.codep in (" & myAreaCodeList & ") "
        End If
        If Not myRoutCodeList Is Nothing AndAlso myRoutCodeList.Length > 0 Then
            qry &= " and m.codep in (" & myRoutCodeList & ") "
        End If

        If Not myPartyCodeList Is Nothing AndAlso myPartyCodeList.Length > 0 Then
            qry &= " and m.codep in (" & myPartyCodeList & ") "
        End If
        If Not myCityCodeList Is Nothing AndAlso myCityCodeList.Length > 0 Then
            qry &= " and m.codep in (" & myCityCodeList & ") "
        End If

        If Not mySeries Is Nothing AndAlso mySeries.Length > 0 Then
            qry &= " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
        End If

        ' The inner "Z" test never fails here because "Z" was cleared above; the store placeholder
        ' is added only for a non-empty store.
        If Not myStore Is Nothing AndAlso myStore.Length > 0 Then
            If Not myStore = "Z" Then
                qry &= " and m.godwon=? "
            End If
        End If


        ' Any repStatus other than "Cash" or "Credit" leaves all statuses in, which lets the SPLIT
        ' branch below apply.
        If repStatus = "Cash" Then
            qry &= " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            qry &= " AND M.status ='CREDIT' "
        End If
        qry &= " and (m.cash<>0 or m.final<>0) "
        ' The grouping loop depends on this order, since it closes a month when the next row's
        ' month differs; rows of one month must be adjacent.
        qry &= "ORDER BY year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"


        Dim ConS As New OleDbConnection

        ConS.ConnectionString = connectionString
        ' Opened before Try, so a failed Open skips the Finally; the connection also stays open
        ' through the loop for the per-voucher item queries.
        ConS.Open()
        Try
        Dim cmd As New OleDbCommand
        cmd.Connection = ConS
        cmd.CommandText = qry
        ' OleDb binds ? placeholders by position and ignores these names, so parameters must be
        ' added in the order their placeholders appear in qry.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)

        cmd.Parameters.AddWithValue("@cdf", repDateFrom)
        cmd.Parameters.AddWithValue("@cdt", repDateTo)

        ' Same order as in the query text: series, then mr, then the second series, then store,
        ' each added only under the condition that added its placeholder.
        If Not mySeries Is Nothing AndAlso mySeries.Length > 0 Then
            cmd.Parameters.AddWithValue("@series1", mySeries)
        End If
        If Not myMrId Is Nothing AndAlso myMrId.Length > 0 Then
            cmd.Parameters.AddWithValue("@mr", myMrId)
        End If
        If Not mySeries Is Nothing AndAlso mySeries.Length > 0 Then
            cmd.Parameters.AddWithValue("@series2", mySeries)
        End If
        If Not myStore Is Nothing AndAlso myStore.Length > 0 AndAlso Not myStore = "Z" Then
            cmd.Parameters.AddWithValue("@store", myStore)
        End If

        repDa = New OleDbDataAdapter(cmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")

        ' Columns.Add with only a name creates String columns, so the amounts are stored as text.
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

        Dim rw As DataRow
        Dim tmpDt As Date = Nothing
        Dim tmpChallan As String = String.Empty
        Dim tmpCash As Double = 0
        Dim tmpCashR As Double = 0
        Dim tmpCashTotal As Double = 0
        Dim tmpCredit As Double = 0
        Dim tmpCreditR As Double = 0
        Dim tmpCreditTotal As Double = 0

        ' Grand totals are form-level and grow once per closed month group, so they must be zeroed
        ' before the loop.
        totcashSale = 0
        totcashReturn = 0 : totcashTotal = 0
        totcreditSale = 0 : totcreditReturn = 0 : totcreditTotal = 0

        Dim tmpTotal As Double = 0
        Dim tmpCount As Integer = 0
        For i As Integer = 0 To repDs.Tables("mdis").Rows.Count - 1
            rw = repDs.Tables("mdis").Rows(i)
            ' tmpCount 0 marks the first row of a new group; its vcn, or its challan when vcn is
            ' empty, becomes the start of the range label.
            If tmpCount = 0 Then
                ' Concatenating "" turns a DBNull vcn into "", so an empty or null vcn falls back
                ' to challan.
                tmpChallan = IIf((rw("vcn") & "") = "", rw("challan"), rw("vcn"))
                tmpCount = 1
            End If

            ' Returns (R) and scrap waste (W) add to the return columns: CASH adds cash, CREDIT
            ' adds final, and SPLIT adds both; other statuses add nothing.
            If rw("type") = "R" Or rw("type") = "W" Then
                If rw("status") = "CASH" Then
                    tmpCash += 0
                    tmpCashR += rw("cash")
                    tmpCashTotal = tmpCash - tmpCashR
                ElseIf rw("status") = "CREDIT" Then
                    tmpCredit += 0
                    tmpCreditR += rw("final")
                    tmpCreditTotal = tmpCredit - tmpCreditR
                ElseIf rw("status") = "SPLIT" Then
                    tmpCash += 0
                    tmpCashR += rw("cash")
                    tmpCashTotal = tmpCash - tmpCashR

                    tmpCredit += 0
                    tmpCreditR += rw("final")
                    tmpCreditTotal = tmpCredit - tmpCreditR
                End If
            Else
                ' Sales add to the sale columns; for SPLIT the credit side uses the credit field,
                ' not final. Net is sale minus return, e.g. cash 500 and cash return 120 give 380.
                If rw("status") = "CASH" Then
                    tmpCash += rw("cash")
                    tmpCashR += 0
                    tmpCashTotal = tmpCash - tmpCashR
                ElseIf rw("status") = "CREDIT" Then
                    tmpCredit += rw("final")
                    tmpCreditR += 0
                    tmpCreditTotal = tmpCredit - tmpCreditR
                ElseIf rw("status") = "SPLIT" Then
                    tmpCash += rw("cash")
                    tmpCashR += 0
                    tmpCashTotal = tmpCash - tmpCashR

                    tmpCredit += rw("credit")
                    tmpCreditR += 0
                    tmpCreditTotal = tmpCredit - tmpCreditR
                End If
            End If

            ' Adds one count query per voucher against the still-open connection, summing dis rows
            ' that share this voucher into the group's item total.
            If repItem = "Yes" Then
                Dim qItm As String = "select count(vcn) as c from dis where voucher=?"
                Dim daItm As New OleDbDataAdapter(qItm, ConS)
                daItm.SelectCommand.Parameters.AddWithValue("@voucher", rw("voucher"))
                Dim dsItm As New DataSet
                daItm.Fill(dsItm, "items")
                tmpTotal += dsItm.Tables("items").Rows(0)("c")
            End If

            ' The last row always closes the current group; without this branch the final month
            ' would be dropped.
            If i = repDs.Tables("mdis").Rows.Count - 1 Then
                tmpCount = 0

                ' Appends the closing voucher, so challan reads as "first - last" for the month.
                tmpChallan += " - " & IIf((rw("vcn") & "") = "", rw("challan"), rw("vcn"))
                repDt.Rows.Add()


                If (rw("vcn") & "") = "" Then
                    ' Label is the first three letters of the month name plus the last two year
                    ' digits; a vcn-less row dated in March 2023 gives "Mar-23".
                    repDt.Rows(repDt.Rows.Count - 1).Item("date") = Mid((MonthName(Month(rw("chDate"))) & ""), 1, 3) & "-" & Mid(Year(rw("chDate")).ToString, 3, 2)
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("date") = Mid((MonthName(Month(rw("date"))) & ""), 1, 3) & "-" & Mid(Year(rw("date")).ToString, 3, 2)
                End If


                repDt.Rows(repDt.Rows.Count - 1).Item("challan") = tmpChallan
                repDt.Rows(repDt.Rows.Count - 1).Item("cashSale") = tmpCash
                repDt.Rows(repDt.Rows.Count - 1).Item("cashReturn") = tmpCashR
                repDt.Rows(repDt.Rows.Count - 1).Item("cashTotal") = tmpCashTotal
                repDt.Rows(repDt.Rows.Count - 1).Item("creditSale") = tmpCredit
                repDt.Rows(repDt.Rows.Count - 1).Item("creditReturn") = tmpCreditR
                repDt.Rows(repDt.Rows.Count - 1).Item("creditTotal") = tmpCreditTotal
                repDt.Rows(repDt.Rows.Count - 1).Item("items") = tmpTotal
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "job"

                ' The group's amounts are added to the grand totals and the accumulators are
                ' zeroed for the next month.
                totcashSale += tmpCash : totcashReturn += tmpCashR : totcashTotal += tmpCashTotal
                totcreditSale += tmpCredit : totcreditReturn += tmpCreditR : totcreditTotal += tmpCreditTotal
                tmpCash = 0 : tmpCashR = 0 : tmpCashTotal = 0
                tmpCredit = 0 : tmpCreditR = 0 : tmpCreditTotal = 0
                tmpTotal = 0

            ElseIf rw("vcn") & "" = String.Empty Then
                If Month(rw("chdate")) <> Month(repDs.Tables("mdis").Rows(i + 1)("chdate")) Then
                    tmpCount = 0
                    tmpChallan += " - " & IIf((rw("vcn") & "") = "", rw("challan"), rw("vcn"))
                    repDt.Rows.Add()

                    If (rw("vcn") & "") = "" Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("date") = Mid((MonthName(Month(rw("chDate"))) & ""), 1, 3) & "-" & Mid(Year(rw("chDate")).ToString, 3, 2)
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("date") = Mid((MonthName(Month(rw("date"))) & ""), 1, 3) & "-" & Mid(Year(rw("date")).ToString, 3, 2)
                    End If

                    repDt.Rows(repDt.Rows.Count - 1).Item("challan") = tmpChallan
                    repDt.Rows(repDt.Rows.Count - 1).Item("cashSale") = tmpCash
                    repDt.Rows(repDt.Rows.Count - 1).Item("cashReturn") = tmpCashR
                    repDt.Rows(repDt.Rows.Count - 1).Item("cashTotal") = tmpCashTotal
                    repDt.Rows(repDt.Rows.Count - 1).Item("creditSale") = tmpCredit
                    repDt.Rows(repDt.Rows.Count - 1).Item("creditReturn") = tmpCreditR
                    repDt.Rows(repDt.Rows.Count - 1).Item("creditTotal") = tmpCreditTotal
                    repDt.Rows(repDt.Rows.Count - 1).Item("items") = tmpTotal
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "job"

                    totcashSale += tmpCash : totcashReturn += tmpCashR : totcashTotal += tmpCashTotal
                    totcreditSale += tmpCredit : totcreditReturn += tmpCreditR : totcreditTotal += tmpCreditTotal
                    tmpCash = 0 : tmpCashR = 0 : tmpCashTotal = 0
                    tmpCredit = 0 : tmpCreditR = 0 : tmpCreditTotal = 0
                    tmpTotal = 0

                End If
            ElseIf Month(rw("date")) <> Month(repDs.Tables("mdis").Rows(i + 1)("date")) Then
                ' A row with a vcn instead compares its date month with the next row's date.
                tmpCount = 0
                tmpChallan += " - " & IIf((rw("vcn") & "") = "", rw("challan"), rw("vcn"))
                repDt.Rows.Add()


                If (rw("vcn") & "") = "" Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("date") = Mid((MonthName(Month(rw("chDate"))) & ""), 1, 3) & "-" & Mid(Year(rw("chDate")).ToString, 3, 2)
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("date") = Mid((MonthName(Month(rw("date"))) & ""), 1, 3) & "-" & Mid(Year(rw("date")).ToString, 3, 2)
                End If

                repDt.Rows(repDt.Rows.Count - 1).Item("challan") = tmpChallan
                repDt.Rows(repDt.Rows.Count - 1).Item("cashSale") = tmpCash
                repDt.Rows(repDt.Rows.Count - 1).Item("cashReturn") = tmpCashR
                repDt.Rows(repDt.Rows.Count - 1).Item("cashTotal") = tmpCashTotal
                repDt.Rows(repDt.Rows.Count - 1).Item("creditSale") = tmpCredit
                repDt.Rows(repDt.Rows.Count - 1).Item("creditReturn") = tmpCreditR
                repDt.Rows(repDt.Rows.Count - 1).Item("creditTotal") = tmpCreditTotal
                repDt.Rows(repDt.Rows.Count - 1).Item("items") = tmpTotal
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "job"

                totcashSale += tmpCash : totcashReturn += tmpCashR : totcashTotal += tmpCashTotal
                totcreditSale += tmpCredit : totcreditReturn += tmpCreditR : totcreditTotal += tmpCreditTotal
                tmpCash = 0 : tmpCashR = 0 : tmpCashTotal = 0
                tmpCredit = 0 : tmpCreditR = 0 : tmpCreditTotal = 0
                tmpTotal = 0

            End If
        Next

        Finally
            ' Closing in Finally releases the connection even if filling or grouping throws.
            ConS.Close()
        End Try

        ' With 50 rows, 50/45 gives about 1.11; if TotalPage holds 1, then 1*45 < 50 and a second
        ' page is added.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1

        ' Both counters are reset to 1 before the document is shown or printed.
        curRow = 1
        curPage = 1


        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' This form stays disabled while the preview is open; the preview form gets this
                ' form and txtDateFrom through FromForm and FromFormFocus.
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDoc

            ElseIf pp = "print" Then
                ' Printing goes straight to the default printer settings under this document name,
                ' with no dialog.
                PrintDoc.DocumentName = "WAVES-DayWiseStatement"
                PrintDoc.Print()
            Else
                ' Any pp other than "view" or "print" sends the data to ReportExport instead.
                ReportExport()
            End If
        Else
            ' With no rows, the form is re-enabled and focus returns to the start date so the user
            ' can change the filters.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If

    End Sub


End Class
