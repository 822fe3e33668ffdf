' Builds a summary report of transaction headers with quantity columns, then previews it, prints
' it or exports it. Report_SummaryWithQty reads the form's filter controls and report fields and
' builds one OleDb query over mdis joined to ledgername. For each header row it sums the matching
' dis lines into signed quantities and can list the item lines. It also inserts subtotal rows into
' repDt where the group changes. OleDb placeholders are positional, so AddInListParameters is
' called partway through the query build and adds its values at that point in the order. Once
' repDt and the page count are ready, the PrintDocument wired to report_SummeryWithQtyPrint is
' previewed or printed, or an export routine runs.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Collections.Generic
Imports WelsaVel.clsgrid_transaction
Imports WelsaVel.AI.APIModule

Partial Public Class LoanListForm

    ''' <summary>
    ''' pp chooses the output: "view" opens the preview form and "print" prints at once. Any other
    ''' value falls through to the export chosen by repFormat.
    ''' </summary>
    Sub Report_SummaryWithQty(ByVal pp As String)
        Dim pd As New PrintDocument
        Dim repItemQuery As String = String.Empty
        ' The PrintDocument raises PrintPage once for each page, so every page is drawn by this
        ' handler from the repDt rows built below.
        AddHandler pd.PrintPage, AddressOf report_SummeryWithQtyPrint

        ' A code list that is Nothing or empty becomes "", so the .Length checks in the filter
        ' block below never run on a null reference.
        If myPartyCodeListReport = Nothing Then myPartyCodeListReport = ""
        If myCityCodeListReport = Nothing Then myCityCodeListReport = ""
        If myAreaCodeListReport = Nothing Then myAreaCodeListReport = ""
        If myRoutCodeListReport = Nothing Then myRoutCodeListReport = ""
        If myMrCodeListReport = Nothing Then myMrCodeListReport = ""
        ' And binds tighter than Or, so this reads as (remark condition is neither "Not Req." nor
        ' "Item Rem") Or MultiAdjustmentCashReceived = "Y". Either case gives 28 rows per page,
        ' and the same test later turns on landscape. Otherwise 45 rows fit.
        If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
            RowPerPage = 28
        Else
            RowPerPage = 45
        End If


        Dim mdisds As DataSet
        Dim voucherList As String = String.Empty
        Dim myFooterSummary As Double
        Dim conmdis As OleDbConnection
        Dim cmdmdis As OleDbCommand
        Dim rmdis As DataRow
        Dim t_gross As Double, t_disc, t_tax, t_other, t_total, t_round As Double
        Dim t_cash As Double, t_final As Double, t_card1 As Double, t_card2 As Double, t_cheque As Double
        Dim myFooterQty, myFreeQty As Double
        myFooterQty = 0
        myFreeQty = 0

        ' In "SELECTED RECORD" mode the voucher values of the checked grid rows are joined with
        ' commas, for example "12,15,", and the trailing comma is then cut off. If no row is
        ' checked the list stays empty and no voucher filter is added.
        If txtSelected.Text = "SELECTED RECORD" Then
            For Each rw As DataGridViewRow In DGV.Rows
                If rw.Cells("check").Value = True Then
                    voucherList = voucherList & rw.Cells("voucher").Value & ","
                End If
            Next

            If voucherList.Length > 0 Then voucherList = Mid(voucherList, 1, Len(voucherList) - 1)
        End If

        conmdis = New OleDbConnection
        conmdis.ConnectionString = connectionString
        conmdis.Open()
        Try

        cmdmdis = New OleDbCommand
        cmdmdis.Connection = conmdis
        ' The base query depends on the mode. Bill mode filters m.date and needs account 'Y'.
        ' Challan mode filters m.chdate and takes any account when LoadChallanPA is "all", and
        ' account 'N' otherwise. The type value comes from modMDIStype(mTFind).
        If meChallan = False Then
            cmdmdis.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.date>=? AND m.Date<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='Y' "
        ElseIf LoadChallanPA = "all" Then
            cmdmdis.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' "
        Else
            cmdmdis.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='N'"
        End If
        ' OleDb ignores parameter names and binds by position. Every AddWithValue from here on
        ' must therefore run in the same order as its ? appears in CommandText: dates, series,
        ' number list, remark, then creator.
        cmdmdis.Parameters.AddWithValue("@df", repDateFrom)
        cmdmdis.Parameters.AddWithValue("@dt", repDateTo)

        If voucherList.Length > 0 Then
            cmdmdis.CommandText = cmdmdis.CommandText & " and m.voucher in(" & voucherList & ") "
        End If

        ' Series is a prefix match on the document number. For series "AB" the clause becomes
        ' left(m.vcn,2)=?, bound to "AB", or the same on m.challan in challan mode.
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            If meChallan = True Then
                cmdmdis.CommandText = cmdmdis.CommandText & " and left(m.challan," & Len(mySeries) & ")=? "
            Else
                cmdmdis.CommandText = cmdmdis.CommandText & " and left(m.vcn," & Len(mySeries) & ")=? "
            End If
            cmdmdis.Parameters.AddWithValue("@series", mySeries)
        End If

        ' The number list is turned into one bound parameter per entry. Its placeholders are
        ' placed here, after the series parameter and before the remark one, so the positional
        ' order holds.
        If repNoFromTO.ToString.Length > 0 Then
            Dim noMarks As String = AddInListParameters(cmdmdis, repNoFromTO.ToString, "no")
            If meChallan = True Then
                cmdmdis.CommandText = cmdmdis.CommandText & " AND M.challan in (" & noMarks & ")"
            Else
                cmdmdis.CommandText = cmdmdis.CommandText & " AND M.vcn in (" & noMarks & ")"
            End If
        End If

        ' Each list filter applies only when its control reads "Selected" and a code list was
        ' collected. The lists are placed straight into the IN clause as text.
        If txtPartyReport.Text = "Selected" And myPartyCodeListReport.Length > 0 Then
            cmdmdis.CommandText = cmdmdis.CommandText & " and M.codep in (" & myPartyCodeListReport & ") "
        End If

        If txtCityReport.Text = "Selected" And myCityCodeListReport.Length > 0 Then
            cmdmdis.CommandText = cmdmdis.CommandText & " and M.codep in (" & myCityCodeListReport & ") "
        End If


        If txtAreaRerpot.Text = "Selected" And myAreaCodeListReport.Length > 0 Then
            cmdmdis.CommandText = cmdmdis.CommandText & " and M.codep in (" & myAreaCodeListReport & ") "
        End If

        If txtRoutReport.Text = "Selected" And myRoutCodeListReport.Length > 0 Then
            cmdmdis.CommandText = cmdmdis.CommandText & " and M.codep in (" & myRoutCodeListReport & ") "
        End If

        If txtMrReport.Text = "Selected" And myMrCodeListReport.Length > 0 Then
            cmdmdis.CommandText = cmdmdis.CommandText & " and M.mr in (" & myMrCodeListReport & ") "
        End If

        If repStatus = "Cash" Then
            cmdmdis.CommandText = cmdmdis.CommandText & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            cmdmdis.CommandText = cmdmdis.CommandText & " AND M.status ='CREDIT' "
        End If
        ' The remark filter has three forms. "Exact" needs equality. "In Start" compares the first
        ' Len(txtRemark) characters, using substring on a server source and mid otherwise. "Any
        ' Where" wraps the text in % for LIKE.
        If txtRemarkCond.Text <> "Not Req." And txtRemark.Text.Trim.Length > 0 Then
            If txtRemarkCond.Text = "Exact" Then
                cmdmdis.CommandText = cmdmdis.CommandText & " AND M.remark1=? "
                cmdmdis.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "In Start" Then
                If DataFrom = "server" Then
                    cmdmdis.CommandText = cmdmdis.CommandText & " AND substring(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                Else
                    cmdmdis.CommandText = cmdmdis.CommandText & " AND mid(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                End If
                cmdmdis.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "Any Where" Then
                cmdmdis.CommandText = cmdmdis.CommandText & " AND M.remark1 like ? "
                cmdmdis.Parameters.AddWithValue("@remark1", "%" & txtRemark.Text & "%")
            End If
        End If
        ' With ShowTransaction "O" only records whose ceby matches the current user are kept. The
        ' name is encrypted before comparison, so the column holds encrypted user names.
        If UserPower.ShowTransaction = "O" Then
            cmdmdis.CommandText = cmdmdis.CommandText & " and M.ceby=? "
            cmdmdis.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
        End If
        ' Date grouping sorts on year, month and day parts, so the records of one calendar day
        ' stay together. The group subtotals below rely on this ORDER BY matching repOrder, since
        ' a subtotal is written whenever the next row's key differs.
        If repOrder = "Date" Then
            If meChallan = True Then
                cmdmdis.CommandText = cmdmdis.CommandText & " ORDER BY year(m.chdate) , month(m.chdate) , day(m.chdate)"
            Else
                cmdmdis.CommandText = cmdmdis.CommandText & " ORDER BY year(m.date) , month(m.date) , day(m.date)"
            End If
        ElseIf repOrder = "Party" Then
            cmdmdis.CommandText = cmdmdis.CommandText & " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            cmdmdis.CommandText = cmdmdis.CommandText & " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            cmdmdis.CommandText = cmdmdis.CommandText & " ORDER BY m.status "
        End If
        ' Within each group the rows are ordered by challan or vcn number.
        If meChallan = True Then
            cmdmdis.CommandText = cmdmdis.CommandText & " , m.challan "
        Else
            cmdmdis.CommandText = cmdmdis.CommandText & " , m.vcn"
        End If

        ' repDa, repDs and repDt are not declared in this method, so their contents outlive it.
        ' repDt is the finished report: header rows, optional item rows and subtotal rows, in
        ' print order.
        repDa = New OleDbDataAdapter(cmdmdis)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")
        repDt = New DataTable
        ' Columns.Add with only a name makes String columns, so every value stored below is kept
        ' as text. Amounts are pre-formatted with Format before they are stored.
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
        repDt.Columns.Add("amount")
        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")
        repDt.Columns.Add("rem1")
        repDt.Columns.Add("tp")

        t_gross = 0 : t_disc = 0 : t_tax = 0 : t_other = 0 : t_total = 0 : t_round = 0
        t_cash = 0 : t_final = 0 : t_card1 = 0 : t_card2 = 0 : t_cheque = 0
        Dim totchallan As Integer = 0 : Dim totdis As Integer = 0 : Dim totsr As Integer = 0

        Dim totlname As String = String.Empty : Dim totgene1 As String = String.Empty
        Dim totRemark As String = String.Empty
        ' Each header row yields one "job" row, then its item rows if asked for, then a subtotal
        ' row when its group ends or when it is the last row.
        For k As Integer = 0 To repDs.Tables("mdis").Rows.Count - 1
            rmdis = repDs.Tables("mdis").Rows(k)
            repDt.Rows.Add()
            If meChallan = True Then
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(rmdis("Chdate"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = rmdis("challan")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(rmdis("date"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = rmdis("vcn")
            End If
            ' With AskPatient "Y" a non-empty gene1 is shown after the party name, for example
            ' "Ram Stores (Shyam)". A null or blank gene1 leaves just the name.
            If setupmodule.Setting.AskPatient = "Y" Then
                If IsDBNull(rmdis("gene1")) = False Then
                    If rmdis("gene1") <> "" Then
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = rmdis("lname") & " (" & rmdis("gene1") & ")"
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = rmdis("lname")
                    End If
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = rmdis("lname")
                End If
            Else
                repDt.Rows(repDt.Rows.Count - 1)("lname") = rmdis("lname")

            End If
            repDt.Rows(repDt.Rows.Count - 1)("gene1") = rmdis("gene1") & String.Empty
            repDt.Rows(repDt.Rows.Count - 1)("city") = ""
            repDt.Rows(repDt.Rows.Count - 1)("remark") = rmdis("remark1") & String.Empty

            'item



            cmdmdis = New OleDbCommand
            cmdmdis.Connection = conmdis
            ' Lines are grouped by pack and flag so that each pack size is converted to packs and
            ' units separately below. The voucher value is put into the text directly.
            cmdmdis.CommandText = "select sum(qty) as qty,sum(free) as free,pack,flag from dis where voucher=" & rmdis("voucher") & " group by pack,flag "
            Dim dt As New DataTable
            Dim da As New OleDbDataAdapter(cmdmdis)
            da.Fill(dt)

            Dim varFlag As Integer = 1
            Dim varQty As Double = 0, varFree As Double = 0, myQty As String
            Dim sumQty As Double = 0, sumFree As Double = 0
            For Each drr As DataRow In dt.Rows
                ' Lines whose flag equals myFlag count positive and all others count negative, so
                ' the document's quantity is a net figure.
                If Val(drr("flag")) = myFlag Then
                    varFlag = 1
                Else
                    varFlag = -1
                End If
                ' Unless StockInUnit is "S" and the pack is positive, quantity plus free is split
                ' into whole packs (kept in varFree) and units. For qty 23, free 2 and pack 10,
                ' 25/10 is "2.5" and Split keeps "2". That gives varFree 2 and varQty 25-20=5, or
                ' 25 when StockInUnit is "B".
                If setupmodule.Setting.StockInUnit <> "S" Then
                    If drr("pack") > 0 And setupmodule.Setting.StockInUnit <> "S" Then
                        myQty = (drr("qty") + drr("free")) / drr("pack")
                        myQty = Split(myQty, ".")(0)
                        If setupmodule.Setting.StockInUnit = "B" Then
                            varFree = Val(myQty)
                            varQty = Val(drr("qty") + drr("free"))
                        Else
                            varFree = Val(myQty)
                            varQty = Val(drr("qty") + drr("free")) - (Val(myQty) * drr("pack"))
                        End If
                    Else
                        varFree = 0
                        varQty = Val(drr("qty") + drr("free"))
                    End If
                Else
                    varFree = 0
                    varQty = Val(drr("qty") + drr("free"))
                End If
                varQty = varQty * varFlag
                varFree = varFree * varFlag
                sumQty += varQty
                sumFree += varFree

            Next
            ' The quantities are added to the running group totals before the cancel check. A
            ' cancelled document's quantity therefore still counts in the subtotal, while its
            ' amounts do not.
            varQty = sumQty
            varFree = sumFree
            repDt.Rows(repDt.Rows.Count - 1)("qty") = varQty
            repDt.Rows(repDt.Rows.Count - 1)("free") = varFree
            myFooterQty = myFooterQty + varQty
            myFreeQty = myFreeQty + varFree

            ' A cancelled document shows the "** CANCEL **" marker and blank amounts, and its
            ' money is left out of every running total.
            If rmdis("canc") = "Y" Then
                repDt.Rows(repDt.Rows.Count - 1)("cash") = ""
                repDt.Rows(repDt.Rows.Count - 1)("final") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1)("total") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1)("gross") = ""
                repDt.Rows(repDt.Rows.Count - 1)("disc") = ""
                repDt.Rows(repDt.Rows.Count - 1)("tax") = ""
                repDt.Rows(repDt.Rows.Count - 1)("other") = ""
                repDt.Rows(repDt.Rows.Count - 1)("roff") = ""

            Else
                ' A non-null rfndexia is taken off the cash shown. A null one leaves cash
                ' unchanged.
                If IsDBNull(rmdis("rfndexia")) = False Then
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(rmdis("cash") - rmdis("rfndexia"), "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(rmdis("cash"), "0." & New String("0", setupmodule.Setting.Deci))
                End If
                ' For a party whose ordno is "C2", the final amount is folded into the cash cell
                ' and final shows zero. Cash 450 and final 200 display as cash 650 and final 0.
                If rmdis("ordno") = "C2" Then
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("cash")) + rmdis("final"), "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(0, "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(rmdis("final"), "0." & New String("0", setupmodule.Setting.Deci))
                End If
                ' Total takes the refund off cash as the cash cell does: cash 500, rfndexia 50 and
                ' final 200 show cash 450, final 200 and total 650.
                repDt.Rows(repDt.Rows.Count - 1)("total") = Format(rmdis("cash") - Val(rmdis("rfndexia") & String.Empty) + rmdis("final"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("card1") = Format(Val(rmdis("amtCard1") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("card2") = Format(Val(rmdis("amtCard2") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("cheque") = Format(Val(rmdis("amtCheque") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                ' Gross adds the discount back to the three amount columns. For amountt 800,
                ' amountp 100, amounte 0 and discount 50, gross is 950 and disc shows 50.
                repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(rmdis("amountt") + rmdis("amountp") + rmdis("amounte") + rmdis("discount"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(rmdis("discount"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(rmdis("taxamo"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("other") = Format(rmdis("othamt1") + rmdis("othamt2") + rmdis("othamt3"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(rmdis("round"), "0." & New String("0", setupmodule.Setting.Deci))

                ' The running totals use the raw header values with the same refund deduction.
                ' Null card and cheque amounts count as 0 through Val of an empty string.
                If IsDBNull(rmdis("rfndexia")) = False Then
                    t_cash = t_cash + (rmdis("cash") - rmdis("rfndexia"))
                Else
                    t_cash = t_cash + rmdis("cash")
                End If
                t_final = t_final + rmdis("final")
                t_card1 = t_card1 + Val(rmdis("amtCard1") & String.Empty)
                t_card2 = t_card2 + Val(rmdis("amtCard2") & String.Empty)
                t_cheque = t_cheque + Val(rmdis("amtCheque") & String.Empty)
                t_gross = t_gross + rmdis("amountt") + rmdis("amountp") + rmdis("amounte") + rmdis("discount")
                t_disc = t_disc + rmdis("discount")
                t_tax = t_tax + rmdis("taxamo")
                t_other = t_other + rmdis("othamt1") + rmdis("othamt2") + rmdis("othamt3")
                t_round = t_round + rmdis("round")

            End If
            repDt.Rows(repDt.Rows.Count - 1)("voucher") = rmdis("voucher")
            repDt.Rows(repDt.Rows.Count - 1)("account") = rmdis("account")
            ' tp marks the kind of row: "job" for a header, "item" for a line and "total" for a
            ' subtotal.
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"
            ' Item lines are listed only when repItem is "Yes" and the document is not cancelled.
            ' The query leaves out zero-quantity lines and items marked DELETE or CANCEL.
            If repItem = "Yes" And rmdis("canc") = "N" Then
                If meChallan = True Then
                    If rmdis("account") = "C" Then
                        repItemQuery = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname from dis d,items i where d.voucher=" & rmdis("voucher") & " and d.challan=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    Else
                        repItemQuery = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname from dis d,items i where d.voucher=" & rmdis("voucher") & " and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    End If
                Else
                    repItemQuery = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname from dis d,items i where d.voucher=" & rmdis("voucher") & " and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                End If

                Dim daitem As New OleDbDataAdapter(repItemQuery, conmdis)
                ' The single ? is bound to the header's challan number in challan mode and to its
                ' vcn otherwise, with a null turned into "".
                If meChallan = True Then
                    daitem.SelectCommand.Parameters.AddWithValue("@no", rmdis("challan") & String.Empty)
                Else
                    daitem.SelectCommand.Parameters.AddWithValue("@no", rmdis("vcn") & String.Empty)
                End If
                mdisds = New DataSet
                daitem.Fill(mdisds, "dis")

                Dim varFlag2 As Integer = 1
                For Each rItem As DataRow In mdisds.Tables("dis").Rows
                    ' Item rows use the same sign rule as the quantity sum above, so the qty, free
                    ' and amount columns are negated for lines whose flag differs from myFlag. The
                    ' rate is not negated.
                    If Val(rItem("flag")) = myFlag Then
                        varFlag2 = 1
                    Else
                        varFlag2 = -1
                    End If
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("name") = rItem("name")
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = rItem("billname")
                    repDt.Rows(repDt.Rows.Count - 1)("batch") = rItem("batch")
                    ' Quantities use DeciStock decimal places and money uses Deci. DeciStock goes
                    ' through Val because New String needs a count.
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(Val(rItem("qty")) * varFlag2, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("free") = Format(Val(rItem("free")) * varFlag2, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(rItem("pack"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(rItem("rate"), "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("amount") = Format(Val(rItem("rate_qty")) * varFlag2, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("sph") = rItem("sph")
                    repDt.Rows(repDt.Rows.Count - 1)("cyl") = rItem("cyl")
                    repDt.Rows(repDt.Rows.Count - 1)("axis") = rItem("axis")
                    repDt.Rows(repDt.Rows.Count - 1)("addi") = rItem("addd")
                    repDt.Rows(repDt.Rows.Count - 1)("rem1") = rItem("rem1")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                Next

            End If
            ' With repTotal "Yes" the last header row always closes with a subtotal. Otherwise a
            ' subtotal is written when the next row's grouping key differs.
            If repTotal = "Yes" Then
                ' The subtotal's total is cash plus final from the running sums, not a sum of the
                ' displayed total cells.
                If k = repDs.Tables("mdis").Rows.Count - 1 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(myFooterQty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(t_cash, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(t_final, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(t_cash + t_final, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("card1") = Format(t_card1, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("card2") = Format(t_card2, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("cheque") = Format(t_cheque, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(t_gross, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(t_disc, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(t_tax, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("other") = Format(t_other, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(t_round, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"

                    ' The subtotal qty keeps DeciStock places; free uses Deci places.
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(myFooterQty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("free") = Format(myFreeQty, "0." & New String("0", setupmodule.Setting.Deci))
                    ' Resetting every accumulator makes the next subtotal cover only its own
                    ' group.
                    t_cash = 0
                    t_final = 0
                    t_card1 = 0
                    t_card2 = 0
                    t_cheque = 0
                    t_gross = 0
                    t_disc = 0
                    t_tax = 0
                    t_other = 0
                    t_round = 0
                    myFooterQty = 0
                    myFreeQty = 0
                Else
                    ' Each And pair is checked before the Ors, so only the key that matches
                    ' repOrder can trigger a break. With Date order and rows dated 01-05, 01-05,
                    ' 02-05, a subtotal follows the second row. For any other repOrder only the
                    ' final subtotal is written, and it covers all rows.
                    If rmdis(If(meChallan, "chdate", "date")) <> repDs.Tables("mdis").Rows(k + 1)(If(meChallan, "chdate", "date")).ToString And repOrder = "Date" _
                    Or rmdis("codep") <> repDs.Tables("mdis").Rows(k + 1)("codep").ToString And repOrder = "Party" _
                    Or rmdis("city") & String.Empty <> repDs.Tables("mdis").Rows(k + 1)("city").ToString And repOrder = "Station" _
                    Or rmdis("status") <> repDs.Tables("mdis").Rows(k + 1)("status").ToString And repOrder = "Status" Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(myFooterQty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(t_cash, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("final") = Format(t_final, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("total") = Format(t_cash + t_final, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("card1") = Format(t_card1, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("card2") = Format(t_card2, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("cheque") = Format(t_cheque, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(t_gross, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(t_disc, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(t_tax, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("other") = Format(t_other, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(t_round, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"

                        repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(myFooterQty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                        repDt.Rows(repDt.Rows.Count - 1)("free") = Format(myFreeQty, "0." & New String("0", setupmodule.Setting.Deci))
                        t_cash = 0
                        t_final = 0
                        t_card1 = 0
                        t_card2 = 0
                        t_cheque = 0
                        t_gross = 0
                        t_disc = 0
                        t_tax = 0
                        t_other = 0
                        t_round = 0
                        myFooterQty = 0
                        myFreeQty = 0
                    End If
                End If
            End If
        Next

        Finally
            ' The Finally block closes the connection even when a fill throws. The exception still
            ' propagates, so no page count, preview or export happens after a failure.
            conmdis.Close()
        End Try
        'TOTAL PAGES
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1
        'end
        t_cash = 0
        t_final = 0
        ' The paging position starts at row 1 of page 1 on each run, before any page is drawn.
        curRow = 1
        curPage = 1
        ' When no row was built, only a message is shown, and the PrintDocument is never previewed
        ' or printed.
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open. The preview receives the page
                ' count, the form and grid it came from, and the PrintDocument, which drives the
                ' page rendering.
                Me.Enabled = False
                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                    pd.DefaultPageSettings.Landscape = True
                End If
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = pd

            ElseIf pp = "print" Then
                ' Printing applies the same landscape rule as the preview, so the 28-row layout is
                ' printed on a wide page.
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
    End Sub

    Private Function AddInListParameters(ByVal cmd As OleDbCommand, ByVal list As String, ByVal prefix As String) As String
        Dim marks As New List(Of String)
        Dim i As Integer = 0
        For Each part As String In list.Split(","c)
            Dim v As String = part.Trim()
            If v.Length = 0 Then Continue For
            Dim num As Decimal
            ' A value in single quotes is unquoted and its doubled quotes are collapsed, so
            ' 'O''Neil' binds as O'Neil. An invariant-culture number binds as Decimal, and
            ' anything else binds as the trimmed text. For "5, '7A', 9.5" the parameters are 5,
            ' "7A" and 9.5, and the result is "?,?,?".
            If v.Length >= 2 AndAlso v.StartsWith("'") AndAlso v.EndsWith("'") Then
                cmd.Parameters.AddWithValue("@" & prefix & i, v.Substring(1, v.Length - 2).Replace("''", "'"))
            ElseIf Decimal.TryParse(v, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, num) Then
                cmd.Parameters.AddWithValue("@" & prefix & i, num)
            Else
                cmd.Parameters.AddWithValue("@" & prefix & i, v)
            End If
            marks.Add("?")
            i += 1
        Next
        ' An input that is empty or all blanks gives "NULL", so "in (NULL)" stays valid SQL and
        ' matches no rows. A comparison with NULL is never true.
        If marks.Count = 0 Then marks.Add("NULL")
        Return String.Join(",", marks)
    End Function

End Class
