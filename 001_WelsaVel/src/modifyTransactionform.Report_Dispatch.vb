' Builds a dispatch summary report from the transaction tables. First it selects the non-cancelled
' headers for a date range, narrowed by type, series, numbers, status, user and selected parties.
' It then takes either all of those headers or only the rows ticked in the grid, and totals their
' cash and credit amounts. Next it loads the summed item lines for those vouchers into repDt,
' adding marker rows for groups, separators and totals. Counts, totals, number lists and the page
' count stay in form fields, and the pp argument picks preview, direct print or export as the
' output.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Windows.Forms.DataVisualization.Charting
Imports TaxProEInvoice.API
Imports WavesWhatsApp
Partial Friend Class modifyTransactionform
    Inherits Form

    ''' <summary>
    ''' pp selects the output: "view" opens the preview form, "print" prints at once, and any other
    ''' value calls the export routine.
    ''' </summary>
    Sub Report_Dispatch(ByVal pp As String)
        Dim ps As New PrintDocument
        Dim stBill As String = String.Empty
        ' report_DispatchSummery draws each page when the document is previewed or printed, so it
        ' must be wired up before the document is handed to either path.
        AddHandler ps.PrintPage, AddressOf report_DispatchSummery
        RowPerPage = 47
        ' The code lists are later tested with .Length and pasted into IN clauses, so Nothing is
        ' turned into an empty string first; an empty list adds no filter.
        If myPartyCodeListReport = Nothing Then
            myPartyCodeListReport = ""
        End If
        If myCityCodeListReport = Nothing Then
            myCityCodeListReport = ""
        End If
        If myAreaCodeListReport = Nothing Then
            myAreaCodeListReport = ""
        End If
        If myRoutCodeListReport = Nothing Then
            myRoutCodeListReport = ""
        End If
        If myMrCodeListReport = Nothing Then
            myMrCodeListReport = ""
        End If
        If myGroupCodeListReport = Nothing Then
            myGroupCodeListReport = String.Empty
        End If
        ' Challan mode filters on the challan date and account 'N', while bill mode uses the bill
        ' date and account 'Y'. Both exclude cancelled rows and join to ledgername so the Party
        ' and Station ordering can use l.lname and l.city.
        If meChallan = False Then

            stBill = "select M.* from mdis m,ledgername l where l.id=m.codep and m.date>=? AND m.Date<=? and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='Y' and M.canc='N'"

        Else
            stBill = "select M.* from mdis m,ledgername l where l.id=m.codep and m.CHdate>=? AND m.CHDate<=? and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='N' and M.canc='N'"
        End If
        Dim filterValues As New List(Of String)
        ' Each series prefix becomes one positional parameter, and the prefix is compared with the
        ' same-length start of the number column.
        If MySeries.Series IsNot Nothing AndAlso MySeries.Series.Length > 0 Then
            Dim fn As String = "mid"
            ' The prefix function name depends on the database behind the connection: mid by
            ' default and substring for the server.
            If DataFrom = "server" Then
                fn = "substring"
            End If
            Dim mA() As String = Split(MySeries.Series, ",")
            stBill = stBill & " and ("
            For iK = 0 To mA.Length - 1
                Dim sv As String = mA(iK)
                ' Only values that contain a quote are unquoted, so 'AB' becomes AB while a bare
                ' AB is passed as is.
                If InStr(sv, "'") > 0 Then
                    sv = UnquoteFilterValue(sv)
                End If
                ' For series "A,BC" this appends " mid(m.<col>,1,1)=? or mid(m.<col>,1,2)=? or",
                ' and filterValues receives A then BC in placeholder order.
                stBill = stBill & " " & fn & "(m." & vcnname & ",1," & Len(sv) & ")=? or"
                filterValues.Add(sv)

            Next
            ' Cutting the last two characters drops the trailing "or" before the group is closed.
            stBill = Mid(stBill, 1, Len(stBill) - 2) & ")"

        End If

        ' Each listed number gets its own ? placeholder and value, appended after the series
        ' values so the parameter order keeps matching the text.
        If repNoFromTO.ToString.Length > 0 Then
            Dim noMarks As New List(Of String)
            For Each no As String In Split(repNoFromTO.ToString, ",")
                noMarks.Add("?")
                filterValues.Add(UnquoteFilterValue(Trim(no)))
            Next
            If meChallan Then

                stBill = stBill & " AND M.challan in (" & String.Join(",", noMarks) & ")"
            Else
                stBill = stBill & " AND M.vcn in (" & String.Join(",", noMarks) & ")"
            End If
        End If
        ' Only the Cash and Credit choices narrow by status; any other choice keeps every status,
        ' including SPLIT.
        If repStatus = "Cash" Then


            stBill = stBill & " AND M.status ='CASH' "

        ElseIf repStatus = "Credit" Then


            stBill = stBill & " AND M.status ='CREDIT' "

        End If
        ' When the user may only see their own transactions, a creator filter is added as the last
        ' placeholder. Its value is bound last below.
        Dim onlyOwn As Boolean = (UserPower.ShowTransaction = "O")
        If onlyOwn Then
            stBill = stBill & " and M.ceby=? "
        End If


        ' The party, city, area and route selections are all applied to m.codep; only the MR
        ' selection filters m.mr.
        If txtPartyReport.Text = "Selected" And myPartyCodeListReport.Length > 0 Then
            stBill = stBill & " and M.codep in (" & myPartyCodeListReport & ") "
        End If
        If txtCityReport.Text = "Selected" And myCityCodeListReport.Length > 0 Then
            stBill = stBill & " and M.codep in (" & myCityCodeListReport & ") "
        End If
        If txtAreaRerpot.Text = "Selected" And myAreaCodeListReport.Length > 0 Then
            stBill = stBill & " and M.codep in (" & myAreaCodeListReport & ") "
        End If
        If txtRoutReport.Text = "Selected" And myRoutCodeListReport.Length > 0 Then
            stBill = stBill & " and M.codep in (" & myRoutCodeListReport & ") "
        End If
        If txtMrReport.Text = "Selected" And myMrCodeListReport.Length > 0 Then
            stBill = stBill & " and M.mr in (" & myMrCodeListReport & ") "
        End If
        ' Date ordering goes by year, month and day, so the time part of the date does not affect
        ' the order. An unknown order choice falls back to date.
        If repOrder = "Date" Then
            If meChallan Then
                stBill = stBill & " ORDER BY YEAR(m.chdate),MONTH(m.chdate),DAY(m.chdate)"
            Else
                stBill = stBill & " ORDER BY YEAR(m.date),MONTH(m.date),DAY(m.date)"
            End If
        ElseIf repOrder = "Party" Then
            stBill = stBill & " ORDER BY l.lname "

        ElseIf repOrder = "Station" Then
            stBill = stBill & " ORDER BY l.city "

        ElseIf repOrder = "Status" Then
            stBill = stBill & " ORDER BY m.status "

        Else
            If meChallan Then
                stBill = stBill & " ORDER BY YEAR(m.chdate),MONTH(m.chdate),DAY(m.chdate)"
            Else
                stBill = stBill & " ORDER BY YEAR(m.date),MONTH(m.date),DAY(m.date)"
            End If
        End If

        ' The document number is always added as the final sort key, so the ORDER BY chosen above
        ' must already be present for this leading comma.
        If meChallan Then
            stBill = stBill & ",m.challan "
        Else
            stBill = stBill & ",m.vcn"
        End If

        ' rr turns true once the item loop reaches its first row whose flag differs from myFlag.
        ' From then on the rows belong to the returns section, and the page estimate adds room for
        ' it.
        Dim rr As Boolean = False
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        ' The connection is opened before Try, so the Finally block closes it on every path,
        ' including the early exit when nothing is found.
        Try


        Dim cm As New OleDbCommand
        cm.Connection = cn
        cm.CommandText = stBill
        ' OleDb binds parameters by position, not by name. The order here has to be both dates,
        ' then series and number values, then the creator, which matches the order of the ? marks.
        cm.Parameters.AddWithValue("@df", repDateFrom)
        cm.Parameters.AddWithValue("@dt", repDateTo)
        For fi As Integer = 0 To filterValues.Count - 1
            cm.Parameters.AddWithValue("@f" & fi, filterValues(fi))
        Next
        If onlyOwn Then
            ' The creator column holds an encrypted user name, so the current name is passed
            ' through EncryptData before comparing.
            cm.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
        End If

        repDa = New OleDbDataAdapter(cm)
        repDs = New DataSet
        Dim dRow As DataRow
        totCash = 0
        totCr = 0
        countBill = 0
        Dim strVcn As String = String.Empty
        noString = String.Empty
        noStringPrint = String.Empty
        ' "ALL RECORD" uses every header the query returns. Otherwise only the grid rows whose
        ' check cell is True are used, and the query result is not read.
        If txtSelected.Text = "ALL RECORD" Then
            repDa.Fill(repDs, "mdis")
            For ij As Integer = 0 To repDs.Tables("mdis").Rows.Count - 1
                dRow = repDs.Tables("mdis").Rows(ij)
                ' strVcn gathers voucher ids for the item query. noString gathers quoted numbers
                ' for its IN clause, and noStringPrint gathers the bare numbers for the printed
                ' list. lenOfNo keeps the width plus one of the last number seen.
                strVcn = strVcn & dRow("voucher") & ","
                If meChallan Then
                    lenOfNo = Len(dRow("challan")) + 1
                    noString = noString & "'" & dRow("challan") & "',"
                    noStringPrint = noStringPrint & dRow("challan") & ","
                Else
                    lenOfNo = Len(dRow("vcn")) + 1
                    noString = noString & "'" & dRow("vcn") & "',"
                    noStringPrint = noStringPrint & dRow("vcn") & ","
                End If

                ' CASH adds only cash, CREDIT adds only final, and SPLIT adds both. Rows with any
                ' other status add to neither total but are still counted.
                If dRow("status") = "CASH" Then
                    totCash = totCash + dRow("cash")
                    totCr = totCr + 0
                ElseIf dRow("status") = "CREDIT" Then
                    totCash = totCash + 0
                    totCr = totCr + dRow("final")
                ElseIf dRow("status") = "SPLIT" Then
                    totCash = totCash + dRow("cash")
                    totCr = totCr + dRow("final")
                End If
            Next
            countBill = repDs.Tables("mdis").Rows.Count
        Else
            ' This reads the same column names from the grid as from the header table, so the grid
            ' must expose check, voucher, challan or vcn, status, cash and final cells.
            For Each rs As DataGridViewRow In DGV.Rows
                If rs.Cells("check").Value = True Then
                    strVcn = strVcn & rs.Cells("voucher").Value & ","
                    If meChallan Then
                        lenOfNo = Len(rs.Cells("challan").Value) + 1
                        noString = noString & "'" & rs.Cells("challan").Value & "',"
                        noStringPrint = noStringPrint & rs.Cells("challan").Value & ","
                    Else
                        lenOfNo = Len(rs.Cells("vcn").Value) + 1
                        noString = noString & "'" & rs.Cells("vcn").Value & "',"
                        noStringPrint = noStringPrint & rs.Cells("vcn").Value & ","
                    End If
                    If rs.Cells("status").Value = "CASH" Then
                        totCash = totCash + rs.Cells("cash").Value
                        totCr = totCr + 0
                    ElseIf rs.Cells("status").Value = "CREDIT" Then
                        totCash = totCash + 0
                        totCr = totCr + rs.Cells("final").Value
                    ElseIf rs.Cells("status").Value = "SPLIT" Then
                        totCash = totCash + rs.Cells("cash").Value
                        totCr = totCr + rs.Cells("final").Value
                    End If
                    countBill = countBill + 1
                End If
            Next

        End If
        ' The trailing comma is removed from each list, so "'A1','A2'," becomes "'A1','A2'", which
        ' is valid inside IN (...).
        If noString.Length > 0 Then

            noString = Mid(noString, 1, Len(noString) - 1)
        End If
        If noStringPrint.Length > 0 Then

            noStringPrint = Mid(noStringPrint, 1, Len(noStringPrint) - 1)
        End If
        If strVcn.Length > 0 Then

            strVcn = Mid(strVcn, 1, Len(strVcn) - 1)
        End If
        ' An empty voucher list means nothing was selected, so the method stops after a message
        ' and no report table is built.
        If strVcn.Length = 0 Then
            MsgBox("No record found")
            Exit Sub
        End If

        ' Every column is untyped text. The tp column marks each row as item, itemR, comp, line,
        ' total or retu, and the other columns carry the display values.
        repDt = New DataTable
        repDt.Columns.Add("name")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("packing")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("mrp")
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
        Dim OrderFlag As String = String.Empty
        ' Ordering by flag keeps rows with the same flag together, which the single section switch
        ' in the loop depends on. When myFlag is "9" the order is descending, so flag 9 rows come
        ' before lower flags.
        If myFlag = "9" Then
            OrderFlag = " d.flag desc"
        Else
            OrderFlag = " d.flag "
        End If
        ' The optical layout also groups by the sph, cyl, axis and addd lens columns, so lines
        ' that differ only in those values are summed separately.
        If InStr(comptype, "OPTICAL") > 0 Then
            stBill = "select d.flag,d.code,d.batch,sum(d.qty) as qty,sum(d.free)as fqty,sum(d.qty+d.free) as totqty,d.pack,d.mrp,d.sph,d.cyl,d.axis,d.addd," & IIf(myMrCodeListReport.Length > 0, "d.mr,", "") & "i.billname,i.name,i.packing,s.sname from dis d,items i,supportall as s where d.voucher in (" & strVcn & ") and d.vcn in (" & noString & ") and i.code=d.code and s.code=i.gcode and s.sgcode='GROUP' and mfritem<>'DELETE' and mfritem<>'CANCEL'  "
            If myGroupCodeListReport.Length > 0 Then
                stBill = stBill & " and i.gcode in(" & myGroupCodeListReport & ") "
            End If
            ' d.mr is added to the select, group and order lists only when an MR filter is active.
            ' The loop reads rK("mr") only in that case.
            stBill = stBill & "  group by d.flag,d.code,d.batch,d.pack,d.mrp,d.sph,d.cyl,d.axis,d.addd,i.billname,i.name,i.packing,s.sname " & IIf(myMrCodeListReport.Length > 0, ",d.mr", "")

            If txtOrderReport.Text = "COMPANY" Then

                stBill = stBill & " order by " & OrderFlag & ", s.sname,i.billname"
            Else
                stBill = stBill & " order by " & OrderFlag & ",i.billname"
            End If
        Else
            stBill = "select d.flag,d.code,d.batch,sum(d.qty) as qty,sum(d.free)as fqty,sum(d.qty+d.free) as totqty,d.pack,d.mrp," & IIf(myMrCodeListReport.Length > 0, "d.mr,", "") & "i.billname,i.name,i.packing,s.sname from dis d,items i,supportall as s where d.voucher in (" & strVcn & ") and d.vcn in (" & noString & ") and i.code=d.code and s.code=i.gcode and s.sgcode='GROUP' and mfritem<>'DELETE' and mfritem<>'CANCEL' "

            If myGroupCodeListReport.Length > 0 Then
                stBill = stBill & " and i.gcode in(" & myGroupCodeListReport & ") "
            End If
            stBill = stBill & " group by d.flag,d.code,d.pack,d.mrp,d.batch,i.billname,i.name,i.packing,s.sname " & IIf(myMrCodeListReport.Length > 0, ",d.mr", "")
            ' With an MR filter the rows are sorted by d.mr first, so each MR heading row appears
            ' once before that MR's items.
            If myMrCodeListReport.Length > 0 Then
                If txtOrderReport.Text = "COMPANY" Then
                    stBill = stBill & " order by d.mr," & OrderFlag & ", s.sname,i.billname"
                Else
                    stBill = stBill & " order by d.mr," & OrderFlag & ", i.billname"
                End If
            Else
                If txtOrderReport.Text = "COMPANY" Then

                    stBill = stBill & " order by " & OrderFlag & ", s.sname,i.billname"
                Else
                    stBill = stBill & " order by " & OrderFlag & ", i.billname"
                End If
            End If
        End If

        ' This second query builds its lists from collected values, not parameters, and uses the
        ' same open connection.
        Dim tr As OleDbDataAdapter = New OleDbDataAdapter(stBill, cn)

        Dim tds As New DataSet

        tr.Fill(tds, "dis")
        countItem = tds.Tables("dis").Rows.Count
        countQty = 0
        countQty1 = 0
        countQty2 = 0
        countQtyR = 0
        Dim mult As Integer = 1
        Dim iC As Integer = 0
        Dim CompName As String = String.Empty
        Dim cMr As String = String.Empty
        ' mult stays 1 throughout, so every quantity below equals the summed quantity from the
        ' query.
        For Each rK As DataRow In tds.Tables("dis").Rows
            mult = 1
            ' The first row with another flag closes the main section. It adds a line, a total
            ' with its item count, another line and a retu heading, then resets the counters so
            ' the totals at the end count only the returns.
            If Val(rK("flag")) <> myFlag And rr = False Then
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                If countQty1 <> 0 Then
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = countQty2 & " : " & countQty1
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = countQty
                End If
                repDt.Rows(repDt.Rows.Count - 1)("billname") = "Items : " & iC

                countQty = 0
                countQty1 = 0
                countQty2 = 0
                iC = 0
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("billname") = "Receivable : SALES RETURNS"
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "retu"

                rr = True
            End If
            ' A heading row with the ledger name is added each time the MR changes, and again in
            ' the same way each time the group name changes.
            If myMrCodeListReport.Length > 0 AndAlso cMr <> rK("mr") Then
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "comp"
                repDt.Rows(repDt.Rows.Count - 1)("billname") = Get_LnameFrom_LedgerName(rK("mr"), "")
            End If
            If CompName <> rK("sname") Then
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "comp"
                repDt.Rows(repDt.Rows.Count - 1)("billname") = rK("sname")
            End If
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("name") = rK("name") & ""
            repDt.Rows(repDt.Rows.Count - 1)("billname") = rK("billname") & String.Empty
            repDt.Rows(repDt.Rows.Count - 1)("packing") = rK("packing")
            repDt.Rows(repDt.Rows.Count - 1)("mrp") = rK("mrp")
            ' Split display applies only when multi-unit billing is on, the pack is positive and
            ' stock is not kept in unit S. Otherwise the quantity is shown as qty, or as qty+free
            ' when free is above zero.
            If setting.MultiUnitBill = "Y" And Val(rK("pack") & String.Empty) > 0 And setting.StockInUnit <> "S" Then
                Dim qqnt As Double = (rK("qty") * mult) + (rK("fqty") * mult)

                ' For qty 25, free 5 and pack 12, qqnt is 30 and qqntQty is 2.5.
                Dim qqntQty As Double = qqnt / Val(rK("pack"))
                If setting.StockInUnit = "M" Then
                    ' Mode M shows whole packs and the leftover units: the example above gives "2
                    ' : 6.000", and the main totals add 2 and 6.
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Int(qqntQty) & " : " & Format((qqnt - (Int(qqntQty) * rK("pack"))), "0.000")
                    If Val(rK("flag")) = myFlag Then
                        countQty2 = countQty2 + Int(qqntQty)
                        countQty1 = countQty1 + qqnt - (Int(qqntQty) * rK("pack"))
                    Else
                        countQty2R = countQty2R + Int(qqntQty)
                        countQty1R = countQty1R + qqnt - (Int(qqntQty) * rK("pack"))
                    End If
                ElseIf setting.StockInUnit = "B" Then
                    ' Mode B shows whole packs and the full unit count: the same example gives "2
                    ' : 30.000".
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Int(qqntQty) & " : " & Format((qqnt), "0.000")
                    If Val(rK("flag")) = myFlag Then
                        countQty2 = countQty2 + Int(qqntQty)
                        countQty1 = countQty1 + qqnt
                    Else
                        countQty2R = countQty2R + Int(qqntQty)
                        countQty1R = countQty1R + qqnt
                    End If
                End If
            ElseIf rK("fqty") > 0 Then
                repDt.Rows(repDt.Rows.Count - 1)("qty") = (rK("qty") * mult) & "+" & rK("fqty") * mult
            Else
                repDt.Rows(repDt.Rows.Count - 1)("qty") = Val(rK("qty")) * mult
            End If

            ' The pack is formatted to DeciStock decimal places. With DeciStock 3 the format is
            ' "0.000".
            repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(rK("pack"), "0." & New String("0", Val(setting.DeciStock)))
            ' For optical companies the batch cell shows sph/cyl/axis/addd instead of the batch
            ' number.
            If InStr(comptype, "OPTICAL") > 0 Then
                repDt.Rows(repDt.Rows.Count - 1)("batch") = rK("sph") & "/" & rK("cyl") & "/" & rK("axis") & "/" & rK("addd")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("batch") = rK("batch")
            End If
            ' Rows with myFlag are tagged item and counted in countQty; all other rows are tagged
            ' itemR and counted in countQtyR.
            If Val(rK("flag")) = myFlag Then
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                countQty = countQty + (Val(rK("qty") + rK("fqty")) * mult)

            Else
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "itemR"
                countQtyR = countQtyR + (Val(rK("qty") + rK("fqty")) * mult)

            End If

            iC = iC + 1
            CompName = rK("sname")
            If myMrCodeListReport.Length > 0 Then
                cMr = rK("mr")
            End If
        Next
        ' The closing total for the main section is written only if the main section still has a
        ' nonzero count. When returns started, the counters were already reset, so this block is
        ' skipped.
        If countQty <> 0 Then
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
            If countQty1 <> 0 Then
                repDt.Rows(repDt.Rows.Count - 1)("qty") = countQty2 & " : " & countQty1
            Else
                repDt.Rows(repDt.Rows.Count - 1)("qty") = countQty
            End If
            repDt.Rows(repDt.Rows.Count - 1)("billname") = "Items : " & iC

            countQty = 0
            countQty1 = 0
            countQty2 = 0
            iC = 0
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
        End If
        ' When the split-unit counters are nonzero, the returns total shows them as packs and
        ' units; otherwise it shows the plain quantity sum.
        If countQtyR <> 0 Then
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
            If countQty1R <> 0 Then
                repDt.Rows(repDt.Rows.Count - 1)("qty") = countQty2R & " : " & countQty1R
            Else
                repDt.Rows(repDt.Rows.Count - 1)("qty") = countQtyR
            End If
            repDt.Rows(repDt.Rows.Count - 1)("billname") = "Items : " & iC

            countQtyR = 0
            countQty1R = 0
            countQty2R = 0
            iC = 0
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"

        End If
        Finally
            ' The connection is closed in Finally, even if a query or a grid value conversion
            ' throws.
            cn.Close()
        End Try

        ' lng is 70 divided by lenOfNo, truncated. For lenOfNo 6, lng is 11.
        lng = Int(70 / lenOfNo)
        If rr Then
            ' The estimated line count is the number of blocks of lng*lenOfNo characters in
            ' noStringPrint plus one, plus half the report rows (and 1.5 more when there is a
            ' returns section). Dividing by RowPerPage and adding a page when the result falls
            ' short rounds the page count up.
            TotalPage = ((Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + ((repDt.Rows.Count + 3) / 2)) / RowPerPage)
            If TotalPage * RowPerPage < Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + ((repDt.Rows.Count + 3) / 2) Then
                TotalPage = TotalPage + 1
            End If
        Else
            TotalPage = ((Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + (repDt.Rows.Count / 2)) / RowPerPage)
            If TotalPage * RowPerPage < Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + (repDt.Rows.Count / 2) Then
                TotalPage = TotalPage + 1
            End If
        End If
        ' The print position fields start at 1 for the output run that follows.
        curRow = 1
        curPage = 1
        pos = 1
        If repDt.Rows.Count > 0 Then

            ' In preview mode this form is disabled, and the preview form receives the page count,
            ' this form, the grid to refocus and the print document.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = Me.TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = ps
            ElseIf pp = "print" Then
                ps.Print()
            Else
                ReportExport_DispachSummery()
            End If
        Else
            MsgBox("No record found")
        End If

    End Sub

    ''' <summary>
    ''' Strips one pair of surrounding single quotes and turns each doubled quote inside into a
    ''' single one, so 'O''K' becomes O'K. Values without both outer quotes, or shorter than two
    ''' characters, are returned unchanged.
    ''' </summary>
    Private Shared Function UnquoteFilterValue(ByVal v As String) As String
        If v.Length >= 2 AndAlso v.StartsWith("'") AndAlso v.EndsWith("'") Then
            Return v.Substring(1, v.Length - 2).Replace("''", "'")
        End If
        Return v
    End Function


End Class
