' Builds a date-wise sale or purchase register and sends it to a print preview, the printer, or an
' export. Report_DATESUMMERY narrows the vouchers in stages. A filtered query picks candidate
' vouchers, and their ledger codes pick account pairs (scode, tcode) from supportall; only
' vouchers posting to one of those accounts are kept. Every line of the surviving vouchers is then
' folded into repDt, with one amount column per account, one row per date, optional status
' headings and subtotals, and a closing grand-total row. Pages are drawn by
' report_DATESUMMERYPRINT through a PrintDocument; any other output mode goes to
' reportExport_DATESUMMERY_Excel.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Partial Public Class SalePurchaseRegisterPrintForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp chooses the output: "view" opens the preview form, "print" prints directly, and any other
    ''' value exports to Excel, with "email" also sending the result by mail.
    ''' </summary>
    Public Sub Report_DATESUMMERY(ByVal pp As String)
        Dim prtdoc1 As New PrintDocument
        Dim sq As String = String.Empty
        ' The handler is attached before Print or preview can request a page, so every page of
        ' this document is drawn by report_DATESUMMERYPRINT.
        AddHandler prtdoc1.PrintPage, AddressOf report_DATESUMMERYPRINT

        ' In VB a string compared with "= Nothing" is also true when it is empty, so these lines
        ' only turn Nothing into "". The later IsNot Nothing checks therefore always pass for
        ' these fields, and the Length tests decide whether a filter applies.
        If myPartyCodeList = Nothing Then myPartyCodeList = ""
        If myCityCodeList = Nothing Then myCityCodeList = ""
        If myAreaCodeList = Nothing Then myAreaCodeList = ""
        If myRoutCodeList = Nothing Then myRoutCodeList = ""
        If myMrId = Nothing Then myMrId = ""
        If mySeries = Nothing Then mySeries = ""
        If myStore = Nothing Then
            myStore = "" : myStoreName = ""
        ElseIf myStore = "Z" Then
            myStore = ""
        End If

        ' RowPerPage is also the divisor for the page count near the end of the method, so
        ' changing it changes TotalPage.
        RowPerPage = 30
        ' The two ? markers are bound by position to repDateFrom and repDateTo. OleDb ignores the
        ' parameter names, so any clause that adds a ? must keep its AddWithValue call in the same
        ' order.
        sq = "select v.voucher,v.pcode from VOUCHERS as v,ledgername as l where l.id=v.pcode and (v.e_date>=? AND v.e_Date<=?) "

        If mySeries IsNot Nothing Then
            If mySeries.Length > 0 Then
                ' SUBSTRING is the SQL Server form and MID is the Access form. Both compare the
                ' first Len(mySeries) characters of remark with the series parameter, so a series
                ' "AB" matches remarks starting with "AB".
                If DataFrom = "server" Then
                    sq += " AND substring(v.remark,1," & Len(mySeries) & ")=? "
                Else
                    sq += " AND mid(v.remark,1," & Len(mySeries) & ")=? "
                End If
            End If
        End If
        If myLedgerCode IsNot Nothing Then
            ' myLedgerCode and myTaxLedgerCode are pasted in as they stand, so each must already
            ' be a comma-separated list of SQL literals. A voucher passes if its party is in
            ' either list.
            If myLedgerCode.Length > 0 Then sq += " and (v.pcode in (" & myLedgerCode & ") or v.pcode in (" & myTaxLedgerCode & ")) "
        End If

        If myType = "sale" Then
            sq += " and (v.book='S' or v.book='E') "
            If txtVoucher.Text = "BOTH" Then
                ' The type literals with a leading space must match exactly, space included. Any
                ' txtVoucher text other than the three handled values adds no type filter at all.
                sq += " and (v.type='YA' or v.type=' A' or v.type='YF' or v.type=' F') "
            ElseIf txtVoucher.Text = "INVENTORY" Then
                sq += " and (v.type='YA' or v.type='YF') "
            ElseIf txtVoucher.Text = "ACCOUNTING" Then
                sq += " and (v.type=' A' or v.type=' F') "
            End If
        ElseIf myType = "purchase" Then
            sq += " and (v.book='A' OR v.book='D') "
            If txtVoucher.Text = "BOTH" Then
                sq += " and (v.type='YE' or v.type=' E' OR v.type='YB' or v.type=' B') "
            ElseIf txtVoucher.Text = "INVENTORY" Then
                sq += " and (v.type='YE' OR v.type='YB') "
            ElseIf txtVoucher.Text = "ACCOUNTING" Then
                sq += " and (v.type=' E' OR v.type=' B') "
            End If
        End If
        If myPartyCodeList IsNot Nothing Then
            If myPartyCodeList.Length > 0 Then sq += " and v.pcode in (" & myPartyCodeList & ") "
        End If

        If myCityCodeList IsNot Nothing Then
            If myCityCodeList.Length > 0 Then sq += " and v.pcode in (" & myCityCodeList & ") "
        End If
        If myMrId IsNot Nothing Then
            If myMrId.Length > 0 Then sq += " and v.mr in (" & myMrId & ") "
        End If
        If myAreaCodeList IsNot Nothing Then
            If myAreaCodeList.Length > 0 Then sq += " and v.pcode in (" & myAreaCodeList & ") "
        End If
        If myRoutCodeList IsNot Nothing Then
            If myRoutCodeList.Length > 0 Then sq += " and v.pcode in (" & myRoutCodeList & ") "
        End If
        If txtTinNo.Text = "WITH TIN ONLY" Then
            sq += " and L.stno<>'' "
        ElseIf txtTinNo.Text = "WITHOUT TIN ONLY" Then
            sq += " and L.stno='' "
        End If
        ' Grouping by voucher and pcode yields one row per distinct party in each voucher, so a
        ' voucher can appear more than once. The LINQ step below removes the duplicates.
        sq += " group by v.voucher,v.pcode "
        Dim cn As OleDbConnection = New OleDbConnection()
        cn.ConnectionString = CompanyModule.connectionString
        cn.Open()
        ' The connection is opened before Try, so Finally closes it on every later path, including
        ' exceptions and the "No record found" branches.
        Try
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = sq
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        ' This parameter is added only when the series clause was appended, which keeps the number
        ' of bound values equal to the number of ? markers.
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then cmd.Parameters.AddWithValue("@series", mySeries)
        repDa = New OleDbDataAdapter(cmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")
        ' myTotal collects grand totals for the final row. myTotalToday collects the running
        ' subtotal of the current status group and is reset at each headtotal row. Both are keyed
        ' by the same names as the repDt amount columns.
        Dim myTotal As New Dictionary(Of String, Double)
        Dim myTotalToday As New Dictionary(Of String, Double)
        If repDs.Tables("mdis").Rows.Count > 0 Then
            Dim pcode As String = String.Empty
            Dim vcode As String = String.Empty
            ' Field(Of Double) requires voucher to be stored as a Double. For example, rows
            ' (101,A), (101,B), (102,A) group to the distinct vouchers 101 and 102, giving vcode
            ' "101,102".
            Dim distinctRows = From p In repDs.Tables("mdis") Group p By voucher = p.Field(Of Double)("voucher") Into g = Group Select New With {voucher}
            For Each voucher In distinctRows
                vcode = vcode & voucher.voucher & ","
            Next
            If vcode.Length > 0 Then vcode = Mid(vcode, 1, Len(vcode) - 1)
            cmd = New OleDbCommand
            cmd.Connection = cn
            ' This query returns every ledger code posted in the candidate vouchers, not just the
            ' party codes. Any of them can therefore select an account pair from supportall below.
            cmd.CommandText = "select pcode from vouchers where voucher in (" & vcode & ") group by pcode"
            repDa = New OleDbDataAdapter(cmd)
            Dim tdt As New DataTable
            repDa.Fill(tdt)
            For Each row As DataRow In tdt.Rows
                pcode = pcode & "'" & row("pcode") & "',"
            Next
            If pcode.Length > 0 Then pcode = Mid(pcode, 1, Len(pcode) - 1)
            cmd = New OleDbCommand
            cmd.Connection = cn
            ' Each supportall row pairs a base account (scode) with a tax account (tcode). A row
            ' is taken when either code was posted in the candidate vouchers. LOCAL and CENTRAL
            ' pick one sgcode, and any other txtType text keeps both.
            cmd.CommandText = "select * from supportall where (scode in (" & pcode & ") or tcode in (" & pcode & ")) "
            If myType = "sale" Then
                If txtType.Text = "LOCAL" Then
                    cmd.CommandText &= " and sgcode='J62' "
                ElseIf txtType.Text = "CENTRAL" Then
                    cmd.CommandText &= " and sgcode='J61' "
                Else
                    cmd.CommandText &= " and (sgcode='J61' OR sgcode='J62') "
                End If
            ElseIf myType = "purchase" Then
                If txtType.Text = "LOCAL" Then
                    cmd.CommandText &= " and sgcode='J52' "
                ElseIf txtType.Text = "CENTRAL" Then
                    cmd.CommandText &= " and sgcode='J51' "
                Else
                    cmd.CommandText &= " and (sgcode='J51' OR sgcode='J52') "
                End If
            End If
            If myLedgerCode IsNot Nothing Then
                ' Here the ledger filter is applied only to scode, unlike the voucher query, which
                ' also accepted myTaxLedgerCode.
                If myLedgerCode.Length > 0 Then cmd.CommandText += " and scode in (" & myLedgerCode & ")  "
            End If
            ' The tax order of sdt becomes the left-to-right order of the account columns, because
            ' the columns are added by iterating sdt.
            cmd.CommandText &= " order by tax"
            repDa = New OleDbDataAdapter(cmd)
            sdt = New DataTable
            repDa.Fill(sdt)
            If sdt.Rows.Count > 0 Then
                Dim vpcode As String = String.Empty
                For Each row As DataRow In sdt.Rows
                    vpcode = vpcode & "'" & row("scode") & "','" & row("tcode") & "',"
                Next
                If vpcode.Length > 0 Then vpcode = Mid(vpcode, 1, Len(vpcode) - 1)
                cmd = New OleDbCommand
                cmd.Connection = cn
                ' This keeps only the candidate vouchers that post to at least one selected scode
                ' or tcode. vcode is then rebuilt from the result.
                cmd.CommandText = "select voucher from vouchers where pcode in (" & vpcode & ") and voucher in(" & vcode & ") group by voucher"
                repDa = New OleDbDataAdapter(cmd)
                Dim vdt As New DataSet
                repDa.Fill(vdt, "voucher")
                vcode = String.Empty
                Dim distinctRows1 = From p In vdt.Tables("voucher") Group p By voucher = p.Field(Of Double)("voucher") Into g = Group Select New With {voucher}
                For Each voucher1 In distinctRows1
                    vcode = vcode & voucher1.voucher & ","
                Next
                If vcode.Length > 0 Then vcode = Mid(vcode, 1, Len(vcode) - 1)
                cmd = New OleDbCommand
                cmd.Connection = cn
                ' Putting account='Y' in the ON clause keeps vouchers that have no matching mdis
                ' row; their status comes back as DBNull. VB's & String.Empty used later turns
                ' that DBNull into "".
                cmd.CommandText = "select v.*,l.lname,l.city,l.stno,m.status from (VOUCHERS as v left join ledgername as l on l.id=v.pcode) LEFT JOIN mdis as m ON (m.voucher=v.voucher AND m.account='Y') where v.voucher in(" & vcode & ") and (v.debit>0 or v.credit>0)  "
                ' "ALL" and "SEPERATE" both load every status. Any other choice adds an equality
                ' test on the trimmed text, and it is the only positional parameter in this
                ' command.
                If txtStatus.Text <> "ALL" And txtStatus.Text <> "SEPERATE" Then
                    cmd.CommandText += " AND m.status=? "
                    cmd.Parameters.AddWithValue("@status", Trim(txtStatus.Text))
                End If
                If txtTinNo.Text = "WITH TIN ONLY" Then
                    cmd.CommandText += " and L.stno<>'' "
                ElseIf txtTinNo.Text = "WITHOUT TIN ONLY" Then
                    cmd.CommandText += " and L.stno='' "
                End If
                If txtStatus.Text = "SEPERATE" Then
                    ' Sorting by year, month and day groups rows by calendar date even if e_date
                    ' carries a time. SEPERATE puts status first so each status forms one
                    ' contiguous block, which the group-break test in the loop depends on.
                    cmd.CommandText += " ORDER BY M.STATUS,year(v.e_date),month(v.e_date),day(v.e_date),v.remark,v.voucher,v.e_no"
                Else
                    cmd.CommandText += " ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.remark,v.voucher,v.e_no"
                End If
                repDa = New OleDbDataAdapter(cmd)
                Dim vdtd As New DataTable
                repDa.Fill(vdtd)
                ' Columns added without a type are String columns. Amounts are therefore stored as
                ' formatted text and read back with Val, and an empty cell reads as 0.
                repDt = New DataTable
                repDt.Columns.Add("vcn")
                repDt.Columns.Add("date")
                repDt.Columns.Add("lname")
                repDt.Columns.Add("city")
                repDt.Columns.Add("tin")
                repDt.Columns.Add("total")
                myTotal.Add("total", 0.0)
                myTotalToday.Add("total", 0.0)
                ' Each account column is named by its own ledger code, which is how a voucher line
                ' is routed to its column by pcode below. A tax column is added only when tax is
                ' non-zero. A code repeated across sdt rows would make Columns.Add and
                ' Dictionary.Add throw.
                For Each co As DataRow In sdt.Rows
                    repDt.Columns.Add(co("scode"))
                    myTotal.Add(co("scode"), 0.0)
                    myTotalToday.Add(co("scode"), 0.0)
                    If co("tax") <> 0 Then
                        repDt.Columns.Add(co("tcode"))
                        myTotal.Add(co("tcode"), 0.0)
                        myTotalToday.Add(co("tcode"), 0.0)
                    End If
                Next
                repDt.Columns.Add("others") : myTotal.Add("others", 0.0) : myTotalToday.Add("others", 0.0)
                repDt.Columns.Add("roff") : myTotal.Add("roff", 0.0) : myTotalToday.Add("roff", 0.0)
                repDt.Columns.Add("tp") : repDt.Columns.Add("status")
                ' The loop state holds the previous row's voucher (cvno), status (cvcn) and date
                ' (cdate), the count of rows processed (m), and the sign (mul) applied to the
                ' current voucher.
                Dim cvno As Integer = 0
                Dim cvcn As String = String.Empty
                Dim [cdate] As Date
                Dim m As Double = 0.0
                Dim mul As Double = 1
                For rn As Integer = 0 To vdtd.Rows.Count - 1
                    Dim dr1 As DataRow = vdtd.Rows(rn)
                    ' The sign is taken from the first line of each voucher. A sale voucher whose
                    ' first line is Cr, or a purchase voucher whose first line is Dr, gets mul =
                    ' -1, so a first-line amount of 500 is added to the total as -500.
                    If dr1("eno") = 1 Or cvno <> dr1("voucher") Then
                        If (myType = "sale" And dr1("cd") = "Cr") Or (myType = "purchase" And dr1("cd") = "Dr") Then
                            mul = -1
                        Else
                            mul = 1
                        End If
                    End If
                    ' On a status change the previous group's subtotal row (tp "headtotal") is
                    ' written, except before the first group, where m is still 0. A "head" row
                    ' carrying the new status follows.
                    If txtStatus.Text = "SEPERATE" And cvcn <> dr1("status") & String.Empty Then
                        If m > 0 Then
                            repDt.Rows.Add()
                            For Each cr As DataRow In sdt.Rows
                                Dim dr As DataRow
                                dr = repDt.Rows(repDt.Rows.Count - 1)
                                dr(cr("scode")) = myTotalToday(cr("scode"))
                                myTotalToday(cr("scode")) = 0.0
                                If cr("tax") <> 0 Then
                                    dr(cr("tcode")) = myTotalToday(cr("tcode"))
                                    myTotalToday(cr("tcode")) = 0.0
                                End If
                            Next
                            Dim dr2 As DataRow
                            dr2 = repDt.Rows(repDt.Rows.Count - 1)
                            dr2("total") = myTotalToday("total") : dr2("roff") = myTotalToday("roff") : dr2("others") = myTotalToday("others")
                            dr2("tp") = "headtotal"
                            myTotalToday("total") = 0.0 : myTotalToday("roff") = 0.0 : myTotalToday("others") = 0.0
                        End If
                        repDt.Rows.Add()
                        Dim dr6 As DataRow
                        dr6 = repDt.Rows(repDt.Rows.Count - 1)
                        dr6("status") = dr1("status")
                        dr6("tp") = "head"
                    End If
                    ' A new line row starts when both the voucher and the date change, or when a
                    ' new status group starts, so consecutive vouchers of one date and status add
                    ' into the same row and the register shows one line per date.
                    If (cvno <> dr1("voucher") And [cdate] <> dr1("e_date")) Or (txtStatus.Text = "SEPERATE" And cvcn <> dr1("status") & String.Empty) Then
                        repDt.Rows.Add()
                        Dim dr2 As DataRow
                        dr2 = repDt.Rows(repDt.Rows.Count - 1)
                        dr2("status") = dr1("status")
                        dr2("vcn") = dr1("remark")
                        dr2("date") = Format(Convert.ToDateTime(dr1("e_date")), "dd-MMM-yy")
                        dr2("lname") = dr1("lname") & String.Empty : dr2("city") = dr1("city") & String.Empty : dr2("tin") = dr1("stno") & String.Empty
                        dr2("tp") = "line"
                    End If
                    ' The first row of each voucher carries the voucher amount, which goes to the
                    ' total column. The format string is "0." followed by Setting.Deci zeros, so
                    ' with Deci = 2 the value 1234.5 is stored as "1234.50".
                    If cvno <> dr1("voucher") Then
                        Dim dr As DataRow
                        dr = repDt.Rows(repDt.Rows.Count - 1)
                        dr("total") = Format(Val(dr("total") & String.Empty) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(mul), "0." & New String("0"c, Setting.Deci))
                        myTotal("total") = Val(myTotal("total")) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(mul)
                        myTotalToday("total") = Val(myTotalToday("total")) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(mul)
                    Else
                        Dim dr2 As DataRow
                        dr2 = repDt.Rows(repDt.Rows.Count - 1)
                        If Val(dr1("debit")) + Val(dr1("credit")) <> 0 Then
                            ' Lines on ledger "121" go to the roff column. A Dr amount is negated
                            ' before mul is applied, so with mul = 1 a Dr of 0.40 adds -0.40 and a
                            ' Cr of 0.40 adds 0.40.
                            If dr1("pcode") = "121" Then
                                If dr1("cd") = "Dr" Then
                                    dr2("roff") = Format(Val(dr2("roff") & String.Empty) + (Val(dr1("debit")) + Val(dr1("credit"))) * (-1) * Val(mul), "0." & New String("0"c, Setting.Deci))
                                    myTotal("roff") = Val(myTotal("roff")) + (Val(dr1("debit")) + Val(dr1("credit"))) * (-1) * Val(mul)
                                    myTotalToday("roff") = Val(myTotalToday("roff")) + (Val(dr1("debit")) + Val(dr1("credit"))) * (-1) * Val(mul)
                                Else
                                    dr2("roff") = Format(Val(dr2("roff") & String.Empty) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(mul), "0." & New String("0"c, Setting.Deci))
                                    myTotal("roff") = Val(myTotal("roff")) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(mul)
                                    myTotalToday("roff") = Val(myTotalToday("roff")) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(mul)
                                End If
                            Else
                                ' If pcode is not one of the account columns, reading dr2 by that
                                ' name throws before any total is changed. The Catch then puts the
                                ' amount into total for SPLIT status, or into others otherwise.
                                Try
                                    ' For a sale Dr line or a purchase Cr line the amount is
                                    ' subtracted with a fixed -1, whatever mul is. Every other
                                    ' line uses mul. With mul = 1, a sale Cr of 1000 on an account
                                    ' adds 1000, and a Dr of 50 on it adds -50.
                                    If (myType = "sale" And dr1("cd") = "Dr") Or (myType = "purchase" And dr1("cd") = "Cr") Then
                                        dr2(dr1("pcode")) = Format(Val(dr2(dr1("pcode")) & String.Empty) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(-1), "0." & New String("0"c, Setting.Deci))
                                        myTotal(dr1("pcode")) = Val(myTotal(dr1("pcode"))) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(-1)
                                        myTotalToday(dr1("pcode")) = Val(myTotalToday(dr1("pcode"))) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(-1)
                                    Else
                                        dr2(dr1("pcode")) = Format(Val(dr2(dr1("pcode")) & String.Empty) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(mul), "0." & New String("0"c, Setting.Deci))
                                        myTotal(dr1("pcode")) = Val(myTotal(dr1("pcode"))) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(mul)
                                        myTotalToday(dr1("pcode")) = Val(myTotalToday(dr1("pcode"))) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(mul)
                                    End If
                                Catch ex As Exception
                                    If dr1("status") & String.Empty = "SPLIT" Then
                                        dr2("total") = Format(Val(dr2("total") & String.Empty) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(mul), "0." & New String("0"c, Setting.Deci))
                                        myTotal("total") = Val(myTotal("total")) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(mul)
                                        myTotalToday("total") = Val(myTotalToday("total")) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(mul)
                                    Else
                                        dr2("others") = Format(Val(dr2("others") & String.Empty) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(mul), "0." & New String("0"c, Setting.Deci))
                                        myTotal("others") = Val(myTotal("others")) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(mul)
                                        myTotalToday("others") = Val(myTotalToday("others")) + (Val(dr1("debit")) + Val(dr1("credit"))) * Val(mul)
                                    End If
                                End Try
                            End If
                        Else
                            dr2("lname") = dr1("lname") & String.Empty : dr2("city") = dr1("city") & String.Empty : dr2("tin") = dr1("stno") & String.Empty
                        End If
                        dr2("lname") = dr1("remark")
                    End If
                    ' These values must be stored after the row is handled, because the next row's
                    ' voucher, date and status tests compare against them. The initial cdate is
                    ' Date's default value, so the first row always starts a line.
                    cvno = dr1("voucher")
                    cvcn = dr1("status") & String.Empty
                    [cdate] = dr1("e_date")
                    m = m + 1
                    ' When the last row has been processed in SEPERATE mode, the subtotal of the
                    ' final status group is written, because no later status change will trigger
                    ' it.
                    If m = vdtd.Rows.Count And txtStatus.Text = "SEPERATE" Then
                        repDt.Rows.Add()
                        For Each cr As DataRow In sdt.Rows
                            Dim drt As DataRow
                            drt = repDt.Rows(repDt.Rows.Count - 1)
                            drt(cr("scode")) = myTotalToday(cr("scode"))
                            myTotalToday(cr("scode")) = 0.0
                            If cr("tax") <> 0 Then
                                drt(cr("tcode")) = myTotalToday(cr("tcode"))
                                myTotalToday(cr("tcode")) = 0.0
                            End If
                        Next
                        Dim dr As DataRow
                        dr = repDt.Rows(repDt.Rows.Count - 1)
                        dr("total") = myTotalToday("total") : dr("roff") = myTotalToday("roff") : dr("others") = myTotalToday("others")
                        dr("tp") = "headtotal"
                        myTotalToday("total") = 0.0 : myTotalToday("roff") = 0.0 : myTotalToday("others") = 0.0
                    End If
                Next
                ' The grand-total row (tp "total") is added whenever sdt had rows, so repDt is
                ' never empty after this point.
                repDt.Rows.Add()
                For Each cr As DataRow In sdt.Rows
                    Dim dr As DataRow
                    dr = repDt.Rows(repDt.Rows.Count - 1)
                    dr(cr("scode")) = myTotal(cr("scode"))
                    If cr("tax") <> 0 Then
                        dr(cr("tcode")) = myTotal(cr("tcode"))
                    End If
                Next
                Dim dr3 As DataRow
                dr3 = repDt.Rows(repDt.Rows.Count - 1)
                dr3("total") = myTotal("total") : dr3("roff") = myTotal("roff") : dr3("others") = myTotal("others")
                dr3("tp") = "total"
                ' CInt rounds half to even, and the check below adds a page when rows remain. For
                ' example, 75 rows give 2.5, rounded to 2; since 60 < 75 the count becomes 3. 31
                ' rows give 1, then 2.
                TotalPage = CInt(repDt.Rows.Count / RowPerPage)
                If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1
                ' These class-level counters are reset so each run starts at row 1 of page 1 with
                ' zero running totals.
                totCash = 0 : totCr = 0 : curRow = 1 : curPage = 1
                If repDt.Rows.Count > 0 Then
                    If pp = "view" Then
                        prtdoc1.DefaultPageSettings.Landscape = True
                        ' This form stays disabled while the preview is open. The preview form is
                        ' given a reference to this form and to txtDateFrom as the control to
                        ' focus.
                        Me.Enabled = False
                        PrintPriviewForm.totalPage = TotalPage
                        PrintPriviewForm.Show()
                        PrintPriviewForm.FromForm = Me
                        PrintPriviewForm.FromFormFocus = txtDateFrom
                        PrintPriviewForm.PrintPreviewControl1.Document = prtdoc1
                    ElseIf pp = "print" Then
                        prtdoc1.DefaultPageSettings.Landscape = True
                        prtdoc1.DocumentName = "WAVES-" & myReportType
                        prtdoc1.Print()
                    Else
                        ' Every pp value other than "view" and "print" produces the Excel export
                        ' first, and "email" then sends it with Email_send.
                        reportExport_DATESUMMERY_Excel(pp)
                        If pp = "email" Then Email_send()
                    End If
                Else
                    MsgBox("No record found")
                    Me.Enabled = True
                    Me.txtDateFrom.Focus()
                End If
            Else
                ' Reached when no supportall account pair matched the selected vouchers.
                MsgBox("No record found")
                Me.Enabled = True
                Me.txtDateFrom.Focus()
            End If
        Else
            ' Reached when the first filtered query returned no vouchers.
            MsgBox("No record found")
            Me.Enabled = True
            Me.txtDateFrom.Focus()
        End If
        Finally
            cn.Close()
        End Try
    End Sub
End Class
