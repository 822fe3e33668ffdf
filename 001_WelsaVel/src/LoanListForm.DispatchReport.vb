' Builds a dispatch summary from dispatch headers and their item lines, then previews, prints or
' exports it. Report_Dispatch first reads headers from mdis for the chosen period, filters and
' sort order, or takes the ticked grid rows instead. While doing so it totals cash and credit and
' collects voucher and bill numbers. Those numbers drive a second, grouped query on dis, whose
' rows are flattened into repDt as tagged rows (item, itemR, comp, line, total, retu) with section
' totals. Form-level fields such as repDt, noStringPrint, lenOfNo, lng, TotalPage, curRow and
' curPage are shared with the PrintPage handler report_DispatchSummery and with the Excel export,
' so they must be filled here before preview, print or export starts.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Net.Mail

Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp picks the output: "view" opens the preview form, "print" sends the report straight to the
    ''' printer, and any other value runs the Excel export.
    ''' </summary>
    Public Sub Report_Dispatch(ByVal pp As String)
        Dim report As New PrintDocument
        Dim myqry As String = String.Empty

        ' The handler renders pages from repDt and the form fields set below; it runs once per
        ' page when preview or printing starts.
        AddHandler report.PrintPage, AddressOf Me.report_DispatchSummery

        ' Lines per page; the TotalPage estimate near the end divides by this.
        RowPerPage = 47

        ' Filter lists are turned from Nothing into empty strings so the later .Length checks,
        ' including those inside the item query, can run on them.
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

        ' Invoice mode filters on m.date with account 'Y', challan mode on m.CHdate with account
        ' 'N'; both drop cancelled entries. The two ? markers take repDateFrom and repDateTo in
        ' that order.
        If meChallan = False Then


            myqry = "select M.* from mdis m,ledgername l where l.id=m.codep and m.date>=? AND m.Date<=? and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='Y' and M.canc='N'"
        Else
            myqry = "select M.* from mdis m,ledgername l where l.id=m.codep and m.CHdate>=? AND m.CHDate<=? and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='N' and M.canc='N'"
        End If


        ' The series test compares the leading characters of the number, e.g. series "AB" gives
        ' left(m.vcn,2)=? so "AB105" matches. Its marker follows the two date markers.
        If mySeries IsNot Nothing Then
            If mySeries.Length > 0 Then
                If meChallan = True Then
                    myqry += " and left(m.challan," & Len(mySeries) & ")=? "
                Else
                    myqry += " and left(m.vcn," & Len(mySeries) & ")=? "

                End If
            End If
        End If


        ' repNoFromTO is pasted into the IN list as text, so it must already be a comma-separated
        ' list in SQL syntax.
        If repNoFromTO.ToString.Length > 0 Then
            If meChallan = True Then
                myqry += " AND M.challan in (" & repNoFromTO & ")"
            Else
                myqry += " AND M.vcn in (" & repNoFromTO & ")"
            End If
        End If

        If repStatus = "Cash" Then
            myqry += " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            myqry += " AND M.status ='CREDIT' "
        End If
        ' With ShowTransaction "O", only entries created by the current user are listed; the
        ' stored creator is compared with the encrypted user name.
        If UserPower.ShowTransaction = "O" Then
            myqry += " and M.ceby=? "
        End If


        If txtPartyReport.Text = "Selected" And myPartyCodeListReport.Length > 0 Then
            myqry += " and M.codep in (" & myPartyCodeListReport & ") "

        End If


        ' City, area and route selections all filter m.codep, so these lists hold party ids, not
        ' city, area or route codes.
        If txtCityReport.Text = "Selected" And myCityCodeListReport.Length > 0 Then
            myqry += " and M.codep in (" & myCityCodeListReport & ") "

        End If

        If txtAreaRerpot.Text = "Selected" And myAreaCodeListReport.Length > 0 Then
            myqry += " and M.codep in (" & myAreaCodeListReport & ") "

        End If

        If txtRoutReport.Text = "Selected" And myRoutCodeListReport.Length > 0 Then
            myqry += " and M.codep in (" & myRoutCodeListReport & ") "

        End If

        If txtMrReport.Text = "Selected" And myMrCodeListReport.Length > 0 Then
            myqry += " and M.mr in (" & myMrCodeListReport & ") "

        End If


        ' Sorting by year, month and day ignores the time part, so records of one day tie and fall
        ' to the number column added below. An unknown repOrder sorts by date.
        If repOrder = ("Date") Then
            If meChallan = True Then
                myqry += " ORDER BY YEAR(m.chdate),MONTH(m.chdate),DAY(m.chdate)"
            Else
                myqry += " ORDER BY YEAR(m.date),MONTH(m.date),DAY(m.date)"
            End If
        ElseIf repOrder = "Party" Then
            myqry += " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            myqry += " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            myqry += " ORDER BY m.status "
        Else
            If meChallan = True Then
                myqry += " ORDER BY YEAR(m.chdate),MONTH(m.chdate),DAY(m.chdate)"
            Else
                myqry += " ORDER BY YEAR(m.date),MONTH(m.date),DAY(m.date)"
            End If
        End If
        ' Every branch above ends with an ORDER BY, so the number column is appended to it as the
        ' last sort key.
        If meChallan = True Then
            myqry += ",m.challan "
        Else
            myqry += ",m.vcn"
        End If

        ' The Finally below closes this connection even when the method leaves early for lack of
        ' records.
        Dim con1 As New OleDb.OleDbConnection
        con1.ConnectionString = connectionString
        con1.Open()
        Try
        Dim cmdL As New OleDb.OleDbCommand
        cmdL.Connection = con1
        cmdL.CommandText = myqry
        ' OleDb binds ? markers by position, not by name, so parameters must be added in marker
        ' order: from date, to date, series, creator.
        cmdL.Parameters.AddWithValue("@df", repDateFrom)
        cmdL.Parameters.AddWithValue("@dt", repDateTo)
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            cmdL.Parameters.AddWithValue("@series", mySeries)
        End If
        If UserPower.ShowTransaction = "O" Then
            cmdL.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
        End If

        repDa = New OleDb.OleDbDataAdapter(cmdL)
        repDs = New DataSet
        Dim repDr As DataRow
        totCash = 0
        totCr = 0
        countBill = 0
        Dim gstring As String = String.Empty
        ' voucherValues and noValues feed the parameterised IN lists of the item query. noString
        ' keeps a quoted list and noStringPrint an unquoted one for the printed number block.
        Dim voucherValues As New List(Of Object)
        Dim noValues As New List(Of Object)
        noString = String.Empty
        noStringPrint = String.Empty
        ' "ALL RECORD" uses every header the query returns; any other value uses only grid rows
        ' ticked in the check column, and the header query is never filled.
        If txtSelected.Text = "ALL RECORD" Then
            repDa.Fill(repDs, "mdis")
            For rowNo As Integer = 0 To repDs.Tables("mdis").Rows.Count - 1
                repDr = repDs.Tables("mdis").Rows(rowNo)
                gstring = gstring & repDr("voucher") & ","
                voucherValues.Add(repDr("voucher"))

                If meChallan = True Then
                    ' lenOfNo is overwritten on each row, so the last number's length plus one
                    ' (for its comma) sizes the printed number layout, e.g. "1234" gives 5.
                    lenOfNo = Len(repDr("challan")) + 1
                    noString = noString & "'" & repDr("challan") & "',"
                    noValues.Add(repDr("challan"))
                    noStringPrint = noStringPrint & repDr("challan") & ","
                Else
                    lenOfNo = Len(repDr("vcn")) + 1
                    noString = noString & "'" & repDr("vcn") & "',"
                    noValues.Add(repDr("vcn"))
                    noStringPrint = noStringPrint & repDr("vcn") & ","
                End If


                ' CASH adds only the cash amount, CREDIT only final, SPLIT both; any other status
                ' adds to neither total but is still counted as a bill.
                If repDr("status") = "CASH" Then
                    totCash += repDr("cash")
                    totCr += 0
                ElseIf repDr("status") = "CREDIT" Then
                    totCash += 0
                    totCr += repDr("final")
                ElseIf repDr("status") = "SPLIT" Then
                    totCash += repDr("cash")
                    totCr += repDr("final")
                End If
            Next
            countBill = repDs.Tables("mdis").Rows.Count
        Else
            For Each row1 As DataGridViewRow In DGV.Rows
                If row1.Cells("check").Value = True Then
                    gstring = gstring & row1.Cells("voucher").Value & ","
                    voucherValues.Add(row1.Cells("voucher").Value)
                    If meChallan = True Then
                        lenOfNo = Len(row1.Cells("challan").Value) + 1
                        noString = noString & "'" & row1.Cells("challan").Value & "',"
                        noValues.Add(row1.Cells("challan").Value)
                        noStringPrint = noStringPrint & row1.Cells("challan").Value & ","
                    Else
                        lenOfNo = Len(row1.Cells("vcn").Value) + 1

                        noString = noString & "'" & row1.Cells("vcn").Value & "',"
                        noValues.Add(row1.Cells("vcn").Value)
                        noStringPrint = noStringPrint & row1.Cells("vcn").Value & ","
                    End If


                    If row1.Cells("status").Value = "CASH" Then
                        totCash += row1.Cells("cash").Value
                        totCr += 0
                    ElseIf row1.Cells("status").Value = "CREDIT" Then
                        totCash += 0
                        totCr += row1.Cells("final").Value
                    ElseIf row1.Cells("status").Value = "SPLIT" Then
                        totCash += row1.Cells("cash").Value
                        totCr += row1.Cells("final").Value
                    End If
                    countBill += 1
                End If
            Next
        End If
        ' Each list loses its trailing comma, e.g. "'A1','A2'," becomes "'A1','A2'".
        If noString.Length > 0 Then
            noString = Mid(noString, 1, Len(noString) - 1)
        End If
        If noStringPrint.Length > 0 Then
            noStringPrint = Mid(noStringPrint, 1, Len(noStringPrint) - 1)
        End If

        If gstring.Length > 0 Then
            gstring = Mid(gstring, 1, Len(gstring) - 1)
        End If

        ' One ? per collected value, e.g. three vouchers give "?,?,?"; the values are bound in the
        ' same order further down.
        Dim voucherMarks As String = String.Empty
        For Each vItem As Object In voucherValues
            voucherMarks &= "?,"
        Next
        If voucherMarks.Length > 0 Then
            voucherMarks = Mid(voucherMarks, 1, Len(voucherMarks) - 1)
        End If

        Dim noMarks As String = String.Empty
        For Each nItem As Object In noValues
            noMarks &= "?,"
        Next
        If noMarks.Length > 0 Then
            noMarks = Mid(noMarks, 1, Len(noMarks) - 1)
        End If

        ' With no headers the method stops here, before any item query or output.
        If voucherValues.Count = 0 Then
            MsgBox("No record found")
            Exit Sub
        End If


        ' repDt is the flat row list read by the print handler and the export; the "tp" column
        ' tags the role of each row.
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
        Dim fstring As String = String.Empty
        ' myFlag "9" sorts flags descending so that flag's rows come first; other values sort
        ' ascending. The section break in the loop expects myFlag rows ahead of the rest.
        If myFlag = "9" Then
            fstring = " d.flag desc"
        Else
            fstring = " d.flag "
        End If

        ' Optical companies also group by sph, cyl, axis and addd, so each lens power of an item
        ' stays a separate line. Items marked DELETE or CANCEL are excluded, and only GROUP
        ' records of supportall supply sname.
        If InStr(comptype, "OPTICAL") > 0 Then
            myqry = "select d.flag,d.code,d.batch,sum(d.qty) as qty,sum(d.free)as fqty,sum(d.qty+d.free) as totqty,d.pack,d.mrp,d.sph,d.cyl,d.axis,d.addd," & IIf(myMrCodeListReport.Length > 0, "d.mr,", "") & "i.billname,i.name,i.packing,s.sname " &
            "from dis d,items i,supportall as s where d.voucher in (" & voucherMarks & ") and d.vcn in (" & noMarks & ") and i.code=d.code and s.code=i.gcode and s.sgcode='GROUP' and mfritem<>'DELETE' and mfritem<>'CANCEL'  "

            If myGroupCodeListReport.Length > 0 Then
                myqry += " and i.gcode in(" & myGroupCodeListReport & ") "
            End If

            ' d.mr is selected and grouped only when an MR list is set, matching the reads of
            ' dr1("mr") in the loop, which are guarded by the same test.
            myqry += "  group by d.flag,d.code,d.batch,d.pack,d.mrp,d.sph,d.cyl,d.axis,d.addd,i.billname,i.name,i.packing,s.sname " & IIf(myMrCodeListReport.Length > 0, ",d.mr", "")

            If txtOrderReport.Text = "COMPANY" Then
                myqry += " order by " & fstring & ", s.sname,i.billname"
            Else
                myqry += " order by " & fstring & ",i.billname"
            End If
        Else
            myqry = "select d.flag,d.code,d.batch,sum(d.qty) as qty,sum(d.free)as fqty,sum(d.qty+d.free) as totqty,d.pack,d.mrp," &
                    IIf(myMrCodeListReport.Length > 0, "d.mr,", "") &
                    "i.billname,i.name,i.packing,s.sname from dis d,items i,supportall as s " &
                    "where d.voucher in (" & voucherMarks & ") and d.vcn in (" & noMarks & ") and i.code=d.code and s.code=i.gcode and s.sgcode='GROUP' and mfritem<>'DELETE' and mfritem<>'CANCEL' "
            If myGroupCodeListReport.Length > 0 Then
                myqry += " and i.gcode in(" & myGroupCodeListReport & ") "
            End If

            myqry += " group by d.flag,d.code,d.pack,d.mrp,d.batch,i.billname,i.name,i.packing,s.sname " & IIf(myMrCodeListReport.Length > 0, ",d.mr", "")
            ' With an MR list, rows are ordered by MR first so each MR's items form one block
            ' under its own heading.
            If myMrCodeListReport.Length > 0 Then
                If txtOrderReport.Text = "COMPANY" Then
                    myqry += " order by d.mr," & fstring & ", s.sname,i.billname"
                Else
                    myqry += " order by d.mr," & fstring & ", i.billname"
                End If

            ElseIf txtOrderReport.Text = "COMPANY" Then
                myqry += " order by " & fstring & ", s.sname,i.billname"
            Else
                myqry += " order by " & fstring & ", i.billname"
            End If
        End If

        Dim ds As New DataSet
        Dim cmdD As New OleDb.OleDbCommand(myqry, con1)
        ' Voucher values go in before number values because the voucher IN list comes before the
        ' number IN list in the SQL.
        For Each vItem As Object In voucherValues
            cmdD.Parameters.AddWithValue("?", vItem)
        Next
        For Each nItem As Object In noValues
            cmdD.Parameters.AddWithValue("?", nItem)
        Next
        Dim da2 As New OleDbDataAdapter(cmdD)
        Dim dr1 As DataRow
        da2.Fill(ds, "dis")
        countItem = ds.Tables("dis").Rows.Count
        countQty = 0
        countQty1 = 0
        countQty2 = 0
        countQtyR = 0
        ' i is reset to 1 on every row, so the "* i" factors leave quantities unchanged.
        Dim i As Integer = 1
        Dim fReturns As Boolean = False
        Dim countItemSubRow As Integer = 0

        Dim saNameOld As String = String.Empty
        Dim repMROld As String = String.Empty
        For Each dr1 In ds.Tables("dis").Rows
            i = 1


            ' The first row whose flag differs from myFlag closes the main section with a line, a
            ' total row carrying quantity and item count, another line and a "retu" heading.
            ' fReturns stops this from happening twice.
            If Val(dr1("flag")) <> myFlag And fReturns = False Then
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"

                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"

                ' countQty1 is nonzero only after multi-unit rows; the total then shows packs :
                ' loose units, otherwise the plain summed quantity.
                If countQty1 <> 0 Then
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = countQty2 & " : " & countQty1
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = countQty
                End If

                repDt.Rows(repDt.Rows.Count - 1)("billname") = "Items : " & countItemSubRow

                countQty = 0
                countQty1 = 0
                countQty2 = 0
                countItemSubRow = 0

                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"

                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("billname") = "Receivable : SALES RETURNS"
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "retu"
                fReturns = True
            End If
            ' A heading row is added whenever the MR or group name changes from the previous row.
            ' The first row gets one too, since the old values start empty.
            If myMrCodeListReport.Length > 0 Then
                If repMROld <> dr1("mr") Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "comp"
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = Get_LnameFrom_LedgerName(dr1("mr"), "")

                End If
            End If
            If saNameOld <> dr1("sname") Then
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "comp"
                repDt.Rows(repDt.Rows.Count - 1)("billname") = dr1("sname")

            End If
            repDt.Rows.Add()

            repDt.Rows(repDt.Rows.Count - 1)("name") = dr1("name") & ""
            repDt.Rows(repDt.Rows.Count - 1)("billname") = dr1("billname") & String.Empty

            repDt.Rows(repDt.Rows.Count - 1)("packing") = dr1("packing")
            repDt.Rows(repDt.Rows.Count - 1)("mrp") = dr1("mrp")

            Dim totQtyP As Double
            ' The pack split applies only when multi-unit billing is on, pack > 0 and StockInUnit
            ' is not "S". E.g. qty 25, free 1, pack 12: totQtyP 26 and cVal is about 2.17. "M"
            ' then shows "2 : 2.000" (two packs, two loose) and "B" shows "2 : 26.000".
            If Setting.MultiUnitBill = "Y" And Val(dr1("pack") & String.Empty) > 0 And Setting.StockInUnit <> "S" Then
                totQtyP = (dr1("qty") * i) + (dr1("fqty") * i)
                Dim cVal As Double = totQtyP / Val(dr1("pack"))
                If Setting.StockInUnit = "M" Then
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Int(cVal) & " : " & Format(totQtyP - (Int(cVal) * dr1("pack")), "0.000")
                    If Val(dr1("flag")) = myFlag Then
                        countQty2 += Int(cVal)
                        ' Under "M", countQty1 sums only loose remainders; under "B", it sums full
                        ' unit counts.
                        countQty1 = (countQty1 + totQtyP) - (Int(cVal) * dr1("pack"))
                    Else
                        countQty2R += Int(cVal)
                        countQty1R = (countQty1R + totQtyP) - (Int(cVal) * dr1("pack"))
                    End If

                ElseIf Setting.StockInUnit = "B" Then
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Int(cVal) & " : " & Format(totQtyP, "0.000")
                    If Val(dr1("flag")) = myFlag Then
                        countQty2 += Int(cVal)
                        countQty1 = countQty1 + totQtyP
                    Else
                        countQty2R += Int(cVal)
                        countQty1R = countQty1R + totQtyP
                    End If
                End If

            ElseIf dr1("fqty") > 0 Then
                repDt.Rows(repDt.Rows.Count - 1)("qty") = dr1("qty") * i & "+" & dr1("fqty") * i
            Else
                repDt.Rows(repDt.Rows.Count - 1)("qty") = Val(dr1("qty")) * i

            End If
            ' Pack is shown with DeciStock decimals, e.g. DeciStock 2 gives the format "0.00".
            repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(dr1("pack"), "0." & New String("0", Val(Setting.DeciStock)))

            If InStr(comptype, "OPTICAL") > 0 Then
                repDt.Rows(repDt.Rows.Count - 1)("batch") = dr1("sph") & "/" & dr1("cyl") & "/" & dr1("axis") & "/" & dr1("addd")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("batch") = dr1("batch")

            End If
            ' Rows with flag myFlag are tagged "item" and summed into countQty; all others become
            ' "itemR" and are summed into countQtyR.
            If Val(dr1("flag")) = myFlag Then

                repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                countQty = countQty + (Val(dr1("qty") + dr1("fqty"))) * i
            Else
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "itemR"
                countQtyR = countQtyR + (Val(dr1("qty") + dr1("fqty"))) * i
            End If

            countItemSubRow += 1
            ' The old values are saved after each row so the next row's heading tests compare
            ' against it.
            saNameOld = dr1("sname")
            If myMrCodeListReport.Length > 0 Then
                repMROld = dr1("mr")
            End If

        Next


        ' Closes the main section if it is still open. When a returns section began, countQty was
        ' already reset there and returns rows never add to it, so this block is skipped.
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
            repDt.Rows(repDt.Rows.Count - 1)("billname") = "Items : " & countItemSubRow

            countQty = 0
            countQty1 = 0
            countQty2 = 0
            countItemSubRow = 0
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"

        End If

        ' Returns total; countItemSubRow here counts rows since the main total reset it. The R
        ' counters are cleared once written.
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

            repDt.Rows(repDt.Rows.Count - 1)("billname") = "Items : " & countItemSubRow
            countQtyR = 0
            countQty1R = 0
            countQty2R = 0
            countItemSubRow = 0
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"


        End If
        con1.Close()
        ' lng is how many numbers fit on a 70-character line, e.g. lenOfNo 5 gives 14.
        lng = Int(70 / lenOfNo)


        ' Needed lines are the number-list lines (list length over lng*lenOfNo, plus one), plus
        ' half the repDt rows, plus 3 more when there is a returns section. This sum is divided by
        ' RowPerPage, and a page is added when the stored count times RowPerPage falls short of
        ' it.
        If fReturns = True Then
            TotalPage = (Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + (repDt.Rows.Count + 3) / 2) / RowPerPage
            If TotalPage * RowPerPage < Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + (repDt.Rows.Count + 3) / 2 Then
                TotalPage += 1
            End If
        Else

            TotalPage = (Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + (repDt.Rows.Count) / 2) / RowPerPage

            If TotalPage * RowPerPage < (Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + repDt.Rows.Count / 2) Then
                TotalPage += 1
            End If

        End If
        ' Print handler state restarts at row, page and position 1, so each preview or print
        ' begins at the top.
        curRow = 1
        curPage = 1
        pos = 1
        If repDt.Rows.Count > 0 Then
            ' Preview disables this form and hands the preview form this form and DGV to return
            ' to. Assigning the document makes the preview control render pages through the
            ' PrintPage handler.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV

                PrintPriviewForm.PrintPreviewControl1.Document = report

            ElseIf pp = "print" Then
                report.Print()
            Else
                ' The export writes repDt rows tagged "job", "item" or "total" only; line, comp,
                ' retu and itemR rows add nothing to the sheet.
                ReportExport_DispachSummery()
            End If
        Else
            MsgBox("No record found")
        End If
        Finally
            con1.Close()
        End Try

    End Sub


End Class
