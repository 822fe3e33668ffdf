' Builds a bill-wise tax register from sales bill headers (mdis joined to ledgername), filtered by
' the form's selection fields, and sends it to print preview, the printer or an export. Matching
' bills are read first and their voucher numbers are collected. Those numbers choose the tax rates
' that become column pairs in repDt. The loop then adds rows tagged in "tp": "order" for date
' headers, "job" for bills, "item" for lines and "total" for group totals. The print handler
' report_BillWiseTaxRegisterPrint reads the shared form state, so repDt, RowPerPage, TotalPage,
' curRow and curPage must all be set before the document is shown or printed.
Imports System.Data.OleDb
Imports WavesControlsLib

Partial Public Class SecondarySalesReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp selects the output: "view" opens the preview form, "print" prints straight away, and any
    ''' other value runs ReportExport.
    ''' </summary>
    Sub Report_BillWiseTaxRegister(ByVal pp As String)

        ' Each page this document requests is drawn by report_BillWiseTaxRegisterPrint, which is
        ' wired to PrintPage just below.
        Dim myPrintDocument As New Printing.PrintDocument

        Dim qry As String = String.Empty
        Dim cmd As OleDbCommand
        Dim dr, dr1 As DataRow
        ' gt adds up cash less rfndexia, ct final, Ptotal gross, amount discount, Pcash taxamo,
        ' tax the other charges and roff the rounding. All seven go back to zero after each total
        ' row.
        Dim gt, ct, amount, tax, roff As Double
        Dim Ptotal, Pcash As Double
        ' Holds the date of the last "order" header row. It starts at the default Date, which
        ' differs from every bill date, so in Date order the first bill always gets a header.
        Dim DateTo As Date


        AddHandler myPrintDocument.PrintPage, AddressOf report_BillWiseTaxRegisterPrint


        ' A filter left as Nothing is set to an empty string, so the Length checks below treat it
        ' as no filter.
        If myPartyCodeList = Nothing Then myPartyCodeList = ""
        If myCityCodeList = Nothing Then myCityCodeList = ""
        If myAreaCodeList = Nothing Then myAreaCodeList = ""
        If myRoutCodeList = Nothing Then myRoutCodeList = ""
        If myMrId = Nothing Then myMrId = ""
        If mySeries = Nothing Then mySeries = ""
        ' The store value "Z" means all stores and is cleared so no godwon condition is added.
        ' When the store is Nothing, its display name is cleared as well.
        If myStore = Nothing Then
            myStore = ""
            myStoreName = ""
        ElseIf myStore = "Z" Then
            myStore = ""
        End If

        ' Used below to work out TotalPage, and shared with the print handler, which lays out that
        ' many rows per page.
        RowPerPage = 45

        ' The two ? placeholders take the date range. Only bills with account='Y' that have a
        ' matching party ledger row are read.
        qry = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where (m.date>=? AND m.Date<=?) and l.id=m.codep and m.account='Y'"
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            qry = qry & " AND mid(m.vcn,1," & Len(mySeries) & ")='" & Replace(mySeries, "'", "''") & "' "
        End If

        ' txtReportFor chooses the mdis.type codes. When txtOther is "YES", type 'L' joins the
        ' same parenthesised OR, and IIf closes the bracket in both cases. For example, "SALE -
        ' S/R" with YES gives " and (m.type='S' OR m.type='R' or m.type='L') ". Any other text
        ' adds no type condition.
        If txtReportFor.Text = "SALE" Then
            qry = qry & " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE - S/R" Then
            qry = qry & " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
            qry = qry & " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE RETURN" Then
            qry = qry & " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
            qry = qry & " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "REPLACEMENT" Then
            qry = qry & " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        End If

        ' The MR and code lists are pasted into IN (...) unchanged, so they must already be
        ' comma-separated SQL values. Each list is a separate AND, so a bill must match every list
        ' that is set.
        If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then
            qry = qry & " and m.mr in (" & (myMrId) & ") "
        End If

        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
            qry = qry & " and m.codep in (" & (myAreaCodeList) & ") "
        End If

        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
            qry = qry & " and m.codep in (" & (myRoutCodeList) & ") "
        End If

        If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
            qry = qry & " and m.codep in (" & (myPartyCodeList) & ") "
        End If

        If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then
            qry = qry & " and m.codep in (" & (myCityCodeList) & ") "
        End If

        ' With DataFrom "server" the query uses substring(); otherwise it uses the Jet-style
        ' Mid(). A bill matches when either vcn or challan starts with the series text.
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            If DataFrom = "server" Then
                qry = qry & " AND (substring(m.vcn,1," & Len(mySeries) & ")='" & (Replace(mySeries, "'", "''") & "' or substring(m.challan,1," & Len(mySeries) & ")='" & (Replace(mySeries, "'", "''") & "') "))
            Else
                qry = qry & " AND (mid(m.vcn,1," & Len(mySeries) & ")='" & Replace(mySeries, "'", "''") & "' or mid(m.challan,1," & Len(mySeries) & ")='" & Replace(mySeries, "'", "''") & "') "
            End If
        End If

        If myStore IsNot Nothing AndAlso myStore.Length > 0 AndAlso myStore <> "Z" Then
            qry = qry & " and m.godwon='" & Replace(myStore, "'", "''") & "' "
        End If

        ' This check runs only when the sales ledger list is set. A bill passes when salun is
        ' blank or listed, or when taxun is blank or in the sales tax ledger list.
        If mySalesLedgerCodeList IsNot Nothing AndAlso mySalesLedgerCodeList.Length > 0 Then
            qry = qry & " and (m.salun in (''," + mySalesLedgerCodeList + ") OR m.taxun in (''," + mySalesTaxLedgerCodeList + ")) "
        End If

        ' Any repStatus other than "Cash" or "Credit" leaves both statuses in.
        If repStatus = "Cash" Then
            qry = qry & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            qry = qry & " AND M.status ='CREDIT' "
        End If

        ' Bills where both cash and final are zero are dropped.
        qry = qry & " and (m.cash<>0 or m.final<>0) "

        ' Date order sorts on the date parts of chdate, then challan, then the bill date, then
        ' vcn. Group totals are cut by comparing each bill with the next, so the sort key must
        ' match the key checked in the total logic at the end of the loop.
        If repOrder = "Date" Then
            qry = qry & "ORDER BY year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"
        ElseIf repOrder = "Party" Then
            qry = qry & " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            qry = qry & " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            qry = qry & " ORDER BY m.status "


        End If

        ' This one connection serves every query in the method and is closed after the loop.
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        cmd = New OleDbCommand
        cmd.Connection = cn

        cmd.CommandText = qry
        ' OleDb matches parameters to ? placeholders by position, not by name, so the first two
        ' values fill the from and to dates in that order.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)

        cmd.Parameters.AddWithValue("@cdf", repDateFrom)
        cmd.Parameters.AddWithValue("@cdt", repDateTo)

        repDa = New OleDbDataAdapter(cmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")

        ' Builds a comma list of the selected bills' voucher numbers. For example, 101 and 102
        ' give "101,102," and the trailing comma is trimmed to "101,102".
        Dim vouchers As String = String.Empty
        For Each dr1 In repDs.Tables("mdis").Rows
            vouchers = vouchers & dr1("voucher") & ","
        Next
        If vouchers.Length > 0 Then vouchers = Mid(vouchers, 1, Len(vouchers) - 1)

        cmd = New OleDbCommand
        cmd.Connection = cn

        ' Reads supportall rows for the sales ledger codes with sgcode J61 or J62. Each row adds
        ' two columns, named by its scode and its tcode.
        cmd.CommandText = "select * from supportall where scode in (" + mySalesLedgerCodeList + ") and (sgcode='J61' or sgcode='J62') "
        repDa = New OleDbDataAdapter(cmd)
        Dim vouchersTD As New DataTable
        repDa.Fill(vouchersTD)

        ' Every repDt column is created without a type, so values are stored as text. The print
        ' handler looks columns up by these names.
        repDt = New DataTable
        For Each dr In vouchersTD.Rows
            repDt.Columns.Add(dr("scode"))
            repDt.Columns.Add(dr("tcode"))
        Next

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
        repDt.Columns.Add("tp")

        ' Fills dtHead with 'S' book vouchers whose pcode is in the bill voucher list. Each row
        ' yields a tax column pair and widens headLength.
        qry = "select v.*,l.lname,l.city,l.stno from vouchers as v,ledgername as l where l.id=v.pcode and v.book='S' and v.pcode in(" + vouchers + ") "
        repDa = New OleDbDataAdapter(qry, cn)
        repDa.Fill(dtHead)


        For Each dr In dtHead.Rows
            ' Tax codes starting with "T" get 26 width units; every other code gets 14.
            If Mid(dr("tax"), 1, 1) = "T" Then
                headLength = headLength + 26
            Else
                headLength = headLength + 14
            End If

            ' The column name is the trimmed tax code plus the rate rounded to two places with the
            ' point removed, so tax "VAT" at 12.5 becomes "VAT125". The rule at the bill tax
            ' lookup must build the same name, or writing to the column fails.
            Dim taxname As String = Trim(dr("tax")) & Replace(Math.Round(Val(dr("ssta")), 2), ".", "")
            repDt.Columns.Add(taxname)
            repDt.Columns.Add(taxname & "tax")

        Next

        Dim lastorderDate As String = String.Empty
        Dim lastorderParty As String = String.Empty
        Dim lastorderCity As String = String.Empty
        Dim i As Integer
        ' Each bill adds an optional date header, its own "job" row, optional item rows and an
        ' optional total row, in that order.
        For i = 0 To repDs.Tables("mdis").Rows.Count - 1
            dr = repDs.Tables("mdis").Rows(i)
            ' In Date order, a header row is added whenever this bill's date differs from the last
            ' header's date.
            If repOrder = "Date" And DateTo <> repDs.Tables("mdis").Rows(i)("date").ToString Then

                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("date"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"

                DateTo = dr("date")
            End If
            repDt.Rows.Add()

            repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("date"), "dd-MM-yyyy")
            repDt.Rows(repDt.Rows.Count - 1)("challan") = dr("vcn")


            ' With AskPatient "Y", a non-null, non-blank gene1 is added after the party name in
            ' parentheses.
            If setupmodule.Setting.AskPatient = "Y" Then
                If Not IsDBNull(dr("gene1")) Then
                    If dr("gene1") <> "" Then
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname") & " (" & dr("gene1") & ")"
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname")
                    End If
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname")
                End If
            Else
                repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname")
            End If

            repDt.Rows(repDt.Rows.Count - 1)("city") = dr("city")
            ' A cancelled bill shows "** CANCEL **" with blank amounts. It skips the tax lookup
            ' and adds nothing to the running totals.
            If dr("canc") = "Y" Then
                repDt.Rows(repDt.Rows.Count - 1)("cash") = ""
                repDt.Rows(repDt.Rows.Count - 1)("final") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1)("total") = ""

                repDt.Rows(repDt.Rows.Count - 1)("gross") = ""
                repDt.Rows(repDt.Rows.Count - 1)("disc") = ""
                repDt.Rows(repDt.Rows.Count - 1)("tax") = ""
                repDt.Rows(repDt.Rows.Count - 1)("other") = ""
                repDt.Rows(repDt.Rows.Count - 1)("roff") = ""

            Else
                ' Sale returns (R) and scrap/waste (W) are shown negated. Cash is reduced by
                ' rfndexia when present: with cash 500, rfndexia 50 and Deci 2, the cell shows
                ' "-450.00".
                If dr("type") = "R" Or dr("type") = "W" Then

                    If Not IsDBNull(dr("rfndexia")) Then
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format((dr("cash") - dr("rfndexia")) * (-1), "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format((dr("cash")) * (-1), "0." & New String("0", setupmodule.Setting.Deci))
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format((dr("final")) * (-1), "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(((dr("cash") + dr("final")) * (-1)), "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    If Not IsDBNull(dr("rfndexia")) Then
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format((dr("cash") - dr("rfndexia")), "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format((dr("cash")), "0." & New String("0", setupmodule.Setting.Deci))
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format((dr("final")), "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(((dr("cash") + dr("final"))), "0." & New String("0", setupmodule.Setting.Deci))
                End If

                ' Sums the bill's dis lines for each tax and rate, then writes amount and tax into
                ' the column pair named by the same rule used for dtHead.
                qry = "select sum(ammmount) as amount,sum(sstaamo) as taxamo,tax,ssta from dis where voucher=" & dr("voucher") & " group by tax,ssta "
                repDa = New OleDbDataAdapter(qry, cn)
                Dim dtTax As New DataTable
                repDa.Fill(dtTax)
                For Each dr1 In dtTax.Rows


                    Dim taxname As String = Trim(dr1("tax")) & Replace(Math.Round(Val(dr1("ssta")), 2), ".", "")

                    repDt.Rows(repDt.Rows.Count - 1)(taxname) = Format(dr1("amount"), "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)(taxname & "tax") = Format(dr1("taxamo"), "0." & New String("0", setupmodule.Setting.Deci))

                Next

                ' Gross is amountt + amountp + amounte, and "other" is the sum of the three othamt
                ' fields. The format "0." plus Deci zeros gives "0.00" when Deci is 2.
                repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(dr("amountt") + dr("amountp") + dr("amounte"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(dr("discount"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(dr("taxamo"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("other") = Format(dr("othamt1") + dr("othamt2") + dr("othamt3"), "0." & New String("0", setupmodule.Setting.Deci))

                repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(dr("round"), "0." & New String("0", setupmodule.Setting.Deci))

                ' The running totals take this bill's stored values as they are. They are written
                ' out at the next total row.
                If Not IsDBNull(dr("rfndexia")) Then
                    gt = gt + dr("cash") - dr("rfndexia")
                Else
                    gt = gt + dr("cash")
                End If

                ct = ct + dr("final")
                Ptotal = Ptotal + dr("amountt") + dr("amountp") + dr("amounte")
                amount = amount + dr("discount")
                Pcash = Pcash + dr("taxamo")
                tax = tax + dr("othamt1") + dr("othamt2") + dr("othamt3")
                roff = roff + dr("round")
            End If

            repDt.Rows(repDt.Rows.Count - 1)("voucher") = dr("voucher")
            repDt.Rows(repDt.Rows.Count - 1)("account") = dr("account")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"

            ' Item rows are added only for uncancelled bills when repItem is "Yes". With
            ' meChallan, an account "C" bill matches dis.challan to the bill's challan, and other
            ' bills match dis.vcn to it. Without meChallan, dis.vcn is matched to the bill's vcn.
            ' Zero-quantity, DELETE and CANCEL lines are left out.
            If repItem = "Yes" And dr("canc") = "N" Then
                If meChallan Then
                    If dr("account") = "C" Then
                        qry = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.billname from dis d,items i where d.voucher=" & dr("voucher") & " and d.challan='" & Replace(dr("challan") & "", "'", "''") & "' and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    Else
                        qry = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.billname from dis d,items i where d.voucher=" & dr("voucher") & " and d.vcn='" & Replace(dr("challan") & "", "'", "''") & "' and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    End If
                Else
                    qry = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.billname from dis d,items i where d.voucher=" & dr("voucher") & " and d.vcn='" & Replace(dr("vcn") & "", "'", "''") & "' and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                End If
                Dim itemda As New OleDbDataAdapter(qry, cn)
                Dim items As New DataSet
                itemda.Fill(items, "dis")
                For Each dr1 In items.Tables("dis").Rows
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = dr1("billname")
                    repDt.Rows(repDt.Rows.Count - 1)("batch") = dr1("batch")
                    ' Quantity, free and pack use DeciStock decimal places, while rate and amount
                    ' use Deci.
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(dr1("qty"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("free") = Format(dr1("free"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(dr1("pack"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(dr1("rate"), "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("amount") = Format(dr1("rate_qty"), "0." & New String("0", setupmodule.Setting.Deci))
                    ' The rout, area, mr and asm values from dis go into the sph, cyl, axis and
                    ' addi columns.
                    repDt.Rows(repDt.Rows.Count - 1)("sph") = dr1("rout")
                    repDt.Rows(repDt.Rows.Count - 1)("cyl") = dr1("area")
                    repDt.Rows(repDt.Rows.Count - 1)("axis") = dr1("mr")
                    repDt.Rows(repDt.Rows.Count - 1)("addi") = dr1("asm")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                Next
            End If

            ' A total row follows the last bill, or any bill whose repOrder key differs from the
            ' next bill's. And binds tighter than Or, so each clause pairs a key change with its
            ' own order. For example, in Party order, codep 12 followed by 15 puts a total after
            ' the bill for 12. An unlisted repOrder gets only the final total.
            If repTotal = "Yes" Then
                If i = repDs.Tables("mdis").Rows.Count - 1 Then


                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(gt, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(ct, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(gt + ct, "0." & New String("0", setupmodule.Setting.Deci))


                    repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(Ptotal, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(amount, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(Pcash, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("other") = Format(tax, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(roff, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    gt = 0
                    ct = 0
                    Ptotal = 0
                    amount = 0
                    Pcash = 0
                    tax = 0
                    roff = 0
                ElseIf dr("date") <> repDs.Tables("mdis").Rows(i + 1)("date").ToString And repOrder = "Date" Or _
                    dr("codep") <> repDs.Tables("mdis").Rows(i + 1)("codep").ToString And repOrder = "Party" Or _
                    (dr("city") & "") <> ((repDs.Tables("mdis").Rows(i + 1)("city").ToString) & "") And repOrder = "Station" Or _
                    dr("status") <> repDs.Tables("mdis").Rows(i + 1)("status").ToString And repOrder = "Status" Then

                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(gt, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(ct, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(gt + ct, "0." & New String("0", setupmodule.Setting.Deci))

                    repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(Ptotal, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(amount, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(Pcash, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("other") = Format(tax, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(roff, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    gt = 0
                    ct = 0
                    Ptotal = 0
                    amount = 0
                    Pcash = 0
                    tax = 0
                    roff = 0
                End If
            End If
        Next


        cn.Close()
        ' The next line adds one page whenever TotalPage pages of RowPerPage rows cannot hold
        ' every row.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage = TotalPage + 1
        gt = 0
        ct = 0
        ' Both counters restart at 1 so the print handler begins at the first row of the first
        ' page.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then

            ' The form is disabled while the preview is open. The preview is given this form and
            ' txtDateFrom so it can return focus when it closes.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = myPrintDocument
            ElseIf pp = "print" Then
                ' This name labels the job in the print queue.
                myPrintDocument.DocumentName = "WAVES-BillWiseStatement"
                myPrintDocument.Print()
            Else
                ReportExport()
            End If
        Else
            ' When there are no rows, nothing is output, and the form is re-enabled with focus on
            ' the start date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If


    End Sub

End Class
