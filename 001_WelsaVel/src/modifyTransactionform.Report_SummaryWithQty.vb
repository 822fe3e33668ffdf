' Builds the summary-with-quantity report for the transaction form. It assembles a SQL query over
' mdis joined to ledgername from the form's filter controls and report settings, runs it on an
' OleDb connection, and turns each document into rows of the form-level table repDt. Each document
' row gets a signed quantity total from its dis lines, and may be followed by item lines and by
' group or final total rows; the "tp" column tells these kinds apart. Page size, page count and
' the paging counters curRow and curPage are set here before the document goes to preview, print
' or export, so the PrintPage handler attached at the start can resume from them page by page.
Imports WelsaVel.AI
Imports Newtonsoft.Json
Imports System.Configuration
Imports Microsoft.AspNetCore.SignalR.Client
Imports System.Runtime.Serialization.Formatters.Binary
Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form
#Region "Report"
    ''' <summary>
    ''' pp picks the output: "view" opens the preview form and "print" prints directly. Any other
    ''' value falls through to the export matching repFormat ("Summary" or "Register"), and does
    ''' nothing if repFormat is neither.
    ''' </summary>
    Public Sub Report_SummaryWithQty(pp As String)
        Dim Pd As New Printing.PrintDocument
        Dim myitemlist As String = String.Empty
        Dim checkedrows As String = String.Empty
        Dim ds As DataSet
        ' The handler is attached before any data is loaded. It only runs once Print or the
        ' preview control asks for pages, by which time repDt and the paging counters are filled
        ' in.
        AddHandler Pd.PrintPage, AddressOf report_SummeryWithQtyPrint
        ' Each list is later tested with .Length and pasted into an IN clause. Turning Nothing
        ' into an empty string keeps those tests from failing when no list has been chosen.
        If myPartyCodeListReport = Nothing Then myPartyCodeListReport = ""
        If myCityCodeListReport = Nothing Then myCityCodeListReport = ""
        If myAreaCodeListReport = Nothing Then myAreaCodeListReport = ""
        If myRoutCodeListReport = Nothing Then myRoutCodeListReport = ""
        If myMrCodeListReport = Nothing Then myMrCodeListReport = ""
        ' VB evaluates And before Or, so this reads (remark condition is neither "Not Req." nor
        ' "Item Rem") Or (multi adjustment is "Y"). The same test later switches the page to
        ' landscape, which is why fewer rows fit on a page.
        If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
            RowPerPage = 28
        Else
            RowPerPage = 45
        End If

        ' Checked grid rows are joined into a comma list of voucher values, for example "12,15,".
        ' The trailing comma is then cut off to give "12,15". If no row is checked, the list stays
        ' empty and no voucher filter is added.
        If txtSelected.Text = "SELECTED RECORD" Then
            For Each row As DataGridViewRow In DGV.Rows
                If row.Cells("check").Value = True Then
                    checkedrows = checkedrows & row.Cells("voucher").Value & ","
                End If
            Next
            If (checkedrows.Length > 0) Then
                checkedrows = Mid(checkedrows, 1, Len(checkedrows) - 1)
            End If
        End If
        ' The connection is opened before the Try. It stays open for the whole loop below, because
        ' every document row runs its own dis queries on it.
        Dim myc As New OleDb.OleDbConnection
        myc.ConnectionString = connectionString
        myc.Open()
        Try
        Dim mcom As New OleDb.OleDbCommand
        mcom.Connection = myc
        ' Invoices filter on m.date and keep only account 'Y'. Challans filter on m.chdate
        ' instead, and keep only account 'N' unless LoadChallanPA is "all".
        If Not meChallan Then
            mcom.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.date>=? AND m.Date<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='Y' "
        Else
            If LoadChallanPA = "all" Then
                mcom.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' "
            Else
                mcom.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='N'"
            End If
        End If
        If (checkedrows.Length > 0) Then
            mcom.CommandText = mcom.CommandText & " and m.voucher in(" & checkedrows & ") "
        End If

        ' Each comma-separated series entry becomes a prefix test on the vcnname column, joined
        ' with "or". An entry that already carries quotes, such as 'AB', is four characters long
        ' but matches a two-character prefix, hence the "- 2". An unquoted AB is quoted here
        ' instead.
        If Not MySeries.Series Is Nothing AndAlso MySeries.Series.Length > 0 Then
            Dim myftr As String = "mid"
            ' The prefix function is "substring" when DataFrom is "server" and "mid" otherwise.
            ' The remark "In Start" filter below switches the same way.
            If DataFrom = "server" Then
                myftr = "substring"
            End If
            Dim sereis1() As String = Split(MySeries.Series, ",")
            mcom.CommandText = mcom.CommandText & " and ("
            For i = 0 To sereis1.Length - 1
                If InStr(sereis1(i), "'") > 0 Then
                    mcom.CommandText = mcom.CommandText & " " & myftr & "(m." & vcnname & ",1," & Len(sereis1(i)) - 2 & ")=" & sereis1(i) & " or"
                Else
                    mcom.CommandText = mcom.CommandText & " " & myftr & "(m." & vcnname & ",1," & Len(sereis1(i)) & ")='" & sereis1(i) & "' or"
                End If

            Next
            ' Cutting the last two characters removes the final "or" and leaves its leading space.
            ' The closing parenthesis then ends the group.
            mcom.CommandText = Mid(mcom.CommandText, 1, Len(mcom.CommandText) - 2) & ")"
        End If

        ' repNoFromTO is inserted as an IN list. It is matched against the challan number for
        ' challans and against vcn for invoices.
        If Not repNoFromTO.ToString().Length = 0 Then
            If meChallan Then
                mcom.CommandText = mcom.CommandText & " AND M.challan in (" & repNoFromTO & ")"
            Else
                mcom.CommandText = mcom.CommandText & " AND M.vcn in (" & repNoFromTO & ")"
            End If
        End If
        ' The city, area and route selections are compared with M.codep just like the party
        ' selection, so those lists are expected to hold party codes. Only the MR list is compared
        ' with M.mr.
        If txtPartyReport.Text = "Selected" And myPartyCodeListReport.Length > 0 Then mcom.CommandText = mcom.CommandText & " and M.codep in (" & myPartyCodeListReport & ") "
        If txtCityReport.Text = "Selected" And myCityCodeListReport.Length > 0 Then mcom.CommandText = mcom.CommandText & " and M.codep in (" & myCityCodeListReport & ") "
        If txtAreaRerpot.Text = "Selected" And myAreaCodeListReport.Length > 0 Then mcom.CommandText = mcom.CommandText & " and M.codep in (" & myAreaCodeListReport & ") "
        If txtRoutReport.Text = "Selected" And myRoutCodeListReport.Length > 0 Then mcom.CommandText = mcom.CommandText & " and M.codep in (" & myRoutCodeListReport & ") "
        If txtMrReport.Text = "Selected" And myMrCodeListReport.Length > 0 Then mcom.CommandText = mcom.CommandText & " and M.mr in (" & myMrCodeListReport & ") "
        If repStatus = "Cash" Then
            mcom.CommandText = mcom.CommandText & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            mcom.CommandText = mcom.CommandText & " AND M.status ='CREDIT' "
        End If
        ' Only "Exact", "In Start" and "Any Where" add a remark filter. Each one adds a single ?
        ' placeholder, which comes after the two date placeholders in the SQL text.
        If txtRemarkCond.Text <> "Not Req." And (txtRemark.Text.Trim().Length > 0) Then
            If txtRemarkCond.Text = "Exact" Then
                mcom.CommandText = mcom.CommandText & " AND M.remark1=? "
                mcom.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "In Start" Then
                If DataFrom = "server" Then
                    mcom.CommandText = mcom.CommandText & " AND substring(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                Else
                    mcom.CommandText = mcom.CommandText & " AND mid(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                End If
                mcom.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "Any Where" Then
                mcom.CommandText = mcom.CommandText & " AND M.remark1 like ? "
                mcom.Parameters.AddWithValue("@remark1", "%" & txtRemark.Text & "%")
            End If
        End If
        ' The creator column is compared with the encrypted current user name. Matching therefore
        ' depends on ceby holding values produced by the same EncryptData.
        If UserPower.ShowTransaction = "O" Then
            mcom.CommandText = mcom.CommandText & " and M.ceby='" & EncryptDecrypt.EncryptData(currentuserNAME) & "' "
        End If

        ' Sorting on year, month and day parts orders by calendar day alone. Documents from the
        ' same day then fall through to the number key added below.
        If repOrder = "Date" Then
            If meChallan Then
                mcom.CommandText = mcom.CommandText & " ORDER BY year(m.chdate) , month(m.chdate) , day(m.chdate)"
            Else
                mcom.CommandText = mcom.CommandText & " ORDER BY year(m.date) , month(m.date) , day(m.date)"
            End If
        ElseIf repOrder = "Party" Then
            mcom.CommandText = mcom.CommandText & " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            mcom.CommandText = mcom.CommandText & " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            mcom.CommandText = mcom.CommandText & " ORDER BY m.status "
        End If
        ' The document number is appended as the last sort key, after the ORDER BY chosen above.
        ' Rows within a group therefore come out in number order.
        If meChallan Then
            mcom.CommandText = mcom.CommandText & " , m.challan "
        Else
            mcom.CommandText = mcom.CommandText & " , m.vcn"
        End If
        ' OleDb binds ? placeholders by position, not by name. The date parameters are inserted at
        ' positions 0 and 1 so they line up with the first two placeholders, ahead of any remark
        ' parameter added earlier.
        mcom.Parameters.Insert(0, New OleDb.OleDbParameter("@df", repDateFrom))
        mcom.Parameters.Insert(1, New OleDb.OleDbParameter("@dt", repDateTo))
        ' repDa, repDs and repDt are form-level. The PrintPage handler and the exporters work from
        ' repDt after this method returns.
        repDa = New OleDb.OleDbDataAdapter(mcom)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")

        ' These running sums feed the group total rows. Each one is cleared after a total row is
        ' written, so every total row covers only its own group.
        Dim mdisrow As DataRow
        Dim total1 As Double
        Dim total2 As Double
        Dim billDiscount As Double
        Dim billgross As Double
        Dim billvat As Double
        Dim billOther As Double
        Dim billNet As Double
        Dim billCard1 As Double
        Dim billCard2 As Double
        Dim billCheq As Double
        ' Columns added by name alone are string columns. Every amount is therefore stored as text
        ' that is already formatted, and readers must convert it back with Val.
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
        repDt.Columns.Add("amount")
        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")
        repDt.Columns.Add("rem1")
        repDt.Columns.Add("tp")
        Dim mrowqty As Double = 0
        Dim mrowfree As Double = 0
        Dim newstockstr As String = String.Empty
        Dim grandtotalofstockincarton As String = String.Empty
        Dim grandtotalofstockinPcs As String = String.Empty
        ' Each mdis record first becomes one row with tp "job". Its item rows and any total row
        ' are appended right after it, so rows stay in the order they will print.
        For n = 0 To repDs.Tables("mdis").Rows.Count - 1
            mdisrow = repDs.Tables("mdis").Rows(n)
            repDt.Rows.Add()
            If meChallan Then
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(mdisrow("Chdate"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = mdisrow("challan")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(mdisrow("date"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = mdisrow("vcn")
            End If

            ' With AskPatient "Y", a non-empty gene1 is shown in parentheses after the party name.
            ' Otherwise only the ledger name is shown.
            If setupmodule.Setting.AskPatient = "Y" Then
                If Not IsDBNull(mdisrow("gene1")) Then
                    If mdisrow("gene1") <> "" Then
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = mdisrow("lname") & " (" & mdisrow("gene1") & ")"
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = mdisrow("lname")
                    End If
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = mdisrow("lname")
                End If
            Else
                repDt.Rows(repDt.Rows.Count - 1)("lname") = mdisrow("lname")
            End If

            ' Appending String.Empty turns a DBNull gene1 or remark into an empty string before it
            ' is stored.
            repDt.Rows(repDt.Rows.Count - 1)("gene1") = mdisrow("gene1") & String.Empty
            ' The station cell of each job row is always blank here, even though the query returns
            ' l.city.
            repDt.Rows(repDt.Rows.Count - 1)("city") = ""
            repDt.Rows(repDt.Rows.Count - 1)("remark") = mdisrow("remark1") & String.Empty
            ' A new command on the same open connection sums qty and free for this voucher. The
            ' sums are grouped by pack and flag, so each pack size and direction gets its own
            ' line.
            mcom = New OleDb.OleDbCommand
            mcom.Connection = myc
            mcom.CommandText = "select sum(qty) as qty,sum(free) as free,pack,flag from dis where voucher=" & mdisrow("voucher") & " group by pack,flag "
            Dim dbsctqty As New DataTable
            Dim da As New OleDb.OleDbDataAdapter(mcom)
            da.Fill(dbsctqty)
            Dim flagv = 1
            Dim calqtycartonqty As Double = 0
            Dim calfreecartonqty As Double = 0
            Dim sumQty As Double = 0
            Dim sumFree As Double = 0
            For Each mrow As DataRow In dbsctqty.Rows
                ' Lines whose flag equals myFlag count as positive and all others as negative. The
                ' document's quantity is therefore a net figure.
                If Val(mrow("flag")) = myFlag Then
                    flagv = 1
                Else
                    flagv = -1

                End If
                ' Outside unit mode "S", and when the pack is positive, whole packs are found by
                ' dividing qty plus free by pack and dropping the decimal part of the text.
                ' Example: qty 25, free 5, pack 12 gives 30 / 12 = 2.5, so 2.
                If setupmodule.Setting.StockInUnit <> "S" Then
                    If mrow("pack") > 0 And setupmodule.Setting.StockInUnit <> "S" Then
                        newstockstr = (mrow("qty") + mrow("free")) / mrow("pack")
                        newstockstr = (Split(newstockstr, "."))(0)
                        ' Under "B", the free column gets the whole packs and the qty column keeps
                        ' the full 30. Any other mode puts the leftover loose units in qty: 30 - 2
                        ' * 12 = 6.
                        If setupmodule.Setting.StockInUnit = "B" Then
                            calfreecartonqty = Val(newstockstr)

                            calqtycartonqty = Val(mrow("qty") + mrow("free"))
                        Else
                            calfreecartonqty = Val(newstockstr)
                            calqtycartonqty = (Val(mrow("qty") + mrow("free"))) - (Val(newstockstr) * mrow("pack"))
                        End If
                    Else
                        ' A pack of zero or less would make the division meaningless. The whole
                        ' amount then stays in qty and the pack count is 0.
                        calfreecartonqty = 0
                        calqtycartonqty = Val(mrow("qty") + mrow("free"))
                    End If
                Else
                    calfreecartonqty = 0
                    calqtycartonqty = Val(mrow("qty") + mrow("free"))
                End If
                calqtycartonqty = calqtycartonqty * flagv
                calfreecartonqty = calfreecartonqty * flagv
                sumQty += calqtycartonqty
                sumFree += calfreecartonqty
            Next
            ' The signed sums over all pack and flag groups become the document's qty and free
            ' cells. Each is also added to the running group total.
            calqtycartonqty = sumQty
            calfreecartonqty = sumFree
            repDt.Rows(repDt.Rows.Count - 1)("qty") = calqtycartonqty
            repDt.Rows(repDt.Rows.Count - 1)("free") = calfreecartonqty


            ' These totals grow before the cancel check below, so a cancelled document's quantity
            ' still counts toward the group quantity.
            mrowqty = mrowqty + calqtycartonqty
            mrowfree = mrowfree + calfreecartonqty

            ' Cancelled documents show a marker instead of amounts and add nothing to the money
            ' totals.
            If mdisrow("canc") = "Y" Then
                repDt.Rows(repDt.Rows.Count - 1)("cash") = ""
                repDt.Rows(repDt.Rows.Count - 1)("final") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1)("total") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1)("gross") = ""
                repDt.Rows(repDt.Rows.Count - 1)("disc") = ""
                repDt.Rows(repDt.Rows.Count - 1)("tax") = ""
                repDt.Rows(repDt.Rows.Count - 1)("other") = ""
                repDt.Rows(repDt.Rows.Count - 1)("roff") = ""
            Else
                ' A non-null rfndexia is subtracted from cash for display. The same subtraction is
                ' applied to total1 further down.
                If Not IsDBNull(mdisrow("rfndexia")) Then
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(mdisrow("cash") - mdisrow("rfndexia"), "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(mdisrow("cash"), "0." & New String("0", setupmodule.Setting.Deci))
                End If
                ' For ledgers with ordno "C2", the credit amount is shown inside cash and the
                ' credit cell shows zero. Example: cash 100, final 40 shows cash 140 and final 0.
                If mdisrow("ordno") = "C2" Then
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("cash")) + mdisrow("final"), "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(0, "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(mdisrow("final"), "0." & New String("0", setupmodule.Setting.Deci))
                End If

                ' The total cell uses the raw cash and final, without the rfndexia adjustment or
                ' the C2 move. The running totals below also use the raw final.
                repDt.Rows(repDt.Rows.Count - 1)("total") = Format(mdisrow("cash") + mdisrow("final"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("card1") = Format(Val(mdisrow("amtCard1") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("card2") = Format(Val(mdisrow("amtCard2") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("cheque") = Format(Val(mdisrow("amtCheque") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                ' Gross is rebuilt as the three amount columns plus the discount, so it shows the
                ' value before the discount was taken off.
                repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(mdisrow("amountt") + mdisrow("amountp") + mdisrow("amounte") + mdisrow("discount"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(mdisrow("discount"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(mdisrow("taxamo"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("other") = Format(mdisrow("othamt1") + mdisrow("othamt2") + mdisrow("othamt3"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(mdisrow("round"), "0." & New String("0", setupmodule.Setting.Deci))

                If Not IsDBNull(mdisrow("rfndexia")) Then
                    total1 = total1 + mdisrow("cash") - mdisrow("rfndexia")
                Else
                    total1 = total1 + mdisrow("cash")
                End If
                total2 = total2 + mdisrow("final")
                billCard1 = billCard1 + Val(mdisrow("amtCard1") & String.Empty)
                billCard2 = billCard2 + Val(mdisrow("amtCard2") & String.Empty)
                billCheq = billCheq + Val(mdisrow("amtCheque") & String.Empty)

                billgross = billgross + mdisrow("amountt") + mdisrow("amountp") + mdisrow("amounte") + mdisrow("discount")
                billDiscount = billDiscount + mdisrow("discount")
                billvat = billvat + mdisrow("taxamo")
                billOther = billOther + mdisrow("othamt1") + mdisrow("othamt2") + mdisrow("othamt3")
                billNet = billNet + mdisrow("round")
            End If
            ' Voucher and account are written for every document, including cancelled ones.
            repDt.Rows(repDt.Rows.Count - 1)("voucher") = mdisrow("voucher")
            repDt.Rows(repDt.Rows.Count - 1)("account") = mdisrow("account")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"
            ' Item lines are loaded only for documents that are not cancelled. This test needs
            ' canc to be exactly "N", not merely different from "Y".
            If repItem = "Yes" And mdisrow("canc") = "N" Then
                ' A challan with account "C" is matched on dis.challan. Other challans match their
                ' challan number against dis.vcn, and invoices match on vcn. Zero-quantity lines
                ' and items marked DELETE or CANCEL are left out.
                If meChallan Then
                    If mdisrow("account") = "C" Then
                        myitemlist = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname from dis d,items i where d.voucher=" & mdisrow("voucher") & " and d.challan='" & mdisrow("challan") & "' and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    Else
                        myitemlist = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname from dis d,items i where d.voucher=" & mdisrow("voucher") & " and d.vcn='" & mdisrow("challan") & "' and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    End If
                Else
                    myitemlist = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname from dis d,items i where d.voucher=" & mdisrow("voucher") & " and d.vcn='" & mdisrow("vcn") & "' and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                End If
                Dim adp As New OleDb.OleDbDataAdapter(myitemlist, myc)
                ds = New DataSet
                adp.Fill(ds, "dis")
                Dim itemFlagv = 1
                For Each mrow As DataRow In ds.Tables("dis").Rows
                    ' Item rows use the same sign rule as the quantity sums. A line with another
                    ' flag shows negative qty, free and amount.
                    If Val(mrow("flag")) = myFlag Then
                        itemFlagv = 1
                    Else
                        itemFlagv = -1
                    End If
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("name") = mrow("name")
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = mrow("billname")
                    repDt.Rows(repDt.Rows.Count - 1)("batch") = mrow("batch")
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format((Val(mrow("qty")) * itemFlagv), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("free") = Format((Val(mrow("free")) * itemFlagv), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(mrow("pack"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(mrow("rate"), "0." & New String("0", setupmodule.Setting.Deci))
                    ' The amount shown comes from rate_qty, not from the amount column.
                    repDt.Rows(repDt.Rows.Count - 1)("amount") = Format((Val(mrow("rate_qty")) * itemFlagv), "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("sph") = mrow("sph")
                    repDt.Rows(repDt.Rows.Count - 1)("cyl") = mrow("cyl")
                    repDt.Rows(repDt.Rows.Count - 1)("axis") = mrow("axis")
                    repDt.Rows(repDt.Rows.Count - 1)("addi") = mrow("addd")
                    repDt.Rows(repDt.Rows.Count - 1)("rem1") = mrow("rem1")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"

                Next

            End If
            ' The last record always closes with a total row. Any other record gets one only when
            ' the next record's sort key differs; a date order compares chdate for challans and
            ' date for invoices. If repOrder is none of the four keys, only the final total row
            ' appears.
            If repTotal = "Yes" Then
                If n = repDs.Tables("mdis").Rows.Count - 1 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(mrowqty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(total1, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(total2, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(total1 + total2, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("card1") = Format(billCard1, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("card2") = Format(billCard2, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("cheque") = Format(billCheq, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(billgross, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(billDiscount, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(billvat, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("other") = Format(billOther, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(billNet, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(mrowqty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("free") = Format(mrowfree, "0." & New String("0", setupmodule.Setting.Deci))

                    total1 = 0
                    total2 = 0
                    billCard1 = 0
                    billCard2 = 0
                    billCheq = 0
                    billgross = 0
                    billDiscount = 0
                    billvat = 0
                    billOther = 0
                    billNet = 0
                    mrowqty = 0
                    mrowfree = 0
                ElseIf mdisrow(If(meChallan, "chdate", "date")) <> repDs.Tables("mdis").Rows(n + 1)(If(meChallan, "chdate", "date")).ToString() And repOrder = "Date" Or _
                mdisrow("codep") <> repDs.Tables("mdis").Rows(n + 1)("codep").ToString() And repOrder = "Party" Or _
                mdisrow("city") & String.Empty <> repDs.Tables("mdis").Rows(n + 1)("city").ToString() And repOrder = "Station" Or
                mdisrow("status") <> repDs.Tables("mdis").Rows(n + 1)("status").ToString() And repOrder = "Status" Then
                    ' This group total row is built the same way as the final one. It relies on
                    ' the ORDER BY above keeping equal keys next to each other, so each group
                    ' comes out as a single run.
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(mrowqty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(total1, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(total2, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(total1 + total2, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("card1") = Format(billCard1, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("card2") = Format(billCard2, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("cheque") = Format(billCheq, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(billgross, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(billDiscount, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(billvat, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("other") = Format(billOther, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(billNet, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(mrowqty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("free") = Format(mrowfree, "0." & New String("0", setupmodule.Setting.Deci))

                    total1 = 0
                    total2 = 0
                    billCard1 = 0
                    billCard2 = 0
                    billCheq = 0
                    billgross = 0
                    billDiscount = 0
                    billvat = 0
                    billOther = 0
                    billNet = 0
                    mrowqty = 0
                    mrowfree = 0
                End If
            End If
        Next
        ' The handler reads only repDt, so the connection can be closed before printing. Closing
        ' an already closed OleDbConnection does nothing, so the Finally below is harmless.
        myc.Close()
        ' When the quotient is rounded down on assignment, the check below adds a page for the
        ' leftover rows. For example, 50 rows at 45 per page give 1 and then 2.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then
            TotalPage += 1
        End If
        total1 = 0
        total2 = 0
        ' The PrintPage handler resumes from curRow and curPage. Both are reset here so a new
        ' preview or print starts at the first row of page 1.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form is disabled while the preview is open. The preview form is given this
                ' form and its grid through FromForm and FromFormFocus.
                Me.Enabled = False
                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                    Pd.DefaultPageSettings.Landscape = True
                End If
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = Pd
            ElseIf pp = "print" Then
                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                    Pd.DefaultPageSettings.Landscape = True
                End If
                Pd.Print()
            ElseIf repFormat = "Summary" Then
                ReportExport_SUMMERY()
            ElseIf repFormat = "Register" Then
                ReportExport_Register()
            End If
        Else
            ' An empty result only shows a message. Nothing is printed, previewed or exported.
            MsgBox("No record found")
        End If
        Finally
            myc.Close()
        End Try
    End Sub
#End Region
End Class
