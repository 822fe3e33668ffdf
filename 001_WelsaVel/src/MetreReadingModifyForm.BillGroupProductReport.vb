' Loads the bills chosen by the form's filters and their item lines from the database, and
' flattens them into the shared repDt table for preview, printing or the Excel export. Each kept
' bill becomes a "job" row, preceded by an "order" break row whenever the sort key changes. Its
' item lines follow as "item" rows, grouped under "comp" rows that carry the group subtotals. The
' pp argument then chooses the output, and the paging fields RowPerPage, TotalPage, curRow and
' curPage are set first, because the page handler attached to the print document reads them.
Imports WelsaVel.ReportsExcellModule
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports AxHypercubeLibraryLib
Imports System.Drawing.Drawing2D
Imports System.Configuration
Imports Newtonsoft.Json
Imports eInvoice_RestfulAPI
Imports WavesWhatsAppAPI

Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp chooses the output: "view" opens the preview, "print" prints straight away, and any other
    ''' value runs ReportExport_BillGroupProduct, which writes the repDt built here to Excel.
    ''' </summary>
    Sub Report_BillGroupProduct(ByVal pp As String)
        Dim pd As New Printing.PrintDocument
        Dim strsql As String = String.Empty
        ' The page handler is attached before any query runs, so the same document serves both the
        ' preview and direct printing.
        AddHandler pd.PrintPage, AddressOf report_BillGroupProductPrint

        Dim repConn As OleDbConnection
        Dim repCmd As OleDbCommand

        Dim dr As OleDbDataAdapter
        Dim dt As DataSet
        Dim totCash, totFinal As Double, total As Double
        Dim re As DataRow
        Dim stot, ftot, bamotot, gtot1, gtot2, gtot3, vtot As Double

        total = 0
        totFinal = 0
        totCash = 0

        ' Comparing a String with Nothing in VB is also true for an empty string, so each list
        ' ends up as "" at worst, and the Length checks further down cannot fail on a null.
        If myPartyCodeListReport = Nothing Then myPartyCodeListReport = ""
        If myCityCodeListReport = Nothing Then myCityCodeListReport = ""
        If myAreaCodeListReport = Nothing Then myAreaCodeListReport = ""
        If myRoutCodeListReport = Nothing Then myRoutCodeListReport = ""
        If myMrCodeListReport = Nothing Then myMrCodeListReport = ""

        ' And binds tighter than Or, so this reads as (condition is neither "Not Req." nor "Item
        ' Rem") Or MultiAdjustmentCashReceived = "Y". The same test switches the page to landscape
        ' further down, so fewer rows fit on each page.
        If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
            RowPerPage = 28
        Else
            RowPerPage = 45
        End If

        Dim SelectBill As String = String.Empty

        ' Builds a comma-separated list of the voucher values in the checked grid rows. For
        ' example, checked vouchers 12 and 15 give "12,15," and the Mid call drops the trailing
        ' comma to leave "12,15". If nothing is checked the list stays empty and no voucher filter
        ' is added.
        If txtSelected.Text = "SELECTED RECORD" Then
            For Each ROW As DataGridViewRow In DGV.Rows
                If ROW.Cells("check").Value = True Then
                    SelectBill = SelectBill & ROW.Cells("voucher").Value & ","
                End If
            Next
            If SelectBill.Length > 0 Then
                SelectBill = Mid(SelectBill, 1, Len(SelectBill) - 1)
            End If
        End If

        repConn = New OleDbConnection
        repConn.ConnectionString = CompanyModule.connectionString
        repConn.Open()
        ' The Finally block closes the connection even when a query fails. The exception still
        ' reaches the caller, and nothing after the Try runs in that case.
        Try

        repCmd = New OleDbCommand
        repCmd.Connection = repConn
        ' Bills are matched on m.date with account 'Y'. In challan mode they are matched on
        ' m.chdate instead, limited to account 'N' unless LoadChallanPA is "all".
        If meChallan = False Then
            repCmd.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.date>=? AND m.Date<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='Y' "
        Else
            If LoadChallanPA = "all" Then
                repCmd.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' "
            Else
                repCmd.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='N'"
            End If
        End If

        ' OleDb binds parameters by position, not by name. Every later "?" must be appended to
        ' CommandText in the same order as its AddWithValue call: dates, then series, then remark,
        ' then ceby.
        repCmd.Parameters.AddWithValue("@df", repDateFrom)
        repCmd.Parameters.AddWithValue("@dt", repDateTo)

        If SelectBill.Length > 0 Then
            repCmd.CommandText = repCmd.CommandText & " and m.voucher in(" & SelectBill & ") "
        End If

        If mySeries IsNot Nothing Then
            If mySeries.Length > 0 Then
                If meChallan Then
                    ' Matches the series as a prefix of the bill number. For example, mySeries
                    ' "AB" adds left(m.challan,2)=?, with "AB" bound as the parameter.
                    repCmd.CommandText = repCmd.CommandText & " and left(m.challan," & Len(mySeries) & ")=? "
                Else
                    repCmd.CommandText = repCmd.CommandText & " and left(m.vcn," & Len(mySeries) & ")=? "
                End If
                repCmd.Parameters.AddWithValue("@series", mySeries)
            End If
        End If

        ' repNoFromTO is inserted as it stands inside IN (...), so it must already be a
        ' comma-separated list of numbers.
        If repNoFromTO.ToString.Length > 0 Then
            If meChallan Then
                repCmd.CommandText = repCmd.CommandText & " AND M.challan in (" & repNoFromTO & ")"
            Else
                repCmd.CommandText = repCmd.CommandText & " AND M.vcn in (" & repNoFromTO & ")"
            End If
        End If

        ' The party, city, area and route lists are each matched against m.codep, so each must
        ' hold party codes. Only the MR list is matched against m.mr.
        If txtPartyReport.Text = "Selected" And myPartyCodeListReport.Length > 0 Then
            repCmd.CommandText = repCmd.CommandText & " and M.codep in (" & myPartyCodeListReport & ") "
        End If
        If txtCityReport.Text = "Selected" And myCityCodeListReport.Length > 0 Then
            repCmd.CommandText = repCmd.CommandText & " and M.codep in (" & myCityCodeListReport & ") "
        End If
        If txtAreaRerpot.Text = "Selected" And myAreaCodeListReport.Length > 0 Then
            repCmd.CommandText = repCmd.CommandText & " and M.codep in (" & myAreaCodeListReport & ") "
        End If
        If txtRoutReport.Text = "Selected" And myRoutCodeListReport.Length > 0 Then
            repCmd.CommandText = repCmd.CommandText & " and M.codep in (" & myRoutCodeListReport & ") "
        End If
        If txtMrReport.Text = "Selected" And myMrCodeListReport.Length > 0 Then
            repCmd.CommandText = repCmd.CommandText & " and M.mr in (" & myMrCodeListReport & ") "
        End If

        ' Any repStatus other than "Cash" or "Credit" adds no status filter.
        If repStatus = "Cash" Then
            repCmd.CommandText = repCmd.CommandText & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            repCmd.CommandText = repCmd.CommandText & " AND M.status ='CREDIT' "
        End If

        ' "Item Rem" matches none of the three branches, so it adds no remark filter even though
        ' it passes this test.
        If txtRemarkCond.Text <> "Not Req." Then
            If txtRemark.Text.Trim.Length > 0 Then
                If txtRemarkCond.Text = "Exact" Then
                    repCmd.CommandText = repCmd.CommandText & " AND M.remark1=? "
                    repCmd.Parameters.AddWithValue("@remark1", txtRemark.Text)
                ElseIf txtRemarkCond.Text = "In Start" Then
                    ' The two branches differ only in the SQL function used to take the prefix:
                    ' substring when DataFrom is "server", mid otherwise.
                    If DataFrom = "server" Then
                        repCmd.CommandText = repCmd.CommandText & " AND substring(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                    Else
                        repCmd.CommandText = repCmd.CommandText & " AND mid(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                    End If
                    repCmd.Parameters.AddWithValue("@remark1", txtRemark.Text)
                ElseIf txtRemarkCond.Text = "Any Where" Then
                    repCmd.CommandText = repCmd.CommandText & " AND M.remark1 like ? "
                    ' The wildcards are added to the bound value, not to the SQL text, so the
                    ' parameter carries the pattern.
                    repCmd.Parameters.AddWithValue("@remark1", "%" & txtRemark.Text & "%")
                End If
            End If
        End If

        ' m.ceby is compared with the encrypted form of the current user's name, so the stored
        ' value must have been written through the same EncryptData.
        If UserPower.ShowTransaction = "O" Then
            repCmd.CommandText = repCmd.CommandText & " and M.ceby=? "
            repCmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
        End If

        ' The date order is built from year, month and day, so bills on the same day sort only by
        ' the bill number appended below.
        If repOrder = "Date" Then
            If meChallan Then
                repCmd.CommandText = repCmd.CommandText & " ORDER BY year(m.chdate) , month(m.chdate) , day(m.chdate)"
            Else
                repCmd.CommandText = repCmd.CommandText & " ORDER BY year(m.date) , month(m.date) , day(m.date)"
            End If
        ElseIf repOrder = "Party" Then
            repCmd.CommandText = repCmd.CommandText & " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            repCmd.CommandText = repCmd.CommandText & " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            repCmd.CommandText = repCmd.CommandText & " ORDER BY m.status "
        End If

        ' The bill number is always appended as the last sort key, after the chosen order.
        If meChallan Then
            repCmd.CommandText = repCmd.CommandText & " , m.challan "
        Else
            repCmd.CommandText = repCmd.CommandText & " , m.vcn"
        End If

        ' repDa and repDs are form fields, so the bill rows stay available after this method
        ' returns.
        repDa = New OleDbDataAdapter(repCmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")

        ' Columns added by name only are string columns, so every number stored in repDt is kept
        ' as already-formatted text. The tp column marks each row as "order", "job", "comp" or
        ' "item", and later readers branch on it.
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

        Dim statusFlag As Integer
        Dim gTotqty As Double
        Dim lastDate As Date
        Dim lastCode As String
        Dim lastCity As String
        Dim lastStatus As String
        Dim i As Integer
        Dim sname As String
        Dim last_sname_index As Integer
        Dim q_qty, q_free, q_amo, q_disc1, q_disc2 As Double
        Dim q_adis As Double

        ' lastDate is not set here, so it starts at its default date. The first bill in date order
        ' therefore always gets a break row.
        gTotqty = 0
        lastCode = ""
        lastCity = ""
        lastStatus = ""

        ' Only bills whose canc is "N" are processed, and the item lines are read with a separate
        ' query for each bill.
        For i = 0 To repDs.Tables("mdis").Rows.Count - 1
            re = Me.repDs.Tables("mdis").Rows(i)

            If re("canc") = "N" Then
                If meChallan Then
                    If re("account") = "C" Then
                        ' In challan mode a bill with account 'C' finds its lines by d.challan,
                        ' and other bills find them by d.vcn. Lines with zero quantity or a DELETE
                        ' or CANCEL marker are left out.
                        strsql = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.disc1,d.disc2,d.addis,d.discamo1,d.discamo2,d.addisamo,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname,s.sname " & _
                               "from dis d,items i,supportall as s where s.sgcode='GROUP' and s.code=i.gcode and d.voucher=" & re("voucher") & " and d.challan=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' "
                    Else
                        strsql = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.disc1,d.disc2,d.addis,d.discamo1,d.discamo2,d.addisamo,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname,s.sname " & _
                               "from dis d,items i,supportall as s where s.sgcode='GROUP' and s.code=i.gcode and d.voucher=" & re("voucher") & " and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' "
                    End If
                Else
                    strsql = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.disc1,d.disc2,d.addis,d.discamo1,d.discamo2,d.addisamo,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname,s.sname " & _
                             "from dis d,items i,supportall as s where s.sgcode='GROUP' and s.code=i.gcode and d.voucher=" & re("voucher") & " and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' "
                End If
                If myGroupCodeListReport IsNot Nothing Then If myGroupCodeListReport.Length > 0 Then strsql = strsql & " and i.gcode in(" & myGroupCodeListReport & ") "
                ' Sorting by s.sname keeps the lines of one group together, which the grouping
                ' loop below relies on to emit a single "comp" row per group.
                strsql = strsql & " order by s.sname,d.misc1 "
                dr = New OleDbDataAdapter(strsql, repConn)
                ' The single "?" in the line query is bound here, so the query text and this
                ' parameter must stay in step.
                If meChallan Then
                    dr.SelectCommand.Parameters.AddWithValue("@challan", re("challan"))
                Else
                    dr.SelectCommand.Parameters.AddWithValue("@vcn", re("vcn"))
                End If

                dt = New DataSet
                dr.Fill(dt, "dis")

                ' A bill with no matching lines, for example because every line falls outside the
                ' group filter, gets no rows at all and adds nothing to the totals.
                If dt.Tables("dis").Rows.Count > 0 Then

                    ' A break row is added only when the value of the chosen sort key differs from
                    ' the previous bill's. With Party order, three bills for parties 7, 7 and 9
                    ' give two "order" rows.
                    If repOrder = "Date" Then
                        If meChallan Then
                            If lastDate <> CDate(repDs.Tables("mdis").Rows(i)("chdate").ToString()) Then
                                repDt.Rows.Add()
                                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(re("chdate"), "dd-MM-yyyy")
                                repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                                lastDate = re("chdate")
                            End If
                        Else
                            If lastDate <> CDate(repDs.Tables("mdis").Rows(i)("date").ToString()) Then
                                repDt.Rows.Add()
                                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(re("date"), "dd-MM-yyyy")
                                repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                                lastDate = re("date")
                            End If
                        End If
                    ElseIf repOrder = "Party" And lastCode <> repDs.Tables("mdis").Rows(i)("codep").ToString() Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = re("lname")
                        repDt.Rows(repDt.Rows.Count - 1)("city") = re("city")
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                        lastCode = re("codep")
                    ElseIf repOrder = "Station" And lastCity <> repDs.Tables("mdis").Rows(i)("city").ToString() Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("city") = re("city")
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                        lastCity = re("city")
                    ElseIf repOrder = "Status" And lastStatus <> repDs.Tables("mdis").Rows(i)("status").ToString() Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("status") = re("status")
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                        lastStatus = re("status")
                    End If

                    ' The "job" row shows the challan number and challan date in challan mode, and
                    ' the vcn and bill date otherwise, both in the challan column.
                    repDt.Rows.Add()
                    If meChallan Then
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Format(re("Chdate"), "dd-MM-yyyy")
                        repDt.Rows(repDt.Rows.Count - 1)("challan") = re("challan")
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Format(re("date"), "dd-MM-yyyy")
                        repDt.Rows(repDt.Rows.Count - 1)("challan") = re("vcn")
                    End If

                    ' With AskPatient set, a non-empty gene1 is appended to the party name, so a
                    ' party "Party" with gene1 "X" shows as "Party (X)".
                    If setupmodule.Setting.AskPatient = "Y" Then
                        If Not IsDBNull(re("gene1")) Then
                            If re("gene1") <> "" Then
                                repDt.Rows(repDt.Rows.Count - 1)("lname") = re("lname") & " (" & re("gene1") & ")"
                            Else
                                repDt.Rows(repDt.Rows.Count - 1)("lname") = re("lname")
                            End If
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("lname") = re("lname")
                        End If
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = re("lname")
                    End If

                    repDt.Rows(repDt.Rows.Count - 1)("gene1") = re("gene1") & String.Empty

                    repDt.Rows(repDt.Rows.Count - 1)("city") = re("city")
                    repDt.Rows(repDt.Rows.Count - 1)("remark") = re("remark1") & String.Empty

                    If re("canc") = "Y" Then
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = ""
                        repDt.Rows(repDt.Rows.Count - 1)("final") = "** CANCEL **"
                        repDt.Rows(repDt.Rows.Count - 1)("total") = "** CANCEL **"

                        repDt.Rows(repDt.Rows.Count - 1)("gross") = ""
                        repDt.Rows(repDt.Rows.Count - 1)("disc") = ""
                        repDt.Rows(repDt.Rows.Count - 1)("tax") = ""
                        repDt.Rows(repDt.Rows.Count - 1)("other") = ""
                        repDt.Rows(repDt.Rows.Count - 1)("roff") = ""
                    Else
                        ' Cash is shown net of rfndexia when that is present. For example, cash
                        ' 500 with rfndexia 50 shows 450.
                        If Not IsDBNull(re("rfndexia")) Then repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(re("cash") - re("rfndexia"), "0." & New String("0", setupmodule.Setting.Deci)) Else repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(re("cash"), "0." & New String("0", setupmodule.Setting.Deci))
                        ' For ordno "C2" the final amount is moved into cash and final becomes
                        ' zero. For example, cash 100 and final 250 become cash 350 and final
                        ' 0.00, so cash plus final, which the export prints as Net Amount, is
                        ' still 350.
                        If re("ordno") = "C2" Then repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("cash")) + re("final"), "0." & New String("0", setupmodule.Setting.Deci)) : repDt.Rows(repDt.Rows.Count - 1)("final") = Format(0, "0." & New String("0", setupmodule.Setting.Deci)) Else repDt.Rows(repDt.Rows.Count - 1)("final") = Format(re("final"), "0." & New String("0", setupmodule.Setting.Deci))
                        ' This total is built from the raw cash and final fields, so it does not
                        ' subtract rfndexia.
                        repDt.Rows(repDt.Rows.Count - 1)("total") = Format(re("cash") + re("final"), "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("card1") = Format(Val(re("amtCard1") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("card2") = Format(Val(re("amtCard2") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("cheque") = Format(Val(re("amtCheque") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                        ' Gross adds back both discounts to the three amount fields, and disc
                        ' shows those two discounts. For example, amounts 800, 100 and 0 with
                        ' itemdis 30 and discount 20 give gross 950 and disc 50.
                        repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(re("amountt") + re("amountp") + re("amounte") + re("itemdis") + re("discount"), "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(re("itemdis") + re("discount"), "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(re("taxamo"), "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("other") = Format(re("othamt1") + re("othamt2") + re("othamt3"), "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(re("round"), "0." & New String("0", setupmodule.Setting.Deci))

                        ' These running sums stay local to this method, and totCash and totFinal
                        ' are set back to zero after the loop.
                        If Not IsDBNull(re("rfndexia")) Then totCash = totCash + (re("cash") - re("rfndexia")) Else totCash = totCash + re("cash")
                        totFinal = totFinal + re("final")

                        stot = stot + Val(re("amtCard1") & String.Empty)
                        ftot = ftot + Val(re("amtCard2") & String.Empty)
                        vtot = vtot + Val(re("amtCheque") & String.Empty)

                        gtot1 = gtot1 + re("amountt") + re("amountp") + re("amounte") + re("discount")
                        gtot2 = gtot2 + re("discount")
                        gtot3 = gtot3 + re("taxamo")
                        bamotot = bamotot + re("othamt1") + re("othamt2") + re("othamt3")

                        total = total + re("round")
                    End If

                    repDt.Rows(repDt.Rows.Count - 1)("voucher") = re("voucher")
                    repDt.Rows(repDt.Rows.Count - 1)("account") = re("account")

                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"

                    ' The group accumulators are reset for each bill, so a "comp" row never
                    ' carries lines from another bill.
                    statusFlag = 1
                    sname = String.Empty
                    last_sname_index = 0
                    q_qty = 0
                    q_free = 0
                    q_disc1 = 0
                    q_disc2 = 0
                    q_adis = 0
                    q_amo = 0

                    ' When sname changes, the previous group's sums are written into its "comp"
                    ' row, found by last_sname_index, and a new placeholder "comp" row is added.
                    ' For example, lines in groups A, A, B give comp A, item, item, comp B, item.
                    ' Comp A is filled when B first appears, and comp B after the loop.
                    For Each rt As DataRow In dt.Tables("dis").Rows

                        If Not sname = rt("sname") Then
                            If sname.Length > 0 Then

                                repDt.Rows(last_sname_index)("qty") = Format(q_qty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                                repDt.Rows(last_sname_index)("free") = Format(q_free, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                                repDt.Rows(last_sname_index)("disc1") = Format(q_disc1, "0." & New String("0", setupmodule.Setting.Deci))
                                repDt.Rows(last_sname_index)("disc2") = Format(q_disc2, "0." & New String("0", setupmodule.Setting.Deci))
                                repDt.Rows(last_sname_index)("addis") = Format(q_adis, "0." & New String("0", setupmodule.Setting.Deci))
                                repDt.Rows(last_sname_index)("amount") = Format(q_amo, "0." & New String("0", setupmodule.Setting.Deci))

                                q_qty = 0
                                q_free = 0
                                q_disc1 = 0
                                q_disc2 = 0
                                q_adis = 0
                                q_amo = 0

                            End If
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("name") = ""
                            repDt.Rows(repDt.Rows.Count - 1)("billname") = rt("sname")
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
                            last_sname_index = repDt.Rows.Count - 1
                        End If

                        ' A line whose flag equals myFlag counts as positive, and any other flag
                        ' negates its quantities and amount. For example, qty 5 with a different
                        ' flag is shown and summed as -5.
                        If Val(rt("flag")) = myFlag Then statusFlag = 1 Else statusFlag = -1


                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("name") = rt("name")
                        repDt.Rows(repDt.Rows.Count - 1)("billname") = rt("billname")
                        repDt.Rows(repDt.Rows.Count - 1)("batch") = rt("batch")
                        ' Quantities use DeciStock decimal places, while money uses Deci.
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(Val(rt("qty")) * statusFlag, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                        repDt.Rows(repDt.Rows.Count - 1)("free") = Format(Val(rt("free")) * statusFlag, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                        repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(rt("pack"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))

                        repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(rt("rate"), "0." & New String("0", setupmodule.Setting.Deci))
                        ' Item rows show the line's disc1, disc2 and addis fields with two
                        ' decimals. "comp" rows instead show the summed discamo1, discamo2 and
                        ' addisamo amounts in the same columns.
                        repDt.Rows(repDt.Rows.Count - 1)("disc1") = Format(rt("disc1"), "0.00")
                        repDt.Rows(repDt.Rows.Count - 1)("disc2") = Format(rt("disc2"), "0.00")
                        repDt.Rows(repDt.Rows.Count - 1)("addis") = Format(rt("addis"), "0.00")
                        ' The line amount shown and summed is rate_qty, not the line's amount
                        ' field.
                        repDt.Rows(repDt.Rows.Count - 1)("amount") = Format(Val(rt("rate_qty")) * statusFlag, "0." & New String("0", setupmodule.Setting.Deci))

                        repDt.Rows(repDt.Rows.Count - 1)("sph") = rt("sph")
                        repDt.Rows(repDt.Rows.Count - 1)("cyl") = rt("cyl")
                        repDt.Rows(repDt.Rows.Count - 1)("axis") = rt("axis")
                        repDt.Rows(repDt.Rows.Count - 1)("addi") = rt("addd")
                        repDt.Rows(repDt.Rows.Count - 1)("rem1") = rt("rem1")

                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"

                        ' gTotqty counts qty plus free, with the line's sign applied.
                        gTotqty = gTotqty + (Val(rt("qty")) + Val(rt("free"))) * statusFlag

                        q_qty += Val(rt("qty")) * statusFlag
                        q_free += Val(rt("free")) * statusFlag
                        q_amo += Val(rt("rate_qty")) * statusFlag
                        q_disc1 += Val(rt("discamo1")) * statusFlag
                        q_disc2 += Val(rt("discamo2")) * statusFlag
                        q_adis += Val(rt("addisamo")) * statusFlag

                        ' sname is updated only after the line is written, so the comparison at
                        ' the top of the loop sees the previous line's group.
                        sname = rt("sname")
                    Next

                    ' Closes the last group of the bill, which the change test inside the loop
                    ' never reaches.
                    If sname.Length > 0 Then
                        repDt.Rows(last_sname_index)("qty") = Format(q_qty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                        repDt.Rows(last_sname_index)("free") = Format(q_free, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                        repDt.Rows(last_sname_index)("disc1") = Format(q_disc1, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(last_sname_index)("disc2") = Format(q_disc2, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(last_sname_index)("addis") = Format(q_adis, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(last_sname_index)("amount") = Format(q_amo, "0." & New String("0", setupmodule.Setting.Deci))

                        q_qty = 0
                        q_free = 0
                        q_disc1 = 0
                        q_disc2 = 0
                        q_adis = 0
                        q_amo = 0
                    End If

                End If
            End If
        Next

        Finally
            repConn.Close()
        End Try


        ' CInt rounds half to even, so the check below adds a page when the rounding fell short.
        ' For example, 60 rows at 28 per page gives 2.14, rounded to 2, and 56 < 60 raises it to
        ' 3. 70 rows gives 2.5, rounded to 2, and is also raised to 3.
        TotalPage = CInt(repDt.Rows.Count / RowPerPage)
        If TotalPage * RowPerPage < repDt.Rows.Count Then
            TotalPage += 1
        End If

        totCash = 0
        totFinal = 0
        ' curRow and curPage are form fields set to the first row and page before the document is
        ' shown or printed.
        curRow = 1 : curPage = 1
        If repDt.Rows.Count > 0 Then

            ' The form is disabled while the preview is shown, and the preview form is handed this
            ' form, the grid to focus and the print document.
            If pp = "view" Then
                Me.Enabled = False

                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then pd.DefaultPageSettings.Landscape = True
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then pd.DefaultPageSettings.Landscape = True
                pd.Print()
            Else
                ' The export reads repDt directly. It writes only "job", "item", "comp" and
                ' "total" rows, so the "order" break rows built here do not appear in the
                ' workbook.
                ReportExport_BillGroupProduct()
            End If
        Else
            ' When no bill produced any rows, no preview, print or export is attempted.
            MsgBox("No record found")
        End If

    End Sub

End Class
