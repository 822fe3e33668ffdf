' Builds the summary and register reports for the transaction list. Report turns the form's filter
' fields into one parameterised query over mdis joined with ledgername, then flattens the result
' into repDt, whose tp column marks each row as a group header ("order"), a voucher ("job"), an
' item line ("item"), a per-voucher quantity total ("totalQty") or a group total ("total"). The
' PrintPage handler chosen from repFormat and the export routines work from repDt, RowPerPage,
' TotalPage, curRow and curPage, so Report fills these before the preview, print or export starts.
' The connection opened here stays open for the per-voucher item queries and is closed in the
' Finally block.
Imports System.Data.OleDb
Imports WelsaVel.AI
Imports Newtonsoft.Json
Imports EPPlus
Imports CaldaTro.WelsaVelCommonLib
Imports Ionic.Zip
Imports TaxProEInvoice.API
Imports System.Web

Partial Class modifyTransactionform
    Inherits Form

    ''' <summary>
    ''' pp picks the output: "view" opens the preview form, "print" prints at once, and any other
    ''' value exports, with "export" also keeping names and gene1 at full length. repFormat,
    ''' repOrder, repItem, repTotal, repStatus and the date and number fields are read from form
    ''' state, so they must be set before the call.
    ''' </summary>
    Async Function Report(pp As String) As Task(Of Boolean)
        Dim myprintdoc As New Drawing.Printing.PrintDocument

        ' VB evaluates And before Or, so this is (the remark filter is neither "Not Req." nor
        ' "Item Rem") Or MultiAdjustmentCashReceived = "Y". The same test later turns the page to
        ' landscape, and those pages carry 28 rows instead of 45.
        If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
            RowPerPage = 28
        Else
            RowPerPage = 45
        End If

        ' Only one PrintPage handler is attached, chosen by repFormat, and "Summary 2 Col" also
        ' raises the page to 120 rows. Any other format leaves the document with no handler.
        If repFormat = "Summary" Then
            AddHandler myprintdoc.PrintPage, AddressOf report_Summery
        ElseIf repFormat = "Summary 2 Col" Then
            RowPerPage = 120
            AddHandler myprintdoc.PrintPage, AddressOf report_Summery2Coloumn
        ElseIf repFormat = "Register" Then
            AddHandler myprintdoc.PrintPage, AddressOf report_Register
        End If

        ' A code list may be Nothing when no codes were picked. It is set to an empty string so
        ' the .Length tests in the filters below do not fail.
        If myPartyCodeListReport = Nothing Then myPartyCodeListReport = ""
        If myCityCodeListReport = Nothing Then myCityCodeListReport = ""
        If myAreaCodeListReport = Nothing Then myAreaCodeListReport = ""
        If myRoutCodeListReport = Nothing Then myRoutCodeListReport = ""
        If myMrCodeListReport = Nothing Then myMrCodeListReport = ""

        Dim ven As String = String.Empty
        ' For "SELECTED RECORD" the checked grid rows become a comma list of vouchers, and the
        ' trailing comma is cut, so "12,15," becomes "12,15". With no row checked the list stays
        ' empty and no voucher filter is added.
        If txtSelected.Text = "SELECTED RECORD" Then
            For Each row As DataGridViewRow In DGV.Rows
                If row.Cells("check").Value = True Then
                    ven = ven & row.Cells("voucher").Value & ","
                End If
            Next
            If ven.Length > 0 Then
                ven = Mid(ven, 1, Len(ven) - 1)
            End If
        End If

        Dim mycon As New OleDbConnection
        mycon.ConnectionString = connectionString
        mycon.Open()
        Try
        Dim mycom As New OleDb.OleDbCommand
        mycom.Connection = mycon
        ' Bills filter on m.date and need account='Y'. Challans filter on m.chdate and need
        ' account='N' unless LoadChallanPA is "all". Both start with the two date ? marks, whose
        ' values are inserted at the end.
        If meChallan = False Then
            mycom.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno,l.mobile from mdis m,ledgername l where m.date>=? AND m.Date<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='Y' "
        Else
            If LoadChallanPA = "all" Then
                mycom.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno,l.mobile from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' "
            Else
                mycom.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno,l.mobile from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='N'"
            End If
        End If
        ' Voucher ids from ven go straight into the IN list as text, not as parameters.
        If ven.Length > 0 Then mycom.CommandText += " and m.voucher in(" & ven & ") "
        ' Each comma-separated series entry must match the start of the vcnname column, using mid
        ' for the local engine and substring when DataFrom is "server". An entry containing a
        ' quote has its first and last characters dropped, so "'AB'" is compared as AB over the
        ' first 2 characters.
        If MySeries IsNot Nothing Then
            If MySeries.Series.Length > 0 Then
                Dim eng As String = "mid"
                If DataFrom = "server" Then eng = "substring"

                Dim vou As String() = Split(MySeries.Series, ",")
                mycom.CommandText += " and ("
                For mi As Integer = 0 To vou.Length - 1
                    If InStr(vou(mi), "'") > 0 Then
                        mycom.CommandText += " " & eng & "(m." & vcnname & ",1," & Len(vou(mi)) - 2 & ")=? or"
                        mycom.Parameters.AddWithValue("@series" & mi, Mid(vou(mi), 2, Len(vou(mi)) - 2))
                    Else
                        mycom.CommandText += " " & eng & "(m." & vcnname & ",1," & Len(vou(mi)) & ")=? or"
                        mycom.Parameters.AddWithValue("@series" & mi, vou(mi))
                    End If
                Next
                ' Each term ends in " or", so the last two characters are cut before the bracket
                ' is closed. A text ending " mid(m.x,1,2)=? or" ends as " mid(m.x,1,2)=? )".
                mycom.CommandText = Mid(mycom.CommandText, 1, Len(mycom.CommandText) - 2) & ")"
            End If
        End If
        ' repNoFromTO is placed directly in the IN list. It is matched against challan numbers in
        ' challan mode and against vcn for bills.
        If repNoFromTO.ToString.Length > 0 Then
            If meChallan Then
                mycom.CommandText += " AND M.challan in (" & repNoFromTO & ")"
            Else
                mycom.CommandText += " AND M.vcn in (" & repNoFromTO & ")"
            End If
        End If
        ' The party, city, area and route selections are all matched against M.codep, and only the
        ' MR selection uses M.mr. A list is applied only when its text box reads "Selected" and
        ' the list is not empty.
        If txtPartyReport.Text = "Selected" And myPartyCodeListReport.Length > 0 Then mycom.CommandText += " and M.codep in (" & myPartyCodeListReport & ") "
        If txtCityReport.Text = "Selected" And myCityCodeListReport.Length > 0 Then mycom.CommandText += " and M.codep in (" & myCityCodeListReport & ") "
        If txtAreaRerpot.Text = "Selected" And myAreaCodeListReport.Length > 0 Then mycom.CommandText += " and M.codep in (" & myAreaCodeListReport & ") "
        If txtRoutReport.Text = "Selected" And myRoutCodeListReport.Length > 0 Then mycom.CommandText += " and M.codep in (" & myRoutCodeListReport & ") "
        If txtMrReport.Text = "Selected" And myMrCodeListReport.Length > 0 Then mycom.CommandText += " and M.mr in (" & myMrCodeListReport & ") "
        If repStatus = "Cash" Then
            mycom.CommandText += " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            mycom.CommandText += " AND M.status ='CREDIT' "
        End If

        ' "Exact" compares the whole remark, "In Start" compares its first Len(text) characters,
        ' and "Any Where" wraps the text in % for LIKE. Any other condition, such as "Item Rem",
        ' adds no remark filter here.
        If txtRemarkCond.Text <> "Not Req." And txtRemark.Text.Trim.Length > 0 Then
            If txtRemarkCond.Text = "Exact" Then
                mycom.CommandText += " AND M.remark1=? "
                mycom.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "In Start" Then
                If DataFrom = "server" Then
                    mycom.CommandText += " AND substring(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                Else
                    mycom.CommandText += " AND mid(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                End If
                mycom.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "Any Where" Then
                mycom.CommandText += " AND M.remark1 like ? "
                mycom.Parameters.AddWithValue("@remark1", "%" & txtRemark.Text & "%")
            End If
        End If

        ' With ShowTransaction "O" only the current user's rows are listed. ceby is compared with
        ' the encrypted user name, so the stored value must be in that encrypted form.
        If UserPower.ShowTransaction = "O" Then
            mycom.CommandText += " and M.ceby=? "
            mycom.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
        End If

        ' Sorting by year, month and day keeps the rows of one calendar day together whatever time
        ' part the column holds. The vcn or challan key appended after it orders the vouchers
        ' inside each group.
        If repOrder = "Date" Then
            If meChallan = False Then
                mycom.CommandText += " ORDER BY year(m.date) , month(m.date) , day(m.date)"
            Else
                mycom.CommandText += " ORDER BY year(m.chdate) , month(m.chdate) , day(m.chdate)"
            End If
        ElseIf repOrder = "Party" Then
            mycom.CommandText += " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            mycom.CommandText += " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            mycom.CommandText += " ORDER BY m.status "
        End If

        If meChallan = False Then
            mycom.CommandText += " , m.vcn"
        Else
            mycom.CommandText += " , m.challan "
        End If

        ' OLE DB placeholders are positional. The date ? marks come first in the WHERE clause, so
        ' their values are inserted at positions 0 and 1, ahead of the series, remark and user
        ' values added earlier.
        mycom.Parameters.Insert(0, New OleDbParameter("@df", repDateFrom))
        mycom.Parameters.Insert(1, New OleDbParameter("@dt", repDateTo))
        repDa = New OleDbDataAdapter(mycom)
        repDs = New DataSet

        repDa.Fill(repDs, "mdis")

        ' Columns added by name alone are String columns, so every value below, including the
        ' formatted amounts, is stored as text.
        repDt = New DataTable

        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("gene1")
        repDt.Columns.Add("city")
        repDt.Columns.Add("mobile")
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
        repDt.Columns.Add("dollarAmt")
        repDt.Columns.Add("other")
        repDt.Columns.Add("other2")
        repDt.Columns.Add("other3")
        repDt.Columns.Add("roff")
        repDt.Columns.Add("remark")
        repDt.Columns.Add("remark2")
        repDt.Columns.Add("remark3")
        repDt.Columns.Add("remark4")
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
        repDt.Columns.Add("rem5")
        repDt.Columns.Add("tp")

        Dim arow As DataRow
        Dim pdate As Date
        Dim myCash As Double = 0
        Dim myFinal As Double = 0
        Dim card1 As Double = 0
        Dim card2 As Double = 0
        Dim cheque As Double = 0
        Dim gross As Double = 0
        Dim disc As Double = 0
        Dim tax As Double = 0
        Dim other As Double = 0
        Dim other2 As Double = 0
        Dim other3 As Double = 0
        Dim round As Double = 0
        Dim tTotalQty As Double = 0
        Dim tamp As Double = 0
        Dim ppCode As String = String.Empty
        Dim ppCity As String = String.Empty
        Dim ppstatus As String = String.Empty
        ' Rows arrive sorted by repOrder, so a change in the group key between neighbouring rows
        ' marks a group boundary. This drives the header rows here and the total rows at the end
        ' of the loop.
        For YW As Integer = 0 To repDs.Tables("mdis").Rows.Count - 1

            arow = repDs.Tables("mdis").Rows(YW)
            ' Only the Register format gets group headers (tp "order"). pdate starts at the
            ' default Date and ppCode, ppCity and ppstatus start empty, so the first row normally
            ' opens a header.
            If repFormat = "Register" Then
                If repOrder = "Date" Then
                    If meChallan = False Then
                        If pdate <> CDate(repDs.Tables("mdis").Rows(YW)("date").ToString) Then
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("date") = Format(arow("date"), "dd-MM-yyyy")
                            repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                            pdate = arow("date")
                        End If
                    Else
                        If pdate <> CDate(repDs.Tables("mdis").Rows(YW)("chdate").ToString) Then
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("date") = Format(arow("chdate"), "dd-MM-yyyy")
                            repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                            pdate = arow("chdate")
                        End If
                    End If

                ElseIf repOrder = "Party" And ppCode <> repDs.Tables("mdis").Rows(YW)("codep").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = arow("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = arow("city")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    ppCode = arow("codep")
                ElseIf repOrder = "Station" And ppCity <> repDs.Tables("mdis").Rows(YW)("city").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("city") = arow("city")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    ppCity = arow("city")

                ElseIf repOrder = "Status" And ppstatus <> repDs.Tables("mdis").Rows(YW)("status").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("status") = arow("status")

                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    ppstatus = arow("status")

                End If
            End If
            ' Each voucher gets one "job" row. Its challan column shows the challan number in
            ' challan mode and the vcn otherwise.
            repDt.Rows.Add()

            If meChallan Then
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(arow("Chdate"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = arow("challan")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(arow("date"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = arow("vcn")

            End If

            ' With AskPatient "Y", a non-empty gene1 is shown in brackets after the party name.
            ' Export keeps both in full, while preview and print cut the name to 15 characters and
            ' gene1 to 12.
            If setupmodule.Setting.AskPatient = "Y" Then
                If IsDBNull(arow("gene1")) = False Then
                    If arow("gene1") <> "" Then
                        If pp = "export" Then
                            repDt.Rows(repDt.Rows.Count - 1)("lname") = Trim(arow("lname")) & " (" & Trim(arow("gene1") & String.Empty) & ")"
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("lname") = Mid(arow("lname"), 1, 15) & " (" & Mid(arow("gene1"), 1, 12) & ")"
                        End If
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = arow("lname")
                    End If
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = arow("lname")
                End If
            Else
                repDt.Rows(repDt.Rows.Count - 1)("lname") = arow("lname")
            End If
            repDt.Rows(repDt.Rows.Count - 1)("gene1") = arow("gene1") & String.Empty
            repDt.Rows(repDt.Rows.Count - 1)("city") = arow("city")

            ' gene2 on the voucher takes precedence over the ledger mobile when it holds non-blank
            ' text.
            If Trim(arow("gene2") & String.Empty).Length > 0 Then
                repDt.Rows(repDt.Rows.Count - 1)("mobile") = arow("gene2")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("mobile") = arow("mobile") & String.Empty
            End If

            repDt.Rows(repDt.Rows.Count - 1)("remark") = arow("remark1") & String.Empty
            repDt.Rows(repDt.Rows.Count - 1)("remark2") = arow("remark2") & String.Empty
            repDt.Rows(repDt.Rows.Count - 1)("remark3") = arow("remark3") & String.Empty
            repDt.Rows(repDt.Rows.Count - 1)("remark4") = arow("remark4") & String.Empty



            ' A cancelled voucher shows "** CANCEL **" with blank amounts and adds nothing to the
            ' running totals.
            If arow("canc") = "Y" Then
                repDt.Rows(repDt.Rows.Count - 1)("cash") = ""
                repDt.Rows(repDt.Rows.Count - 1)("final") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1)("total") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1)("gross") = ""
                repDt.Rows(repDt.Rows.Count - 1)("disc") = ""
                repDt.Rows(repDt.Rows.Count - 1)("tax") = ""
                repDt.Rows(repDt.Rows.Count - 1)("exise") = ""
                repDt.Rows(repDt.Rows.Count - 1)("other") = ""
                repDt.Rows(repDt.Rows.Count - 1)("other2") = ""
                repDt.Rows(repDt.Rows.Count - 1)("other3") = ""
                repDt.Rows(repDt.Rows.Count - 1)("roff") = ""
            Else

                ' Cash is net of rfndexia when that column is not null. total uses Val, which
                ' turns a null refund into 0. For example, cash 500, rfndexia 50 and final 200
                ' give cash 450 and total 650. The format string has Deci zeros, so Deci 2 gives
                ' "0.00".
                If IsDBNull(arow("rfndexia")) = False Then
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format((arow("cash") - arow("rfndexia")), "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(arow("cash"), "0." & New String("0", setupmodule.Setting.Deci))
                End If

                repDt.Rows(repDt.Rows.Count - 1)("final") = Format(arow("final"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("total") = Format((arow("cash") - Val(arow("rfndexia") & String.Empty) + arow("final")), "0." & New String("0", setupmodule.Setting.Deci))

                repDt.Rows(repDt.Rows.Count - 1)("card1") = Format(Val(arow("amtCard1") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("card2") = Format(Val(arow("amtCard2") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("cheque") = Format(Val(arow("amtCheque") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))

                ' gross adds the discounts back onto the three amount columns. For example,
                ' amountt 100, amountp 0, amounte 0, discount 10 and itemdis 5 give gross 115 and
                ' disc 15. exise is the sum of beda, ecessa and hecessa and has no running total.
                repDt.Rows(repDt.Rows.Count - 1)("gross") = Format((arow("amountt") + arow("amountp") + arow("amounte") + arow("discount") + arow("itemdis")), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("disc") = Format((arow("discount") + arow("itemdis")), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(arow("taxamo"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("exise") = Format((arow("beda") + arow("ecessa") + arow("hecessa")), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("other") = Format(Val(arow("othamt1") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("other2") = Format(Val(arow("othamt2") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("other3") = Format(Val(arow("othamt3") & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(arow("round"), "0." & New String("0", setupmodule.Setting.Deci))

                ' These running totals belong to the current group and are reset each time a group
                ' total row is written.
                If IsDBNull(arow("rfndexia")) = False Then
                    myCash += arow("cash") - arow("rfndexia")
                Else
                    myCash += arow("cash")
                End If
                myFinal += arow("final")

                card1 += Val(arow("amtCard1") & String.Empty)
                card2 += Val(arow("amtCard2") & String.Empty)
                cheque += Val(arow("amtCheque") & String.Empty)

                gross += arow("amountt") + arow("amountp") + arow("amounte") + arow("discount") + arow("itemdis")
                disc += arow("discount") + arow("itemdis")
                tax += arow("taxamo")
                other += arow("othamt1")
                other2 += arow("othamt2")
                other3 += arow("othamt3")
                round += arow("round")

            End If
            repDt.Rows(repDt.Rows.Count - 1)("voucher") = arow("voucher")
            repDt.Rows(repDt.Rows.Count - 1)("account") = arow("account")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"
            ' Item lines are read only for vouchers that are not cancelled when repItem is "Yes",
            ' through the same open connection. The voucher id goes into the text and the voucher
            ' number is the single ? parameter. In challan mode an account "C" voucher is matched
            ' on d.challan instead of d.vcn.
            If repItem = "Yes" And arow("canc") = "N" Then
                Dim ss As String
                Dim ssNo As String
                If meChallan = False Then
                    ss = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,d.rem2,d.rem3,d.rem4,d.rem5,i.name,i.billname from dis d,items i where d.voucher=" & arow("voucher") & " and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    ssNo = arow("vcn").ToString
                Else
                    If arow("account") = "C" Then
                        ss = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,d.rem2,d.rem3,d.rem4,d.rem5,i.name,i.billname from dis d,items i where d.voucher=" & arow("voucher") & " and d.challan=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    Else
                        ss = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,d.rem2,d.rem3,d.rem4,d.rem5,i.name,i.billname from dis d,items i where d.voucher=" & arow("voucher") & " and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    End If
                    ssNo = arow("challan").ToString
                End If
                ' With items "Selected", only lines whose code is in MyItemCodeListReport are
                ' read. A voucher left with no line is removed below.
                If txtCompReport.Text = "Selected" Then
                    If MyItemCodeListReport.Length > 0 Then
                        ss += " and d.code in(" & MyItemCodeListReport & ") "
                    End If
                End If

                ss &= " order by d.misc1"

                Dim acom As New OleDbDataAdapter(ss, mycon)
                acom.SelectCommand.Parameters.AddWithValue("@no", ssNo)
                Dim ads As New DataSet

                acom.Fill(ads, "dis")

                Dim yy As Integer = 1
                If ads.Tables("dis").Rows.Count > 0 Then
                    Dim itemQty As Double = 0
                    Dim itemRem5 As Double = 0
                    Dim arrow As DataRow
                    For Each arrow In ads.Tables("dis").Rows
                        ' Lines whose flag equals myFlag count as positive and all others as
                        ' negative. A line with qty 5 and another flag shows -5 and lowers the
                        ' totals.
                        If Val(arrow("flag")) = myFlag Then
                            yy = 1
                        Else
                            yy = -1
                        End If
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("name") = arrow("name")
                        repDt.Rows(repDt.Rows.Count - 1)("billname") = arrow("billname")
                        repDt.Rows(repDt.Rows.Count - 1)("batch") = arrow("batch")
                        ' rem5 is filled and summed only when MultiUnitBill is "Y" and
                        ' MultiQuantityOnConversionBase is "N". Otherwise it is blank.
                        If setupmodule.Setting.MultiQuantityOnConversionBase = "N" And setupmodule.Setting.MultiUnitBill = "Y" Then
                            repDt.Rows(repDt.Rows.Count - 1)("rem5") = Val(arrow("rem5") & String.Empty) * yy
                            ' A line is left out of the totals only when both name and billname
                            ' contain "$$$". If either lacks it, the line counts. itemQty sums qty
                            ' for this voucher, while tTotalQty for the group also adds free, so
                            ' qty 4 and free 1 add 4 and 5.
                            If InStr(arrow("name") & String.Empty, "$$$") <= 0 OrElse InStr(arrow("billname") & String.Empty, "$$$") <= 0 Then
                                itemRem5 += Val(arrow("rem5") & String.Empty) * yy
                                tamp += Val(arrow("rem5") & String.Empty) * yy
                            End If
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("rem5") = ""
                        End If
                        ' Quantities use DeciStock decimals and money uses Deci. The amount column
                        ' is rate_qty with the line's sign.
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(Val(arrow("qty")) * yy, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                        If InStr(arrow("name") & String.Empty, "$$$") <= 0 OrElse InStr(arrow("billname") & String.Empty, "$$$") <= 0 Then
                            itemQty += Val(arrow("qty")) * yy
                            tTotalQty += (Val(arrow("qty")) + Val(arrow("free"))) * yy
                        End If

                        repDt.Rows(repDt.Rows.Count - 1)("free") = Format(Val(arrow("free")) * yy, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                        repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(arrow("pack"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                        repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(arrow("rate"), "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("amount") = Format(Val(arrow("rate_qty")) * yy, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("sph") = arrow("sph")
                        repDt.Rows(repDt.Rows.Count - 1)("cyl") = arrow("cyl")
                        repDt.Rows(repDt.Rows.Count - 1)("axis") = arrow("axis")
                        repDt.Rows(repDt.Rows.Count - 1)("addi") = arrow("addd")
                        repDt.Rows(repDt.Rows.Count - 1)("rem1") = arrow("rem1")
                        repDt.Rows(repDt.Rows.Count - 1)("remark2") = arrow("rem2")
                        repDt.Rows(repDt.Rows.Count - 1)("remark3") = arrow("rem3")
                        repDt.Rows(repDt.Rows.Count - 1)("remark4") = arrow("rem4")
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                    Next
                    ' With repTotal "Yes", each voucher's lines end in a "totalQty" row holding
                    ' its quantity and rem5 sums.
                    If repTotal = "Yes" Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("billname") = "Total : "
                        repDt.Rows(repDt.Rows.Count - 1)("rem5") = itemRem5
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(itemQty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "totalQty"
                    End If
                Else
                    ' A voucher with no matching line is dropped. Deleting a row that was only
                    ' added removes it from repDt, and its amounts are taken back out of the
                    ' running totals so the group total matches the rows shown.
                    repDt.Rows(repDt.Rows.Count - 1).Delete()

                    If IsDBNull(arow("rfndexia")) = False Then
                        myCash -= arow("cash") - arow("rfndexia")
                    Else
                        myCash -= arow("cash")
                    End If

                    myFinal -= arow("final")

                    card1 -= Val(arow("amtCard1") & String.Empty)
                    card2 -= Val(arow("amtCard2") & String.Empty)
                    cheque -= Val(arow("amtCheque") & String.Empty)

                    gross -= arow("amountt") + arow("amountp") + arow("amounte") + arow("discount") + arow("itemdis")
                    disc -= arow("discount") + arow("itemdis")
                    tax -= arow("taxamo")
                    other -= arow("othamt1")
                    round -= arow("round")
                End If
            End If

            If repTotal = "Yes" Then

                ' A group total row (tp "total") is written after the last row, or when the next
                ' row's key for repOrder differs. Testing the last row first keeps Rows(YW + 1)
                ' from reading past the end. And binds before Or, so each key test is paired with
                ' its own order, and an order other than Date, Party, Station or Status gets only
                ' the final total.
                If YW = repDs.Tables("mdis").Rows.Count - 1 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("rem5") = tamp
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(tTotalQty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(myCash, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(myFinal, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(myCash + myFinal, "0." & New String("0", setupmodule.Setting.Deci))

                    repDt.Rows(repDt.Rows.Count - 1)("card1") = Format(card1, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("card2") = Format(card2, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("cheque") = Format(cheque, "0." & New String("0", setupmodule.Setting.Deci))

                    repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(gross, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(disc, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(tax, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("other") = Format(other, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(round, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"

                    myCash = 0
                    myFinal = 0
                    card1 = 0
                    card2 = 0
                    cheque = 0
                    gross = 0
                    disc = 0
                    tax = 0
                    other = 0
                    round = 0
                    tTotalQty = 0
                    tamp = 0
                ElseIf arow(datename) <> repDs.Tables("mdis").Rows(YW + 1)(datename).ToString And repOrder = "Date" Or
                    arow("codep") <> repDs.Tables("mdis").Rows(YW + 1)("codep").ToString And repOrder = "Party" Or arow("city") & String.Empty <> repDs.Tables("mdis").Rows(YW + 1)("city").ToString And repOrder = "Station" Or
                    arow("status") <> repDs.Tables("mdis").Rows(YW + 1)("status").ToString And repOrder = "Status" Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("rem5") = tamp
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(tTotalQty, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(myCash, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(myFinal, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(myCash + myFinal, "0." & New String("0", setupmodule.Setting.Deci))

                    repDt.Rows(repDt.Rows.Count - 1)("card1") = Format(card1, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("card2") = Format(card2, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("cheque") = Format(cheque, "0." & New String("0", setupmodule.Setting.Deci))

                    repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(gross, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(disc, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(tax, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("other") = Format(other, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(round, "0." & New String("0", setupmodule.Setting.Deci))

                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"

                    myCash = 0
                    myFinal = 0
                    card1 = 0
                    card2 = 0
                    cheque = 0
                    gross = 0
                    disc = 0
                    tax = 0
                    other = 0
                    round = 0
                    tTotalQty = 0
                    tamp = 0
                End If
            End If

        Next
        mycon.Close()
        ' If TotalPage pages of RowPerPage still hold fewer than all rows, one page is added. When
        ' TotalPage stores a whole number, 100 rows at 45 per page give 2, which covers only 90
        ' rows, so it becomes 3.
        TotalPage = repDt.Rows.Count / RowPerPage
        If (TotalPage * RowPerPage) < repDt.Rows.Count Then TotalPage += 1

        myCash = 0
        myFinal = 0

        ' Paging restarts at the first row and first page before any preview, print or export.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            ' For "view" this form is disabled while the preview form is open. The preview
            ' receives the page count, this form as FromForm, DGV as FromFormFocus, and the
            ' document last, after its landscape setting.
            If pp = "view" Then
                Me.Enabled = False

                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                    myprintdoc.DefaultPageSettings.Landscape = True
                End If
                PrintPriviewForm.totalPage = TotalPage

                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = myprintdoc
            ElseIf pp = "print" Then

                ' Print sends the document to the default printer without a preview, using the
                ' same landscape rule.
                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                    myprintdoc.DefaultPageSettings.Landscape = True
                End If
                myprintdoc.Print()

            Else
                ' Any other pp exports. Summary runs ReportExport_SUMMERY on a started Task and
                ' awaits it, so the UI thread is free while the export runs. Register exports
                ' synchronously, and "Summary 2 Col" has no export.
                If repFormat = "Summary" Then
                    pleasewaitform.lblMsg2.Text = "Generating Excel"
                    Dim t As New Task(Of Boolean)(AddressOf ReportExport_SUMMERY)
                    t.Start()
                    Await t
                ElseIf repFormat = "Register" Then
                    ReportExport_Register()
                End If
            End If
        Else
            MsgBox("No record found")
        End If
        Finally
            ' The connection is closed again here so it is released even when the query or the row
            ' building throws. Closing an OleDbConnection that is already closed does nothing.
            mycon.Close()
        End Try

    End Function

End Class
