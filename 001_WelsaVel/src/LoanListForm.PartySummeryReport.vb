' Builds a party-wise summary or register report for the loan list and then previews, prints or
' exports it. Report_PartySummery picks a PrintPage handler and builds a parameterised OleDb query
' over the master table from the form's filters. It then walks the results to fill the form-level
' repDt with one header row per party, optional item rows and subtotal rows, each tagged in its tp
' column. repDt and the paging fields RowPerPage, TotalPage, curRow and curPage are all set on the
' form before the document is handed on. OleDb placeholders are positional, so each parameter is
' added in the same order as its ? mark is appended to the SQL.
Imports System.Data.OleDb

Partial Public Class LoanListForm
    Inherits Form

    ''' <summary>
    ''' pp selects the output: "view" opens the preview form, "print" prints directly, and any other
    ''' value runs an export chosen by repFormat.
    ''' </summary>
    Sub Report_PartySummery(pp As String)
        Dim reportDocument1 As New Printing.PrintDocument
        Dim strItemSql As String = String.Empty

        ' Any repFormat other than the two named ones attaches no PrintPage handler here. Among
        ' register reports, a company type containing "PETROL PUMP" gets its own page layout.
        If repFormat = "Party Summary" Then
            AddHandler reportDocument1.PrintPage, AddressOf report_PartySummeryPrint
        ElseIf repFormat = "Party Register" Then
            If InStr(comptype, "PETROL PUMP") > 0 Then
                AddHandler reportDocument1.PrintPage, AddressOf report_PartyRegisterPrint_PetrolPump
            Else
                AddHandler reportDocument1.PrintPage, AddressOf report_PartyRegisterPrint
            End If
        End If
        ' In VB a String compared to Nothing with = also matches an empty string, so these lines
        ' only guarantee a non-null value. The .Length checks in the filters below rely on that.
        If myPartyCodeListReport = Nothing Then myPartyCodeListReport = ""
        If myCityCodeListReport = Nothing Then myCityCodeListReport = ""
        If myAreaCodeListReport = Nothing Then myAreaCodeListReport = ""
        If myRoutCodeListReport = Nothing Then myRoutCodeListReport = ""
        If myMrCodeListReport = Nothing Then myMrCodeListReport = ""
        ' When a remark filter is active the report uses landscape and fewer lines, 28 rows per
        ' page against 45 otherwise.
        If txtRemarkCond.Text <> "Not Req." Then
            RowPerPage = 28
        Else
            RowPerPage = 45
        End If

        Dim ds As DataSet
        Dim vchList As String = String.Empty
        Dim vchValues As New List(Of Object)
        Dim cashTotal As Double = 0
        Dim finalTotal As Double = 0
        ' Each ticked grid row adds its voucher value to vchValues and one "?," to vchList, so the
        ' two stay in step for the IN clause.
        If txtSelected.Text = "SELECTED RECORD" Then
            For Each rowss As DataGridViewRow In DGV.Rows
                If rowss.Cells("check").Value = True Then
                    vchValues.Add(rowss.Cells("voucher").Value)
                    vchList = vchList & "?,"
                End If
            Next
            ' Drops the trailing comma: three ticked rows give "?,?,?," which becomes "?,?,?".
            ' With none ticked the string stays empty and no voucher filter is added.
            If vchList.Length > 0 Then vchList = Mid(vchList, 1, Len(vchList) - 1)
        End If

        Dim myConn As New OleDbConnection
        myConn.ConnectionString = connectionString
        myConn.Open()
        ' The Try starts after Open, so the Finally closing the connection covers every query and
        ' fill below.
        Try

        Dim myCommand As New OleDbCommand
        myCommand.Connection = myConn
        ' Invoice mode reads vcn and date from rows with account='Y'. Challan mode aliases challan
        ' as vcn and chdate as date from rows with account='N', so the loop below reads vcn and
        ' date the same way in both modes.
        If meChallan = False Then
            myCommand.CommandText = "select 'NO' as prn,m.codep,m.voucher,m.vcn as vcn,m.account,m.canc,m.cash,m.final,m.rfndexia,m.gene1,m.status,m.date,l.lname,l.id,l.city from mdis m,ledgername l where m.date>=? AND m.Date<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='Y' "
        Else
            myCommand.CommandText = "select 'NO' as prn,m.codep,m.voucher,m.challan as vcn,m.account,m.canc,m.cash,m.final,m.rfndexia,m.gene1,m.status,m.chdate as [date],l.lname,l.id,l.city from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='N'"
        End If
        ' These two fill the first two ? marks, the date range, and must be added before any later
        ' filter parameter.
        myCommand.Parameters.AddWithValue("@df", repDateFrom)
        myCommand.Parameters.AddWithValue("@dt", repDateTo)
        ' Voucher placeholders are appended third, matching the order of the parameters added in
        ' the loop.
        If vchList.Length > 0 Then
            myCommand.CommandText = myCommand.CommandText & " and voucher in (" & vchList & ") "
            For Each vchValue As Object In vchValues
                myCommand.Parameters.AddWithValue("@voucher", vchValue)
            Next
        End If
        ' The series is a prefix match whose length is built into the SQL. For example, series
        ' "AB" gives left(m.vcn,2)=?.
        If Not mySeries Is Nothing Then
            If mySeries.Length > 0 Then
                If meChallan = True Then
                    myCommand.CommandText = myCommand.CommandText & " and left(m.challan," & Len(mySeries) & ")=? "
                Else
                    myCommand.CommandText = myCommand.CommandText & " and left(m.vcn," & Len(mySeries) & ")=? "
                End If
                myCommand.Parameters.AddWithValue("@series", mySeries)
            End If
        End If
        ' repNoFromTO is pasted in as a ready-made IN list and adds no parameter, so it does not
        ' shift placeholder positions.
        If repNoFromTO.ToString.Length > 0 Then
            If meChallan = True Then
                myCommand.CommandText = myCommand.CommandText & " AND M.challan in (" & repNoFromTO & ")"
            Else
                myCommand.CommandText = myCommand.CommandText & " AND M.vcn in (" & repNoFromTO & ")"
            End If
        End If
        ' The party, city, area and route selections are all applied as lists against M.codep, and
        ' only the MR selection uses M.mr. An empty list skips its filter even when "Selected" is
        ' chosen.
        If txtPartyReport.Text = "Selected" And myPartyCodeListReport.Length > 0 Then
            myCommand.CommandText = myCommand.CommandText & " and M.codep in (" & myPartyCodeListReport & ") "
        End If
        If txtCityReport.Text = "Selected" And myCityCodeListReport.Length > 0 Then
            myCommand.CommandText = myCommand.CommandText & " and M.codep in (" & myCityCodeListReport & ") "
        End If
        If txtAreaRerpot.Text = "Selected" And myAreaCodeListReport.Length > 0 Then
            myCommand.CommandText = myCommand.CommandText & " and M.codep in (" & myAreaCodeListReport & ") "
        End If
        If txtRoutReport.Text = "Selected" And myRoutCodeListReport.Length > 0 Then
            myCommand.CommandText = myCommand.CommandText & " and M.codep in (" & myRoutCodeListReport & ") "
        End If
        If txtMrReport.Text = "Selected" And myMrCodeListReport.Length > 0 Then
            myCommand.CommandText = myCommand.CommandText & " and M.mr in (" & myMrCodeListReport & ") "
        End If

        ' Any other repStatus value adds no status filter, so both cash and credit rows are
        ' returned.
        If repStatus = "Cash" Then
            myCommand.CommandText = myCommand.CommandText & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            myCommand.CommandText = myCommand.CommandText & " AND M.status ='CREDIT' "
        End If
        If txtRemarkCond.Text <> "Not Req." Then
            If txtRemarkCond.Text = "Exact" Then
                myCommand.CommandText = myCommand.CommandText & " AND M.remark1=? "
                myCommand.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "In Start" Then
                If DataFrom = "server" Then
                    myCommand.CommandText = myCommand.CommandText & " AND substring(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                Else
                    myCommand.CommandText = myCommand.CommandText & " AND mid(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                End If
                myCommand.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "Any Where" Then
                ' The wildcards are added to the parameter value rather than to the SQL text.
                myCommand.CommandText = myCommand.CommandText & " AND M.remark1 like ? "
                myCommand.Parameters.AddWithValue("@remark1", "%" & txtRemark.Text & "%")
            End If
        End If

        ' With ShowTransaction "O", only rows whose ceby equals the encrypted form of the current
        ' user name are returned.
        If UserPower.ShowTransaction = "O" Then
            myCommand.CommandText = myCommand.CommandText & " and M.ceby=? "
            myCommand.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
        End If

        ' An unrecognised repOrder falls back to sorting by party name.
        If repOrder = "Party" Then
            myCommand.CommandText = myCommand.CommandText & " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            myCommand.CommandText = myCommand.CommandText & " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            myCommand.CommandText = myCommand.CommandText & " ORDER BY m.status "
        Else
            myCommand.CommandText = myCommand.CommandText & " ORDER BY l.lname "
        End If
        ' repDa and repDs are form-level, so the master rows stay available after this method
        ' returns.
        repDa = New OleDbDataAdapter(myCommand)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")

        ' Columns are added without a type, so every value is stored as text. Numbers are written
        ' pre-formatted and read back through Val when accumulated.
        repDt = New DataTable
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("gene1")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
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
        repDt.Columns.Add("othCash")
        repDt.Columns.Add("tp")

        Dim itemsStr As String = String.Empty
        Dim vouStr As String = String.Empty
        Dim challanStr As String = String.Empty
        Dim vouValues As New List(Of Object)
        Dim challanValues As New List(Of Object)

        ' i indexes the rows so the group-total check at the bottom can look ahead to row i + 1.
        For i As Integer = 0 To repDs.Tables("mdis").Rows.Count - 1
            Dim dr As DataRow = repDs.Tables("mdis").Rows(i)
            vouStr = String.Empty
            challanStr = String.Empty
            vouValues.Clear()
            challanValues.Clear()
            Dim partyRow As Integer = 0
            ' Every still-unprinted row for this party is gathered at the party's first appearance
            ' and marked YES. Later rows for the same party return nothing here, so they add no
            ' header, no amounts and no item query.
            For Each dr1 As DataRow In repDs.Tables("mdis").Select("prn='NO' and id='" & dr("id") & "'")
                dr1("prn") = "YES"
                ' Only the first matching row creates the party header row, tagged "job". The rows
                ' after it add to that same header row.
                If partyRow = 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = dr("city")
                    repDt.Rows(repDt.Rows.Count - 1)("remark") = String.Empty
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"
                End If
                ' A non-null rfndexia is subtracted from cash. For example, cash 100, rfndexia 10
                ' and final 50 with Deci 2 give cash "90.00", final "50.00" and total "140.00".
                ' Val of the empty new cell counts as 0.
                If IsDBNull(dr1("rfndexia")) = False Then
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("cash") & String.Empty) + dr1("cash") - dr1("rfndexia"), "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("total") & String.Empty) + dr1("cash") + dr1("final") - dr1("rfndexia"), "0." & New String("0", Setting.Deci))
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("cash") & String.Empty) + dr1("cash"), "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("total") & String.Empty) + dr1("cash") + dr1("final"), "0." & New String("0", Setting.Deci))

                End If
                repDt.Rows(repDt.Rows.Count - 1)("final") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("final") & String.Empty) + dr1("final"), "0." & New String("0", Setting.Deci))
                ' These running totals feed the group and grand total rows, and are reset only
                ' when a total row is written.
                If IsDBNull(dr1("rfndexia")) = False Then
                    cashTotal += (dr1("cash") - dr1("rfndexia"))
                Else
                    cashTotal += dr1("cash")
                End If
                finalTotal += dr1("final")
                ' Voucher and vcn values are kept in matching lists with one placeholder each for
                ' the item query.
                vouValues.Add(dr1("voucher"))
                vouStr = vouStr & "?,"
                challanValues.Add(dr1("vcn"))
                challanStr = challanStr & "?,"
                partyRow = 1
            Next

            ' Item rows are fetched only for item, batch or register reports, and only when this
            ' master row gathered vouchers. That happens only at a party's first appearance.
            If (repItem = "Yes" Or repItem = "Batch" Or repFormat = "Party Register") And vouStr.Length > 0 And challanStr.Length > 0 Then
                ' Strips the trailing comma from each placeholder list, the same way as the grid
                ' selection.
                If vouStr.Length > 0 Then vouStr = Mid(vouStr, 1, Len(vouStr) - 1)
                If challanStr.Length > 0 Then challanStr = Mid(challanStr, 1, Len(challanStr) - 1)

                ' The register query lists every item line by vcn and joins the master row for
                ' gene1 and othamt1. The summary queries instead sum qty, free, amount and
                ' rate_qty per item, pack, rate and flag.
                If repFormat = "Party Register" Then
                    strItemSql = "select d.*,i.name as name,i.billname,M.gene1,m.othamt1 from dis d,items i,mdis as m where d.voucher in(" & vouStr & ") and d.vcn in(" & challanStr & ") and d.codep=? and d.date>=? and d.date<=? and d.qty<>0 and i.code=d.code and m.voucher=d.voucher and mfritem<>'DELETE' and mfritem<>'CANCEL' order by d.vcn,d.misc1"
                Else
                    If InStr(comptype, "OPTICAL") > 0 Then
                        ' For batch output, optical companies group by the lens fields sph, cyl,
                        ' axis and addd, while others group by batch.
                        strItemSql = "select d.code," & IIf(repItem = "Batch", "d.sph,d.cyl,d.axis,d.addd,", "") & "SUM(d.qty)as qty,sum(d.free)as free,d.pack,d.rate,sum(d.amount)as amount,sum(d.rate_qty) as rate_qty,d.flag,i.name,i.billname" &
                                        " from dis d,items i where d.voucher in(" & vouStr & ") and d.vcn in(" & challanStr & ") and d.codep=? and d.date>=? and d.date<=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'" &
                                        " group by d.code," & IIf(repItem = "Batch", "d.sph,d.cyl,d.axis,d.addd,", "") & "d.pack,d.rate,d.flag,i.name,i.billname order by i.billname"
                    Else
                        strItemSql = "select d.code," & IIf(repItem = "Batch", "d.batch,", "") & "SUM(d.qty)as qty,sum(d.free)as free,d.pack,d.rate,sum(d.amount)as amount,sum(d.rate_qty) as rate_qty,d.flag,i.name,i.billname" &
                                       " from dis d,items i where d.voucher in(" & vouStr & ") and d.vcn in(" & challanStr & ") and d.codep=? and d.date>=? and d.date<=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'" &
                                       " group by d.code," & IIf(repItem = "Batch", "d.batch,", "") & "d.pack,d.rate,d.flag,i.name,i.billname order by i.billname"
                    End If
                End If

                myCommand = New OleDbCommand
                myCommand.Connection = myConn
                myCommand.CommandText = strItemSql
                ' Parameters follow the SQL's placeholder order: all voucher values, then all vcn
                ' values, then party code, then the date range.
                For Each vouValue As Object In vouValues
                    myCommand.Parameters.AddWithValue("@voucher", vouValue)
                Next
                For Each challanValue As Object In challanValues
                    myCommand.Parameters.AddWithValue("@vcn", challanValue)
                Next
                myCommand.Parameters.AddWithValue("@codep", dr("codep"))
                myCommand.Parameters.AddWithValue("@df", repDateFrom)
                myCommand.Parameters.AddWithValue("@dt", repDateTo)
                Dim da As New OleDbDataAdapter(myCommand)
                ds = New DataSet
                da.Fill(ds, "dis")
                Dim ff As Integer = 1
                Dim itemTotal As Double = 0
                Dim FreeItemTot As Double = 0
                Dim lastVcn As String = String.Empty
                For Each dr1 As DataRow In ds.Tables("dis").Rows
                    ' Rows whose flag equals myFlag count as positive. Any other flag negates qty,
                    ' free and amount, so returns reduce the totals.
                    If Val(dr1("flag")) = myFlag Then
                        ff = 1
                    Else
                        ff = -1
                    End If
                    repDt.Rows.Add()
                    ' In the register, the challan number, date, othCash and gene1 are written
                    ' only on the first item row of each vcn. The rows are ordered by vcn, so that
                    ' gives one header per document.
                    If repFormat = "Party Register" AndAlso lastVcn <> dr1("vcn") Then
                        repDt.Rows(repDt.Rows.Count - 1)("challan") = dr1("vcn")
                        ' The date column shows the row's challan text when present, otherwise the
                        ' item date as dd-MM-yy.
                        If Trim(dr1("challan") & String.Empty).Length > 0 Then
                            repDt.Rows(repDt.Rows.Count - 1)("date") = dr1("challan")
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr1("date"), "dd-MM-yy")
                        End If

                        repDt.Rows(repDt.Rows.Count - 1)("othCash") = dr1("othamt1")
                        repDt.Rows(repDt.Rows.Count - 1)("gene1") = dr1("gene1")
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("name") = dr1("name")
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = dr1("billname")
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(Val(dr1("qty")) * ff, "0." & New String("0", Val(Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("free") = Format(Val(dr1("free")) * ff, "0." & New String("0", Val(Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(dr1("pack"), "0." & New String("0", Val(Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(dr1("rate"), "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("amount") = Format(Val(dr1("rate_qty")) * ff, "0." & New String("0", Setting.Deci))
                    If repItem = "Batch" Then
                        If InStr(comptype, "OPTICAL") > 0 Then
                            repDt.Rows(repDt.Rows.Count - 1)("sph") = dr1("sph")
                            repDt.Rows(repDt.Rows.Count - 1)("cyl") = dr1("cyl")
                            repDt.Rows(repDt.Rows.Count - 1)("axis") = dr1("axis")
                            repDt.Rows(repDt.Rows.Count - 1)("addi") = dr1("addd")

                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("batch") = dr1("batch")
                        End If
                    End If

                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                    ' These sums use the signed quantities, so a party whose sales and returns
                    ' cancel out gets no item subtotal row.
                    itemTotal = itemTotal + (dr1("qty") * ff)
                    FreeItemTot = FreeItemTot + (dr1("free") * ff)
                    If repFormat = "Party Register" Then lastVcn = dr1("vcn")
                Next

                ' The "itemTotal" row carries only quantity and free sums, not amounts.
                If itemTotal <> 0 Or FreeItemTot <> 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(itemTotal, "0." & New String("0", Val(Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("free") = Format(FreeItemTot, "0." & New String("0", Val(Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "itemTotal"
                End If
            End If
            ' When totals are requested, the last master row always closes with a total row.
            If repTotal = "Yes" Then
                If i = repDs.Tables("mdis").Rows.Count - 1 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(cashTotal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(finalTotal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(cashTotal + finalTotal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    cashTotal = 0
                    finalTotal = 0
                ElseIf (dr("date") <> repDs.Tables("mdis").Rows(i + 1)("date").ToString And repOrder = "Date") Or (dr("codep") <> repDs.Tables("mdis").Rows(i + 1)("codep").ToString And repOrder = "Party") Or (dr("city") & String.Empty <> repDs.Tables("mdis").Rows(i + 1)("city").ToString And repOrder = "Station") Or (dr("status") <> repDs.Tables("mdis").Rows(i + 1)("status").ToString And repOrder = "Status") Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(cashTotal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(finalTotal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(cashTotal + finalTotal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    cashTotal = 0
                    finalTotal = 0
                End If
            End If
        Next
        Finally
            myConn.Close()
        End Try
        ' The division gives a fractional result, and the check below adds a page when TotalPage
        ' times RowPerPage still falls short of the row count. For example, 60 rows at 45 per page
        ' give 1.33; stored as a whole number 1, 45 < 60 raises it to 2.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1

        ' The totals and the row and page counters are reset so output starts from row 1 on page
        ' 1.
        cashTotal = 0
        finalTotal = 0
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            ' The form is disabled while the preview form shows the document. The preview form
            ' receives this form and the grid as its FromForm and FromFormFocus.
            If pp = "view" Then
                Me.Enabled = False
                If txtRemarkCond.Text <> "Not Req." Then
                    reportDocument1.DefaultPageSettings.Landscape = True
                End If
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = reportDocument1
            ElseIf pp = "print" Then
                If txtRemarkCond.Text <> "Not Req." Then
                    reportDocument1.DefaultPageSettings.Landscape = True
                End If
                reportDocument1.Print()
            Else
                ' Export picks a routine only for repFormat "Summary" or "Register". Any other
                ' value exports nothing.
                If repFormat = "Summary" Then
                    ReportExport_SUMMERY()
                ElseIf repFormat = "Register" Then
                    ReportExport_Register()

                End If

            End If
        Else
            ' An empty result, including one where no master rows matched, produces only this
            ' message, and nothing is shown, printed or exported.
            MsgBox("No record found")
        End If

    End Sub

End Class
