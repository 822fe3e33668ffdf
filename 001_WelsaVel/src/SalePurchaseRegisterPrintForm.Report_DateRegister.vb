' Builds a date-wise sale or purchase register from voucher lines and then previews it, prints it,
' or hands it to an export routine. Report_DATEREGISTER runs a chain of queries on one open OleDb
' connection. First it finds the vouchers in the date range that pass the form's filters, then
' every party posted on them, then the matching supportall rows, then the vouchers that post to
' those support codes, and finally the full voucher lines. It flattens those lines into repDt and
' fills the page counters that report_DATEREGISTERPRINT, the PrintPage handler, reads while
' drawing.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class SalePurchaseRegisterPrintForm
    Inherits Form

    ''' <summary>
    ''' pp picks the output: "view" opens the preview form and "print" sends to the printer. Any
    ''' other value goes to reportExport_DATEREGISTER_Excel, and "email" additionally calls
    ''' Email_send afterwards.
    ''' </summary>
    Sub Report_DATEREGISTER(ByVal pp As String)
        Dim report As New PrintDocument
        Dim strSql As String = String.Empty
        ' The handler runs only when Print or the preview control renders the document, so it
        ' reads repDt and the counters as they stand at the end of this method.
        AddHandler report.PrintPage, New PrintPageEventHandler(AddressOf report_DATEREGISTERPRINT)
        ' In VB a String compares equal to Nothing when it is empty, so these lines only turn a
        ' missing filter into "" so that the Length checks below skip it.
        If myPartyCodeList = Nothing Then myPartyCodeList = ""
        If myCityCodeList = Nothing Then myCityCodeList = ""
        If myAreaCodeList = Nothing Then myAreaCodeList = ""
        If myRoutCodeList = Nothing Then myRoutCodeList = ""
        If myMrId = Nothing Then myMrId = ""
        If mySeries = Nothing Then mySeries = ""
        ' A store of "Z" is cleared like a missing store, but myStoreName is cleared only in the
        ' missing case.
        If myStore = Nothing Then
            myStore = ""
            myStoreName = ""
        ElseIf myStore = "Z" Then
            myStore = ""
        End If
        ' RowPerPage is used below to work out TotalPage.
        RowPerPage = 30
        ' This first pass fetches only voucher and party pairs. OleDb binds ? placeholders by
        ' position, so the parameters must be added in this order: from-date, to-date, then
        ' series.
        strSql = "select v.voucher,v.pcode from VOUCHERS as v,ledgername as l where l.id=v.pcode and (v.e_date>=? AND v.e_Date<=?) "
        ' The series is compared with the first Len(mySeries) characters of remark. For example, a
        ' series "AB" produces substring(v.remark,1,2)=?. The function is substring on the server
        ' source and mid otherwise.
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            If DataFrom = "server" Then
                strSql = strSql & " AND substring(v.remark,1," & Len(mySeries) & ")=? "
            Else
                strSql = strSql & " AND mid(v.remark,1," & Len(mySeries) & ")=? "
            End If
        End If
        ' myLedgerCode and myTaxLedgerCode are pasted straight inside IN (...), so they must
        ' already be SQL list text. A voucher passes if its party is in either list.
        If myLedgerCode IsNot Nothing AndAlso myLedgerCode.Length > 0 Then strSql = strSql & " and (v.pcode in (" & myLedgerCode & ") or v.pcode in (" & myTaxLedgerCode & ")) "
        ' Book and type codes are fixed per register type. If myType is neither value, or
        ' txtVoucher holds other text, that filter is not added.
        If myType = "sale" Then
            strSql = strSql & " and (v.book='" & "S" & "' or v.book='" & "E" & "') "
            If txtVoucher.Text = "BOTH" Then
                strSql = strSql & " and (v.type='" & "YA" & "' or v.type='" & " A" & "' or v.type='" & "YF" & "' or v.type='" & " F" & "') "
            ElseIf txtVoucher.Text = "INVENTORY" Then
                strSql = strSql & " and (v.type='" & "YA" & "' or v.type='" & "YF" & "') "
            ElseIf txtVoucher.Text = "ACCOUNTING" Then
                strSql = strSql & " and (v.type='" & " A" & "' or v.type='" & " F" & "') "
            End If
        ElseIf myType = "purchase" Then
            strSql = strSql & " and (v.book='" & "A" & "' OR v.book='" & "D" & "') "
            If txtVoucher.Text = "BOTH" Then
                strSql = strSql & " and (v.type='" & "YE" & "' or v.type='" & " E" & "' OR v.type='" & "YB" & "' or v.type='" & " B" & "') "
            ElseIf txtVoucher.Text = "INVENTORY" Then
                strSql = strSql & " and (v.type='" & "YE" & "' OR v.type='" & "YB" & "') "
            ElseIf txtVoucher.Text = "ACCOUNTING" Then
                strSql = strSql & " and (v.type='" & " E" & "' OR v.type='" & " B" & "') "
            End If
        End If
        ' Each non-empty list adds its own AND'ed IN clause on pcode, so a party must appear in
        ' every list that is set.
        If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then strSql = strSql & " and v.pcode in (" & myPartyCodeList & ") "
        If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then strSql = strSql & " and v.pcode in (" & myCityCodeList & ") "
        If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then strSql = strSql & " and v.mr in (" & myMrId & ") "
        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then strSql = strSql & " and v.pcode in (" & myAreaCodeList & ") "
        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then strSql = strSql & " and v.pcode in (" & myRoutCodeList & ") "
        ' The TIN choice tests whether the ledger's stno is empty. The same test is repeated on
        ' the final query.
        If txtTinNo.Text = "WITH TIN ONLY" Then
            strSql = strSql & " and L.stno<>'' "
        ElseIf txtTinNo.Text = "WITHOUT TIN ONLY" Then
            strSql = strSql & " and L.stno=''  "
        End If
        ' Grouping collapses repeated lines of the same voucher and party into one row.
        strSql = strSql & " group by v.voucher,v.pcode "
        ' The connection is opened before the Try, and the Finally at the end closes it on every
        ' path once it is open, including exceptions.
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = strSql
        ' The parameter names are ignored by OleDb; only the order of the AddWithValue calls
        ' matters.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then cmd.Parameters.AddWithValue("@series", mySeries)
        repDa = New OleDbDataAdapter(cmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")
        Dim othersFieldList As New Dictionary(Of String, Double)
        Dim othersFieldListTotal As New Dictionary(Of String, Double)
        ' If no voucher passes the first filters, the Else at the end of the method reports "No
        ' record found".
        If repDs.Tables("mdis").Rows.Count > 0 Then
            Dim pcodeList As String = String.Empty
            Dim voucherList As String = String.Empty
            ' Grouping by the voucher column, read as Double, yields each voucher number once.
            Dim GquryResult = From p In repDs.Tables("mdis")
                        Group p By voucher = p.Field(Of Double)("voucher") Into a = Group
                        Select New With {voucher}
            For Each r In GquryResult
                voucherList = voucherList & r.voucher & ","
            Next
            If voucherList.Length > 0 Then
                ' This drops the trailing comma, so "101,102," becomes "101,102" for use inside IN
                ' (...).
                voucherList = Mid(voucherList, 1, Len(voucherList) - 1)
            End If
            cmd = New OleDbCommand
            cmd.Connection = cn
            ' The filter here is on voucher only, so this collects the pcode of every line of the
            ' chosen vouchers, not just the party codes matched in the first pass.
            cmd.CommandText = "select pcode from vouchers where voucher in (" & voucherList & ") group by pcode"
            repDa = New OleDbDataAdapter(cmd)
            Dim pDt As New DataTable
            repDa.Fill(pDt)
            For Each r As DataRow In pDt.Rows
                ' Codes are quoted because they are compared with scode and tcode as strings.
                pcodeList = pcodeList & "'" & r("pcode") & "',"
            Next
            If pcodeList.Length > 0 Then
                pcodeList = Mid(pcodeList, 1, Len(pcodeList) - 1)
            End If
            cmd = New OleDbCommand
            cmd.Connection = cn
            ' This keeps the supportall rows whose scode or tcode was posted on the chosen
            ' vouchers. It then narrows them by sgcode according to the register type and txtType:
            ' LOCAL, CENTRAL, or both for any other text.
            cmd.CommandText = "select * from supportall where (scode in (" & pcodeList & ") or tcode in (" & pcodeList & ")) "
            If myType = "sale" Then
                If txtType.Text = "LOCAL" Then
                    cmd.CommandText = cmd.CommandText & " and sgcode='" & "J62" & "' "
                ElseIf txtType.Text = "CENTRAL" Then
                    cmd.CommandText = cmd.CommandText & " and sgcode='" & "J61" & "' "
                Else
                    cmd.CommandText = cmd.CommandText & " and (sgcode='" & "J61" & "' OR sgcode='" & "J62" & "') "
                End If
            ElseIf myType = "purchase" Then
                If txtType.Text = "LOCAL" Then
                    cmd.CommandText = cmd.CommandText & " and sgcode='" & "J52" & "' "
                ElseIf txtType.Text = "CENTRAL" Then
                    cmd.CommandText = cmd.CommandText & " and sgcode='" & "J51" & "' "
                Else
                    cmd.CommandText = cmd.CommandText & " and (sgcode='" & "J51" & "' OR sgcode='" & "J52" & "') "
                End If
            End If
            If myLedgerCode IsNot Nothing AndAlso myLedgerCode.Length > 0 Then cmd.CommandText = cmd.CommandText & " and scode in (" & myLedgerCode & ")  "
            ' Ordering by tax fixes the left-to-right order of the per-code columns, because repDt
            ' adds them in sdt row order.
            cmd.CommandText = cmd.CommandText & " order by tax"
            repDa = New OleDbDataAdapter(cmd)
            sdt = New DataTable
            repDa.Fill(sdt)
            ' If no support rows match, the Else further down reports "No record found".
            If sdt.Rows.Count > 0 Then
                Dim supportList As String = String.Empty
                For Each r As DataRow In sdt.Rows
                    ' Both the scode and the tcode of each support row go into the list, so a
                    ' voucher qualifies through either one.
                    supportList = supportList & "'" & r("scode") & "','" & r("tcode") & "',"
                Next
                If supportList.Length > 0 Then
                    supportList = Mid(supportList, 1, Len(supportList) - 1)
                End If
                cmd = New OleDbCommand
                cmd.Connection = cn
                ' This narrows voucherList to vouchers that have at least one line posted to a
                ' support code. voucherList is then rebuilt from scratch.
                cmd.CommandText = "select voucher from vouchers where pcode in (" & supportList & ") AND voucher in(" & voucherList & ") group by voucher"
                repDa = New OleDbDataAdapter(cmd)
                Dim voucherDs As New DataSet
                repDa.Fill(voucherDs, "voucher")
                GquryResult = From p In voucherDs.Tables("voucher")
                        Group p By voucher = p.Field(Of Double)("voucher") Into a = Group
                        Select New With {voucher}
                voucherList = String.Empty
                For Each r In GquryResult
                    voucherList = voucherList & r.voucher & ","
                Next
                If voucherList.Length > 0 Then
                    voucherList = Mid(voucherList, 1, Len(voucherList) - 1)
                End If
                cmd = New OleDbCommand
                cmd.Connection = cn
                ' The final query uses left joins, so lines without a ledger or mdis match are
                ' still returned. mdis rows are taken only where account is 'Y', and the status
                ' value is the only ? placeholder in this command.
                cmd.CommandText = "select v.*,l.lname,l.city,l.stno,m.codep,m.status,m.gene1 AS gn1,m.gene2 as gn2,m.gene3 as gn3 from (VOUCHERS as v left join ledgername as l on l.id=v.pcode) LEFT JOIN mdis as m ON (m.voucher=v.voucher and m.account='Y') where v.voucher in(" & voucherList & ") "
                ' "ALL" and "SEPERATE" apply no status filter. Any other text is trimmed and must
                ' equal m.status exactly.
                If txtStatus.Text <> "ALL" And txtStatus.Text <> "SEPERATE" Then
                    cmd.CommandText = cmd.CommandText & " AND m.status=? "
                    cmd.Parameters.AddWithValue("@status", Trim(txtStatus.Text))
                End If
                If txtTinNo.Text = "WITH TIN ONLY" Then
                    cmd.CommandText = cmd.CommandText & " and L.stno<>'' "
                ElseIf txtTinNo.Text = "WITHOUT TIN ONLY" Then
                    cmd.CommandText = cmd.CommandText & " and L.stno='' "
                End If
                ' Sorting by status first makes each status a contiguous block, which the head and
                ' headtotal logic depends on. Every ordering keeps a voucher's lines adjacent and
                ' in e_no order, which the lastVoucher check relies on.
                If txtStatus.Text = "SEPERATE" Then
                    cmd.CommandText = cmd.CommandText & " ORDER BY M.STATUS,year(v.e_date),month(v.e_date),day(v.e_date),v.remark,v.voucher,v.e_no"
                Else
                    cmd.CommandText = cmd.CommandText & " ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.remark,v.voucher,v.e_no"
                End If
                repDa = New OleDbDataAdapter(cmd)
                Dim vdt As New DataTable
                repDa.Fill(vdt)
                ' repDt holds display text. The fixed columns come first, then one column per
                ' scode and per taxed tcode, then others, roff, tp and status. tp marks the row
                ' kind: "line", "head", "headtotal" or "total".
                repDt = New DataTable
                repDt.Columns.Add("vcn")
                repDt.Columns.Add("date")
                repDt.Columns.Add("lname")
                repDt.Columns.Add("city")
                repDt.Columns.Add("tin")
                repDt.Columns.Add("total")
                ' othersFieldList holds grand totals for the whole run. othersFieldListTotal holds
                ' per-status subtotals, which are zeroed each time a headtotal row is written.
                othersFieldList.Add("total", 0)
                othersFieldListTotal.Add("total", 0)
                For Each r As DataRow In sdt.Rows
                    repDt.Columns.Add(r("scode"))
                    othersFieldList.Add(r("scode"), 0)
                    othersFieldListTotal.Add(r("scode"), 0)
                    ' A tcode column exists only for a non-zero tax rate. A code repeated across
                    ' sdt rows would make Columns.Add and Dictionary.Add throw.
                    If r("tax") <> 0 Then
                        repDt.Columns.Add(r("tcode"))
                        othersFieldList.Add(r("tcode"), 0)
                        othersFieldListTotal.Add(r("tcode"), 0)
                    End If
                Next
                repDt.Columns.Add("others")
                othersFieldList.Add("others", 0)
                othersFieldListTotal.Add("others", 0)
                repDt.Columns.Add("roff")
                othersFieldList.Add("roff", 0)
                othersFieldListTotal.Add("roff", 0)
                repDt.Columns.Add("tp")
                repDt.Columns.Add("status")
                ' lastVoucher starts at 0, so the first row opens a new voucher row. noR counts
                ' the vdt rows already processed.
                Dim lastVoucher As Integer = 0
                Dim lastStatus As String = String.Empty
                Dim noR As Double = 0
                Dim crMultiply As Double = 1
                Dim lineOtherTotal As Boolean = False
                For i As Integer = 0 To vdt.Rows.Count - 1
                    Dim r As DataRow = vdt.Rows(i)
                    ' The sign is fixed on a voucher's first line and kept for its later lines.
                    ' For example, a sale voucher whose first line is Cr 500 shows a total of
                    ' -500.00 when Deci is 2.
                    If r("eno") = 1 Or lastVoucher <> r("voucher") Then
                        If (myType = "sale" And r("cd") = "Cr") Or (myType = "purchase" And r("cd") = "Dr") Then
                            crMultiply = -1
                        Else
                            crMultiply = 1
                        End If
                    End If
                    ' In SEPERATE mode a change of status closes the previous block with a
                    ' headtotal row and then opens a head row. noR > 0 skips the closing row for
                    ' the very first block.
                    If txtStatus.Text = "SEPERATE" And lastStatus <> r("status") & String.Empty Then
                        If noR > 0 Then
                            ' The headtotal row copies each support column's subtotal and zeroes
                            ' it, so the next block starts its sums from zero.
                            repDt.Rows.Add()
                            For Each sar As DataRow In sdt.Rows
                                With repDt.Rows(repDt.Rows.Count - 1)
                                    .Item(sar("scode")) = othersFieldListTotal(sar("scode"))
                                    othersFieldListTotal(sar("scode")) = 0
                                    If sar("tax") <> 0 Then
                                        .Item(sar("tcode")) = othersFieldListTotal(sar("tcode"))
                                        othersFieldListTotal(sar("tcode")) = 0
                                    End If
                                End With
                            Next
                            With repDt.Rows(repDt.Rows.Count - 1)
                                .Item("total") = othersFieldListTotal("total")
                                .Item("roff") = othersFieldListTotal("roff")
                                .Item("others") = othersFieldListTotal("others")
                                .Item("tp") = "headtotal"
                                othersFieldListTotal("total") = 0
                                othersFieldListTotal("roff") = 0
                                othersFieldListTotal("others") = 0
                            End With
                        End If
                        repDt.Rows.Add()
                        With repDt.Rows(repDt.Rows.Count - 1)
                            .Item("status") = r("status")
                            .Item("tp") = "head"
                        End With
                    End If
                    ' The first line of each voucher becomes its "line" row, carrying the date,
                    ' party details and the voucher amount as total. Later lines only add to that
                    ' row.
                    If lastVoucher <> r("voucher") Then
                        repDt.Rows.Add()
                        With repDt.Rows(repDt.Rows.Count - 1)
                            .Item("status") = r("status")
                            .Item("vcn") = r("remark")
                            ' The date is written as a two-digit day, month and year separated by
                            ' hyphens.
                            .Item("date") = Format(Convert.ToDateTime(r("e_date")), "dd-MM-yy")
                            ' For party code "2001" the displayed name comes from elsewhere. It
                            ' uses the mdis gn1 and gn3 fields when codep is also "2001" and gn1
                            ' is filled, a ledger lookup by codep when codep is another non-empty
                            ' code, and the joined ledger in every other case.
                            If r("pcode") = "2001" And r("codep") & String.Empty = "2001" Then
                                If r("gn1").ToString.Length > 0 Then
                                    .Item("lname") = r("gn1") & String.Empty
                                    .Item("city") = r("gn3") & String.Empty
                                    .Item("tin") = r("stno") & String.Empty
                                Else
                                    .Item("lname") = r("lname") & String.Empty
                                    .Item("city") = r("city") & String.Empty
                                    .Item("tin") = r("stno") & String.Empty
                                End If
                            ElseIf r("pcode") = "2001" And r("codep") & String.Empty <> "2001" And r("codep") & String.Empty <> "" Then
                                cmd = New OleDbCommand
                                cmd.Connection = cn
                                ' The lookup runs on the same open connection, once per voucher
                                ' that takes this branch.
                                cmd.CommandText = "select lname,city,stno from ledgername where id=? "
                                cmd.Parameters.AddWithValue("@id", r("codep") & String.Empty)
                                Dim da As New OleDbDataAdapter(cmd)
                                Dim dt As New DataTable
                                da.Fill(dt)
                                If dt.Rows.Count > 0 Then
                                    .Item("lname") = dt.Rows(0)("lname") & String.Empty
                                    .Item("city") = dt.Rows(0)("city") & String.Empty
                                    .Item("tin") = dt.Rows(0)("stno") & String.Empty
                                Else
                                    .Item("lname") = r("lname") & String.Empty
                                    .Item("city") = r("city") & String.Empty
                                    .Item("tin") = r("stno") & String.Empty
                                End If
                            Else
                                .Item("lname") = r("lname") & String.Empty
                                .Item("city") = r("city") & String.Empty
                                .Item("tin") = r("stno") & String.Empty
                            End If
                            ' A zero amount on the party line sets lineOtherTotal. The next line
                            ' that has no matching column then goes into total instead of others.
                            If Val(r("debit")) + Val(r("credit")) = 0 Then lineOtherTotal = True
                            ' The format string is "0." followed by Deci zeros. For example,
                            ' credit 1180, crMultiply 1 and Deci 2 give "1180.00".
                            .Item("total") = Format(((Val(r("debit")) + Val(r("credit"))) * Val(crMultiply)), "0." & New String("0", setting.Deci))
                            .Item("tp") = "line"
                            ' Both totals add the formatted, and therefore rounded, value read
                            ' back with Val.
                            othersFieldList("total") = Val(othersFieldList("total")) + Val(.Item("total"))
                            othersFieldListTotal("total") = Val(othersFieldListTotal("total")) + Val(.Item("total"))
                        End With
                    Else
                        ' Later lines of the same voucher update the last row added to repDt,
                        ' which is that voucher's line row.
                        With repDt.Rows(repDt.Rows.Count - 1)
                            ' A zero-amount later line posts no amount. It only replaces the
                            ' displayed party name, city and TIN with that line's ledger.
                            If Val(r("debit")) + Val(r("credit")) <> 0 Then
                                ' Lines with party code "121" go to roff. A Dr line is negated
                                ' relative to crMultiply; for example, a sale with crMultiply 1
                                ' and Dr 0.40 shows -0.40.
                                If r("pcode") = "121" Then
                                    If r("cd") = "Dr" Then
                                        .Item("roff") = Format(((Val(r("debit")) + Val(r("credit"))) * (-1) * Val(crMultiply)), "0." & New String("0", setting.Deci))
                                        othersFieldList("roff") = Val(othersFieldList("roff")) + Val(.Item("roff"))
                                        othersFieldListTotal("roff") = Val(othersFieldListTotal("roff")) + Val(.Item("roff"))
                                    Else
                                        .Item("roff") = Format(((Val(r("debit")) + Val(r("credit"))) * Val(crMultiply)), "0." & New String("0", setting.Deci))
                                        othersFieldList("roff") = Val(othersFieldList("roff")) + .Item("roff")
                                        othersFieldListTotal("roff") = Val(othersFieldListTotal("roff")) + .Item("roff")
                                    End If
                                Else
                                    ' .Item(r("pcode")) throws when repDt has no column named by
                                    ' the code. The Catch then sends the amount to total or others
                                    ' instead.
                                    Try
                                        ' For these lines the amount is always negated, whatever
                                        ' crMultiply is. For example, in a sale with crMultiply 1,
                                        ' a Cr 1000 line to a code column adds +1000 and a Dr 1000
                                        ' line adds -1000. The Val of the cell's current text is
                                        ' included, so several lines to one code sum together.
                                        If (myType = "sale" And r("cd") = "Dr") Or (myType = "purchase" And r("cd") = "Cr") Then
                                            .Item(r("pcode")) = Format(Val(.Item(r("pcode")) & String.Empty) + ((Val(r("debit")) + Val(r("credit"))) * Val(-1)), "0." & New String("0", setting.Deci))
                                            othersFieldList(r("pcode")) = Val(othersFieldList(r("pcode"))) + (Val(r("debit")) + Val(r("credit"))) * Val(-1)
                                            othersFieldListTotal(r("pcode")) = Val(othersFieldListTotal(r("pcode"))) + (Val(r("debit")) + Val(r("credit"))) * Val(-1)
                                        Else
                                            .Item(r("pcode")) = Format(Val(.Item(r("pcode")) & String.Empty) + ((Val(r("debit")) + Val(r("credit"))) * Val(crMultiply)), "0." & New String("0", setting.Deci))
                                            othersFieldList(r("pcode")) = Val(othersFieldList(r("pcode"))) + (Val(r("debit")) + Val(r("credit"))) * Val(crMultiply)
                                            othersFieldListTotal(r("pcode")) = Val(othersFieldListTotal(r("pcode"))) + (Val(r("debit")) + Val(r("credit"))) * Val(crMultiply)
                                        End If
                                    Catch ex As Exception
                                        ' An unmatched amount goes to total for a SPLIT status, to
                                        ' total once after a zero party line, and to others
                                        ' otherwise.
                                        If r("status") & String.Empty = "SPLIT" Then
                                            .Item("total") = Format((Val(.Item("total") & String.Empty) + (Val(r("debit")) + Val(r("credit"))) * Val(crMultiply)), "0." & New String("0", setting.Deci))
                                            othersFieldList("total") = Val(othersFieldList("total")) + (Val(r("debit")) + Val(r("credit"))) * Val(crMultiply)
                                            othersFieldListTotal("total") = Val(othersFieldListTotal("total")) + (Val(r("debit")) + Val(r("credit"))) * Val(crMultiply)
                                        ElseIf lineOtherTotal = True Then
                                            .Item("total") = Format((Val(.Item("total") & String.Empty) + (Val(r("debit")) + Val(r("credit"))) * Val(crMultiply)), "0." & New String("0", setting.Deci))
                                            othersFieldList("total") = Val(othersFieldList("total")) + (Val(r("debit")) + Val(r("credit"))) * Val(crMultiply)
                                            othersFieldListTotal("total") = Val(othersFieldListTotal("total")) + (Val(r("debit")) + Val(r("credit"))) * Val(crMultiply)
                                            lineOtherTotal = False
                                        Else
                                            .Item("others") = Format((Val(.Item("others") & String.Empty) + (Val(r("debit")) + Val(r("credit"))) * Val(crMultiply)), "0." & New String("0", setting.Deci))
                                            othersFieldList("others") = Val(othersFieldList("others")) + (Val(r("debit")) + Val(r("credit"))) * Val(crMultiply)
                                            othersFieldListTotal("others") = Val(othersFieldListTotal("others")) + (Val(r("debit")) + Val(r("credit"))) * Val(crMultiply)
                                        End If
                                    End Try
                                End If
                            Else
                                .Item("lname") = r("lname") & String.Empty
                                .Item("city") = r("city") & String.Empty
                                .Item("tin") = r("stno") & String.Empty
                            End If
                        End With
                    End If
                    ' Appending String.Empty turns a DBNull status into "", so vouchers without an
                    ' mdis match share one "" block.
                    lastVoucher = r("voucher")
                    lastStatus = r("status") & String.Empty
                    noR += 1
                    ' After the last vdt row, SEPERATE mode closes the final status block with its
                    ' headtotal row.
                    If noR = vdt.Rows.Count And txtStatus.Text = "SEPERATE" Then
                        repDt.Rows.Add()
                        For Each sar As DataRow In sdt.Rows
                            With repDt.Rows(repDt.Rows.Count - 1)
                                .Item(sar("scode")) = othersFieldListTotal(sar("scode"))
                                othersFieldListTotal(sar("scode")) = 0
                                If sar("tax") <> 0 Then
                                    .Item(sar("tcode")) = othersFieldListTotal(sar("tcode"))
                                    othersFieldListTotal(sar("tcode")) = 0
                                End If
                            End With
                        Next
                        With repDt.Rows(repDt.Rows.Count - 1)
                            .Item("total") = othersFieldListTotal("total")
                            .Item("roff") = othersFieldListTotal("roff")
                            .Item("others") = othersFieldListTotal("others")
                            .Item("tp") = "headtotal"
                            othersFieldListTotal("total") = 0
                            othersFieldListTotal("roff") = 0
                            othersFieldListTotal("others") = 0
                        End With
                    End If
                Next
                ' The closing "total" row takes every column from the grand totals, which are
                ' never reset during the loop.
                repDt.Rows.Add()

                For Each sar As DataRow In sdt.Rows
                    With repDt.Rows(repDt.Rows.Count - 1)
                        .Item(sar("scode")) = othersFieldList(sar("scode"))
                        If sar("tax") <> 0 Then
                            .Item(sar("tcode")) = othersFieldList(sar("tcode"))
                        End If
                    End With
                Next
                With repDt.Rows(repDt.Rows.Count - 1)
                    .Item("total") = othersFieldList("total")
                    .Item("roff") = othersFieldList("roff")
                    .Item("others") = othersFieldList("others")
                    .Item("tp") = "total"
                End With
                ' The check on the next line adds a page whenever TotalPage*RowPerPage falls short
                ' of the row count. For example, 65 rows gives 2 pages, which then becomes 3.
                TotalPage = repDt.Rows.Count / RowPerPage
                If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1
                ' These counters are reset so that the PrintPage handler starts at row 1 of page
                ' 1.
                totCash = 0
                totCr = 0
                curRow = 1
                curPage = 1
                If repDt.Rows.Count > 0 Then
                    ' Preview disables this form and passes the preview form the page count, this
                    ' form, and txtDateFrom as the control to focus. The document is attached only
                    ' after Show.
                    If pp = "view" Then
                        report.DefaultPageSettings.Landscape = True
                        Me.Enabled = False
                        PrintPriviewForm.totalPage = TotalPage
                        PrintPriviewForm.Show()
                        PrintPriviewForm.FromForm = Me
                        PrintPriviewForm.FromFormFocus = txtDateFrom
                        PrintPriviewForm.PrintPreviewControl1.Document = report
                    ElseIf pp = "print" Then
                        report.DefaultPageSettings.Landscape = True
                        report.DocumentName = "WAVES-" & myReportType
                        ' DocumentName is the label shown for the job, and Print drives the
                        ' PrintPage handler for each page.
                        report.Print()
                    Else
                        ' Any pp other than "view" or "print" exports repDt. "email" then also
                        ' sends the exported result.
                        reportExport_DATEREGISTER_Excel(pp)
                        If pp = "email" Then
                            Email_send()
                        End If
                    End If
                Else
                    MsgBox("No record found")
                    Me.Enabled = True
                    txtDateFrom.Focus()
                End If
            Else
                MsgBox("No record found")
                Me.Enabled = True
                txtDateFrom.Focus()
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
        Finally
            ' Closing here also covers the exceptions thrown by a failing Fill or row conversion.
            cn.Close()
        End Try
    End Sub

End Class
