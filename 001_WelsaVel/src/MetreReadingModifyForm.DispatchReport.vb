' Builds the dispatch summary report and then previews, prints or exports it. Report_Dispatch runs
' two queries on one connection. The first query, on mdis, picks the bills; the second, on dis,
' totals their item lines. It turns the result into repDt, whose "tp" column tells the page
' handler how to draw each row. It also sets the form-level totals, the number lists and the page
' counters that report_DispatchSummery and ReportExport_DispachSummery read. Those fields must be
' set here before the preview, print or export starts.
Imports System.Collections.Generic
Imports System.Data.OleDb

Partial Public Class MetreReadingModifyForm
    Inherits Form

    Public Sub Report_Dispatch(ByVal pp As String)
        Dim report As New Printing.PrintDocument
        Dim sql As String = String.Empty
        ' The handler is attached to a new PrintDocument on each call, so each report document has
        ' one handler.
        AddHandler report.PrintPage, AddressOf report_DispatchSummery
        RowPerPage = 47
        ' Empty list fields become "" so that the Length checks further down don't fail on
        ' Nothing.
        If myPartyCodeListReport = Nothing Then myPartyCodeListReport = ""
        If myCityCodeListReport = Nothing Then myCityCodeListReport = ""
        If myAreaCodeListReport = Nothing Then myAreaCodeListReport = ""
        If myRoutCodeListReport = Nothing Then myRoutCodeListReport = ""
        If myMrCodeListReport = Nothing Then myMrCodeListReport = ""
        If myGroupCodeListReport = Nothing Then myGroupCodeListReport = String.Empty
        ' Normal bills are matched on date with account 'Y'. Challans are matched on CHdate with
        ' account 'N'. The two date placeholders come first, so the first two parameters added
        ' below must be the from and to dates.
        If meChallan = False Then
            sql = "select M.* from mdis m,ledgername l where l.id=m.codep and m.date>=? AND m.Date<=? and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='Y' and M.canc='N'"
        Else
            sql = "select M.* from mdis m,ledgername l where l.id=m.codep and m.CHdate>=? AND m.CHDate<=? and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='N' and M.canc='N'"
        End If
        ' The series filter compares the leading characters of the number with mySeries. Its
        ' placeholder is the third ?, which matches the third parameter added below.
        If Not mySeries Is Nothing AndAlso mySeries.Length > 0 Then
            If meChallan Then
                sql = sql & " and left(m.challan," & Len(mySeries) & ")=? "
            Else
                sql = sql & " and left(m.vcn," & Len(mySeries) & ")=? "
            End If
        End If
        ' repNoFromTO is inserted as written, so it must already be a comma-separated list that
        ' the IN clause accepts.
        If repNoFromTO.ToString.Length > 0 Then
            If meChallan = True Then
                sql = sql & " AND M.challan in (" & repNoFromTO & ")"
            Else
                sql = sql & " AND M.vcn in (" & repNoFromTO & ")"
            End If
        End If
        If repStatus = "Cash" Then
            sql = sql & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            sql = sql & " AND M.status ='CREDIT' "
        End If
        ' With ShowTransaction "O", only rows whose ceby equals the encrypted current user name
        ' are shown.
        If UserPower.ShowTransaction = "O" Then
            sql = sql + " and M.ceby='" & EncryptDecrypt.EncryptData(currentuserNAME) & "' "
        End If
        If txtPartyReport.Text = "Selected" And myPartyCodeListReport.Length > 0 Then
            sql = sql & " and M.codep in (" & myPartyCodeListReport & ") "
        End If
        ' The city, area and route lists are all compared with m.codep, the same column as the
        ' party list.
        If txtCityReport.Text = "Selected" And myCityCodeListReport.Length > 0 Then
            sql = sql & " and M.codep in (" & myCityCodeListReport & ") "
        End If
        If txtAreaRerpot.Text = "Selected" And myAreaCodeListReport.Length > 0 Then
            sql = sql & " and M.codep in (" & myAreaCodeListReport & ") "
        End If
        If txtRoutReport.Text = "Selected" And myRoutCodeListReport.Length > 0 Then
            sql = sql & " and M.codep in (" & myRoutCodeListReport & ") "
        End If
        If txtMrReport.Text = "Selected" And myMrCodeListReport.Length > 0 Then
            sql = sql & " and M.mr in (" & myMrCodeListReport & ") "
        End If

        ' Any repOrder other than Party, Station or Status sorts by date. Every branch ends in an
        ' ORDER BY, so the comma-led number key below always extends a valid sort list.
        If repOrder = "Date" Then
            If meChallan Then
                sql = sql & " ORDER BY YEAR(m.chdate),MONTH(m.chdate),DAY(m.chdate)"
            Else
                sql = sql & " ORDER BY YEAR(m.date),MONTH(m.date),DAY(m.date)"
            End If
        ElseIf repOrder = "Party" Then
            sql = sql & " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            sql = sql & " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            sql = sql & " ORDER BY m.status "
        Else
            If meChallan Then
                sql = sql & " ORDER BY YEAR(m.chdate),MONTH(m.chdate),DAY(m.chdate)"
            Else
                sql = sql & " ORDER BY YEAR(m.date),MONTH(m.date),DAY(m.date)"
            End If
        End If
        If meChallan Then
            sql = sql & ",m.challan "
        Else
            sql = sql & ",m.vcn"
        End If

        ' The Using block closes the connection on the early Exit Sub below as well.
        Using cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd = New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = sql
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        If Not mySeries Is Nothing AndAlso mySeries.Length > 0 Then
            cmd.Parameters.AddWithValue("@series", mySeries)
        End If
        repDa = New OleDbDataAdapter(cmd)
        repDs = New DataSet
        Dim dr As DataRow
        totCash = 0
        totCr = 0
        countBill = 0
        Dim billString As String = String.Empty
        Dim noValues As New List(Of String)
        noString = String.Empty
        noStringPrint = String.Empty
        ' "ALL RECORD" takes every row the query returns. Any other choice ignores the query and
        ' takes only the checked grid rows.
        If txtSelected.Text = "ALL RECORD" Then
            repDa.Fill(repDs, "mdis")
            'get records from database

            For i As Integer = 0 To repDs.Tables("mdis").Rows.Count - 1
                dr = repDs.Tables("mdis").Rows(i)
                billString = billString & dr("voucher") & ","
                If meChallan Then
                    ' lenOfNo keeps the width of the last number plus one for its comma. The page
                    ' count and the number-list layout use it later.
                    lenOfNo = Len(dr("challan")) + 1
                    noValues.Add(Convert.ToString(dr("challan")))
                    noString = noString & "'" & dr("challan") & "',"
                    noStringPrint = noStringPrint & dr("challan") & ","
                Else
                    lenOfNo = Len(dr("vcn")) + 1
                    noValues.Add(Convert.ToString(dr("vcn")))
                    noString = noString & "'" & dr("vcn") & "',"
                    noStringPrint = noStringPrint & dr("vcn") & ","
                End If
                ' CASH adds cash and CREDIT adds final. SPLIT adds both, and any other status adds
                ' nothing.
                If dr("status") = "CASH" Then
                    totCash = totCash + dr("cash")
                    totCr = totCr + 0
                ElseIf dr("status") = "CREDIT" Then
                    totCash = totCash + 0
                    totCr = totCr + dr("final")
                ElseIf dr("status") = "SPLIT" Then
                    totCash = totCash + dr("cash")
                    totCr = totCr + dr("final")
                End If
            Next

            countBill = repDs.Tables("mdis").Rows.Count
        Else
            For Each ro As DataGridViewRow In DGV.Rows
                If ro.Cells("check").Value = True Then
                    billString = billString & ro.Cells("voucher").Value & ","
                    If meChallan Then
                        lenOfNo = Len(ro.Cells("challan").Value) + 1
                        noValues.Add(Convert.ToString(ro.Cells("challan").Value))
                        noString = noString & "'" & ro.Cells("challan").Value & "',"
                        noStringPrint = noStringPrint & ro.Cells("challan").Value & ","
                    Else
                        lenOfNo = Len(ro.Cells("vcn").Value) + 1
                        noValues.Add(Convert.ToString(ro.Cells("vcn").Value))
                        noString = noString & "'" & ro.Cells("vcn").Value & "',"
                        noStringPrint = noStringPrint & ro.Cells("vcn").Value & ","
                    End If

                    If ro.Cells("status").Value = "CASH" Then
                        totCash = totCash + ro.Cells("cash").Value
                        totCr = totCr + 0
                    ElseIf ro.Cells("status").Value = "CREDIT" Then
                        totCash = totCash + 0
                        totCr = totCr + ro.Cells("final").Value
                    ElseIf ro.Cells("status").Value = "SPLIT" Then
                        totCash = totCash + ro.Cells("cash").Value
                        totCr = totCr + ro.Cells("final").Value
                    End If
                    countBill = countBill + 1
                End If
            Next
        End If
        ' Removes the trailing comma that each loop leaves on these lists.
        If noString.Length > 0 Then
            noString = Mid(noString, 1, Len(noString) - 1)
        End If
        If noStringPrint.Length > 0 Then
            noStringPrint = Mid(noStringPrint, 1, Len(noStringPrint) - 1)
        End If
        If billString.Length > 0 Then
            billString = Mid(billString, 1, Len(billString) - 1)
        End If
        ' With no numbers collected, no item query is built and the report stops.
        If noValues.Count = 0 Then
            MsgBox("No record found")
            Exit Sub
        End If
        ' Every column holds text. The "tp" value marks the row kind: item, itemR, comp (a
        ' heading), line, total or retu.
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
        Dim flagStr As String = String.Empty

        ' The loop below starts the returns block at the first row whose flag differs from myFlag.
        ' This sort direction decides which flag group comes first.
        If myFlag = "9" Then
            flagStr = " d.flag desc"
        Else
            flagStr = " d.flag "
        End If
        ' Makes one "?" for each collected number. Example: three numbers give "?,?,?", and they
        ' are bound in the same order below.
        Dim noParams As String = String.Join(",", noValues.ConvertAll(Function(v) "?"))
        ' For OPTICAL company types, lines are grouped by lens values (sph, cyl, axis, addd) as
        ' well as by batch.
        If InStr(comptype, "OPTICAL") > 0 Then
            sql = "select d.flag,d.code,d.batch,sum(d.qty) as qty,sum(d.free)as fqty,sum(d.qty+d.free) as totqty,d.pack,d.mrp,d.sph,d.cyl,d.axis,d.addd,i.billname,i.name,i.packing,s.sname from dis d,items i,supportall as s where d.voucher in (" & billString & ") and d.vcn in (" & noParams & ") and i.code=d.code and s.code=i.gcode and s.sgcode='GROUP' and mfritem<>'DELETE' and mfritem<>'CANCEL'  "
            If myGroupCodeListReport.Length > 0 Then
                sql = sql & " and i.gcode in(" & myGroupCodeListReport & ") "
            End If
            sql = sql & "  group by d.flag,d.code,d.batch,d.pack,d.mrp,d.sph,d.cyl,d.axis,d.addd,i.billname,i.name,i.packing,s.sname "
            ' "COMPANY" sorts by group name before bill name, so the group headings from the loop
            ' appear once per group.
            If txtOrderReport.Text = "COMPANY" Then
                sql = sql & " order by " & flagStr & ", s.sname,i.billname"
            Else
                sql = sql & " order by " & flagStr & ",i.billname"
            End If
        Else
            ' When an MR list is active, d.mr is selected, grouped and sorted first, so each MR's
            ' lines stay together under one heading.
            sql = "select d.flag,d.code,d.batch,sum(d.qty) as qty,sum(d.free)as fqty,sum(d.qty+d.free) as totqty,d.pack,d.mrp," & IIf(myMrCodeListReport.Length > 0, "d.mr,", "") & "i.billname,i.name,i.packing,s.sname from dis d,items i,supportall as s where d.voucher in (" & billString & ") and d.vcn in (" & noParams & ") and i.code=d.code and s.code=i.gcode and s.sgcode='GROUP' and mfritem<>'DELETE' and mfritem<>'CANCEL' "
            If myGroupCodeListReport.Length > 0 Then
                sql = sql & " and i.gcode in(" & myGroupCodeListReport & ") "
            End If
            sql = sql & " group by d.flag,d.code,d.pack,d.mrp,d.batch,i.billname,i.name,i.packing,s.sname " & IIf(myMrCodeListReport.Length > 0, ",d.mr", "")
            If myMrCodeListReport.Length > 0 Then
                If txtOrderReport.Text = "COMPANY" Then
                    sql = sql & " order by d.mr," & flagStr & ", s.sname,i.billname"
                Else
                    sql = sql & " order by d.mr," & flagStr & ", i.billname"
                End If
            Else
                If txtOrderReport.Text = "COMPANY" Then
                    sql = sql & " order by " & flagStr & ", s.sname,i.billname"
                Else
                    sql = sql & " order by " & flagStr & ", i.billname"
                End If
            End If
        End If


        Dim disCmd As New OleDbCommand(sql, cn)
        ' The voucher list is written into the SQL, so the number values are the only parameters
        ' on this command.
        For n As Integer = 0 To noValues.Count - 1
            disCmd.Parameters.AddWithValue("@no" & n, noValues(n))
        Next
        Dim da As New OleDbDataAdapter(disCmd)
        Dim ds As New DataSet
        da.Fill(ds, "dis")
        Dim dro As DataRow
        countItem = ds.Tables("dis").Rows.Count
        countQty = 0
        countQty1 = 0
        countQty2 = 0
        countQtyR = 0
        Dim mf As Double
        Dim Cc As Double
        ' myFlag1 is reset to 1 on every row, so the quantities below are always multiplied by 1.
        Dim myFlag1 As Integer = 1
        Dim retPrint As Boolean = False
        Dim co As Integer = 0
        Dim coName As String = String.Empty
        Dim coMr As String = String.Empty
        For Each dro In ds.Tables("dis").Rows
            myFlag1 = 1
            ' Runs once, at the first row whose flag differs from myFlag. It closes the main block
            ' with a line, a total and a line, then writes the SALES RETURNS heading. It clears
            ' the quantity and item counters so the returns block counts from zero.
            If Val(dro("flag")) <> myFlag And retPrint = False Then
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                ' A non-zero countQty1 means multi-unit quantities were added up, so the total
                ' shows "packs : units" in place of the plain count.
                If countQty1 <> 0 Then
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = countQty2 & " : " & countQty1
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = countQty
                End If
                repDt.Rows(repDt.Rows.Count - 1)("billname") = "Items : " & co
                countQty = 0
                countQty1 = 0
                countQty2 = 0
                co = 0
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("billname") = "Receivable : SALES RETURNS"
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "retu"
                retPrint = True
            End If
            If myMrCodeListReport.Length > 0 Then
                ' coMr and coName start empty, so the first row gets headings, and a new heading
                ' follows each change of MR or group.
                If coMr <> dro("mr") Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "comp"
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = Get_LnameFrom_LedgerName(dro("mr"), "")
                End If
            End If
            If coName <> dro("sname") Then
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "comp"
                repDt.Rows(repDt.Rows.Count - 1)("billname") = dro("sname")
            End If
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("name") = dro("name") & ""
            repDt.Rows(repDt.Rows.Count - 1)("billname") = dro("billname") & String.Empty
            repDt.Rows(repDt.Rows.Count - 1)("packing") = dro("packing")
            repDt.Rows(repDt.Rows.Count - 1)("mrp") = dro("mrp")
            ' Multi-unit display applies only when MultiUnitBill is "Y", pack is positive and
            ' StockInUnit is not "S". Example: qty 25, free 0, pack 10 gives Cc = 2.5. "M" shows
            ' "2 : 5.000", the whole packs and the loose remainder. "B" shows "2 : 25.000", the
            ' whole packs and the total units.
            If setting.MultiUnitBill = "Y" And Val(dro("pack") & String.Empty) > 0 And setting.StockInUnit <> "S" Then
                mf = (dro("qty") * myFlag1) + (dro("fqty") * myFlag1)
                Cc = mf / Val(dro("pack"))
                If setting.StockInUnit = "M" Then
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Int(Cc) & " : " & Format((mf - (Int(Cc) * dro("pack"))), "0.000")
                    countQty2 = countQty2 + Int(Cc)
                    countQty1 = countQty1 + mf - (Int(Cc) * dro("pack"))
                ElseIf setting.StockInUnit = "B" Then
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Int(Cc) & " : " & Format(mf, "0.000")
                    countQty2 = countQty2 + (Int(Cc))
                    countQty1 = countQty1 + (mf)
                End If
            Else
                ' Free quantity is shown apart from qty as "qty+free". Example: 10 and 2 show
                ' "10+2".
                If dro("fqty") > 0 Then
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = dro("qty") * myFlag1 & "+" & dro("fqty") * myFlag1
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Val(dro("qty")) * myFlag1
                End If
            End If
            ' Shows pack with DeciStock decimal places. Example: DeciStock "2" gives the format
            ' "0.00".
            repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(dro("pack"), "0." & New String("0"c, CInt(Val(setting.DeciStock))))
            If InStr(comptype, "OPTICAL") > 0 Then
                repDt.Rows(repDt.Rows.Count - 1)("batch") = dro("sph") & "/" & dro("cyl") & "/" & dro("axis") & "/" & dro("addd")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("batch") = dro("batch")
            End If

            ' Rows whose flag equals myFlag count toward countQty. All others are return lines and
            ' count toward countQtyR. The pack and unit totals, countQty1 and countQty2, take both
            ' kinds.
            If Val(dro("flag")) = myFlag Then
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                countQty = countQty + Val(dro("qty") + dro("fqty")) * myFlag1
            Else
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "itemR"
                countQtyR = countQtyR + Val(dro("qty") + dro("fqty")) * myFlag1
            End If
            co = co + 1
            coName = dro("sname")
            If myMrCodeListReport.Length > 0 Then
                coMr = dro("mr")
            End If
        Next

        ' Closes the main block if item quantity has built up since the last total was written.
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
            repDt.Rows(repDt.Rows.Count - 1)("billname") = "Items : " & co
            countQty = 0
            countQty1 = 0
            countQty2 = 0
            co = 0
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"

        End If
        ' Closes the returns block. It uses the shared countQty1 and countQty2 when multi-unit
        ' totals exist, and countQtyR otherwise.
        If countQtyR <> 0 Then
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
            If countQty1 <> 0 Then
                repDt.Rows(repDt.Rows.Count - 1)("qty") = countQty2 & " : " & countQty1
            Else
                repDt.Rows(repDt.Rows.Count - 1)("qty") = countQtyR
            End If
            repDt.Rows(repDt.Rows.Count - 1)("billname") = "Items : " & co
            countQtyR = 0
            countQty1R = 0
            countQty2R = 0
            co = 0
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"

        End If
        cn.Close()
        ' lng is how many numbers fit on a 70-character line. Example: lenOfNo 6 gives Int(70 / 6)
        ' = 11.
        lng = Int(70 / lenOfNo)
        If retPrint = True Then
            ' Lines needed are the number-list lines plus half the report rows, with 3 more when a
            ' returns block exists, divided by 47 per page. The next line adds a page when the
            ' first result is short. Example: a list of 130 characters, with 66 per line, needs 2
            ' lines. With 100 rows that makes 52 lines. If 52 / 47 is stored as 1, then 1 * 47 <
            ' 52 adds a second page.
            TotalPage = (Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + (repDt.Rows.Count + 3) / 2) / RowPerPage
            If TotalPage * RowPerPage < Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + ((repDt.Rows.Count + 3) / 2) Then TotalPage += 1
        Else
            TotalPage = (Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + (repDt.Rows.Count) / 2) / RowPerPage
            If TotalPage * RowPerPage < Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + ((repDt.Rows.Count) / 2) Then TotalPage += 1
        End If

        ' Resets the page and row counters so the PrintPage handler starts at the first row of
        ' repDt.
        curRow = 1
        curPage = 1
        pos = 1
        If repDt.Rows.Count > 0 Then

            ' "view" disables this form and hands the document to the preview form, "print" prints
            ' at once, and any other value exports.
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
                ReportExport_DispachSummery()
            End If
        Else
            MsgBox("No record found")
        End If
        End Using
    End Sub


End Class
