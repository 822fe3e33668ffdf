' Builds the Summary and Register reports for the transaction type this form lists, then previews,
' prints or exports them. It reads header rows from mdis joined to ledgername, filtered by the
' report panel fields, the checked grid rows and the current series. It flattens them into repDt
' as rows tagged in the tp column: "order" group headers, "job" voucher lines, "item" detail lines
' and "total" group totals. It reads report state that the caller fills in first: repFormat,
' repOrder, repStatus, repItem, repTotal, the repDate range and repNoFromTO, as
' btnExportReport_Click does before calling. The page painters attached here read repDt,
' RowPerPage, TotalPage, curRow and curPage.
Imports MaterialSkin
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp selects the output: "view" opens the preview form and "print" sends the document straight
    ''' to the printer. Any other value exports through the Summary or Register exporter, and
    ''' btnExportReport_Click passes "export".
    ''' </summary>
    Public Sub Report(ByVal pp As String)
        ' A PrintPage handler is attached only for the Summary and Register formats. For any other
        ' format the document has no page painter, and the export branch below does nothing.
        Dim pd As New PrintDocument()
        Dim repStr As String = String.Empty
        If repFormat = "Summary" Then
            AddHandler pd.PrintPage, AddressOf Me.report_Summery
        ElseIf repFormat = "Register" Then
            AddHandler pd.PrintPage, AddressOf Me.report_Register
        End If
        ' The code lists are turned from Nothing into empty strings because the filters below call
        ' Length on them.
        If myPartyCodeListReport = Nothing Then myPartyCodeListReport = ""
        If myCityCodeListReport = Nothing Then myCityCodeListReport = ""
        If myAreaCodeListReport = Nothing Then myAreaCodeListReport = ""
        If myRoutCodeListReport = Nothing Then myRoutCodeListReport = ""
        If myMrCodeListReport = Nothing Then myMrCodeListReport = ""
        ' In VB, And binds tighter than Or. A remark condition other than "Not Req." or "Item
        ' Rem", or MultiAdjustmentCashReceived set to "Y", gives 28 rows per page. The same test
        ' later turns the page to landscape.
        If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
            RowPerPage = 28
        Else
            RowPerPage = 45
        End If
        Dim vouchers As String = String.Empty
        ' In "SELECTED RECORD" mode only the checked grid rows count. Vouchers 12 and 15 give
        ' "12,15" after the trailing comma is cut. With nothing checked the list stays empty and
        ' no voucher filter is added.
        If txtSelected.Text = "SELECTED RECORD" Then
            For Each dgvRow As DataGridViewRow In DGV.Rows
                If dgvRow.Cells("check").Value = True Then vouchers = vouchers & dgvRow.Cells("voucher").Value & ","
            Next
            If vouchers.Length > 0 Then
                vouchers = Mid(vouchers, 1, Len(vouchers) - 1)
            End If
        End If
        ' The connection opens before the Try and stays open through the row loop, because each
        ' item query below runs on this same connection.
        Dim mcon As OleDbConnection
        mcon = New OleDbConnection()
        mcon.ConnectionString = connectionString
        mcon.Open()
        Try
        Dim mcmd As OleDbCommand
        mcmd = New OleDbCommand
        mcmd.Connection = mcon
        ' There are three base queries. Bills filter on date with account 'Y'. Challans with
        ' LoadChallanPA "all" filter on chdate with no account filter. Other challans filter on
        ' chdate with account 'N'. The two date placeholders come first in every variant.
        If meChallan = False Then
            mcmd.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.date>=? AND m.Date<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='Y' "
        ElseIf LoadChallanPA = "all" Then
            mcmd.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' "
        Else
            mcmd.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='N'"
        End If
        If vouchers.Length > 0 Then
            mcmd.CommandText = mcmd.CommandText & " and m.voucher in(" & vouchers & ") "
        End If
        ' The series prefix is matched on its own length. mySeries "AB" adds left(m.vcn,2)=? with
        ' "AB" as the value, or left(m.challan,2) in challan mode.
        If Not mySeries Is Nothing AndAlso mySeries.Length > 0 Then
            If meChallan = True Then
                mcmd.CommandText = mcmd.CommandText & " and left(m.challan," & Len(mySeries) & ")=? "
            Else
                mcmd.CommandText = mcmd.CommandText & " and left(m.vcn," & Len(mySeries) & ")=? "
            End If
            mcmd.Parameters.AddWithValue("@series", mySeries)
        End If
        ' repNoFromTO is the ready-made IN list from GET_FromToNo. It is empty when the From
        ' number was blank, and then no number filter is added.
        If repNoFromTO.ToString.Length > 0 Then
            If meChallan = True Then
                mcmd.CommandText = mcmd.CommandText & " AND M.challan in (" & repNoFromTO & ")"
            Else
                mcmd.CommandText = mcmd.CommandText & " AND M.vcn in (" & repNoFromTO & ")"
            End If
        End If
        ' A code list is applied only while its field still reads "Selected" and the list is not
        ' empty. All the filters are joined with AND, so several selections narrow the result
        ' together.
        If txtPartyReport.Text = "Selected" And myPartyCodeListReport.Length > 0 Then
            mcmd.CommandText = mcmd.CommandText & " and M.codep in (" & myPartyCodeListReport & ") "
        End If
        ' The city, area and route lists are matched against M.codep, the same column as the party
        ' list. Salesman codes are matched against M.mr.
        If txtCityReport.Text = "Selected" And myCityCodeListReport.Length > 0 Then
            mcmd.CommandText = mcmd.CommandText & " and M.codep in (" & myCityCodeListReport & ") "
        End If
        If txtAreaRerpot.Text = "Selected" And myAreaCodeListReport.Length > 0 Then
            mcmd.CommandText = mcmd.CommandText & " and M.codep in (" & myAreaCodeListReport & ") "
        End If
        If txtRoutReport.Text = "Selected" And myRoutCodeListReport.Length > 0 Then
            mcmd.CommandText = mcmd.CommandText & " and M.codep in (" & myRoutCodeListReport & ") "
        End If
        If txtMrReport.Text = "Selected" And myMrCodeListReport.Length > 0 Then
            mcmd.CommandText = mcmd.CommandText & " and M.mr in (" & myMrCodeListReport & ") "
        End If
        ' Only "Cash" and "Credit" add a status filter. Any other value leaves both statuses in.
        If repStatus = "Cash" Then
            mcmd.CommandText = mcmd.CommandText & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            mcmd.CommandText = mcmd.CommandText & " AND M.status ='CREDIT' "
        End If
        ' A remark filter is added only when a condition is chosen and the remark text is not
        ' blank after trimming. "Item Rem" has no branch here, so it adds no header filter.
        If txtRemarkCond.Text <> "Not Req." And txtRemark.Text.Trim.Length > 0 Then
            If txtRemarkCond.Text = "Exact" Then
                mcmd.CommandText = mcmd.CommandText & " AND M.remark1=? "
                mcmd.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "In Start" Then
                ' The prefix test uses substring when DataFrom is "server" and mid otherwise. Both
                ' compare the first Len(txtRemark.Text) characters, counted on the untrimmed text.
                If DataFrom = "server" Then
                    mcmd.CommandText = mcmd.CommandText & " AND substring(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                Else
                    mcmd.CommandText = mcmd.CommandText & " AND mid(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                End If
                mcmd.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "Any Where" Then
                mcmd.CommandText = mcmd.CommandText & " AND M.remark1 like ? "
                mcmd.Parameters.AddWithValue("@remark1", "%" & txtRemark.Text & "%")
            End If
        End If
        ' Users whose ShowTransaction power is "O" see only rows whose ceby matches the encrypted
        ' form of their own name.
        If UserPower.ShowTransaction = "O" Then
            mcmd.CommandText = mcmd.CommandText & " and M.ceby='" & EncryptDecrypt.EncryptData(currentuserNAME) & "' "
        End If
        ' Date order uses year, month and day, so the time part of the stored date does not affect
        ' the order within a day.
        If repOrder = "Date" Then
            If meChallan Then
                mcmd.CommandText = mcmd.CommandText & " ORDER BY year(m.chdate) , month(m.chdate) , day(m.chdate)"
            Else
                mcmd.CommandText = mcmd.CommandText & " ORDER BY year(m.date) , month(m.date) , day(m.date)"
            End If
        ElseIf repOrder = "Party" Then
            mcmd.CommandText = mcmd.CommandText & " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            mcmd.CommandText = mcmd.CommandText & " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            mcmd.CommandText = mcmd.CommandText & " ORDER BY m.status "
        End If
        ' The bill or challan number is always added as the last sort key. The leading comma
        ' continues the ORDER BY clause built just above.
        If meChallan Then
            mcmd.CommandText = mcmd.CommandText & " , m.challan "
        Else
            mcmd.CommandText = mcmd.CommandText & " , m.vcn"
        End If
        ' OleDb binds the ? placeholders by position. The date values are inserted at the front
        ' because their placeholders come first in the text. With a series and an Exact remark,
        ' the list becomes @df, @dt, @series, @remark1, matching the four ? in order.
        mcmd.Parameters.Insert(0, New OleDbParameter("@df", repDateFrom))
        mcmd.Parameters.Insert(1, New OleDbParameter("@dt", repDateTo))
        repDa = New OleDbDataAdapter(mcmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")
        ' Columns added without a type hold strings, so every amount is stored already formatted.
        ' tp tells the painters and exporters which kind of row each one is.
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
        repDt.Columns.Add("exise")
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
        repDt.Columns.Add("amount")
        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")
        repDt.Columns.Add("rem1")
        repDt.Columns.Add("tp")
        ' These running sums cover the current group only. They are cleared each time a total row
        ' is written.
        Dim yFQty As Double = 0
        Dim pCash, pFinal, pGross, pDisc, pTax, pother, proff, pCard1, pCard2, pCheque As Double
        Dim yDate As Date

        Dim dr As DataRow
        Dim yParty As String = String.Empty
        Dim yCity As String = String.Empty
        Dim yStatus As String = String.Empty
        For i As Integer = 0 To repDs.Tables("mdis").Rows.Count - 1
            dr = repDs.Tables("mdis").Rows(i)
            ' Only the Register format gets header rows. A header is written whenever the sort key
            ' differs from the last one seen, so the first row always gets one. This relies on the
            ' query being ordered by that same key.
            If repFormat = "Register" Then
                If repOrder = "Date" Then
                    If meChallan Then
                        ' yDate starts at the default Date value, which no real row date matches,
                        ' so the first row always opens a date group.
                        If yDate <> repDs.Tables("mdis").Rows(i)("chdate").ToString Then
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("chdate"), "dd-MM-yyyy")
                            repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                            yDate = dr("chdate")
                        End If
                    Else
                        If yDate <> repDs.Tables("mdis").Rows(i)("date").ToString Then
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("date"), "dd-MM-yyyy")
                            repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                            yDate = dr("date")
                        End If
                    End If
                ElseIf repOrder = "Party" And yParty <> repDs.Tables("mdis").Rows(i)("codep").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = dr("city")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    yParty = dr("codep")
                ElseIf repOrder = "Station" And yCity <> repDs.Tables("mdis").Rows(i)("city").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("city") = dr("city")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    yCity = dr("city")
                ElseIf repOrder = "Status" And yStatus <> repDs.Tables("mdis").Rows(i)("status").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("status") = dr("status")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    yStatus = dr("status")
                End If
            End If
            ' Every header row gets one "job" line. Its challan column holds the challan number in
            ' challan mode and the bill number (vcn) otherwise.
            repDt.Rows.Add()
            If meChallan Then
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("Chdate"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = dr("challan")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("date"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = dr("vcn")
            End If
            ' With AskPatient "Y" and a non-empty gene1, the name shows as lname followed by gene1
            ' in brackets. A lname "A" with gene1 "B" gives "A (B)".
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
            repDt.Rows(repDt.Rows.Count - 1)("gene1") = dr("gene1") & String.Empty
            repDt.Rows(repDt.Rows.Count - 1)("city") = dr("city")
            repDt.Rows(repDt.Rows.Count - 1)("remark") = dr("remark1") & String.Empty
            ' A cancelled voucher shows "** CANCEL **" in final and total, blanks the amounts and
            ' adds nothing to the group sums.
            If dr("canc") = "Y" Then
                repDt.Rows(repDt.Rows.Count - 1)("cash") = ""
                repDt.Rows(repDt.Rows.Count - 1)("final") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1)("total") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1)("gross") = ""
                repDt.Rows(repDt.Rows.Count - 1)("disc") = ""
                repDt.Rows(repDt.Rows.Count - 1)("tax") = ""
                repDt.Rows(repDt.Rows.Count - 1)("exise") = ""
                repDt.Rows(repDt.Rows.Count - 1)("other") = ""
                repDt.Rows(repDt.Rows.Count - 1)("roff") = ""
            Else
                ' Cash is shown net of rfndexia when that column is not null. Cash 500 with
                ' rfndexia 50 shows 450.00 when Setting.Deci is 2.
                If Not IsDBNull(dr("rfndexia")) Then
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format((dr("cash") - dr("rfndexia")), "0." & New String("0", Setting.Deci))
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(dr("cash"), "0." & New String("0", Setting.Deci))
                End If
                ' For ledgers whose ordno is "C2", final is moved into cash on the row and final
                ' shows zero. Cash 450 with final 200 shows cash 650.00 and final 0.00.
                If dr("ordno") = "C2" Then
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("cash")) + dr("final"), "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(0, "0." & New String("0", Setting.Deci))
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(dr("final"), "0." & New String("0", Setting.Deci))
                End If
                ' Val of rfndexia joined to an empty string turns a null into 0. So total is cash
                ' minus refund plus final, and the C2 shift does not change it.
                repDt.Rows(repDt.Rows.Count - 1)("total") = Format(dr("cash") - Val(dr("rfndexia") & String.Empty) + dr("final"), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("card1") = Format(Val(dr("amtCard1") & String.Empty), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("card2") = Format(Val(dr("amtCard2") & String.Empty), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("cheque") = Format(Val(dr("amtCheque") & String.Empty), "0." & New String("0", Setting.Deci))
                ' Gross adds the discount back onto amountt, amountp and amounte, so that gross
                ' minus disc gives back those three amounts.
                repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(dr("amountt") + dr("amountp") + dr("amounte") + dr("discount"), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(dr("discount"), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(dr("taxamo"), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("exise") = Format(dr("beda") + dr("ecessa") + dr("hecessa"), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("other") = Format(dr("othamt1") + dr("othamt2") + dr("othamt3"), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(dr("round"), "0." & New String("0", Setting.Deci))

                ' The sums use the stored cash and final, not the C2-shifted row values. So a C2
                ' voucher adds its final to pFinal even though its row shows 0 there.
                If Not IsDBNull(dr("rfndexia")) Then
                    pCash += dr("cash") - dr("rfndexia")
                Else
                    pCash += dr("cash")
                End If
                pFinal += dr("final")
                pCard1 += Val(dr("amtCard1") & String.Empty)
                pCard2 += Val(dr("amtCard2") & String.Empty)
                pCheque += Val(dr("amtCheque") & String.Empty)
                pGross = pGross + dr("amountt") + dr("amountp") + dr("amounte") + dr("discount")
                pDisc += dr("discount")
                pTax += dr("taxamo")
                pother = pother + dr("othamt1") + dr("othamt2") + dr("othamt3")
                proff += dr("round")
            End If
            repDt.Rows(repDt.Rows.Count - 1)("voucher") = dr("voucher")
            repDt.Rows(repDt.Rows.Count - 1)("account") = dr("account")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"
            ' Item lines are loaded only when Items is "Yes" and the voucher is not cancelled.
            ' Each voucher runs its own query on the open connection.
            If repItem = "Yes" And dr("canc") = "N" Then
                If meChallan Then
                    ' In challan mode, account "C" rows match dis by challan. Other accounts match
                    ' the header's challan value against d.vcn. Lines with zero qty or a DELETE or
                    ' CANCEL mfritem are left out.
                    If dr("account") = "C" Then
                        repStr = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname from dis d,items i where d.voucher=" & dr("voucher") & " and d.challan='" & dr("challan") & "' and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    Else
                        repStr = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname from dis d,items i where d.voucher=" & dr("voucher") & " and d.vcn='" & dr("challan") & "' and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    End If
                Else
                    repStr = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname from dis d,items i where d.voucher=" & dr("voucher") & " and d.vcn='" & dr("vcn") & "' and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                End If
                Dim da As New OleDbDataAdapter(repStr, mcon)
                Dim ds As New DataSet
                da.Fill(ds, "dis")

                ' A line whose flag differs from myFlag is shown negated. qty 3 and free 1 show as
                ' -3 and -1, and yFQty drops by 4.
                Dim itemSign As Integer = 1
                For Each itemRow As DataRow In ds.Tables("dis").Rows
                    If Val(itemRow("flag")) = myFlag Then
                        itemSign = 1
                    Else
                        itemSign = -1
                    End If
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("name") = itemRow("name")
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = itemRow("billname")
                    repDt.Rows(repDt.Rows.Count - 1)("batch") = itemRow("batch")
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(Val(itemRow("qty")) * itemSign, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("free") = Format(Val(itemRow("free")) * itemSign, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(itemRow("pack"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(itemRow("rate"), "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("amount") = Format(Val(itemRow("rate_qty")) * itemSign, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("sph") = itemRow("sph")
                    repDt.Rows(repDt.Rows.Count - 1)("cyl") = itemRow("cyl")
                    repDt.Rows(repDt.Rows.Count - 1)("axis") = itemRow("axis")
                    repDt.Rows(repDt.Rows.Count - 1)("addi") = itemRow("addd")
                    repDt.Rows(repDt.Rows.Count - 1)("rem1") = itemRow("rem1")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                    yFQty += (Val(itemRow("qty")) + Val(itemRow("free"))) * itemSign
                Next
            End If
            ' A total row carries the sums gathered since the last total. Its billname reads, for
            ' example, "Party Total : ".
            If repTotal = "Yes" Then
                ' The last header row always closes the final group. This check also keeps the
                ' Rows(i + 1) lookup below from reading past the table.
                If i = repDs.Tables("mdis").Rows.Count - 1 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(yFQty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(pCash, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(pFinal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(pCash + pFinal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("card1") = Format(pCard1, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("card2") = Format(pCard2, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("cheque") = Format(pCheque, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(pGross, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(pDisc, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(pTax, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("other") = Format(pother, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(proff, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    pCash = 0
                    pFinal = 0
                    pCard1 = 0
                    pCard2 = 0
                    pCheque = 0
                    pGross = 0
                    pDisc = 0
                    pTax = 0
                    pother = 0
                    proff = 0
                    yFQty = 0
                ElseIf dr(If(meChallan, "chdate", "date")) <> repDs.Tables("mdis").Rows(i + 1)(If(meChallan, "chdate", "date")).ToString And repOrder = "Date" Or dr("codep") <> repDs.Tables("mdis").Rows(i + 1)("codep").ToString And repOrder = "Party" Or dr("city") & String.Empty <> repDs.Tables("mdis").Rows(i + 1)("city").ToString And repOrder = "Station" Or dr("status") <> repDs.Tables("mdis").Rows(i + 1)("status").ToString And repOrder = "Status" Then
                    ' A group total is written when the next row's key for the chosen order
                    ' differs. With Date order, two rows on different days end the first day's
                    ' group here.
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(yFQty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(pCash, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(pFinal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(pCash + pFinal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("card1") = Format(pCard1, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("card2") = Format(pCard2, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("cheque") = Format(pCheque, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(pGross, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(pDisc, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(pTax, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("other") = Format(pother, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(proff, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    pCash = 0
                    pFinal = 0
                    pCard1 = 0
                    pCard2 = 0
                    pCheque = 0
                    pGross = 0
                    pDisc = 0
                    pTax = 0
                    pother = 0
                    proff = 0
                    yFQty = 0
                End If
            End If
        Next
        ' The connection is closed once the loop, which needed it for item queries, has finished.
        ' Closing an already closed connection again in Finally does nothing.
        mcon.Close()
        ' If the quotient is rounded on assignment, the check adds a page for leftover rows. For
        ' example, 100 rows at 45 per page rounds to 2, and 2 × 45 = 90 is less than 100, so
        ' TotalPage becomes 3.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then
            TotalPage += 1
        End If
        pCash = 0
        pFinal = 0
        ' The painters start from the first row on page one. These values are reset on every call
        ' so a second preview does not carry on from the last one.
        curRow = 1
        curPage = 1
        ' An empty result only shows a message, and no preview, print or export runs.
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                Me.Enabled = False
                ' Landscape is set before the document reaches the preview control, so the preview
                ' renders with the wide layout used for 28-row pages.
                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                    pd.DefaultPageSettings.Landscape = True
                End If
                My.Forms.PrintPriviewForm.totalPage = TotalPage
                My.Forms.PrintPriviewForm.Show()
                My.Forms.PrintPriviewForm.FromForm = Me
                My.Forms.PrintPriviewForm.FromFormFocus = DGV
                ' Assigning the document last lets the preview control render it with the page
                ' count and return targets already set.
                My.Forms.PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                    pd.DefaultPageSettings.Landscape = True
                End If
                pd.Print()
            ElseIf repFormat = "Summary" Then
                ReportExport_SUMMERY()
            ElseIf repFormat = "Register" Then
                ReportExport_Register()
            End If
        Else
            MsgBox("No record found")
        End If
        Finally
            ' This also closes the connection when a query or conversion throws partway through
            ' the loop.
            mcon.Close()
        End Try
    End Sub
End Class
