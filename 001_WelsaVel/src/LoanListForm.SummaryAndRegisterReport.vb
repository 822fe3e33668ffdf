' Builds a voucher summary or register report from one query over mdis joined to ledgername,
' filtered by the form's report settings. The rows are flattened into repDt, a table of string
' columns whose tp column marks each row as a group header ("order"), a voucher line ("job"), an
' item line ("item") or a subtotal ("total"). When repItem is "Yes", each voucher's dis item lines
' are fetched on the same open connection while the master rows are walked. The shared fields
' RowPerPage, TotalPage, curRow and curPage are set here alongside a PrintDocument carrying the
' PrintPage handler for the chosen format. The document is then previewed or printed, or an export
' routine runs instead.
Imports System.Data.OleDb
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports WelsaVel.CompanyModule

Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Web

Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp selects the output: "view" opens the preview form, "print" sends the document straight to
    ''' the printer, and any other value exports according to repFormat. repDt is fully built before
    ''' any of these starts.
    ''' </summary>
    Public Sub Report(pp As String)

        ' The document gets one PrintPage handler chosen by repFormat; if repFormat is neither
        ' "Summary" nor "Register", no handler is attached.
        Dim report As New PrintDocument

        If repFormat = "Summary" Then
            AddHandler report.PrintPage, AddressOf report_Summery
        ElseIf repFormat = "Register" Then
            AddHandler report.PrintPage, AddressOf report_Register
        End If

        ' The code lists may be Nothing; turning them into empty strings lets the .Length checks
        ' in the filter section run without a null check.
        If myPartyCodeListReport = Nothing Then myPartyCodeListReport = ""
        If myCityCodeListReport = Nothing Then myCityCodeListReport = ""
        If myAreaCodeListReport = Nothing Then myAreaCodeListReport = ""
        If myRoutCodeListReport = Nothing Then myRoutCodeListReport = ""
        If myMrCodeListReport = Nothing Then myMrCodeListReport = ""
        ' And binds tighter than Or, so this reads as (remark condition is neither "Not Req." nor
        ' "Item Rem") Or multi-adjustment is "Y"; the same test later switches the page to
        ' landscape, and the row count per page follows it.
        If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
            RowPerPage = 28
        Else
            RowPerPage = 45
        End If


        Dim ds As DataSet
        ' Stays empty unless selected-record mode finds ticked rows, in which case it becomes a
        ' comma list such as "12,15" used in an IN clause.
        Dim voucherList As String = String.Empty

        If txtSelected.Text = "SELECTED RECORD" Then
            For Each dr As DataGridViewRow In DGV.Rows
                ' Only grid rows whose check cell is True contribute their voucher value.
                If dr.Cells("check").Value = True Then
                    voucherList = voucherList & dr.Cells("voucher").Value & ","
                End If
            Next
            If voucherList.Length > 0 Then
                ' Drops the trailing comma left by the loop, e.g. "12,15," becomes "12,15".
                voucherList = Mid(voucherList, 1, Len(voucherList) - 1)
            End If
        End If

        ' The connection stays open for the whole row loop because the item queries below reuse
        ' it; it is closed after the loop and again in Finally.
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Try
        Dim com As New OleDb.OleDbCommand
        com.Connection = conn
        ' Non-challan reports filter on m.date and take only account 'Y' rows. Challan reports
        ' filter on m.chdate and take every account value when LoadChallanPA is "all", otherwise
        ' only account 'N'. Every branch filters on the type from modMDIStype(mTFind).
        If meChallan = False Then
            com.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l " & _
                                " where m.date>=? AND m.Date<=? and l.id=m.codep" & _
                                " and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='Y' "
        ElseIf LoadChallanPA = "all" Then
            com.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l " & _
                                " where m.chdate>=? AND m.chDate<=? and l.id=m.codep" & _
                                " and m.type='" & Trim(modMDIStype(mTFind)) & "' "
        Else
            com.CommandText = "select M.*,l.lname,l.id,l.city,l.ordno from mdis m,ledgername l " & _
                  " where m.chdate>=? AND m.chDate<=? and l.id=m.codep" & _
                  " and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='N'"
        End If

        ' OleDb binds ? placeholders by position, not by name, so parameters must be added in the
        ' order their ? marks appear: date from, date to, then series, remark and ceby as they are
        ' appended below.
        com.Parameters.AddWithValue("@df", repDateFrom)
        com.Parameters.AddWithValue("@dt", repDateTo)

        ' The IN list is literal text, so it adds no parameter and leaves the positional order
        ' intact.
        If voucherList.Length > 0 Then
            com.CommandText = com.CommandText & " and m.voucher in(" & voucherList & ") "
        End If

        ' Matches the leading characters of the challan or vcn number against the series, e.g.
        ' series "AB" yields left(m.vcn,2)=? with "AB" bound.
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            If meChallan Then
                com.CommandText = com.CommandText & " and left(m.challan," & Len(mySeries) & ")=? "
            Else
                com.CommandText = com.CommandText & " and left(m.vcn," & Len(mySeries) & ")=? "
            End If
            com.Parameters.AddWithValue("@series", mySeries)
        End If

        ' repNoFromTO is inserted as a literal IN list over challan or vcn, so it has to be a
        ' comma-separated list of numbers already.
        If repNoFromTO.ToString.Length > 0 Then
            If meChallan Then
                com.CommandText = com.CommandText & " AND M.challan in (" & repNoFromTO & ")"
            Else
                com.CommandText = com.CommandText & " AND M.vcn in (" & repNoFromTO & ")"
            End If
        End If

        ' Each "Selected" filter applies only when its code list is non-empty; the party, city,
        ' area and route lists are all matched against M.codep, and the MR list against M.mr.
        If txtPartyReport.Text = "Selected" And myPartyCodeListReport.Length > 0 Then
            com.CommandText = com.CommandText & " and M.codep in (" & myPartyCodeListReport & ") "
        End If
        If txtCityReport.Text = "Selected" And myCityCodeListReport.Length > 0 Then
            com.CommandText = com.CommandText & " and M.codep in (" & myCityCodeListReport & ") "
        End If
        If txtAreaRerpot.Text = "Selected" And myAreaCodeListReport.Length > 0 Then
            com.CommandText = com.CommandText & " and M.codep in (" & myAreaCodeListReport & ") "
        End If
        If txtRoutReport.Text = "Selected" And myRoutCodeListReport.Length > 0 Then
            com.CommandText = com.CommandText & " and M.codep in (" & myRoutCodeListReport & ") "
        End If
        If txtMrReport.Text = "Selected" And myMrCodeListReport.Length > 0 Then
            com.CommandText = com.CommandText & " and M.mr in (" & myMrCodeListReport & ") "
        End If

        ' Any other repStatus value keeps both cash and credit vouchers.
        If repStatus = "Cash" Then
            com.CommandText = com.CommandText & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            com.CommandText = com.CommandText & " AND M.status ='CREDIT' "
        End If

        ' Remark filtering is skipped when the condition is "Not Req." or the remark box is blank;
        ' a condition other than the three below adds nothing.
        If txtRemarkCond.Text <> "Not Req." And txtRemark.Text.Trim.Length > 0 Then
            If txtRemarkCond.Text = "Exact" Then
                com.CommandText = com.CommandText & " AND M.remark1=? "
                com.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "In Start" Then
                ' The SQL function differs by backend: DataFrom "server" uses substring, otherwise
                ' mid; e.g. remark "ABC" gives substring(M.remark1,1,3)=?.
                If DataFrom = "server" Then
                    com.CommandText = com.CommandText & " AND substring(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                Else
                    com.CommandText = com.CommandText & " AND mid(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                End If
                com.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "Any Where" Then
                com.CommandText = com.CommandText & " AND M.remark1 like ? "
                ' Wraps the text in % so LIKE matches it anywhere in remark1.
                com.Parameters.AddWithValue("@remark1", "%" & txtRemark.Text & "%")
            End If
        End If

        ' Users whose ShowTransaction power is "O" see only vouchers whose ceby equals their
        ' encrypted user name, so the stored value is compared in encrypted form.
        If UserPower.ShowTransaction = "O" Then
            com.CommandText = com.CommandText & " and M.ceby=? "
            com.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
        End If

        ' rep format 
        If repOrder = "Date" Then
            ' Ordering by year, month and day groups rows by calendar date and ignores any time
            ' part.
            If meChallan Then
                com.CommandText = com.CommandText & " ORDER BY year(m.chdate) , month(m.chdate) , day(m.chdate)"
            Else
                com.CommandText = com.CommandText & " ORDER BY year(m.date) , month(m.date) , day(m.date)"
            End If
        ElseIf repOrder = "Party" Then
            com.CommandText = com.CommandText & " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            com.CommandText = com.CommandText & " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            com.CommandText = com.CommandText & " ORDER BY m.status "
        End If

        ' The voucher number is appended as the last sort key, so vouchers within a group come out
        ' in number order; it follows one of the ORDER BY branches above.
        If meChallan Then
            com.CommandText = com.CommandText & " , m.challan "
        Else
            com.CommandText = com.CommandText & " , m.vcn"
        End If

        repDa = New OleDb.OleDbDataAdapter(com)
        repDs = New DataSet
        ' Loads the whole result into memory; the loop below reads repDs by index so it can look
        ' one row ahead.
        repDa.Fill(repDs, "mdis")

        ' Columns are added by name only, so every column is a String and all numbers are stored
        ' preformatted.
        repDt = New DataTable

        ' Voucher-level columns; "challan" holds the challan number for challan reports and the
        ' vcn otherwise.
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

        ' Item-level columns, filled on tp "item" rows; billname and qty are also reused on total
        ' rows.
        repDt.Columns.Add("name")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("free")
        repDt.Columns.Add("pack")
        repDt.Columns.Add("rate")
        repDt.Columns.Add("amount")

        ' Item detail fields copied unformatted from dis; "addi" takes the addd field.
        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")
        repDt.Columns.Add("rem1")
        repDt.Columns.Add("tp")

        ' Running totals for the current group: tQTy1 accumulates card1 amounts and tQty
        ' accumulates item quantity plus free. All are reset after each total row.
        Dim tAmount, tTotal, tGross, tDisc, tTax, tOther, tRound, tQty, tCard2, tCheque As Double
        Dim row As DataRow
        Dim str As String = ""
        ' Group-change trackers; their starting values normally differ from the first record's
        ' key, so that record opens a header.
        Dim totalDate As New DateTime
        Dim tQTy1 As Double = 0

        Dim totalParty As String = String.Empty
        Dim totalStation As String = String.Empty
        Dim totalStatus As String = String.Empty

        ' One pass over the ordered master rows: optional header, the voucher line, optional item
        ' lines, then an optional subtotal.
        For i = 0 To repDs.Tables("mdis").Rows.Count - 1

            row = repDs.Tables("mdis").Rows(i)

            ' Date Wise Total =====================
            If repFormat = "Register" Then

                ' Register format only: a header row is added whenever the current grouping key
                ' differs from the last one seen, which works because the query is sorted by that
                ' same key.
                If repOrder = "Date" Then

                    If meChallan Then
                        ' The DateTime tracker is compared with the date's text through VB's
                        ' implicit conversion; on a change the header shows the date as
                        ' dd-MM-yyyy.
                        If totalDate <> repDs.Tables("mdis").Rows(i).Item("chdate").ToString Then
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(row.Item("chdate"), "dd-MM-yyyy")
                            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "order"
                            totalDate = row.Item("chdate")
                        End If
                    Else
                        If totalDate <> repDs.Tables("mdis").Rows(i).Item("date").ToString Then
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(row.Item("date"), "dd-MM-yyyy")
                            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "order"
                            totalDate = row.Item("date")
                        End If
                    End If

                ElseIf repOrder = "Party" And totalParty <> repDs.Tables("mdis").Rows(i).Item("codep").ToString Then
                    ' Party groups are keyed by codep, but the header shows the party name and
                    ' city.
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("lname") = row.Item("lname")
                    repDt.Rows(repDt.Rows.Count - 1).Item("city") = row.Item("city")
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "order"
                    totalParty = row.Item("codep")

                ElseIf repOrder = "Station" And totalStation <> repDs.Tables("mdis").Rows(i).Item("city").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("city") = row.Item("city")
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "order"
                    totalStation = row.Item("city")

                ElseIf repOrder = "Status" And totalStatus <> repDs.Tables("mdis").Rows(i).Item("status").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("status") = row.Item("status")
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "order"
                    totalStatus = row.Item("status")

                End If

            End If


            ' The voucher line itself, tagged "job" below.
            repDt.Rows.Add()

            If meChallan Then
                ' Challan reports show the challan date and number; others show the voucher date
                ' and vcn.
                repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(row.Item("Chdate"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1).Item("challan") = row.Item("challan")
            Else
                repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(row.Item("date"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1).Item("challan") = row.Item("vcn")

            End If

            ' When AskPatient is "Y" and gene1 holds text, it is shown after the party name, e.g.
            ' "ABC Stores" with "X" becomes "ABC Stores (X)".
            If setupmodule.Setting.AskPatient = "Y" Then
                If Not IsDBNull(row.Item("gene1")) Then
                    If row.Item("gene1") <> "" Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("lname") = row.Item("lname") & " (" & row.Item("gene1") & ")"
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("lname") = row.Item("lname")
                    End If
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("lname") = row.Item("lname")
                End If

            Else
                repDt.Rows(repDt.Rows.Count - 1).Item("lname") = row.Item("lname")
            End If
            ' Concatenating with String.Empty turns a DBNull into an empty string.
            repDt.Rows(repDt.Rows.Count - 1).Item("gene1") = row.Item("gene1") & String.Empty
            repDt.Rows(repDt.Rows.Count - 1).Item("city") = row.Item("city")
            repDt.Rows(repDt.Rows.Count - 1).Item("remark") = row.Item("remark1") & String.Empty

            ' Cancelled vouchers show a cancel marker in final and total and blank amounts, and
            ' add nothing to the running totals.
            If row.Item("canc") = "Y" Then

                repDt.Rows(repDt.Rows.Count - 1).Item("cash") = ""
                repDt.Rows(repDt.Rows.Count - 1).Item("final") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1).Item("total") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1).Item("gross") = ""
                repDt.Rows(repDt.Rows.Count - 1).Item("disc") = ""
                repDt.Rows(repDt.Rows.Count - 1).Item("tax") = ""
                repDt.Rows(repDt.Rows.Count - 1).Item("other") = ""
                repDt.Rows(repDt.Rows.Count - 1).Item("roff") = ""

            Else

                ' Cash is shown net of rfndexia when that field is present, e.g. cash 500 with
                ' rfndexia 20 shows 480.00 at two decimals.
                If Not IsDBNull(row.Item("rfndexia")) Then
                    ' "0." followed by Setting.Deci zeros builds the format, so Deci 2 gives
                    ' "0.00".
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(row.Item("cash") - row.Item("rfndexia"), "0." & New String("0", Setting.Deci))
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(row.Item("cash"), "0." & New String("0", Setting.Deci))

                End If

                ' For parties whose ordno is "C2" the final amount is moved into the cash column
                ' and final shows zero, e.g. cash 100 and final 50 show 150.00 and 0.00.
                If row.Item("ordno") = "C2" Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(Val(repDt.Rows(repDt.Rows.Count - 1).Item("cash")) + row.Item("final"), "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(0, "0." & New String("0", Setting.Deci))
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(row.Item("final"), "0." & New String("0", Setting.Deci))
                End If

                ' Total is cash minus refund plus final from the raw row, so the C2 move above
                ' does not change it; Val of the refund text makes a missing refund count as 0.
                repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(row.Item("cash") - Val(row.Item("rfndexia") & String.Empty) + row.Item("final"), "0." & New String("0", Setting.Deci))

                ' Card and cheque amounts go through Val of a string, so DBNull reads as 0.
                repDt.Rows(repDt.Rows.Count - 1).Item("card1") = Format(Val(row.Item("amtCard1") & String.Empty), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("card2") = Format(Val(row.Item("amtCard2") & String.Empty), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("cheque") = Format(Val(row.Item("amtCheque") & String.Empty), "0." & New String("0", Setting.Deci))

                ' Gross adds the discount back onto amountt, amountp and amounte, e.g. 90+0+0 with
                ' discount 10 gives 100.
                repDt.Rows(repDt.Rows.Count - 1).Item("gross") = Format(row.Item("amountt") + row.Item("amountp") + row.Item("amounte") + row.Item("discount"), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("disc") = Format(row.Item("discount"), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("tax") = Format(row.Item("taxamo"), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("other") = Format(row.Item("othamt1") + row.Item("othamt2") + row.Item("othamt3"), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("roff") = Format(row.Item("round"), "0." & New String("0", Setting.Deci))

                ' The totals use raw cash and final, so a C2 row adds its final to tTotal rather
                ' than tAmount.
                If Not IsDBNull(row.Item("rfndexia")) Then
                    tAmount += row.Item("cash") - row.Item("rfndexia")
                Else
                    tAmount += row.Item("cash")
                End If
                tTotal += row.Item("final")

                ' tQTy1 holds the card1 total despite its name.
                tQTy1 += Val(row.Item("amtCard1") & String.Empty)
                tCard2 += Val(row.Item("amtCard2") & String.Empty)
                tCheque += Val(row.Item("amtCheque") & String.Empty)

                tGross = tGross + row.Item("amountt") + row.Item("amountp") + row.Item("amounte") + row.Item("discount")
                tDisc += row.Item("discount")
                tTax += row.Item("taxamo")
                tOther = tOther + row.Item("othamt1") + row.Item("othamt2") + row.Item("othamt3")
                tRound += row.Item("round")

            End If

            ' Voucher and account are set on every voucher line, cancelled ones included.
            repDt.Rows(repDt.Rows.Count - 1).Item("voucher") = row.Item("voucher")
            repDt.Rows(repDt.Rows.Count - 1).Item("account") = row.Item("account")
            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "job"

            ' ITEM SECTION
            If repItem = "Yes" And row.Item("canc") = "N" Then
                ' Item lines are added only when repItem is "Yes" and the voucher's canc is "N".
                If meChallan Then
                    ' For challan reports, account "C" rows match items by challan and others by
                    ' vcn; non-challan reports match by vcn. Each query excludes zero quantities
                    ' and items marked DELETE or CANCEL.
                    If row.Item("account") = "C" Then
                        str = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname from dis d,items i where d.voucher=? and d.challan=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    Else
                        str = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname from dis d,items i where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    End If
                Else
                    str = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,d.flag,d.rem1,i.name,i.billname from dis d,items i where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                End If

                Dim da As New OleDb.OleDbDataAdapter(str, conn)
                ' Two positional parameters: voucher, then the challan or vcn number, with DBNull
                ' turned into an empty string.
                da.SelectCommand.Parameters.AddWithValue("@voucher", row.Item("voucher"))
                If meChallan Then
                    da.SelectCommand.Parameters.AddWithValue("@challan", row.Item("challan") & String.Empty)
                Else
                    da.SelectCommand.Parameters.AddWithValue("@vcn", row.Item("vcn") & String.Empty)
                End If
                ds = New DataSet
                da.Fill(ds, "dis")


                ' Lines whose flag equals myFlag count positive; any other flag negates qty, free,
                ' amount and the quantity total, e.g. qty 5 and free 1 with another flag show -5
                ' and -1 and subtract 6.
                Dim isNegative As Integer = 1
                For Each dr As DataRow In ds.Tables("dis").Rows

                    If Val(dr.Item("flag")) = myFlag Then
                        isNegative = 1
                    Else
                        isNegative = -1
                    End If

                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("name") = dr.Item("name")
                    repDt.Rows(repDt.Rows.Count - 1).Item("billname") = dr.Item("billname")

                    repDt.Rows(repDt.Rows.Count - 1).Item("batch") = dr.Item("batch")
                    ' Stock quantities use Setting.DeciStock decimals while money uses
                    ' Setting.Deci.
                    repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(Val(dr.Item("qty")) * isNegative, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1).Item("free") = Format(Val(dr.Item("free")) * isNegative, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1).Item("pack") = Format(dr.Item("pack"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1).Item("rate") = Format(dr.Item("rate"), "0." & New String("0", Setting.Deci))
                    ' The amount column comes from rate_qty, not from the amount field.
                    repDt.Rows(repDt.Rows.Count - 1).Item("amount") = Format(Val(dr.Item("rate_qty")) * isNegative, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("sph") = dr.Item("sph")
                    repDt.Rows(repDt.Rows.Count - 1).Item("cyl") = dr.Item("cyl")
                    repDt.Rows(repDt.Rows.Count - 1).Item("axis") = dr.Item("axis")
                    repDt.Rows(repDt.Rows.Count - 1).Item("addi") = dr.Item("addd")
                    repDt.Rows(repDt.Rows.Count - 1).Item("rem1") = dr.Item("rem1")
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "item"
                    tQTy += (Val(dr.Item("qty")) + Val(dr.Item("free"))) * isNegative

                Next

            End If

            ' GRAND TOTAL SECTION
            If repTotal = "Yes" Then

                ' The last master row closes with a total row; checking it first also keeps Rows(i
                ' + 1) below from reading past the end.
                If i = repDs.Tables("mdis").Rows.Count - 1 Then
                    repDt.Rows.Add()
                    ' The label reads e.g. "Party Total : "; when no subtotal branch fires, this
                    ' row totals every record.
                    repDt.Rows(repDt.Rows.Count - 1).Item("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(tQTy, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(tAmount, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(tTotal, "0." & New String("0", Setting.Deci))
                    ' The total column is tAmount plus tTotal, the group's cash plus final.
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(tAmount + tTotal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("card1") = Format(tQTy1, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("card2") = Format(tCard2, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("cheque") = Format(tCheque, "0." & New String("0", Setting.Deci))

                    repDt.Rows(repDt.Rows.Count - 1).Item("gross") = Format(tGross, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("disc") = Format(tDisc, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("tax") = Format(tTax, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("other") = Format(tOther, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("roff") = Format(tRound, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"

                    ' Totals reset after each total row, so when subtotals are active this last
                    ' row covers only the final group.
                    tAmount = 0
                    tTotal = 0
                    tQTy1 = 0
                    tCard2 = 0
                    tCheque = 0
                    tGross = 0
                    tDisc = 0
                    tTax = 0
                    tOther = 0
                    tRound = 0
                    tQTy = 0

                ElseIf row.Item(If(meChallan, "chdate", "date")) <> repDs.Tables("mdis").Rows(i + 1).Item(If(meChallan, "chdate", "date")).ToString And repOrder = "Date" _
                        Or row.Item("codep") <> repDs.Tables("mdis").Rows(i + 1).Item("codep").ToString And repOrder = "Party" _
                        Or row.Item("city") & String.Empty <> repDs.Tables("mdis").Rows(i + 1).Item("city").ToString And repOrder = "Station" _
                        Or row.Item("status") <> repDs.Tables("mdis").Rows(i + 1).Item("status").ToString And repOrder = "Status" Then

                    ' And binds tighter than Or, so a subtotal is written when the next row's key
                    ' for the active repOrder differs, e.g. with "Station" when the next row's
                    ' city changes; this depends on the query having sorted by that key.
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(tQTy, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(tAmount, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(tTotal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(tAmount + tTotal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("card1") = Format(tQTy1, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("card2") = Format(tCard2, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("cheque") = Format(tCheque, "0." & New String("0", Setting.Deci))

                    repDt.Rows(repDt.Rows.Count - 1).Item("gross") = Format(tGross, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("disc") = Format(tDisc, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("tax") = Format(tTax, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("other") = Format(tOther, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("roff") = Format(tRound, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"

                    ' Reset so the next group starts from zero.
                    tAmount = 0
                    tTotal = 0
                    tQTy1 = 0
                    tCard2 = 0
                    tCheque = 0
                    tGross = 0
                    tDisc = 0
                    tTax = 0
                    tOther = 0
                    tRound = 0
                    tQTy = 0

                End If
            End If


        Next

        ' All item queries are done, so the connection can close before output starts.
        conn.Close()
        ' The count includes header, item and total rows; if the stored quotient times RowPerPage
        ' falls short of that count, one more page is added so the leftover rows get a page.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1

        ' curRow and curPage are reset to 1 before the document is previewed or printed.
        tAmount = 0
        tTotal = 0
        curRow = 1
        curPage = 1

        ' An empty result shows a message and produces no output.
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then


                ' The list form is disabled while the preview is open; the preview form gets this
                ' form and the grid as FromForm and FromFormFocus.
                Me.Enabled = False

                ' Same test that chose 28 rows per page.
                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                    report.DefaultPageSettings.Landscape = True
                End If

                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                ' The preview control renders pages from this document through the handler
                ' attached above.
                PrintPriviewForm.PrintPreviewControl1.Document = report

            ElseIf pp = "print" Then

                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                    report.DefaultPageSettings.Landscape = True
                End If
                ' Prints to the document's default printer settings without showing a dialog.
                report.Print()

            ElseIf repFormat = "Summary" Then

                ' Reached for any pp other than "view" or "print"; the export follows repFormat
                ' instead of printing.
                ReportExport_SUMMERY()

            ElseIf repFormat = "Register" Then

                ReportExport_Register()

            End If
        Else
            MsgBox("No record found")
        End If
        Finally
            ' Closing an already closed OleDbConnection has no effect, so this runs harmlessly
            ' after the Close above.
            conn.Close()
        End Try



    End Sub
End Class
