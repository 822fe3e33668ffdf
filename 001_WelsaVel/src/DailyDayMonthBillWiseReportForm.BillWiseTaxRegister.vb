' Builds a bill-wise tax register of sales or purchases for a date range, then previews it, prints
' it or exports it. A filtered query reads the bill headers joined to ledger names and collects
' their voucher numbers. Those vouchers decide which tax-and-rate column pairs are added to the
' shared repDt table. Each bill becomes a row, optionally preceded by a date header row and
' followed by item rows, with subtotal rows wherever the sort key changes. Page counters are then
' set, and the PrintDocument, wired to report_BillWiseTaxRegisterPrint, goes to the preview form
' or the printer, or ReportExport_BILLWISE runs instead.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing
Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits Form

    ''' <summary>
    ''' pp selects the output: "view" opens the preview form, "print" prints directly, and any other
    ''' value exports. The filters, sort order and options are read from form fields, which must be
    ''' set before the call.
    ''' </summary>
    Public Sub Report_BillWiseTaxRegister(ByVal pp As String)
        Dim report As New PrintDocument
        Dim sql As String = String.Empty
        ' The page handler is attached before any data is loaded, but it only runs when the
        ' document is previewed or printed, and by then repDt is complete.
        AddHandler report.PrintPage, AddressOf Me.report_BillWiseTaxRegisterPrint
        ' Nothing is turned into an empty string here so that the later Length checks can treat an
        ' unset filter and a blank filter the same way.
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
        ' A store of "Z" is cleared just like a missing one, so no store filter is applied; in
        ' that case myStoreName is left unchanged.
        If myStore = Nothing Then
            myStore = ""
            myStoreName = ""
        ElseIf myStore = "Z" Then
            myStore = ""
        End If
        ' RowPerPage is used in the page count after the rows are built.
        RowPerPage = 45
        ' The two ? placeholders take the date range, bound by position in the order the
        ' parameters are added below. Bills must have account 'Y'.
        sql = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where (m.date>=? AND m.Date<=?) and l.id=m.codep and m.account='Y'"
        ' Each report choice ORs its bill types inside one parenthesis, and "YES" in txtOther adds
        ' one more type. For example, "SALE - S/R" with YES appends " and (m.type='S' OR
        ' m.type='R' or m.type='L') ". A choice that matches none of these texts adds no type
        ' filter.
        If myReportFor = "sale" Then
            If txtReportFor.Text = "SALE" Then sql += " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            If txtReportFor.Text = "SALE - S/R" Then sql += " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            If txtReportFor.Text = "SALE - S/R - S/W" Then sql += " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            If txtReportFor.Text = "SALE RETURN" Then sql += " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            If txtReportFor.Text = "S/R SCRAPE WASTE" Then sql += " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            If txtReportFor.Text = "REPLACEMENT" Then sql += " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        Else
            If txtReportFor.Text = "PURCHASE" Then sql += " and (m.type='P'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            If txtReportFor.Text = "PURCHASE - P/R" Then sql += " and (m.type='P' OR m.type='B'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            If txtReportFor.Text = "PURCHASE - P/R - S/W" Then sql += " and (m.type='P' OR m.type='B' or m.type='Q'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            If txtReportFor.Text = "PURCHASE RETURN" Then sql += " and (m.type='B'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            If txtReportFor.Text = "P/R SCRAPE WASTE" Then sql += " and (m.type='Q'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            If txtReportFor.Text = "REPLACEMENT" Then sql += " and (m.type='C'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
        End If
        ' Each code list is pasted unchanged into IN (...), so it must already be a
        ' comma-separated list of SQL values. Several lists are ANDed, so a bill must match every
        ' list that is given.
        If myMrId IsNot Nothing Then
            If myMrId.Length > 0 Then
                sql += " and m.mr in (" & myMrId & ") "
            End If
        End If
        If myAreaCodeList IsNot Nothing Then
            If myAreaCodeList.Length > 0 Then
                sql += " and m.codep in (" & myAreaCodeList & ") "
            End If
        End If
        If myRoutCodeList IsNot Nothing Then
            If myRoutCodeList.Length > 0 Then
                sql += " and m.codep in (" & myRoutCodeList & ") "
            End If
        End If
        If myPartyCodeList IsNot Nothing Then
            If myPartyCodeList.Length > 0 Then
                sql += " and m.codep in (" & myPartyCodeList & ") "
            End If
        End If
        If myCityCodeList IsNot Nothing Then
            If myCityCodeList.Length > 0 Then
                sql += " and m.codep in (" & myCityCodeList & ") "
            End If
        End If
        If mySeries IsNot Nothing Then
            If mySeries.Length > 0 Then
                ' The server backend uses substring and the local one uses mid. For a series "AB",
                ' the first 2 characters of vcn or challan must equal "AB". Quotes are doubled to
                ' keep the literal intact.
                If DataFrom = "server" Then
                    sql += " AND (substring(m.vcn,1," & Len(mySeries) & ")='" & Replace(mySeries, "'", "''") & "' or substring(m.challan,1," & Len(mySeries) & ")='" & Replace(mySeries, "'", "''") & "') "
                Else
                    sql += " AND (mid(m.vcn,1," & Len(mySeries) & ")='" & Replace(mySeries, "'", "''") & "' or mid(m.challan,1," & Len(mySeries) & ")='" & Replace(mySeries, "'", "''") & "') "
                End If

            End If
        End If
        If myStore IsNot Nothing Then
            If myStore.Length > 0 Then
                If myStore <> "Z" Then
                    sql += " and m.godwon='" & Replace(myStore, "'", "''") & "' "
                End If
            End If
        End If
        If mySalesLedgerCodeList IsNot Nothing Then
            If mySalesLedgerCodeList.Length > 0 Then
                ' Including '' in both IN lists lets bills with a blank sales or tax ledger pass.
                ' Only the sales list's length decides whether this clause is added at all.
                sql += " and (m.salun in (''," & mySalesLedgerCodeList & ") OR m.taxun in (''," & mySalesTaxLedgerCodeList & ")) "
            End If
        End If

        If repStatus = "Cash" Then
            sql += " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            sql += " AND M.status ='CREDIT' "
        End If
        ' Bills whose cash and final amounts are both zero are left out.
        sql += " and (m.cash<>0 or m.final<>0) "
        ' Date order sorts on the year, month and day parts, so the time of day plays no part in
        ' the order. The subtotal logic below relies on rows with the same key being adjacent.
        If repOrder = "Date" Then
            sql += "ORDER BY year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"
        ElseIf repOrder = "Party" Then
            sql += " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            sql += " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            sql += " ORDER BY m.status "
        End If

        Dim rDs As DataSet
        Dim rDr As DataRow

        Dim tcash As Double = 0
        Dim tfinal As Double = 0
        Dim tgross As Double = 0
        Dim tdisc As Double = 0
        Dim ttax As Double = 0
        Dim tother As Double = 0
        Dim troff As Double = 0

        Dim curDate As Date

        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        ' Finally closes the connection even if one of the many queries in this block fails.
        Try
        Dim cmd As New OleDbCommand
        cmd.Connection = conn
        cmd.CommandText = sql
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        cmd.Parameters.AddWithValue("@cdf", repDateFrom)
        cmd.Parameters.AddWithValue("@cdt", repDateTo)
        repDa = New OleDbDataAdapter(cmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")
        Dim voucher As String = String.Empty
        ' Collects the voucher numbers as a comma list for the head query. For example, vouchers
        ' 12 and 15 give "12,15,", and the trailing comma is removed below to give "12,15".
        For Each r As DataRow In repDs.Tables("mdis").Rows
            voucher = voucher & r("voucher") & ","
        Next
        If voucher.Length > 0 Then
            voucher = Mid(voucher, 1, Len(voucher) - 1)
        End If

        cmd = New OleDbCommand
        cmd.Connection = conn
        ' An empty sales ledger list becomes IN (null), which keeps the SQL valid and matches no
        ' rows.
        cmd.CommandText = "select * from supportall where scode in (" & IIf(String.IsNullOrEmpty(mySalesLedgerCodeList), "null", mySalesLedgerCodeList) & ") and (sgcode='J61' or sgcode='J62') "
        repDa = New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        repDa.Fill(dt)
        repDt = New DataTable
        ' Each support row adds two columns, named by its scode and tcode. These names must not
        ' repeat each other or any of the fixed column names added next.
        For Each r As DataRow In dt.Rows
            repDt.Columns.Add(r("scode"))
            repDt.Columns.Add(r("tcode"))
        Next
        ' Columns added by name alone are string columns, so every amount below is stored as
        ' already-formatted text.
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("voucher")
        repDt.Columns.Add("account")
        repDt.Columns.Add("status")

        repDt.Columns.Add("gross")
        repDt.Columns.Add("disc")
        repDt.Columns.Add("tax")
        repDt.Columns.Add("other")
        repDt.Columns.Add("roff")

        repDt.Columns.Add("billname")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("free")
        repDt.Columns.Add("pack")
        repDt.Columns.Add("rate")
        repDt.Columns.Add("amount")

        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")

        ' tp marks each row's kind: "order" for a date header, "job" for a bill, "item" for an
        ' item line, and "total" for a subtotal.
        repDt.Columns.Add("tp")

        'Head Sale Tax
        sql = "select v.*,l.lname,l.city,l.stno from vouchers as v,ledgername as l where l.id=v.pcode and v.book='S' and v.pcode in(" & IIf(voucher.Length > 0, voucher, "null") & ") "
        ' Reads the tax code and rate entries for the selected vouchers. These decide the extra
        ' tax columns, and "null" again stands in when there are no vouchers.
        repDa = New OleDbDataAdapter(sql, conn)
        ' The field starts as Nothing, which Fill refuses; each run fills a new table.
        dtHead = New DataTable
        repDa.Fill(dtHead)

        For Each r As DataRow In dtHead.Rows
            ' headLength grows by 26 for tax codes starting with "T" and by 14 for every other
            ' code.
            If Mid(r.Item("tax"), 1, 1) = "T" Then
                headLength += 26
            Else
                headLength += 14
            End If

            Dim columnName As String = Trim(r.Item("tax")) & Replace(Math.Round(Val(r.Item("ssta")), 2), ".", "")
            repDt.Columns.Add(columnName)
            repDt.Columns.Add(columnName & "tax")
        Next

        Dim bankDetailSaleTax As String = String.Empty
        Dim INC As String = String.Empty
        Dim VAT As String = String.Empty
        ' Walks the bills in query order. Each bill adds one row plus any header, item and
        ' subtotal rows around it.
        For i As Integer = 0 To repDs.Tables("mdis").Rows.Count - 1
            rDr = repDs.Tables("mdis").Rows(i)
            ' Only in Date order, a header row is inserted whenever the date changes. curDate
            ' starts at the default Date value, so the first bill normally gets a header.
            If repOrder = "Date" And curDate <> repDs.Tables("mdis").Rows(i).Item("date").ToString Then
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(rDr("date"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "order"
                curDate = rDr("date")
            End If

            repDt.Rows.Add()

            repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(rDr("date"), "dd-MM-yyyy")
            repDt.Rows(repDt.Rows.Count - 1).Item("challan") = rDr("vcn")
            ' When patient entry is on and gene1 holds text, the name becomes "<lname> (<gene1>)".
            ' Otherwise it is the plain ledger name.
            If setting.AskPatient = "Y" Then
                If Not IsDBNull(rDr("gene1")) Then
                    If rDr("gene1") <> "" Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("lname") = rDr("lname") & " (" & rDr("gene1") & ")"
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("lname") = rDr("lname")
                    End If
                Else : repDt.Rows(repDt.Rows.Count - 1).Item("lname") = rDr("lname")
                End If
            Else : repDt.Rows(repDt.Rows.Count - 1).Item("lname") = rDr("lname")
            End If
            repDt.Rows(repDt.Rows.Count - 1).Item("city") = rDr("city")

            ' A cancelled bill shows only the cancel marker. Its amounts are blank, it is left out
            ' of every running total, and it gets no item lines.
            If rDr("canc") = "Y" Then
                repDt.Rows(repDt.Rows.Count - 1).Item("cash") = ""
                repDt.Rows(repDt.Rows.Count - 1).Item("final") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1).Item("total") = ""

                repDt.Rows(repDt.Rows.Count - 1).Item("gross") = ""
                repDt.Rows(repDt.Rows.Count - 1).Item("disc") = ""
                repDt.Rows(repDt.Rows.Count - 1).Item("tax") = ""
                repDt.Rows(repDt.Rows.Count - 1).Item("other") = ""
                repDt.Rows(repDt.Rows.Count - 1).Item("roff") = ""

            Else

                ' Types R, W, B and Q are shown negated, with cash reduced by rfndexia when
                ' present. For example, cash 500, rfndexia 50 and final 200 show as -450, -200 and
                ' a total of -650.
                If rDr("type") = "R" Or rDr("type") = "W" Or rDr("type") = "B" Or rDr("type") = "Q" Then
                    If Not IsDBNull(rDr("rfndexia")) Then
                        ' The format "0." followed by Deci zeros fixes the decimals. With Deci 2
                        ' the pattern is "0.00", so 7.5 shows as "7.50".
                        repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format((rDr("cash") - rDr("rfndexia")) * -1, "0." & New String("0", setting.Deci))
                    Else : repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(rDr("cash") * -1, "0." & New String("0", setting.Deci))
                    End If
                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(rDr("final") * -1, "0." & New String("0", setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format((rDr("cash") - IIf(IsDBNull(rDr("rfndexia")), 0, rDr("rfndexia")) + rDr("final")) * -1, "0." & New String("0", setting.Deci))
                Else
                    If Not IsDBNull(rDr("rfndexia")) Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(rDr("cash") - rDr("rfndexia"), "0." & New String("0", setting.Deci))
                    Else : repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(rDr("cash"), "0." & New String("0", setting.Deci))
                    End If

                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(rDr("final"), "0." & New String("0", setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(rDr("cash") - IIf(IsDBNull(rDr("rfndexia")), 0, rDr("rfndexia")) + rDr("final"), "0." & New String("0", setting.Deci))
                End If

                ' Sums this bill's line amounts and tax amounts for each tax code and rate pair.
                ' Each pair fills its matching column pair in the bill row.
                sql = "select sum(ammmount) as amount,sum(sstaamo) as taxamo,tax,ssta from dis where voucher=" & rDr("voucher") & " group by tax,ssta "
                repDa = New OleDbDataAdapter(sql, conn)
                Dim bDt As New DataTable
                repDa.Fill(bDt)
                For Each bDr As DataRow In bDt.Rows
                    Dim columnName As String = Trim(bDr.Item("tax")) & Replace(Math.Round(Val(bDr.Item("ssta")), 2), ".", "")
                    repDt.Rows(repDt.Rows.Count - 1).Item(columnName) = Format(bDr("amount"), "0." & New String("0", setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item(columnName & "tax") = Format(bDr("taxamo"), "0." & New String("0", setting.Deci))
                Next

                ' Gross is amountt plus amountp plus amounte.
                repDt.Rows(repDt.Rows.Count - 1).Item("gross") = Format(rDr("amountt") + rDr("amountp") + rDr("amounte"), "0." & New String("0", setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("disc") = Format(rDr("discount"), "0." & New String("0", setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("tax") = Format(rDr("taxamo"), "0." & New String("0", setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("other") = Format(rDr("othamt1") + rDr("othamt2") + rDr("othamt3"), "0." & New String("0", setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("roff") = Format(rDr("round"), "0." & New String("0", setting.Deci))

                ' Returns and waste count negative in the cash and final totals, as their rows show.
                Dim sgn As Integer = If(rDr("type") = "R" Or rDr("type") = "W" Or rDr("type") = "B" Or rDr("type") = "Q", -1, 1)
                ' Cash and final totals use the sign, so returns reduce the group totals. For
                ' example, sales of 1000 followed by a return of 300 give a tcash of 700.
                If Not IsDBNull(rDr("rfndexia")) Then
                    tcash += sgn * (rDr("cash") - rDr("rfndexia"))
                Else : tcash += sgn * rDr("cash")
                End If

                tfinal += sgn * rDr("final")
                ' Gross, discount, tax, other and round-off are added without the sign, just as
                ' their row values are never negated.
                tgross += rDr("amountt") + rDr("amountp") + rDr("amounte")
                tdisc += rDr("discount")
                ttax += rDr("taxamo")
                tother += rDr("othamt1") + rDr("othamt2") + rDr("othamt3")
                troff += rDr("round")
            End If
            ' Voucher, account and the "job" marker are set for cancelled bills as well.
            repDt.Rows(repDt.Rows.Count - 1).Item("voucher") = rDr("voucher")
            repDt.Rows(repDt.Rows.Count - 1).Item("account") = rDr("account")
            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "job"

            ' Item lines are added only when item detail is requested and the bill is not
            ' cancelled. Lines with zero quantity, or marked DELETE or CANCEL, are excluded.
            If repItem = "Yes" And rDr("canc") = "N" Then
                ' With meChallan on, account 'C' bills match lines by challan and other bills
                ' match them by vcn, in both cases using the bill's challan value. With meChallan
                ' off, lines match on the bill's vcn. Adding "" turns a DBNull into an empty
                ' string before the quotes are doubled.
                If meChallan = True Then
                    If rDr("account") = "C" Then
                        sql = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.billname from dis d,items i where d.voucher=" & rDr("voucher") & " and d.challan='" & Replace(rDr("challan") & "", "'", "''") & "' and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    Else
                        sql = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.billname from dis d,items i where d.voucher=" & rDr("voucher") & " and d.vcn='" & Replace(rDr("challan") & "", "'", "''") & "' and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    End If
                Else
                    sql = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.billname from dis d,items i where d.voucher=" & rDr("voucher") & " and d.vcn='" & Replace(rDr("vcn") & "", "'", "''") & "' and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                End If
                Dim da As New OleDbDataAdapter(sql, conn)
                rDs = New DataSet
                da.Fill(rDs, "dis")
                For Each drtt As DataRow In rDs.Tables("dis").Rows
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("billname") = drtt.Item("billname")
                    repDt.Rows(repDt.Rows.Count - 1).Item("batch") = drtt.Item("batch")
                    ' Quantities use the DeciStock decimal places and money uses Deci. The amount
                    ' column is taken from rate_qty.
                    repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(drtt.Item("qty"), "0." & New String("0", Val(setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1).Item("free") = Format(drtt.Item("free"), "0." & New String("0", Val(setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1).Item("pack") = Format(drtt.Item("pack"), "0." & New String("0", Val(setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1).Item("rate") = Format(drtt.Item("rate"), "0." & New String("0", setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("amount") = Format(drtt.Item("rate_qty"), "0." & New String("0", setting.Deci))

                    repDt.Rows(repDt.Rows.Count - 1).Item("sph") = drtt.Item("rout")
                    repDt.Rows(repDt.Rows.Count - 1).Item("cyl") = drtt.Item("area")
                    repDt.Rows(repDt.Rows.Count - 1).Item("axis") = drtt.Item("mr")
                    repDt.Rows(repDt.Rows.Count - 1).Item("addi") = drtt.Item("asm")

                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "item"
                Next
            End If
            ' The last bill always closes with a total row. Every other bill closes its group only
            ' when the active sort key differs from the next bill's. Any other order value never
            ' matches, so a single total covers everything.
            If repTotal = "Yes" Then
                If i = repDs.Tables("mdis").Rows.Count - 1 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(tcash, "0." & New String("0", setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(tfinal, "0." & New String("0", setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(tcash + tfinal, "0." & New String("0", setting.Deci))

                    repDt.Rows(repDt.Rows.Count - 1).Item("gross") = Format(tgross, "0." & New String("0", setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("disc") = Format(tdisc, "0." & New String("0", setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("tax") = Format(ttax, "0." & New String("0", setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("other") = Format(tother, "0." & New String("0", setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("roff") = Format(troff, "0." & New String("0", setting.Deci))

                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"

                    ' Resetting after each total row means each subtotal covers only its own
                    ' group. For example, party order A, A, B gives a total for A after the second
                    ' row and a total for B at the end.
                    tcash = 0
                    tfinal = 0
                    tgross = 0
                    tdisc = 0
                    ttax = 0
                    tother = 0
                    troff = 0
                Else
                    ' The next row is read at i + 1, which is safe because the last index is
                    ' handled in the branch above. Station compares city with "" appended, so a
                    ' null city compares as an empty one.
                    If (rDr("date") <> repDs.Tables("mdis").Rows(i + 1).Item("date").ToString And repOrder = "Date") Or (rDr("codep") <> repDs.Tables("mdis").Rows(i + 1).Item("codep").ToString And repOrder = "Party") Or (rDr("city") & "" <> repDs.Tables("mdis").Rows(i + 1).Item("city").ToString & "" And repOrder = "Station") Or (rDr("status") <> repDs.Tables("mdis").Rows(i + 1).Item("status").ToString And repOrder = "Status") Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1).Item("billname") = repOrder & " Total : "
                        repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(tcash, "0." & New String("0", setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(tfinal, "0." & New String("0", setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(tcash + tfinal, "0." & New String("0", setting.Deci))

                        repDt.Rows(repDt.Rows.Count - 1).Item("gross") = Format(tgross, "0." & New String("0", setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("disc") = Format(tdisc, "0." & New String("0", setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("tax") = Format(ttax, "0." & New String("0", setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("other") = Format(tother, "0." & New String("0", setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("roff") = Format(troff, "0." & New String("0", setting.Deci))

                        repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"

                        tcash = 0
                        tfinal = 0
                        tgross = 0
                        tdisc = 0
                        ttax = 0
                        tother = 0
                        troff = 0
                    End If
                End If
            End If
        Next
        Finally
            conn.Close()
        End Try
        ' The check adds a page whenever the stored page count times 45 falls short of the row
        ' count. For example, if 100 rows are stored as 2 pages, 90 < 100 brings it to 3.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then
            TotalPage += 1
        End If
        tcash = 0 : tfinal = 0
        ' The page handler starts from row 1 on page 1.
        curRow = 1 : curPage = 1

        ' With no rows, no document is shown. A message appears instead, and the form is
        ' re-enabled with focus on the start date.
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open. The preview form receives
                ' this form and the field to focus, so it can hand control back.
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = report
            ElseIf pp = "print" Then
                ' The document name is the name the print job takes.
                report.DocumentName = "WAVES-BillWiseStatement"
                report.Print()
            Else
                ReportExport_BILLWISE()
            End If
        Else
            MsgBox("No record found") : Me.Enabled = True : txtDateFrom.Focus()
        End If
    End Sub
End Class
