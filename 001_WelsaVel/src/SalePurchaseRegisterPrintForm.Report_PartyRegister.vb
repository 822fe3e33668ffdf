' Builds a party-wise sales or purchase register from the voucher tables, then previews it, prints
' it, or exports it to Excel and optionally e-mails it. Report_PARTYREGISTER narrows the data
' through a chain of OleDb queries: first the filtered vouchers, then every account they touch,
' then the matching supportall rows, and then only the vouchers that post to those ledgers. It
' then fills repDt with a heading per party and a line per voucher. Each voucher line has one
' amount column per ledger and per taxed companion ledger, and subtotal and total rows are tagged
' in the tp column. repDt, sdt and the page counters are left in shared fields for the page
' handler and export routine that run afterwards.
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Data.OleDb
Imports System.Math
Imports WelsaVel.setupmodule
Imports Newtonsoft.Json
Imports System.Net.Mail


Partial Public Class SalePurchaseRegisterPrintForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' pp picks the output: "view" opens the preview, "print" prints directly, and any other value
    ''' exports to Excel, with "email" also sending the file. The caller must already have set the
    ''' shared filters, such as myType, repDateFrom and repDateTo, and the code lists.
    ''' </summary>
    Public Sub Report_PARTYREGISTER(pp As String)
        Dim PrintDocumentControl = New PrintDocument
        Dim sqlString As String = String.Empty
        ' A new PrintDocument is made on each call, and the page handler is attached before any
        ' output so it can render every page from repDt.
        AddHandler PrintDocumentControl.PrintPage, AddressOf report_PARTYREGISTERPRINT

        ' In VB a string compared "= Nothing" is also equal when it is "", so both cases end as
        ' "". The IsNot Nothing and Length checks below then always work on a real string.
        If myPartyCodeList = Nothing Then
            myPartyCodeList = ""
        End If
        If myCityCodeList = Nothing Then
            myCityCodeList = ""
        End If
        If myAreaCodeList = Nothing Then
            myAreaCodeList = ""
        End If
        If myRoutCodeList = Nothing Then
            myRoutCodeList = ""
        End If
        If myMrId = Nothing Then
            myMrId = ""
        End If
        If mySeries = Nothing Then
            mySeries = ""
        End If
        ' A missing store clears both the code and the name. The value "Z" clears only the code.
        If myStore = Nothing Then
            myStore = ""
            myStoreName = ""
        ElseIf myStore = "Z" Then
            myStore = ""
        End If
        ' This many repDt rows go on each page. The page count below is worked out from it.
        RowPerPage = 28

        ' The two ? placeholders are the inclusive date bounds, bound first and second at the
        ' parameter step.
        sqlString = "select v.voucher,v.pcode from VOUCHERS as v,ledgername as l where l.id=v.pcode and (v.e_date>=? AND v.e_Date<=?) "
        If mySeries IsNot Nothing Then
            ' The series is matched as a prefix of remark, with the length taken from mySeries.
            ' For example, "SB" compares the first two characters. SUBSTRING is used for the
            ' server source and MID otherwise. Its ? is the third placeholder, so it must stay
            ' right after the date clause.
            If mySeries.Length > 0 Then
                If DataFrom = "server" Then
                    sqlString = sqlString & " AND substring(v.remark,1," & Len(mySeries) & ")=? "
                Else
                    sqlString = sqlString & " AND mid(v.remark,1," & Len(mySeries) & ")=? "
                End If
            End If
        End If
        If myLedgerCode IsNot Nothing Then
            If myLedgerCode.Length > 0 Then
                ' The codes are spliced in as a literal list. A voucher passes if its pcode
                ' appears in either myLedgerCode or myTaxLedgerCode.
                sqlString = sqlString & " and (v.pcode in (" & myLedgerCode & ") or v.pcode in (" & myTaxLedgerCode & ")) "
            End If
        End If
        ' The book and type codes depend on txtVoucher. Any text other than the three handled
        ' values adds no type restriction. The leading spaces inside the quoted codes are part of
        ' the values.
        If myType = "sale" Then
            sqlString = sqlString & " and (v.book='S' or v.book='E') "
            If txtVoucher.Text = "BOTH" Then
                sqlString = sqlString & " and (v.type='YA' or v.type=' A' or v.type='YF' or v.type=' F') "
            ElseIf txtVoucher.Text = "INVENTORY" Then
                sqlString = sqlString & " and (v.type='YA' or v.type='YF') "
            ElseIf txtVoucher.Text = "ACCOUNTING" Then
                sqlString = sqlString & " and (v.type=' A' or v.type=' F') "
            End If
        ElseIf myType = "purchase" Then
            sqlString = sqlString & " and (v.book='A' OR v.book='D') "
            If txtVoucher.Text = "BOTH" Then
                sqlString = sqlString & " and (v.type='YE' or v.type=' E' OR v.type='YB' or v.type=' B') "
            ElseIf txtVoucher.Text = "INVENTORY" Then
                sqlString = sqlString & " and (v.type='YE' OR v.type='YB') "
            ElseIf txtVoucher.Text = "ACCOUNTING" Then
                sqlString = sqlString & " and (v.type=' E' OR v.type=' B') "
            End If
        End If
        ' Each list is ANDed onto the query, so a pcode must appear in every non-empty list
        ' (party, city, area, route) to pass.
        If myPartyCodeList IsNot Nothing Then
            If myPartyCodeList.Length > 0 Then
                sqlString = sqlString & " and v.pcode in (" & myPartyCodeList & ") "
            End If
        End If
        If myCityCodeList IsNot Nothing Then
            If myCityCodeList.Length > 0 Then
                sqlString = sqlString & " and v.pcode in (" & myCityCodeList & ") "
            End If
        End If
        If myMrId IsNot Nothing Then
            If myMrId.Length > 0 Then
                sqlString = sqlString & " and v.mr in (" & myMrId & ") "
            End If
        End If
        If myAreaCodeList IsNot Nothing Then
            If myAreaCodeList.Length > 0 Then
                sqlString = sqlString & " and v.pcode in (" & myAreaCodeList & ") "
            End If
        End If
        If myRoutCodeList IsNot Nothing Then
            If myRoutCodeList.Length > 0 Then
                sqlString = sqlString & " and v.pcode in (" & myRoutCodeList & ") "
            End If
        End If
        ' The TIN choice tests the ledger's stno for empty or non-empty. Any other text leaves it
        ' unfiltered.
        If txtTinNo.Text = "WITH TIN ONLY" Then
            sqlString = sqlString & " and L.stno<>'' "
        ElseIf txtTinNo.Text = "WITHOUT TIN ONLY" Then
            sqlString = sqlString & " and L.stno=''  "
        End If
        ' Grouping reduces the result to one row per voucher and party pair.
        sqlString = sqlString & " group by v.voucher,v.pcode "


        Dim connection As OleDbConnection = New OleDbConnection()
        connection.ConnectionString = connectionString
        ' The connection opens before the Try, and the Finally closes it on every path, including
        ' an exception from any query below.
        connection.Open()
        Try
        Dim cmd As OleDbCommand = New OleDbCommand
        cmd.Connection = connection
        cmd.CommandText = sqlString
        ' OleDb binds ? placeholders by position and ignores the names. The order df, dt, series
        ' must therefore follow the order of the ? marks in sqlString.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        If mySeries IsNot Nothing Then
            If mySeries.Length > 0 Then
                cmd.Parameters.AddWithValue("@series", mySeries)
            End If
        End If
        repDa = New OleDbDataAdapter(cmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")

        ' All three hold the same keys as the amount columns. dbtot is the grand total over all
        ' parties. crtot is the current party's total and is cleared after each party. catot is
        ' the current status group's subtotal and is cleared after each group.
        Dim dbtot = New Dictionary(Of String, Double)
        Dim crtot = New Dictionary(Of String, Double)
        Dim catot = New Dictionary(Of String, Double)

        If repDs.Tables("mdis").Rows.Count > 0 Then
            Dim lcode As String = String.Empty
            Dim sCode As String = String.Empty
            ' This collects the distinct voucher numbers. Field(Of Double) needs the voucher
            ' column to come back as a Double, or the cast throws.
            Dim virvoucher = From p In repDs.Tables("mdis")
                             Group By voucher = p.Field(Of Double)("voucher") Into a = Group
                             Select voucher
            For Each vV In virvoucher
                sCode = sCode & vV & ","
            Next
            ' This drops the trailing comma, so "101,102," becomes "101,102".
            If sCode.Length > 0 Then sCode = Mid(sCode, 1, Len(sCode) - 1)
            cmd = New OleDbCommand
            cmd.Connection = connection
            ' This finds every account posted in the selected vouchers, not only the party
            ' accounts, so that ledgers and tax accounts can be matched in supportall.
            cmd.CommandText = "select pcode from vouchers where voucher in (" & sCode & ") group by pcode"
            repDa = New OleDbDataAdapter(cmd)
            Dim dtvchcode As New DataTable
            repDa.Fill(dtvchcode)
            Dim lcodeValues As New List(Of String)
            ' Each account gets its own ? placeholder, with the value kept in lcodeValues in the
            ' same order.
            For Each dRow As DataRow In dtvchcode.Rows
                lcode = lcode & "?,"
                lcodeValues.Add(dRow("pcode") & String.Empty)
            Next
            If lcode.Length > 0 Then lcode = Mid(lcode, 1, Len(lcode) - 1)

            cmd = New OleDbCommand
            cmd.Connection = connection
            ' The same placeholder list appears twice. The values are added once for the scode
            ' list and then again for the tcode list, matching the order of the two IN lists.
            cmd.CommandText = "select * from supportall where (scode in (" & lcode & ") or tcode in (" & lcode & ")) "
            For k = 0 To lcodeValues.Count - 1
                cmd.Parameters.AddWithValue("@s" & k, lcodeValues(k))
            Next
            For k = 0 To lcodeValues.Count - 1
                cmd.Parameters.AddWithValue("@t" & k, lcodeValues(k))
            Next
            ' txtType narrows by sgcode. LOCAL and CENTRAL each pick one code, and any other text
            ' accepts both codes for the current myType.
            If myType = "sale" Then
                If txtType.Text = "LOCAL" Then
                    cmd.CommandText = cmd.CommandText & " and sgcode='J62' "
                ElseIf txtType.Text = "CENTRAL" Then
                    cmd.CommandText = cmd.CommandText & " and sgcode='J61' "
                Else
                    cmd.CommandText = cmd.CommandText & " and (sgcode='J61' OR sgcode='J62') "
                End If

            ElseIf myType = "purchase" Then
                If txtType.Text = "LOCAL" Then
                    cmd.CommandText = cmd.CommandText & " and sgcode='J52' "
                ElseIf txtType.Text = "CENTRAL" Then
                    cmd.CommandText = cmd.CommandText & " and sgcode='J51' "
                Else
                    cmd.CommandText = cmd.CommandText & " and (sgcode='J51' OR sgcode='J52') "
                End If
            End If
            If myLedgerCode IsNot Nothing Then
                If myLedgerCode.Length > 0 Then
                    ' Here the ledger filter applies to scode only; tcode is not restricted.
                    cmd.CommandText = cmd.CommandText & " and scode in (" & myLedgerCode & ")  "
                End If
            End If
            ' Sorting by tax fixes the left-to-right order of the ledger columns built from sdt.
            cmd.CommandText = cmd.CommandText & " order by tax"
            repDa = New OleDbDataAdapter(cmd)
            sdt = New DataTable
            repDa.Fill(sdt)
            If sdt.Rows.Count > 0 Then
                Dim sGL As String = String.Empty
                Dim sGLValues As New List(Of String)
                For Each gRow As DataRow In sdt.Rows
                    ' Each sdt row adds two placeholders, scode then tcode, matching the order of
                    ' sGLValues.
                    sGL = sGL & "?,?,"
                    sGLValues.Add(gRow("scode") & String.Empty)
                    sGLValues.Add(gRow("tcode") & String.Empty)
                Next
                If sGL.Length > 0 Then sGL = Mid(sGL, 1, Len(sGL) - 1)

                cmd = New OleDbCommand
                cmd.Connection = connection
                ' This keeps only the vouchers that post to one of the selected ledgers or tax
                ' accounts. sCode is then rebuilt from this narrower set.
                cmd.CommandText = "select voucher from vouchers where pcode in (" & sGL & ") AND voucher in(" & sCode & ") group by voucher"
                For k = 0 To sGLValues.Count - 1
                    cmd.Parameters.AddWithValue("@g" & k, sGLValues(k))
                Next
                repDa = New OleDbDataAdapter(cmd)
                Dim accSet As New DataSet
                repDa.Fill(accSet, "voucher")

                Dim vvcode = From p In accSet.Tables("voucher")
                             Group By voucher = p.Field(Of Double)("voucher") Into a = Group
                             Select voucher
                sCode = String.Empty
                For Each gRow In vvcode
                    sCode = sCode & gRow & ","
                Next
                If sCode.Length > 0 Then sCode = Mid(sCode, 1, Len(sCode) - 1)

                cmd = New OleDbCommand
                cmd.Connection = connection
                ' Parties are the accounts of each voucher's eno=1 entry. Grouping lists each
                ' party once, and the ordering by name then city sets the order of the party
                ' sections.
                cmd.CommandText = "select l.id,l.lname,l.city,l.stno from (VOUCHERS as v left join ledgername as l on l.id=v.pcode) where v.voucher in(" & sCode & ") and v.eno=1"
                If txtTinNo.Text = "WITH TIN ONLY" Then
                    cmd.CommandText = cmd.CommandText & " and L.stno<>'' "
                ElseIf txtTinNo.Text = "WITHOUT TIN ONLY" Then
                    cmd.CommandText = cmd.CommandText & " and L.stno='' "
                End If
                cmd.CommandText = cmd.CommandText & " group by l.id,l.lname,l.city,l.stno ORDER BY l.lname,l.city"
                repDa = New OleDbDataAdapter(cmd)
                Dim dtbal As New DataTable
                repDa.Fill(dtbal)
                repDt = New DataTable
                ' The fixed columns come first. The per-ledger columns follow, named by the ledger
                ' codes themselves, so an entry's pcode can index its column directly.
                repDt.Columns.Add("vcn")
                repDt.Columns.Add("date")
                repDt.Columns.Add("lname")
                repDt.Columns.Add("city")
                repDt.Columns.Add("tin")
                repDt.Columns.Add("total")
                ' Every amount column gets a matching key in all three dictionaries, so the
                ' subtotal loops can copy them by the same name.
                dbtot.Add("total", 0) : crtot.Add("total", 0) : catot.Add("total", 0)
                ' Each sdt row adds a column for its scode, and adds one for its tcode only when
                ' tax is non-zero. A code repeated across rows makes Columns.Add or Dictionary.Add
                ' throw.
                For Each m As DataRow In sdt.Rows
                    repDt.Columns.Add(m("scode"))
                    dbtot.Add(m("scode"), 0) : crtot.Add(m("scode"), 0) : catot.Add(m("scode"), 0)
                    If m("tax") <> 0 Then
                        repDt.Columns.Add(m("tcode"))
                        dbtot.Add(m("tcode"), 0) : crtot.Add(m("tcode"), 0) : catot.Add(m("tcode"), 0)
                    End If
                Next
                repDt.Columns.Add("others")
                dbtot.Add("others", 0) : crtot.Add("others", 0) : catot.Add("others", 0)

                ' roff and others follow the ledger columns. tp tags each row as head1, head,
                ' line, headtotal, headtotal1Line, headtotal1 or total. status holds the group
                ' name.
                repDt.Columns.Add("roff")
                dbtot.Add("roff", 0) : crtot.Add("roff", 0) : catot.Add("roff", 0)
                repDt.Columns.Add("tp")
                repDt.Columns.Add("status")

                Dim qString As String = String.Empty
                Dim sString As String = String.Empty
                ' totHead counts the entries already processed for the current party, and it is
                ' reset for each party.
                Dim totHead As Double = 0
                For i = 0 To dtbal.Rows.Count - 1
                    Dim row = dtbal.Rows(i)
                    Dim ledMrod As DataTable

                    cmd = New OleDbCommand
                    cmd.Connection = connection
                    ' These are the party's vouchers within the narrowed set, limited to those
                    ' where it is the eno=1 account.
                    cmd.CommandText = "select voucher from vouchers where voucher in(" & sCode & ") and pcode=? AND eno=1  group by voucher"
                    cmd.Parameters.AddWithValue("@pcode", row("id") & String.Empty)
                    Dim dtLM As New OleDbDataAdapter(cmd)
                    ledMrod = New DataTable
                    dtLM.Fill(ledMrod)
                    If ledMrod.Rows.Count > 0 Then

                        Dim vouRod As String = String.Empty
                        For Each pRow As DataRow In ledMrod.Rows
                            vouRod = vouRod & pRow("voucher") & ","
                        Next
                        If vouRod.Length > 0 Then vouRod = Mid(vouRod, 1, Len(vouRod) - 1)
                        ' The head1 row carries the party's name, city and TIN above its voucher
                        ' lines.
                        repDt.Rows.Add()
                        With repDt.Rows(repDt.Rows.Count - 1)
                            .Item("lname") = row("lname") & String.Empty
                            .Item("city") = row("city") & String.Empty
                            .Item("tin") = row("stno") & String.Empty
                            .Item("tp") = "head1"
                        End With

                        cmd = New OleDbCommand
                        cmd.Connection = connection
                        ' This fetches every non-zero entry of the party's vouchers. The left join
                        ' to the mdis table, limited to account 'Y' rows, supplies status, and a
                        ' voucher without such a row gets a null status.
                        cmd.CommandText = "select v.*,m.status from (VOUCHERS as v left join mdis as m ON (m.voucher=v.voucher AND m.account='Y')) where v.voucher in(" & vouRod & ") and (v.debit>0 or v.credit>0) "
                        ' In SEPERATE mode the rows sort by status first, so equal statuses form
                        ' unbroken groups. In both modes the date, remark, voucher and e_no keys
                        ' keep each voucher's entries together.
                        If txtStatus.Text = "SEPERATE" Then
                            cmd.CommandText = cmd.CommandText & " ORDER BY M.STATUS,year(v.e_date),month(v.e_date),day(v.e_date),v.remark,v.voucher,v.e_no"
                        Else
                            cmd.CommandText = cmd.CommandText & " ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.remark,v.voucher,v.e_no"
                        End If
                        repDa = New OleDbDataAdapter(cmd)
                        Dim dtt6 As New DataTable
                        repDa.Fill(dtt6)

                        ' drSign is taken from the entry whose eno is 1 and then kept for the rest
                        ' of that voucher's entries.
                        Dim drSign As Double = 1
                        Dim vchcode As Integer = 0
                        sString = String.Empty
                        totHead = 0
                        For j = 0 To dtt6.Rows.Count - 1
                            Dim r = dtt6.Rows(j)
                            If r("eno") = 1 Then
                                ' For example, in a sale voucher whose eno=1 entry is Cr, drSign
                                ' becomes -1, and the voucher total and its drSign-scaled amounts
                                ' change sign.
                                If (myType = "sale" And r("cd") = "Cr") Or (myType = "purchase" And r("cd") = "Dr") Then
                                    drSign = -1
                                Else
                                    drSign = 1
                                End If
                            End If
                            ' When the status changes, the previous group's subtotal row is
                            ' written and a head row opens the new group. totHead > 0 skips the
                            ' subtotal before the first group.
                            If txtStatus.Text = "SEPERATE" And sString <> (r("status") & String.Empty) Then
                                If totHead > 0 Then
                                    repDt.Rows.Add()
                                    ' Each ledger column's group subtotal is copied and then
                                    ' cleared, so the next group starts from zero.
                                    For Each m As DataRow In sdt.Rows
                                        With repDt.Rows(repDt.Rows.Count - 1)
                                            .Item(m("scode")) = catot(m("scode"))
                                            catot(m("scode")) = 0
                                            If m("tax") <> 0 Then
                                                .Item(m("tcode")) = catot(m("tcode"))
                                                catot(m("tcode")) = 0
                                            End If
                                        End With
                                    Next
                                    With repDt.Rows(repDt.Rows.Count - 1)
                                        .Item("total") = catot("total")
                                        .Item("roff") = catot("roff")
                                        .Item("others") = catot("others")
                                        .Item("tp") = "headtotal"   'head subtot and tot
                                    End With
                                    catot("total") = 0
                                    catot("roff") = 0
                                    catot("others") = 0
                                End If

                                repDt.Rows.Add()
                                With repDt.Rows(repDt.Rows.Count - 1)
                                    .Item("status") = r("status")
                                    .Item("tp") = "head"
                                End With

                            End If
                            ' The first entry of each voucher creates its line row. vchcode starts
                            ' at 0 for each party, so the party's first entry always opens a line.
                            If vchcode <> r("voucher") Then
                                repDt.Rows.Add()
                                With repDt.Rows(repDt.Rows.Count - 1)
                                    .Item("status") = r("status")
                                    .Item("vcn") = r("remark")
                                    .Item("date") = Format(Convert.ToDateTime(r("e_date")), "dd-MM-yy")
                                    ' The total is (debit + credit) × drSign, formatted to
                                    ' Setting.Deci decimals. For example, with Dr 1180 as the
                                    ' eno=1 entry of a sale, drSign is 1, and with Deci 2 the
                                    ' format "0.00" gives "1180.00".
                                    .Item("total") = Format(((Val(r("debit")) + Val(r("credit"))) * Val(drSign)), "0." & New String("0", setupmodule.Setting.Deci))
                                    .Item("tp") = "line"
                                End With
                                ' The formatted total is read back with Val, so all three
                                ' accumulators add the rounded value.
                                dbtot("total") = Val(dbtot("total")) + Val(repDt.Rows(repDt.Rows.Count - 1).Item("total"))
                                crtot("total") = Val(crtot("total")) + Val(repDt.Rows(repDt.Rows.Count - 1).Item("total"))
                                catot("total") = Val(catot("total")) + Val(repDt.Rows(repDt.Rows.Count - 1).Item("total"))
                            Else
                                ' Later entries of the same voucher add into the line row just
                                ' created, not into a new row.
                                With repDt.Rows(repDt.Rows.Count - 1)
                                    If Val(r("debit")) + Val(r("credit")) <> 0 Then
                                        ' Entries for pcode "121" go to roff. Dr amounts are
                                        ' subtracted and Cr amounts are added, both scaled by
                                        ' drSign. For example, with drSign 1, Dr 0.40 gives -0.40.
                                        If r("pcode") = "121" Then
                                            If r("cd") = "Dr" Then
                                                .Item("roff") = Format(Val(.Item("roff") & String.Empty) + (Val(r("debit")) + Val(r("credit"))) * -1 * Val(DrSign), "0." & New String("0", setupmodule.Setting.Deci))
                                                dbtot("roff") = Val(dbtot("roff")) + ((Val(r("debit")) + Val(r("credit"))) * -1 * Val(drSign))
                                                crtot("roff") = Val(crtot("roff")) + ((Val(r("debit")) + Val(r("credit"))) * -1 * Val(drSign))
                                                catot("roff") = Val(catot("roff")) + ((Val(r("debit")) + Val(r("credit"))) * -1 * Val(drSign))
                                            Else
                                                .Item("roff") = Format(Val(.Item("roff") & String.Empty) + ((Val(r("debit")) + Val(r("credit"))) * Val(DrSign)), "0." & New String("0", setupmodule.Setting.Deci))
                                                dbtot("roff") = Val(dbtot("roff")) + (Val(r("debit")) + Val(r("credit"))) * Val(drSign)
                                                crtot("roff") = Val(crtot("roff")) + (Val(r("debit")) + Val(r("credit"))) * Val(drSign)
                                                catot("roff") = Val(catot("roff")) + (Val(r("debit")) + Val(r("credit"))) * Val(drSign)
                                            End If

                                        Else
                                            ' Only ledgers from sdt have a column. For any other
                                            ' pcode, reading .Item throws before anything is
                                            ' written, and the Catch routes the amount elsewhere.
                                            Try
                                                ' Dr entries in a sale and Cr entries in a purchase
                                                ' are always negated, whatever drSign is. Other
                                                ' entries are scaled by drSign. For example, with
                                                ' drSign 1, a sales ledger Cr 1000 adds +1000 to its
                                                ' column.
                                                If (myType = "sale" And r("cd") = "Dr") Or (myType = "purchase" And r("cd") = "Cr") Then
                                                    .Item(r("pcode")) = Format(Val(.Item(r("pcode")) & String.Empty) + ((Val(r("debit")) + Val(r("credit"))) * Val(-1)), "0." & New String("0", setupmodule.Setting.Deci))
                                                    dbtot(r("pcode")) = Val(dbtot(r("pcode"))) + ((Val(r("debit")) + Val(r("credit"))) * Val(-1))
                                                    crtot(r("pcode")) = Val(crtot(r("pcode"))) + ((Val(r("debit")) + Val(r("credit"))) * Val(-1))
                                                    catot(r("pcode")) = Val(catot(r("pcode"))) + ((Val(r("debit")) + Val(r("credit"))) * Val(-1))
                                                Else
                                                    .Item(r("pcode")) = Format(Val(.Item(r("pcode")) & String.Empty) + ((Val(r("debit")) + Val(r("credit"))) * Val(DrSign)), "0." & New String("0", setupmodule.Setting.Deci))
                                                    dbtot(r("pcode")) = Val(dbtot(r("pcode"))) + (Val(r("debit")) + Val(r("credit"))) * Val(DrSign)
                                                    crtot(r("pcode")) = Val(crtot(r("pcode"))) + (Val(r("debit")) + Val(r("credit"))) * Val(DrSign)
                                                    catot(r("pcode")) = Val(catot(r("pcode"))) + (Val(r("debit")) + Val(r("credit"))) * Val(DrSign)
                                                End If
                                            Catch ex As Exception
                                                ' An amount with no ledger column is added to the
                                                ' voucher total when the status is "SPLIT".
                                                ' Otherwise it is added to others.
                                                If (r("status") & String.Empty) = "SPLIT" Then
                                                    .Item("total") = Format((Val(.Item("total") & String.Empty) + (Val(r("debit")) + Val(r("credit"))) * Val(drSign)), "0." & New String("0", setupmodule.Setting.Deci))
                                                    dbtot("total") = Val(dbtot("total")) + (Val(r("debit")) + Val(r("credit"))) * Val(drSign)
                                                    crtot("total") = Val(crtot("total")) + (Val(r("debit")) + Val(r("credit"))) * Val(drSign)
                                                    catot("total") = Val(catot("total")) + (Val(r("debit")) + Val(r("credit"))) * Val(drSign)
                                                Else
                                                    .Item("others") = Format((Val(.Item("others") & String.Empty) + (Val(r("debit")) + Val(r("credit"))) * Val(drSign)), "0." & New String("0", setupmodule.Setting.Deci))
                                                    dbtot("others") = Val(dbtot("others")) + (Val(r("debit")) + Val(r("credit"))) * Val(drSign)
                                                    crtot("others") = Val(crtot("others")) + (Val(r("debit")) + Val(r("credit"))) * Val(drSign)
                                                    catot("others") = Val(catot("others")) + (Val(r("debit")) + Val(r("credit"))) * Val(drSign)
                                                End If

                                            End Try

                                        End If
                                    Else
                                        ' An entry whose amounts sum to zero adds nothing and only
                                        ' copies its name, city and stno onto the line row.
                                        .Item("lname") = r("lname") & String.Empty
                                        .Item("city") = r("city") & String.Empty
                                        .Item("tin") = r("stno") & String.Empty
                                    End If
                                End With
                            End If
                            ' The voucher and status are remembered so the next entry can detect a
                            ' new voucher or a status change.
                            vchcode = r("voucher")
                            sString = r("status") & String.Empty
                            totHead = totHead + 1
                            ' totHead reaches dtt6.Rows.Count only after the party's last entry,
                            ' so the final group's subtotal is written there, in SEPERATE mode
                            ' only.
                            If totHead = dtt6.Rows.Count And txtStatus.Text = "SEPERATE" Then
                                repDt.Rows.Add()
                                For Each m As DataRow In sdt.Rows
                                    With repDt.Rows(repDt.Rows.Count - 1)
                                        .Item(m("scode")) = catot(m("scode"))
                                        catot(m("scode")) = 0
                                        If m("tax") <> 0 Then
                                            .Item(m("tcode")) = catot(m("tcode"))
                                            catot(m("tcode")) = 0
                                        End If
                                    End With
                                Next
                                With repDt.Rows(repDt.Rows.Count - 1)
                                    .Item("total") = catot("total")
                                    .Item("roff") = catot("roff")
                                    .Item("others") = catot("others")
                                    .Item("tp") = "headtotal"   'head subtot and tot
                                End With
                                catot("total") = 0
                                catot("roff") = 0
                                catot("others") = 0
                            End If
                        Next
                        ' After each party come a separator row and then a headtotal1 row holding
                        ' the party's totals. crtot is cleared afterwards for the next party.
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "headtotal1Line"   'head total 
                        repDt.Rows.Add()
                        For Each m As DataRow In sdt.Rows
                            With repDt.Rows(repDt.Rows.Count - 1)
                                .Item(m("scode")) = crtot(m("scode"))
                                crtot(m("scode")) = 0
                                If m("tax") <> 0 Then
                                    .Item(m("tcode")) = crtot(m("tcode"))
                                    crtot(m("tcode")) = 0
                                End If
                            End With
                        Next
                        With repDt.Rows(repDt.Rows.Count - 1)
                            .Item("total") = crtot("total")
                            .Item("roff") = crtot("roff")
                            .Item("others") = crtot("others")
                            .Item("tp") = "headtotal1"   'head total 
                        End With
                        crtot("total") = 0
                        crtot("roff") = 0
                        crtot("others") = 0
                    End If
                Next

                ' The closing total row holds the grand totals over all parties. dbtot is not
                ' cleared, because each call creates fresh dictionaries.
                repDt.Rows.Add()
                For Each m As DataRow In sdt.Rows
                    With repDt.Rows(repDt.Rows.Count - 1)
                        .Item(m("scode")) = dbtot(m("scode"))
                        If m("tax") <> 0 Then
                            .Item(m("tcode")) = dbtot(m("tcode"))
                        End If
                    End With
                Next
                With repDt.Rows(repDt.Rows.Count - 1)
                    .Item("total") = dbtot("total")
                    .Item("roff") = dbtot("roff")
                    .Item("others") = dbtot("others")
                    .Item("tp") = "total"
                End With

                ' The division can leave TotalPage short. The check adds a page when TotalPage ×
                ' RowPerPage is still below the row count. For example, 60 rows give about 2.14,
                ' stored as 2 in a whole-number field, and 56 < 60 raises it to 3.
                TotalPage = repDt.Rows.Count / RowPerPage
                If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1

                ' The print-page handler starts from these counters, so they are reset before any
                ' preview or printing begins.
                totCash = 0
                totCr = 0
                curRow = 1
                curPage = 1

                If repDt.Rows.Count > 0 Then
                    If pp = "view" Then
                        PrintDocumentControl.DefaultPageSettings.Landscape = True
                        ' This form stays disabled while the preview is open. The preview is given
                        ' the page count, this form, and the control to focus, and the document is
                        ' attached after the preview is shown.
                        Me.Enabled = False
                        PrintPriviewForm.totalPage = TotalPage
                        PrintPriviewForm.Show()
                        PrintPriviewForm.FromForm = Me
                        PrintPriviewForm.FromFormFocus = txtDateFrom
                        PrintPriviewForm.PrintPreviewControl1.Document = PrintDocumentControl
                    ElseIf pp = "print" Then
                        PrintDocumentControl.DefaultPageSettings.Landscape = True
                        ' The document name used for the print job is built from myReportType.
                        PrintDocumentControl.DocumentName = "WAVES-" & myReportType
                        PrintDocumentControl.Print()
                    Else
                        ' Any pp other than "view" or "print" exports to Excel. "email" then also
                        ' sends the exported report.
                        reportExport_PARTYREGISTER_Excel(pp)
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
                ' This runs when no supportall row matches the filtered vouchers. The form is
                ' re-enabled and focus goes back to the start date.
                MsgBox("No record found")
                Me.Enabled = True
                txtDateFrom.Focus()
            End If
        Else
            ' This runs when the first voucher query returns no rows.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
        Finally
            ' The connection is closed here whether the method finishes normally or a query
            ' throws.
            connection.Close()
        End Try

    End Sub

End Class
