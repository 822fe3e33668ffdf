' Builds a per-voucher summary report with net quantities. One query selects voucher headers from
' mdis joined to ledgername, limited to the report date range and the filters chosen on the form.
' Each header becomes a row in the shared repDt table holding its net quantity and formatted
' amounts, optionally followed by item detail rows and group subtotal rows. The method also resets
' the paging state (RowPerPage, TotalPage, curRow, curPage) that report_SummeryWithQtyPrint reads,
' so all of it must be built before the PrintDocument is previewed or printed. The pp argument
' then sends the result to the preview form, the printer or an export routine.
Imports System.Data.OleDb
Imports Google.Protobuf.Reflection
Imports Newtonsoft.Json.Linq
Imports WelsaVel.FilterTrans
Imports WelsaVel.CommonControl
Imports WelsaVel.CommonControl.Search_OB_Items
Imports WelsaVel.My.Resources
Imports Microsoft.AspNetCore.SignalR.Client.Http
Imports Microsoft.AspNetCore.SignalR.Client
Imports System.Speech.Synthesis
Imports System.Web
Imports WelsaVel.FormCommon

Partial Public Class MetreReadingModifyForm

    ''**********************************************
#Region "report"


    ''' <summary>
    ''' pp selects the output: "view" opens the preview form, "print" prints at once, and any other
    ''' value exports according to repFormat. The query reads repDateFrom, repDateTo, mySeries,
    ''' repNoFromTO, repStatus, repOrder, repItem and repTotal, so these must be set before the
    ''' call.
    ''' </summary>
    Sub Report_SummaryWithQty(pp As String)
        Dim report As New Drawing.Printing.PrintDocument
        Dim code As String = String.Empty
        ' The page handler is attached before any data exists, and nothing is drawn until Preview
        ' or Print runs. By then repDt and the paging fields set further down are in place.
        AddHandler report.PrintPage, AddressOf report_SummeryWithQtyPrint
        ' An empty code list means no selection. Turning Nothing into "" lets the Length checks
        ' further down run without a null reference.
        If myPartyCodeListReport = Nothing Then myPartyCodeListReport = ""
        If myCityCodeListReport = Nothing Then myCityCodeListReport = ""
        If myAreaCodeListReport = Nothing Then myAreaCodeListReport = ""
        If myRoutCodeListReport = Nothing Then myRoutCodeListReport = ""
        If myMrCodeListReport = Nothing Then myMrCodeListReport = ""
        ' And binds tighter than Or, so this reads as (condition is neither "Not Req." nor "Item
        ' Rem") Or multi-adjustment is "Y". That layout is printed landscape further down, so only
        ' 28 rows fit a page instead of 45. The same test chooses the orientation in both output
        ' branches and must stay in step with this one.
        If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
            RowPerPage = 28
        Else
            RowPerPage = 45
        End If
        Dim vouchers As String = String.Empty
        ' Only ticked grid rows are used, and their voucher values are joined with commas. For
        ' example, 101 and 105 give "101,105," and the trailing comma is cut to leave "101,105"
        ' for the IN list. If nothing is ticked the string stays empty, no voucher filter is
        ' added, and the whole range is reported.
        If txtSelected.Text = "SELECTED RECORD" Then
            For Each row As DataGridViewRow In DGV.Rows
                If row.Cells("check").Value = True Then
                    vouchers += row.Cells("voucher").Value & ","
                End If
            Next
            If vouchers.Length > 0 Then vouchers = Mid(vouchers, 1, Len(vouchers) - 1)
        End If
        ' One connection serves the header query and every per-voucher query inside the loop. It
        ' is closed after the loop and again in Finally.
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        Dim ds As DataSet
        ' Invoices (meChallan False) are filtered on m.date and limited to account 'Y'. Challans
        ' are filtered on m.chdate, and unless LoadChallanPA is "all" they are limited to account
        ' 'N'.
        If meChallan = False Then
            cmd.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.date>=? AND m.Date<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='Y' "
        Else
            If LoadChallanPA = "all" Then
                cmd.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' "
            Else
                cmd.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='N'"
            End If
        End If
        ' OleDb matches parameters by position, not by name. Each AddWithValue must therefore
        ' follow the order of the ? marks in the final text: the two dates, then series, remark
        ' and ceby, in the order their clauses are appended.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        If vouchers.Length > 0 Then
            cmd.CommandText += " and m.voucher in(" & vouchers & ") "
        End If
        ' The series is compared with the leading characters of the number, using the series' own
        ' length. For example, series "AB" adds left(m.vcn,2)=?, or left(m.challan,2)=? for
        ' challans.
        If mySeries IsNot Nothing Then
            If mySeries.Length > 0 Then
                If meChallan = True Then
                    cmd.CommandText = cmd.CommandText + " and left(m.challan," & Len(mySeries) & ")=? "
                Else
                    cmd.CommandText = cmd.CommandText + " and left(m.vcn," & Len(mySeries) & ")=? "
                End If
                cmd.Parameters.AddWithValue("@series", mySeries)
            End If
        End If
        ' repNoFromTO is inserted directly as an IN list, so it must already be a comma-separated
        ' list that the SQL can read as written.
        If repNoFromTO.ToString.Length > 0 Then
            If Me.meChallan = True Then
                cmd.CommandText = cmd.CommandText + " AND M.challan in (" & repNoFromTO & ")"
            Else
                cmd.CommandText = cmd.CommandText + " AND M.vcn in (" & repNoFromTO & ")"
            End If
        End If
        ' Party, city, area and route selections are all matched against M.codep, so each of those
        ' lists holds party codes. When several are selected they intersect. Only the MR list
        ' filters a different column, M.mr.
        If Me.txtPartyReport.Text = "Selected" And myPartyCodeListReport.Length > 0 Then
            cmd.CommandText += " and M.codep in (" & myPartyCodeListReport & ") "
        End If
        If Me.txtCityReport.Text = "Selected" And myCityCodeListReport.Length > 0 Then
            cmd.CommandText += " and M.codep in (" & myCityCodeListReport & ") "
        End If
        If Me.txtAreaRerpot.Text = "Selected" And myAreaCodeListReport.Length > 0 Then
            cmd.CommandText += " and M.codep in (" & myAreaCodeListReport & ") "
        End If
        If Me.txtRoutReport.Text = "Selected" And myRoutCodeListReport.Length > 0 Then
            cmd.CommandText += " and M.codep in (" & myRoutCodeListReport & ") "
        End If
        If Me.txtMrReport.Text = "Selected" And myMrCodeListReport.Length > 0 Then
            cmd.CommandText += " and M.mr in (" & myMrCodeListReport & ") "
        End If
        ' Any repStatus other than "Cash" or "Credit" adds no status clause.
        If repStatus = "Cash" Then
            cmd.CommandText = cmd.CommandText + " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            cmd.CommandText = cmd.CommandText + " AND M.status ='CREDIT' "
        End If

        ' "Exact" compares the whole remark. "In Start" compares its leading characters: substring
        ' on the server source, mid otherwise, for example "ABC" becomes
        ' substring(M.remark1,1,3)=?. "Any Where" wraps the text in % for LIKE.
        If txtRemarkCond.Text <> "Not Req." And txtRemark.Text.Trim.Length > 0 Then
            If txtRemarkCond.Text = "Exact" Then
                cmd.CommandText = cmd.CommandText & " AND M.remark1=? "
                cmd.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "In Start" Then
                If DataFrom = "server" Then
                    cmd.CommandText = cmd.CommandText & " AND substring(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                Else
                    cmd.CommandText = cmd.CommandText & " AND mid(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                End If
                cmd.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "Any Where" Then
                cmd.CommandText = cmd.CommandText & " AND M.remark1 like ? "
                cmd.Parameters.AddWithValue("@remark1", "%" & txtRemark.Text & "%")
            End If
        End If
        ' When ShowTransaction is "O", only rows whose ceby equals EncryptData of the current user
        ' name are kept. The comparison is therefore made against the stored encoded form.
        If UserPower.ShowTransaction = "O" Then
            cmd.CommandText += " and M.ceby=? "
            cmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
        End If
        ' The sort also decides which rows sit together for the subtotals further down. Group
        ' breaks are found by comparing each header with the next one, so the ORDER BY key must
        ' match repOrder. The voucher or challan number is appended as the final sort key within
        ' each group.
        If Me.repOrder = "Date" Then
            If meChallan = True Then
                cmd.CommandText = cmd.CommandText + " ORDER BY year(m.chdate) , month(m.chdate) , day(m.chdate)"
            Else
                cmd.CommandText = cmd.CommandText + " ORDER BY year(m.date) , month(m.date) , day(m.date)"
            End If
        ElseIf Me.repOrder = "Party" Then
            cmd.CommandText = cmd.CommandText + " ORDER BY l.lname "
        ElseIf Me.repOrder = "Station" Then
            cmd.CommandText = cmd.CommandText + " ORDER BY l.city "
        ElseIf Me.repOrder = "Status" Then
            cmd.CommandText = cmd.CommandText + " ORDER BY m.status "
        End If
        If meChallan = True Then
            cmd.CommandText += " , m.challan "
        Else
            cmd.CommandText += " , m.vcn"
        End If
        ' repDa and repDs are form fields, so the fetched headers remain available after this
        ' method returns.
        repDa = New OleDbDataAdapter(cmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")
        Dim drw As DataRow
        ' repDt is the table the page handler and the exports read. Columns are addressed by name
        ' here, and the trailing comments record each position. Columns added by name hold
        ' strings, so every number is formatted before it is stored.
        repDt = New DataTable
        repDt.Columns.Add("challan") '0
        repDt.Columns.Add("date") '1
        repDt.Columns.Add("lname") '2
        repDt.Columns.Add("gene1") '3
        repDt.Columns.Add("city") '4
        repDt.Columns.Add("cash") '5
        repDt.Columns.Add("final") '6
        repDt.Columns.Add("total") '7
        repDt.Columns.Add("card1") '8
        repDt.Columns.Add("card2") '9
        repDt.Columns.Add("cheque") '10
        repDt.Columns.Add("voucher") '11
        repDt.Columns.Add("account") '12
        repDt.Columns.Add("status") '13
        repDt.Columns.Add("gross") '14
        repDt.Columns.Add("disc") '15
        repDt.Columns.Add("tax") '16
        repDt.Columns.Add("other") '17
        repDt.Columns.Add("roff") '18
        repDt.Columns.Add("remark") '19
        repDt.Columns.Add("name") '20
        repDt.Columns.Add("billname") '21
        repDt.Columns.Add("batch") '22
        repDt.Columns.Add("qty") '23
        repDt.Columns.Add("free") '24
        repDt.Columns.Add("pack") '25
        repDt.Columns.Add("rate") '26
        repDt.Columns.Add("amount") '27
        repDt.Columns.Add("sph") '28
        repDt.Columns.Add("cyl") '29
        repDt.Columns.Add("axis") '30
        repDt.Columns.Add("addi") '31
        repDt.Columns.Add("rem1") '32
        repDt.Columns.Add("tp") '33

        ' Running totals for the current group. They are written out and reset on each subtotal
        ' row; if repTotal is not "Yes" they are never written.
        Dim totalCash As Double
        Dim totalFinal As Double
        Dim grandGross As Double
        Dim grandQty As Double = 0
        Dim grandFree As Double = 0
        Dim grandReceivedCard1 As Double
        Dim grandReceivedCard2 As Double
        Dim grandReceivedCheque As Double
        Dim grandDisc As Double
        Dim grandTax As Double
        Dim grandOtherAmt As Double
        Dim grandRoundAmt As Double
        ' Each header yields one row with tp "job", then optional "item" rows, then possibly a
        ' "total" row. The tp value marks which kind each repDt row is.
        For i = 0 To repDs.Tables("mdis").Rows.Count - 1
            drw = repDs.Tables("mdis").Rows(i)
            repDt.Rows.Add()
            If meChallan = True Then
                repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(drw.Item("Chdate"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1).Item("challan") = drw.Item("challan")
            Else
                repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(drw.Item("date"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1).Item("challan") = drw.Item("vcn")
            End If
            ' With AskPatient "Y", a non-empty gene1 is shown in parentheses after the party name,
            ' as "lname (gene1)". A null or empty gene1 leaves the name alone.
            If setupmodule.Setting.AskPatient = "Y" Then
                If IsDBNull(drw.Item("gene1")) = False Then
                    If drw.Item("gene1") <> "" Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("lname") = drw.Item("lname") & " (" & drw.Item("gene1") & ")"
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("lname") = drw.Item("lname")
                    End If
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("lname") = drw.Item("lname")
                End If
            Else
                repDt.Rows(repDt.Rows.Count - 1).Item("lname") = drw.Item("lname")
            End If
            ' Appending String.Empty turns a DBNull value into "" before it is stored.
            repDt.Rows(repDt.Rows.Count - 1).Item("gene1") = drw.Item("gene1") & String.Empty
            repDt.Rows(repDt.Rows.Count - 1).Item("city") = ""
            repDt.Rows(repDt.Rows.Count - 1).Item("remark") = drw.Item("remark1") & String.Empty
            'Item
            cmd = New OleDbCommand
            cmd.Connection = cn
            ' Quantities are summed per pack size and flag. The pack conversion below is then done
            ' once for each pack size rather than once per line.
            cmd.CommandText = "select sum(qty) as qty,sum(free) as free,pack,flag from dis where voucher=" & drw.Item("voucher") & " group by pack,flag "
            Dim dt As New DataTable
            Dim da1 As New OleDb.OleDbDataAdapter(cmd)
            da1.Fill(dt)
            Dim flg As Integer = 1
            Dim qty As Double = 0
            Dim free As Double = 0
            Dim pack As String
            Dim sumQty As Double = 0
            Dim sumFree As Double = 0
            For Each drOW As DataRow In dt.Rows
                ' Lines whose flag equals myFlag count as positive and all others as negative, so
                ' the latter reduce the voucher's net quantity.
                If Val(drow.Item("flag")) = myFlag Then
                    flg = 1
                Else
                    flg = -1
                End If
                ' When StockInUnit is not "S" and the pack size is positive, qty plus free is
                ' split into whole packs, with the quotient truncated at the decimal point. For
                ' example, qty 25, free 5 and pack 12 give 30/12 = 2.5, so 2 packs. In mode "B"
                ' free holds 2 and qty the full 30; in other modes qty holds the remainder 30 - 24
                ' = 6. In every other case free is 0 and qty is the whole total.
                If setupmodule.Setting.StockInUnit <> "S" Then
                    If drow.Item("pack") > 0 And setupmodule.Setting.StockInUnit <> "S" Then
                        pack = (drOW.Item("qty") + drOW.Item("free")) / drOW.Item("pack")
                        pack = Split(pack, ".")(0)
                        If setupmodule.Setting.StockInUnit = "B" Then
                            free = Val(pack)
                            qty = Val(drOW.Item("qty") + drOW.Item("free"))
                        Else
                            free = Val(pack)
                            qty = Val(drOW.Item("qty") + drOW.Item("free")) - (Val(pack) * drOW.Item("pack"))
                        End If
                    Else
                        free = 0
                        qty = Val(drOW.Item("qty") + drOW.Item("free"))
                    End If
                Else
                    free = 0
                    qty = Val(drOW.Item("qty") + drOW.Item("free"))
                End If
                ' The sign is applied after conversion, so a negative group subtracts both its
                ' packs and its units from the voucher sums.
                qty *= flg
                free *= flg
                sumQty += qty
                sumFree += free
            Next
            qty = sumQty
            free = sumFree
            ' The "free" column of a job row therefore carries whole packs, or 0, rather than the
            ' free quantity itself.
            repDt.Rows(repDt.Rows.Count - 1).Item("qty") = qty
            repDt.Rows(repDt.Rows.Count - 1).Item("free") = free

            ' Quantities are added to the group totals before the cancel check. Cancelled vouchers
            ' therefore still count in the quantity totals, while their amounts do not.
            grandQty += qty
            grandFree += free

            ' A cancelled voucher shows markers in final and total, leaves the other amount
            ' columns blank, and adds nothing to the money totals.
            If drw.Item("canc") = "Y" Then
                repDt.Rows(repDt.Rows.Count - 1).Item("cash") = ""
                repDt.Rows(repDt.Rows.Count - 1).Item("final") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1).Item("total") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1).Item("gross") = ""
                repDt.Rows(repDt.Rows.Count - 1).Item("disc") = ""
                repDt.Rows(repDt.Rows.Count - 1).Item("tax") = ""
                repDt.Rows(repDt.Rows.Count - 1).Item("other") = ""
                repDt.Rows(repDt.Rows.Count - 1).Item("roff") = ""
            Else
                ' rfndexia may be null. When present it is taken off the cash amount.
                If IsDBNull(drw.Item("rfndexia")) = False Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(drw.Item("cash") - drw.Item("rfndexia"), "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(drw.Item("cash"), "0." & New String("0", setupmodule.Setting.Deci))
                End If
                ' For ordno "C2" the final amount is moved into the cash column and final shows
                ' zero. For example, cash 100 and final 50 display as 150 and 0. The group totals
                ' still add final to totalFinal, and the row total is unchanged.
                If drw.Item("ordno") = "C2" Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(Val(repDt.Rows(repDt.Rows.Count - 1).Item("cash")) + drw.Item("final"), "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(0, "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(drw.Item("final"), "0." & New String("0", setupmodule.Setting.Deci))
                End If
                ' Total is cash less rfndexia plus final. Val of the text form turns a null
                ' rfndexia into 0, so no null check is needed here.
                repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(drw.Item("cash") - Val(drw.Item("rfndexia") & String.Empty) + drw.Item("final"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("card1") = Format(Val(drw.Item("amtCard1") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("card2") = Format(Val(drw.Item("amtCard2") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("cheque") = Format(Val(drw.Item("amtCheque") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                ' Gross adds the discount back onto the three amount fields. For example, 80 + 0 +
                ' 0 with a discount of 20 gives 100.
                repDt.Rows(repDt.Rows.Count - 1).Item("gross") = Format(drw.Item("amountt") + drw.Item("amountp") + drw.Item("amounte") + drw.Item("discount"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("disc") = Format(drw.Item("discount"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("tax") = Format(drw.Item("taxamo"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("other") = Format(drw.Item("othamt1") + drw.Item("othamt2") + drw.Item("othamt3"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("roff") = Format(drw.Item("round"), "0." & New String("0", setupmodule.Setting.Deci))
                ' The money totals follow the same rules as the displayed row, with rfndexia taken
                ' off cash only when it is not null.
                If IsDBNull(drw.Item("rfndexia")) = False Then
                    totalCash += drw.Item("cash") - drw.Item("rfndexia")
                Else
                    totalCash += drw.Item("cash")
                End If
                totalFinal += drw.Item("final")
                grandReceivedCard1 += Val(drw.Item("amtCard1") & String.Empty)
                grandReceivedCard2 += Val(drw.Item("amtCard2") & String.Empty)
                grandReceivedCheque += Val(drw.Item("amtCheque") & String.Empty)
                grandGross = grandGross + drw.Item("amountt") + drw.Item("amountp") + drw.Item("amounte") + drw.Item("discount")
                grandDisc += drw.Item("discount")
                grandTax += drw.Item("taxamo")
                grandOtherAmt = grandOtherAmt + drw.Item("othamt1") + drw.Item("othamt2") + drw.Item("othamt3")
                grandRoundAmt += drw.Item("round")
            End If
            ' Voucher and account are stored on every job row, cancelled ones included.
            repDt.Rows(repDt.Rows.Count - 1).Item("voucher") = drw.Item("voucher")
            repDt.Rows(repDt.Rows.Count - 1).Item("account") = drw.Item("account")
            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "job"
            ' Item rows are added only when repItem is "Yes" and the voucher is not cancelled. For
            ' challans, account "C" matches lines on d.challan; otherwise d.vcn is compared with
            ' the header's challan value. For invoices, d.vcn is matched to the header's vcn.
            ' Lines with zero qty, or marked DELETE or CANCEL in mfritem, are skipped.
            If repItem = "Yes" And drw.Item("canc") = "N" Then
                If meChallan = True Then
                    If drw.Item("account") = "C" Then
                        code = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname from dis d,items i where d.voucher=" & drw.Item("voucher") & " and d.challan='" & drw.Item("challan") & "' and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    Else
                        code = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname from dis d,items i where d.voucher=" & drw.Item("voucher") & " and d.vcn='" & drw.Item("challan") & "' and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"

                    End If
                Else
                    code = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname from dis d,items i where d.voucher=" & drw.Item("voucher") & " and d.vcn='" & drw.Item("vcn") & "' and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                End If
                Dim da5 As New OleDb.OleDbDataAdapter(code, cn)
                ds = New DataSet
                da5.Fill(ds, "dis")
                Dim flg1 As Integer = 1
                For Each drOW As DataRow In ds.Tables("dis").Rows
                    If Val(drow.Item("flag")) = myFlag Then
                        flg1 = 1
                    Else
                        flg1 = -1
                    End If
                    ' Each item row carries the signed qty, free and amount (from rate_qty).
                    ' Quantities use DeciStock decimal places and money uses Deci.
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("name") = drOW.Item("name")
                    repDt.Rows(repDt.Rows.Count - 1).Item("billname") = drOW.Item("billname")
                    repDt.Rows(repDt.Rows.Count - 1).Item("batch") = drOW.Item("batch")
                    repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(Val(drOW.Item("qty")) * flg1, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1).Item("free") = Format(Val(drOW.Item("free")) * flg1, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1).Item("pack") = Format(drOW.Item("pack"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1).Item("rate") = Format(drOW.Item("rate"), "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("amount") = Format(Val(drOW.Item("rate_qty")) * flg1, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("sph") = drOW.Item("sph")
                    repDt.Rows(repDt.Rows.Count - 1).Item("cyl") = drOW.Item("cyl")
                    repDt.Rows(repDt.Rows.Count - 1).Item("axis") = drOW.Item("axis")
                    repDt.Rows(repDt.Rows.Count - 1).Item("addi") = drOW.Item("addd")
                    repDt.Rows(repDt.Rows.Count - 1).Item("rem1") = drOW.Item("rem1")
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "item"
                Next
            End If
            ' A total row is always written after the last header. Before that, a total row is
            ' written when the next header differs in the key of repOrder. And binds tighter than
            ' Or, so each comparison is paired with its own repOrder test. With any other repOrder
            ' only the final total appears.
            If repTotal = "Yes" Then
                If i = repDs.Tables("mdis").Rows.Count - 1 Then
                    repDt.Rows.Add()
                    ' The label takes the order name, for example "Party Total : ".
                    repDt.Rows(repDt.Rows.Count - 1).Item("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(grandQty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(totalCash, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(totalFinal, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(totalCash + totalFinal, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("card1") = Format(grandReceivedCard1, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("card2") = Format(grandReceivedCard2, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("cheque") = Format(grandReceivedCheque, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("gross") = Format(grandGross, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("disc") = Format(grandDisc, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("tax") = Format(grandTax, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("other") = Format(grandOtherAmt, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("roff") = Format(grandRoundAmt, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"
                    repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(grandQty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1).Item("free") = Format(grandFree, "0." & New String("0", setupmodule.Setting.Deci))
                    ' Resetting after each total makes the next total row cover only the following
                    ' group.
                    totalCash = 0
                    totalFinal = 0
                    grandReceivedCard1 = 0
                    grandReceivedCard2 = 0
                    grandReceivedCheque = 0
                    grandGross = 0
                    grandDisc = 0
                    grandTax = 0
                    grandOtherAmt = 0
                    grandRoundAmt = 0
                    grandQty = 0
                    grandFree = 0
                ElseIf drw.Item(If(meChallan, "chdate", "date")) <> repDs.Tables("mdis").Rows(i + 1).Item(If(meChallan, "chdate", "date")).ToString And repOrder = "Date" Or drw.Item("codep") <> repDs.Tables("mdis").Rows(i + 1).Item("codep").ToString And repOrder = "Party" Or drw.Item("city") & String.Empty <> repDs.Tables("mdis").Rows(i + 1).Item("city").ToString And repOrder = "Station" Or drw.Item("status") <> repDs.Tables("mdis").Rows(i + 1).Item("status").ToString And repOrder = "Status" Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(grandQty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(totalCash, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(totalFinal, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(totalCash + totalFinal, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("card1") = Format(grandReceivedCard1, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("card2") = Format(grandReceivedCard2, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("cheque") = Format(grandReceivedCheque, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("gross") = Format(grandGross, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("disc") = Format(grandDisc, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("tax") = Format(grandTax, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("other") = Format(grandOtherAmt, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("roff") = Format(grandRoundAmt, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"
                    repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(grandQty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1).Item("free") = Format(grandFree, "0." & New String("0", setupmodule.Setting.Deci))
                    ' Same reset as for the last row, so the next group starts its totals from
                    ' zero.
                    totalCash = 0
                    totalFinal = 0
                    grandReceivedCard1 = 0
                    grandReceivedCard2 = 0
                    grandReceivedCheque = 0
                    grandGross = 0
                    grandDisc = 0
                    grandTax = 0
                    grandOtherAmt = 0
                    grandRoundAmt = 0
                    grandQty = 0
                    grandFree = 0
                End If
            End If
        Next
        ' The connection is no longer needed once all per-voucher queries are done; paging uses
        ' only repDt.
        cn.Close()
        ' A page is added when TotalPage times RowPerPage falls short of the row count. For
        ' example, with 60 rows at 28 per page, 2 pages give 56 < 60, so a third page is counted.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1
        totalCash = 0
        totalFinal = 0
        ' curRow and curPage are reset so the page handler starts from the first repDt row on page
        ' 1, for either preview or print.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form is disabled while the preview is open. The preview receives this form
                ' and the grid as FromForm and FromFormFocus.
                Me.Enabled = False
                ' Uses the same condition as the RowPerPage choice, so the 28-row layout is the
                ' one printed landscape.
                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then report.DefaultPageSettings.Landscape = True
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = report
            ElseIf pp = "print" Then
                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then report.DefaultPageSettings.Landscape = True
                report.Print()
            ElseIf repFormat = "Summary" Then
                ReportExport_SUMMERY()
            ElseIf repFormat = "Register" Then
                ReportExport_Register()
            End If
        Else
            ' This appears only when the header query returned no rows, since every header adds at
            ' least one row to repDt.
            MsgBox("No record found")
        End If
        Finally
            cn.Close()
        End Try
    End Sub


#End Region
End Class
