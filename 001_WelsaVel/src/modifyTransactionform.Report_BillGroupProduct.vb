' Builds a product-wise bill report grouped by item group for the chosen date range and filters,
' and then previews, prints or exports it. One SQL query reads the bill headers joined to their
' ledger. For each uncancelled bill, a second query reads its detail lines. Both feed the shared
' table repDt, which holds break rows, bill rows, group subtotal rows and item rows, each tagged
' in its "tp" column. The rows-per-page and page-count values, and the curRow and curPage
' counters, are set here before the PrintDocument is handed on. Its PrintPage event is wired to
' report_BillGroupProductPrint.
Imports WelsaVel.Module1
Imports System.Math
Imports WelsaVel.departmentmodule
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports MaterialSkin.Controls
Imports System.Runtime.Remoting.Contexts
Imports System.Runtime.InteropServices
Imports Ionic.Zip
Imports NCalc2
Imports WelsaVel.CommonLibrary
Imports Microsoft.AspNetCore.SignalR.Client
Imports WelsaVel.AI.Waves.Bridge
Imports System.Net.Mail
Imports System.Net.Mime.MediaTypeNames

Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The pp argument picks the output: "view" opens the preview form, "print" sends the report
    ''' straight to the printer, and any other value calls ReportExport_BillGroupProduct. When repDt
    ''' ends up with no rows, only a message box is shown.
    ''' </summary>
    Public Sub Report_BillGroupProduct(pp As String)
        Dim PD As New Printing.PrintDocument
        Dim sql As String = String.Empty
        ' The handler is attached before the document reaches the preview control or Print,
        ' because those are what raise PrintPage.
        AddHandler PD.PrintPage, AddressOf report_BillGroupProductPrint
        ' These five code lists default to empty so that the later .Length checks never run
        ' against Nothing.
        If myPartyCodeListReport = Nothing Then myPartyCodeListReport = ""
        If myCityCodeListReport = Nothing Then myCityCodeListReport = ""
        If myAreaCodeListReport = Nothing Then myAreaCodeListReport = ""
        If myRoutCodeListReport = Nothing Then myRoutCodeListReport = ""
        If myMrCodeListReport = Nothing Then myMrCodeListReport = ""
        ' And binds tighter than Or, so this reads (not "Not Req." And not "Item Rem") Or setting
        ' = "Y". The same test later turns on landscape, where 28 rows fit a page instead of 45.
        If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or Setting.MultiAdjustmentCashReceived = "Y" Then
            RowPerPage = 28
        Else
            RowPerPage = 45
        End If

        Dim ds As DataSet
        Dim voucherList As String = String.Empty
        ' In selected-record mode, the vouchers of every ticked grid row are joined with commas to
        ' narrow the query.
        If txtSelected.Text = "SELECTED RECORD" Then
            For Each row As DataGridViewRow In DGV.Rows
                If row.Cells("check").Value = True Then
                    voucherList = voucherList & row.Cells("voucher").Value & ","
                End If
            Next
            ' This drops the trailing comma, so "12,15," becomes "12,15". If nothing is ticked the
            ' list stays empty and no voucher filter is added.
            If voucherList.Length > 0 Then
                voucherList = Mid(voucherList, 1, Len(voucherList) - 1)
            End If
        End If
        Dim objconnection As New OleDbConnection
        objconnection.ConnectionString = connectionString
        ' The connection opens before the Try, and the Finally closes it whether or not any later
        ' step throws.
        objconnection.Open()
        Dim totalCash, totalFinal, totalGross, totalDisc, totalTax, totalOth, totalRoundOff, totalCardCharge, totalCard2, totalCheque As Double
        Try
        Dim objcmd As New OleDbCommand
        objcmd.Connection = objconnection
        ' Invoice mode filters on m.date and keeps only account 'Y'. Challan mode filters on
        ' m.chdate instead: it keeps every account when LoadChallanPA is "all", and otherwise only
        ' account 'N'.
        If meChallan = False Then
            objcmd.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.date>=? AND m.Date<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='Y' "
        ElseIf LoadChallanPA = "all" Then
            objcmd.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' "
        Else
            objcmd.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='N'"
        End If
        ' OleDb binds parameters by position, not by name. Every "?" added below (remark1, then
        ' ceby) must come after these two dates, in the same order as in the SQL text.
        objcmd.Parameters.AddWithValue("@df", repDateFrom)
        objcmd.Parameters.AddWithValue("@dt", repDateTo)
        If voucherList.Length > 0 Then
            objcmd.CommandText = objcmd.CommandText & " and m.voucher in(" & voucherList & ") "
        End If
        ' Each comma-separated series becomes a prefix test on the vcnname column, joined with
        ' "or". Access uses mid, while the server uses substring.
        If MySeries.Series IsNot Nothing AndAlso MySeries.Series.Length > 0 Then
            Dim fun As String = "mid"
            If DataFrom = "server" Then fun = "substring"
            Dim seriesSP As String() = Split(MySeries.Series, ",")
            objcmd.CommandText = objcmd.CommandText & " and ("
            For i As Integer = 0 To seriesSP.Length - 1
                ' A quoted entry has its two quote marks left out of the length. For example, 'CD'
                ' has length 4 and becomes mid(m.col,1,2)='CD', while the bare entry AB becomes
                ' mid(m.col,1,2)='AB'.
                If InStr(seriesSP(i), "'") > 0 Then
                    objcmd.CommandText = objcmd.CommandText & " " & fun & "(m." & vcnname & ",1," & Len(seriesSP(i)) - 2 & ")=" & seriesSP(i) & " or"
                Else
                    objcmd.CommandText = objcmd.CommandText & " " & fun & "(m." & vcnname & ",1," & Len(seriesSP(i)) & ")='" & seriesSP(i) & "' or"
                End If
            Next
            ' This cuts the final "or" (the last two characters) and closes the bracket group
            ' opened above.
            objcmd.CommandText = Mid(objcmd.CommandText, 1, Len(objcmd.CommandText) - 2) & ")"
        End If

        ' Challan mode matches the number list against M.challan, and invoice mode matches it
        ' against M.vcn.
        If repNoFromTO.ToString.Length > 0 Then
            If meChallan Then
                objcmd.CommandText = objcmd.CommandText & " AND M.challan in (" & repNoFromTO & ")"
            Else
                objcmd.CommandText = objcmd.CommandText & " AND M.vcn in (" & repNoFromTO & ")"
            End If

        End If
        ' Each list only applies when its box reads "Selected" and the list is not empty. The
        ' party, city, area and route lists are all matched against M.codep, and the MR list
        ' against M.mr.
        If txtPartyReport.Text = "Selected" And myPartyCodeListReport.Length > 0 Then
            objcmd.CommandText = objcmd.CommandText & " and M.codep in (" & myPartyCodeListReport & ") "
        End If
        If txtCityReport.Text = "Selected" And myCityCodeListReport.Length > 0 Then
            objcmd.CommandText = objcmd.CommandText & " and M.codep in (" & myCityCodeListReport & ") "
        End If
        If txtAreaRerpot.Text = "Selected" And myAreaCodeListReport.Length > 0 Then
            objcmd.CommandText = objcmd.CommandText & " and M.codep in (" & myAreaCodeListReport & ") "
        End If
        If txtRoutReport.Text = "Selected" And myRoutCodeListReport.Length > 0 Then
            objcmd.CommandText = objcmd.CommandText & " and M.codep in (" & myRoutCodeListReport & ") "
        End If
        If txtMrReport.Text = "Selected" And myMrCodeListReport.Length > 0 Then
            objcmd.CommandText = objcmd.CommandText & " and M.mr in (" & myMrCodeListReport & ") "
        End If
        ' repStatus values other than "Cash" and "Credit" add no status filter.
        If repStatus = "Cash" Then
            objcmd.CommandText = objcmd.CommandText & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            objcmd.CommandText = objcmd.CommandText & " AND M.status ='CREDIT' "
        End If
        ' The remark filter needs a condition other than "Not Req." and a non-blank remark.
        ' "Exact" matches equality, "In Start" compares a prefix of the remark's length, and "Any
        ' Where" uses LIKE with % on both sides.
        If txtRemarkCond.Text <> "Not Req." And txtRemark.Text.Trim.Length > 0 Then
            If txtRemarkCond.Text = "Exact" Then
                objcmd.CommandText = objcmd.CommandText & " AND M.remark1=? "
                objcmd.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "In Start" Then
                If DataFrom = "server" Then
                    objcmd.CommandText = objcmd.CommandText & " AND substring(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                Else
                    objcmd.CommandText = objcmd.CommandText & " AND mid(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                End If
                objcmd.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "Any Where" Then
                objcmd.CommandText = objcmd.CommandText & " AND M.remark1 like ? "
                objcmd.Parameters.AddWithValue("@remark1", "%" & txtRemark.Text & "%")
            End If
        End If
        ' Users whose ShowTransaction is "O" see only rows whose ceby equals their encrypted user
        ' name. That value is passed as the last positional parameter.
        If UserPower.ShowTransaction = "O" Then
            objcmd.CommandText = objcmd.CommandText & " and M.ceby=? "
            objcmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
        End If

        ' The primary sort follows repOrder. Date order sorts by year, month and day, so any time
        ' part of the stored value is ignored.
        If repOrder = "Date" Then
            If meChallan Then
                objcmd.CommandText = objcmd.CommandText & " ORDER BY year(m.chdate) , month(m.chdate) , day(m.chdate)"
            Else
                objcmd.CommandText = objcmd.CommandText & " ORDER BY year(m.date) , month(m.date) , day(m.date)"
            End If
        ElseIf repOrder = "Party" Then
            objcmd.CommandText = objcmd.CommandText & " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            objcmd.CommandText = objcmd.CommandText & " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            objcmd.CommandText = objcmd.CommandText & " ORDER BY m.status "

        End If
        ' The bill number is always added as the final sort key. With no repOrder match, the
        ' clause begins with a comma, so this relies on repOrder taking one of the four listed
        ' values.
        If meChallan Then
            objcmd.CommandText = objcmd.CommandText & " , m.challan "
        Else
            objcmd.CommandText = objcmd.CommandText & " , m.vcn"
        End If


        ' repDa and repDs are shared with the rest of the class and are replaced on every run of
        ' this report.
        repDa = New OleDbDataAdapter(objcmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")

        ' repDt is rebuilt each run. Its "tp" column tells the row kinds apart: "order" marks a
        ' break heading, "job" a bill, "comp" a group subtotal and "item" a product line.
        repDt = New DataTable
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("gene1")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("card1")
        repDt.Columns.Add("card2")
        repDt.Columns.Add("cheque")
        repDt.Columns.Add("voucher")
        repDt.Columns.Add("account")
        repDt.Columns.Add("status")

        repDt.Columns.Add("gross")
        repDt.Columns.Add("disc")
        repDt.Columns.Add("tax")
        repDt.Columns.Add("other")
        repDt.Columns.Add("roff")
        repDt.Columns.Add("remark")

        repDt.Columns.Add("name")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("free")
        repDt.Columns.Add("pack")
        repDt.Columns.Add("rate")

        repDt.Columns.Add("disc1")
        repDt.Columns.Add("disc2")
        repDt.Columns.Add("addis")
        repDt.Columns.Add("amount")

        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")
        repDt.Columns.Add("rem1")
        repDt.Columns.Add("tp")

        ' y, z, ac and ap hold the last date, party code, city and status seen. A heading row is
        ' written only when the current bill's value differs from them. The first bill always
        ' differs from the empty or default start values.
        Dim y As Date
        Dim curQty As Double = 0
        Dim z As String = String.Empty
        Dim ac As String = String.Empty
        Dim ap As String = String.Empty
        Dim myRow As DataRow
        ' Bills with canc other than "N" are skipped entirely.
        For myI As Integer = 0 To repDs.Tables("mdis").Rows.Count - 1
            myRow = repDs.Tables("mdis").Rows(myI)
            If myRow("canc") = "N" Then
                Dim billNo As String = String.Empty
                ' In challan mode, both queries bind the header's challan number. An account of
                ' "C" matches it against d.challan, and any other account matches it against
                ' d.vcn. Invoice mode binds the header's vcn.
                If meChallan Then
                    If myRow("account") = "C" Then
                        sql = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.disc1,d.disc2,d.addis,d.discamo1,d.discamo2,d.addisamo,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname,s.sname from dis d,items i,supportall as s where s.sgcode='GROUP' and s.code=i.gcode and d.voucher=? and d.challan=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' "
                        billNo = myRow("challan") & String.Empty
                    Else
                        sql = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.disc1,d.disc2,d.addis,d.discamo1,d.discamo2,d.addisamo,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname,s.sname from dis d,items i,supportall as s where s.sgcode='GROUP' and s.code=i.gcode and d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' "
                        billNo = myRow("challan") & String.Empty
                    End If
                Else
                    sql = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.disc1,d.disc2,d.addis,d.discamo1,d.discamo2,d.addisamo,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname,s.sname from dis d,items i,supportall as s where s.sgcode='GROUP' and s.code=i.gcode and d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' "
                    billNo = myRow("vcn") & String.Empty
                End If

                ' An optional item-group list limits the detail lines to the chosen groups.
                If Not myGroupCodeListReport Is Nothing Then
                    If myGroupCodeListReport.Length > 0 Then
                        sql = sql & " and i.gcode in(" & myGroupCodeListReport & ") "
                    End If
                End If
                ' Sorting by group name first keeps each group's lines next to each other, which
                ' the subtotal logic below depends on.
                sql = sql & " order by s.sname,d.misc1 "
                Dim odp As New OleDbDataAdapter(sql, objconnection)
                ' These two values fill the two "?" marks of the detail query, voucher first and
                ' bill number second.
                odp.SelectCommand.Parameters.AddWithValue("@voucher", myRow("voucher"))
                odp.SelectCommand.Parameters.AddWithValue("@billno", billNo)
                ds = New DataSet
                odp.Fill(ds, "dis")
                ' A bill appears only if at least one detail line survives the filters, so its
                ' heading and totals are skipped otherwise.
                If ds.Tables("dis").Rows.Count > 0 Then
                    ' For date order, a heading row with the formatted date is added whenever the
                    ' bill's date differs from the previous bill's.
                    If repOrder = "Date" Then
                        If meChallan Then
                            If y <> CDate(repDs.Tables("mdis").Rows(myI)("chdate").ToString()) Then
                                repDt.Rows.Add()
                                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(myRow("chdate"), "dd-MM-yyyy")
                                repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                                y = myRow("chdate")
                            End If
                        Else
                            If y <> CDate(repDs.Tables("mdis").Rows(myI)("date").ToString()) Then
                                repDt.Rows.Add()
                                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(myRow("date"), "dd-MM-yyyy")
                                repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                                y = myRow("date")
                            End If
                        End If
                    ElseIf repOrder = "Party" And z <> repDs.Tables("mdis").Rows(myI)("codep").ToString() Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = myRow("lname")
                        repDt.Rows(repDt.Rows.Count - 1)("city") = myRow("city")
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                        z = myRow("codep")
                    ElseIf repOrder = "Station" And ac <> repDs.Tables("mdis").Rows(myI)("city").ToString() Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("city") = myRow("city")
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                        ac = myRow("city")
                    ElseIf repOrder = "Status" And ap <> repDs.Tables("mdis").Rows(myI)("status").ToString() Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("status") = myRow("status")
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                        ap = myRow("status")
                    End If
                    ' The bill ("job") row holds the number, the date, the party and, unless the
                    ' bill is cancelled, the amounts.
                    repDt.Rows.Add()
                    If meChallan Then
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Format(myRow("Chdate"), "dd-MM-yyyy")
                        repDt.Rows(repDt.Rows.Count - 1)("challan") = myRow("challan")
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Format(myRow("date"), "dd-MM-yyyy")
                        repDt.Rows(repDt.Rows.Count - 1)("challan") = myRow("vcn")
                    End If
                    ' When AskPatient is "Y" and gene1 is not blank, the party name is shown as
                    ' "name (gene1)".
                    If Setting.AskPatient = "Y" Then
                        If Not IsDBNull(myRow("gene1")) Then
                            If myRow("gene1") <> "" Then
                                repDt.Rows(repDt.Rows.Count - 1)("lname") = myRow("lname") & " (" & myRow("gene1") & ")"
                            Else
                                repDt.Rows(repDt.Rows.Count - 1)("lname") = myRow("lname")
                            End If
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("lname") = myRow("lname")
                        End If

                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = myRow("lname")
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("gene1") = myRow("gene1") & String.Empty
                    repDt.Rows(repDt.Rows.Count - 1)("city") = myRow("city")
                    repDt.Rows(repDt.Rows.Count - 1)("remark") = myRow("remark1") & String.Empty

                    ' A cancelled bill shows "** CANCEL **" in place of its amounts.
                    If myRow("canc") = "Y" Then
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = ""
                        repDt.Rows(repDt.Rows.Count - 1)("final") = "** CANCEL **"
                        repDt.Rows(repDt.Rows.Count - 1)("total") = "** CANCEL **"
                        repDt.Rows(repDt.Rows.Count - 1)("gross") = ""

                        repDt.Rows(repDt.Rows.Count - 1)("disc") = ""
                        repDt.Rows(repDt.Rows.Count - 1)("tax") = ""
                        repDt.Rows(repDt.Rows.Count - 1)("other") = ""
                        repDt.Rows(repDt.Rows.Count - 1)("roff") = ""

                    Else
                        ' Cash is shown net of rfndexia when that column has a value. For example,
                        ' cash 500 with rfndexia 50 at Deci 2 gives "450.00".
                        If Not IsDBNull(myRow("rfndexia")) Then
                            repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(myRow("cash") - myRow("rfndexia"), "0." & New String("0", Setting.Deci))
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(myRow("cash"), "0." & New String("0", Setting.Deci))
                        End If

                        ' For ledgers whose ordno is "C2", the final amount is added into the
                        ' shown cash, and final is shown as zero.
                        If myRow("ordno") = "C2" Then
                            repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("cash")) + myRow("final"), "0." & New String("0", Setting.Deci))
                            repDt.Rows(repDt.Rows.Count - 1)("final") = Format(0, "0." & New String("0", Setting.Deci))
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("final") = Format(myRow("final"), "0." & New String("0", Setting.Deci))
                        End If

                        ' The total column uses the stored cash plus final, before the rfndexia
                        ' and "C2" adjustments above.
                        repDt.Rows(repDt.Rows.Count - 1)("total") = Format(myRow("cash") + myRow("final"), "0." & New String("0", Setting.Deci))

                        ' The card and cheque amounts go through Val on a string, so a null
                        ' becomes 0 instead of failing.
                        repDt.Rows(repDt.Rows.Count - 1)("card1") = Format(Val(myRow("amtCard1") & String.Empty), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("card2") = Format(Val(myRow("amtCard2") & String.Empty), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("cheque") = Format(Val(myRow("amtCheque") & String.Empty), "0." & New String("0", Setting.Deci))

                        ' The shown gross adds the three amount columns back to the item discount
                        ' and the bill discount. Those two discounts are also shown together as
                        ' the disc column.
                        repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(myRow("amountt") + myRow("amountp") + myRow("amounte") + myRow("itemdis") + myRow("discount"), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(myRow("itemdis") + myRow("discount"), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(myRow("taxamo"), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("other") = Format(myRow("othamt1") + myRow("othamt2") + myRow("othamt3"), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(myRow("round"), "0." & New String("0", Setting.Deci))

                        ' The running totals repeat the rfndexia netting used for the shown cash.
                        If Not IsDBNull(myRow("rfndexia")) Then
                            totalCash += myRow("cash") - myRow("rfndexia")
                        Else
                            totalCash += myRow("cash")
                        End If
                        totalFinal += myRow("final")
                        totalCardCharge += Val(myRow("amtCard1") & String.Empty)
                        totalCard2 += Val(myRow("amtCard2") & String.Empty)
                        totalCheque += Val(myRow("amtCheque") & String.Empty)
                        totalGross += myRow("amountt") + myRow("amountp") + myRow("amounte") + myRow("discount")
                        totalDisc += myRow("discount")
                        totalTax += myRow("taxamo")
                        totalOth += myRow("othamt1") + myRow("othamt2") + myRow("othamt3")
                        totalRoundOff += myRow("round")
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("voucher") = myRow("voucher")
                    repDt.Rows(repDt.Rows.Count - 1)("account") = myRow("account")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"

                    ' For each bill, these accumulators build the subtotal of the current group.
                    ' They are reset whenever the group name changes.
                    Dim sign As Integer = 1
                    Dim grpTemp As String = String.Empty
                    Dim grpTempRow As Integer = 0
                    Dim curQtytemp As Double = 0
                    Dim curQtyFtemp As Double = 0
                    Dim amountTemp As Double = 0
                    Dim disc1Temp As Double = 0
                    Dim disc2Temp As Double = 0
                    Dim addisTemp As Double = 0
                    For Each myRowDis As DataRow In ds.Tables("dis").Rows()
                        ' When the group changes, the previous group's sums are written back into
                        ' its "comp" row. A new "comp" row then starts, and its index is kept in
                        ' grpTempRow.
                        If grpTemp <> myRowDis("sname") Then
                            If grpTemp.Length > 0 Then
                                repDt.Rows(grpTempRow)("qty") = Format((curQtytemp), "0." & New String("0", Val(Setting.DeciStock)))
                                repDt.Rows(grpTempRow)("free") = Format((curQtyFtemp), "0." & New String("0", Val(Setting.DeciStock)))
                                repDt.Rows(grpTempRow)("disc1") = Format((disc1Temp), "0." & New String("0", Setting.Deci))
                                repDt.Rows(grpTempRow)("disc2") = Format((disc2Temp), "0." & New String("0", Setting.Deci))
                                repDt.Rows(grpTempRow)("addis") = Format((addisTemp), "0." & New String("0", Setting.Deci))
                                repDt.Rows(grpTempRow)("amount") = Format((amountTemp), "0." & New String("0", Setting.Deci))
                                curQtytemp = 0
                                curQtyFtemp = 0
                                disc1Temp = 0
                                disc2Temp = 0
                                addisTemp = 0
                                amountTemp = 0
                            End If
                            ' The subtotal row is added with zero and blank values first. Its real
                            ' sums are filled in later, once every line of the group has been
                            ' read.
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("name") = ""
                            repDt.Rows(repDt.Rows.Count - 1)("billname") = myRowDis("sname")
                            repDt.Rows(repDt.Rows.Count - 1)("batch") = ""
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = 0
                            repDt.Rows(repDt.Rows.Count - 1)("free") = 0
                            repDt.Rows(repDt.Rows.Count - 1)("pack") = ""
                            repDt.Rows(repDt.Rows.Count - 1)("rate") = ""
                            repDt.Rows(repDt.Rows.Count - 1)("disc1") = ""
                            repDt.Rows(repDt.Rows.Count - 1)("disc2") = ""
                            repDt.Rows(repDt.Rows.Count - 1)("addis") = ""
                            repDt.Rows(repDt.Rows.Count - 1)("amount") = 0
                            repDt.Rows(repDt.Rows.Count - 1)("sph") = ""
                            repDt.Rows(repDt.Rows.Count - 1)("cyl") = ""
                            repDt.Rows(repDt.Rows.Count - 1)("axis") = ""
                            repDt.Rows(repDt.Rows.Count - 1)("addi") = ""
                            repDt.Rows(repDt.Rows.Count - 1)("rem1") = ""
                            repDt.Rows(repDt.Rows.Count - 1)("tp") = "comp"
                            grpTempRow = repDt.Rows.Count - 1
                        End If
                        ' Lines whose flag equals myFlag count as positive, and all others as
                        ' negative. The sign applies to the quantities, the amounts and every
                        ' subtotal.
                        If Val(myRowDis("flag")) = myFlag Then
                            sign = 1
                        Else
                            sign = -1
                        End If
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("name") = myRowDis("name")
                        repDt.Rows(repDt.Rows.Count - 1)("billname") = myRowDis("billname")
                        repDt.Rows(repDt.Rows.Count - 1)("batch") = myRowDis("batch")
                        ' Quantities use DeciStock places and money uses Deci places. For example,
                        ' with Deci 2 the pattern is "0.00", so 12.5 shows as "12.50".
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = Format((Val(myRowDis("qty")) * sign), "0." & New String("0", Val(Setting.DeciStock)))
                        repDt.Rows(repDt.Rows.Count - 1)("free") = Format((Val(myRowDis("free")) * sign), "0." & New String("0", Val(Setting.DeciStock)))
                        repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(myRowDis("pack"), "0." & New String("0", Val(Setting.DeciStock)))
                        repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(myRowDis("rate"), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("disc1") = Format(myRowDis("disc1"), "0.00")
                        repDt.Rows(repDt.Rows.Count - 1)("disc2") = Format(myRowDis("disc2"), "0.00")
                        repDt.Rows(repDt.Rows.Count - 1)("addis") = Format(myRowDis("addis"), "0.00")
                        repDt.Rows(repDt.Rows.Count - 1)("amount") = Format((Val(myRowDis("rate_qty")) * sign), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("sph") = myRowDis("sph")
                        repDt.Rows(repDt.Rows.Count - 1)("cyl") = myRowDis("cyl")
                        repDt.Rows(repDt.Rows.Count - 1)("axis") = myRowDis("axis")
                        repDt.Rows(repDt.Rows.Count - 1)("addi") = myRowDis("addd")
                        repDt.Rows(repDt.Rows.Count - 1)("rem1") = myRowDis("rem1")
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                        ' curQty is not reset per bill, so it keeps adding signed quantity plus
                        ' free over the whole report. For example, a line with qty 2, free 1 and
                        ' sign -1 adds -3.
                        curQty += (Val(myRowDis("qty")) + Val(myRowDis("free"))) * sign
                        curQtytemp += Val(myRowDis("qty")) * sign
                        curQtyFtemp += Val(myRowDis("free")) * sign
                        amountTemp += Val(myRowDis("rate_qty")) * sign
                        ' The group discount sums use the discount amount columns, while the item
                        ' row shows the discount rates.
                        disc1Temp += Val(myRowDis("discamo1")) * sign
                        disc2Temp += Val(myRowDis("discamo2")) * sign
                        addisTemp += Val(myRowDis("addisamo")) * sign

                        grpTemp = myRowDis("sname")
                    Next
                    ' The last group of each bill has no following group change, so its subtotal
                    ' is written here. For example, group lines with qty 2 and 3 give the "comp"
                    ' row a qty of "5".
                    If grpTemp.Length > 0 Then
                        repDt.Rows(grpTempRow)("qty") = Format((curQtytemp), "0." & New String("0", Val(Setting.DeciStock)))
                        repDt.Rows(grpTempRow)("free") = Format((curQtyFtemp), "0." & New String("0", Val(Setting.DeciStock)))
                        repDt.Rows(grpTempRow)("disc1") = Format((disc1Temp), "0." & New String("0", Setting.Deci))
                        repDt.Rows(grpTempRow)("disc2") = Format((disc2Temp), "0." & New String("0", Setting.Deci))
                        repDt.Rows(grpTempRow)("addis") = Format((addisTemp), "0." & New String("0", Setting.Deci))
                        repDt.Rows(grpTempRow)("amount") = Format((amountTemp), "0." & New String("0", Setting.Deci))
                        curQtytemp = 0
                        curQtyFtemp = 0
                        disc1Temp = 0
                        disc2Temp = 0
                        addisTemp = 0
                        amountTemp = 0
                    End If
                End If
            End If
        Next
        Finally
            ' The connection is closed even when a query or conversion throws. In that case the
            ' exception leaves the method, and the page setup below does not run.
            objconnection.Close()
        End Try
        ' CInt rounds to the nearest even integer, so the check below adds a page when needed. For
        ' example, 70/28 = 2.5 rounds to 2, and since 56 < 70 the page count becomes 3. Likewise,
        ' 71/28 rounds to 3, and since 84 ≥ 71 it stays 3.
        TotalPage = CInt(repDt.Rows.Count / RowPerPage)
        If (TotalPage * RowPerPage) < repDt.Rows.Count Then TotalPage += 1

        ' The paging counters start at row 1 and page 1 before the document is previewed or
        ' printed.
        totalCash = 0
        totalFinal = 0
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            ' Preview disables this form and passes the page count, the document and the return
            ' focus (the grid) to PrintPriviewForm. Landscape follows the same condition that set
            ' 28 rows per page.
            If pp = "view" Then
                Me.Enabled = False
                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or Setting.MultiAdjustmentCashReceived = "Y" Then
                    PD.DefaultPageSettings.Landscape = True
                End If
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = PD
            ElseIf pp = "print" Then
                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or Setting.MultiAdjustmentCashReceived = "Y" Then
                    PD.DefaultPageSettings.Landscape = True
                End If
                PD.Print()
            Else
                ' Any pp value other than "view" or "print" exports the built repDt instead of
                ' printing it.
                ReportExport_BillGroupProduct()
            End If
        Else : MsgBox("No record found")
        End If
    End Sub

End Class
