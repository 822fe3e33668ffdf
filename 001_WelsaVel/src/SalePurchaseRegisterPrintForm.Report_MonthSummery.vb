' Builds a month-wise sale or purchase summary from voucher lines and sends it to print preview,
' the printer, or an export. Report_MONTHSUMMERY narrows the vouchers in stages. A filtered query
' picks the vouchers, and their party codes select rows from supportall. Those rows then pick the
' final vouchers and define one amount column per scode, plus one per tcode where tax is nonzero.
' Detail lines are folded into repDt rows tagged by tp, with ledTotal holding grand totals and
' ledTotalHead holding per-status subtotals. Paging fields are reset before the preview, print or
' export path runs, and the connection always closes in Finally.
Imports MaterialSkin.Controls
Imports System
Imports System.DirectoryServices
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports WavesWhatsApp
Imports System.Web.Services

Partial Public Class SalePurchaseRegisterPrintForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp selects the output: "view" opens the preview form, "print" prints directly, and any other
    ''' value exports to Excel, with "email" also sending the result afterwards.
    ''' </summary>
    Public Sub Report_MONTHSUMMERY(pp As String)
        ' The handler is attached before the document is used, so each page request raised by pd
        ' is drawn by report_MONTHSUMMERYPRINT.
        Dim pd As New Printing.PrintDocument
        Dim str As String = String.Empty
        AddHandler pd.PrintPage, AddressOf report_MONTHSUMMERYPRINT
        ' In VB, comparing a String to Nothing with = is also true for an empty string, so these
        ' lines leave every filter list non-null.
        If myPartyCodeList = Nothing Then myPartyCodeList = ""
        If myCityCodeList = Nothing Then myCityCodeList = ""
        If myAreaCodeList = Nothing Then myAreaCodeList = ""
        If myRoutCodeList = Nothing Then myRoutCodeList = ""
        If myMrId = Nothing Then myMrId = ""
        If mySeries = Nothing Then mySeries = ""
        ' A store of "Z" is cleared like a missing store, but myStoreName is kept in that case.
        If myStore = Nothing Then
            myStore = ""
            myStoreName = ""
        ElseIf myStore = "Z" Then
            myStore = ""
        End If
        ' RowPerPage is used below to compute TotalPage.
        RowPerPage = 30

        ' The two ? placeholders take the date range; later filters are appended as text or as
        ' further ? placeholders.
        str = "select v.voucher,v.pcode from VOUCHERS as v,ledgername as l where l.id=v.pcode and (v.e_date>=? AND v.e_Date<=?) "
        If Not mySeries Is Nothing Then
            If mySeries.Length > 0 Then
                ' Only the prefix length is inlined, while the prefix itself is bound as a
                ' parameter. For example, series "AB" adds substring(v.remark,1,2)=? on a server
                ' source and mid(v.remark,1,2)=? otherwise.
                If DataFrom = "server" Then
                    str = str & " AND substring(v.remark,1," & Len(mySeries) & ")=? "
                Else
                    str = str & " AND mid(v.remark,1," & Len(mySeries) & ")=? "
                End If
            End If
        End If
        If Not myLedgerCode Is Nothing Then
            If myLedgerCode.Length > 0 Then
                ' Both ledger lists are pasted in as they stand, so each must already be a valid
                ' comma-separated IN list.
                str = str & " and (v.pcode in (" & myLedgerCode & ") or v.pcode in (" & myTaxLedgerCode & ")) "
            End If
        End If
        ' myType picks the book codes and txtVoucher picks the type codes. A txtVoucher value
        ' other than the three handled adds no type clause, and another myType adds neither
        ' clause.
        If myType = "sale" Then
            str = str & " and (v.book='S' or v.book='E') "
            If txtVoucher.Text = "BOTH" Then
                str = str & " and (v.type='YA' or v.type=' A' or v.type='YF' or v.type=' F') "
            ElseIf txtVoucher.Text = "INVENTORY" Then
                str = str & " and (v.type='YA' or v.type='YF') "
            ElseIf txtVoucher.Text = "ACCOUNTING" Then
                str = str & " and (v.type=' A' or v.type=' F') "
            End If
        ElseIf myType = "purchase" Then
            str = str & " and (v.book='A' OR v.book='D') "
            If txtVoucher.Text = "BOTH" Then
                str = str & " and (v.type='YE' or v.type=' E' OR v.type='YB' or v.type=' B') "
            ElseIf txtVoucher.Text = "INVENTORY" Then
                str = str & " and (v.type='YE' OR v.type='YB') "
            ElseIf txtVoucher.Text = "ACCOUNTING" Then
                str = str & " and (v.type=' E' OR v.type=' B') "
            End If
        End If
        ' Each non-empty list is ANDed on separately, so a pcode must appear in every non-empty
        ' list to pass.
        If Not myPartyCodeList Is Nothing Then
            If myPartyCodeList.Length > 0 Then
                str = str & " and v.pcode in (" & myPartyCodeList & ") "
            End If
        End If
        If Not myCityCodeList Is Nothing Then
            If myCityCodeList.Length > 0 Then
                str = str & " and v.pcode in (" & myCityCodeList & ") "
            End If
        End If
        If Not myMrId Is Nothing Then
            If myMrId.Length > 0 Then
                str = str & " and v.mr in (" & myMrId & ") "
            End If
        End If
        If Not myAreaCodeList Is Nothing Then
            If myAreaCodeList.Length > 0 Then
                str = str & " and v.pcode in (" & myAreaCodeList & ") "
            End If
        End If
        If Not myRoutCodeList Is Nothing Then
            If myRoutCodeList.Length > 0 Then
                str = str & " and v.pcode in (" & myRoutCodeList & ") "
            End If
        End If
        ' Any other txtTinNo text applies no TIN filter.
        If txtTinNo.Text = "WITH TIN ONLY" Then
            str = str & " and L.stno<>'' "
        ElseIf txtTinNo.Text = "WITHOUT TIN ONLY" Then
            str = str & " and L.stno='' "
        End If
        ' Grouping leaves one row per voucher and party pair.
        str = str & " group by v.voucher,v.pcode "

        Dim con1 As New OleDb.OleDbConnection
        con1.ConnectionString = CompanyModule.connectionString
        con1.Open()
        Try
        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = con1
        cmd.CommandText = str
        ' OleDb binds ? placeholders by position and ignores these names, so the adds must follow
        ' the text order: date from, date to, then series.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        If Not mySeries Is Nothing Then
            If mySeries.Length > 0 Then
                cmd.Parameters.AddWithValue("@series", mySeries)
            End If
        End If
        repDa = New OleDbDataAdapter(cmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")
        ' Both dictionaries are keyed by repDt column names. ledTotal accumulates over the whole
        ' report, and ledTotalHead is emptied at each status subtotal.
        Dim ledTotal As New Dictionary(Of String, Double)
        Dim ledTotalHead As New Dictionary(Of String, Double)
        If repDs.Tables("mdis").Rows.Count > 0 Then
            Dim str1 As New String(String.Empty)
            Dim str2 As New String(String.Empty)
            ' Field(Of Double) requires the voucher column to come back as a Double. Grouping
            ' yields each voucher once, building a list such as "101,102,".
            For Each dw In (From p In repDs.Tables("mdis") Group p By voucher = p.Field(Of Double)("voucher") Into g = Group Select New With {voucher})
                str2 = str2 & dw.voucher & ","
            Next
            ' Drops the trailing comma, so "101,102," becomes "101,102".
            If str2.Length > 0 Then
                str2 = Mid(str2, 1, Len(str2) - 1)
            End If

            cmd = New OleDbCommand
            cmd.Connection = con1
            ' Collects the pcode of every line of the chosen vouchers, not only the party lines,
            ' as a quoted list.
            cmd.CommandText = "select pcode from vouchers where voucher in (" & str2 & ") group by pcode"
            repDa = New OleDbDataAdapter(cmd)
            Dim dt1 As New DataTable
            repDa.Fill(dt1)
            For Each dw As DataRow In dt1.Rows
                str1 = str1 & "'" & dw("pcode") & "',"
            Next
            If str1.Length > 0 Then
                str1 = Mid(str1, 1, Len(str1) - 1)
            End If

            cmd = New OleDbCommand
            cmd.Connection = con1
            ' Selects supportall rows whose scode or tcode is among those pcodes.
            cmd.CommandText = "select * from supportall where (scode in (" & str1 & ") or tcode in (" & str1 & ")) "
            ' The sgcode clause depends on myType and txtType. Any txtType other than LOCAL or
            ' CENTRAL accepts both codes for that side.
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
            If Not myLedgerCode Is Nothing Then
                If myLedgerCode.Length > 0 Then
                    cmd.CommandText = cmd.CommandText & " and scode in (" & myLedgerCode & ")  "
                End If
            End If
            ' Ordering by tax fixes the left-to-right order of the per-ledger columns added to
            ' repDt.
            cmd.CommandText = cmd.CommandText & " order by tax"
            repDa = New OleDbDataAdapter(cmd)
            sdt = New DataTable
            repDa.Fill(sdt)
            ' With no matching supportall rows, the report falls through to "No record found".
            If sdt.Rows.Count > 0 Then
                Dim suppCode As New String(String.Empty)
                For Each dw As DataRow In sdt.Rows
                    ' Both codes of every row are listed, even when tax is zero.
                    suppCode = suppCode & "'" & dw("scode") & "','" & dw("tcode") & "',"
                Next
                If suppCode.Length > 0 Then
                    suppCode = Mid(suppCode, 1, Len(suppCode) - 1)
                End If

                cmd = New OleDbCommand
                cmd.Connection = con1
                ' Keeps only the vouchers that touch at least one listed code; str2 is then
                ' rebuilt from this narrower set.
                cmd.CommandText = "select voucher from vouchers where pcode in (" & suppCode & ") and voucher in(" & str2 & ") group by voucher"

                repDa = New OleDbDataAdapter(cmd)
                Dim dsSupp As New DataSet
                repDa.Fill(dsSupp, "voucher")
                str2 = String.Empty

                For Each dw In (From p In dsSupp.Tables("voucher") Group p By voucher = p.Field(Of Double)("voucher") Into g = Group Select New With {voucher})
                    str2 = str2 & dw.voucher & ","
                Next
                If str2.Length > 0 Then
                    str2 = Mid(str2, 1, Len(str2) - 1)
                End If

                cmd = New OleDbCommand
                cmd.Connection = con1
                ' The left joins keep lines with no ledger or no mdis row. In those cases lname,
                ' city, stno or status come back null.
                cmd.CommandText = "select v.*,l.lname,l.city,l.stno,m.status from (VOUCHERS as v left join ledgername as l on l.id=v.pcode) LEFT JOIN mdis as m ON (m.voucher=v.voucher and m.account='Y') where v.voucher in(" & str2 & ") and (v.debit>0 or v.credit>0) "
                ' This ? is the only placeholder in this command, so the status binds to it by
                ' position.
                If txtStatus.Text <> "ALL" And txtStatus.Text <> "SEPERATE" Then
                    cmd.CommandText = cmd.CommandText & " AND m.status=? "
                    cmd.Parameters.AddWithValue("@status", Trim(txtStatus.Text))
                End If
                If txtTinNo.Text = "WITH TIN ONLY" Then
                    cmd.CommandText = cmd.CommandText & " and L.stno<>'' "
                ElseIf txtTinNo.Text = "WITHOUT TIN ONLY" Then
                    cmd.CommandText = cmd.CommandText & " and L.stno='' "
                End If
                ' With SEPERATE, sorting by status first keeps each status group contiguous, which
                ' the group-change checks below rely on.
                If txtStatus.Text = "SEPERATE" Then
                    cmd.CommandText = cmd.CommandText & " ORDER BY M.STATUS,year(v.e_date),month(v.e_date),day(v.e_date),v.remark,v.voucher,v.e_no"
                Else
                    cmd.CommandText = cmd.CommandText & " ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.remark,v.voucher,v.e_no"
                End If

                repDa = New OleDbDataAdapter(cmd)
                Dim repDt1 As New DataTable
                repDa.Fill(repDt1)
                ' repDt starts with fixed text columns, then one column per scode and taxed tcode,
                ' then others, roff, the row tag tp, and status.
                repDt = New DataTable
                repDt.Columns.Add("vcn")
                repDt.Columns.Add("date")
                repDt.Columns.Add("lname")
                repDt.Columns.Add("city")
                repDt.Columns.Add("tin")
                repDt.Columns.Add("total")
                ledTotal.Add("total", 0)
                ledTotalHead.Add("total", 0)
                ' Dictionary.Add and Columns.Add both throw on a repeated name, so each scode and
                ' tcode must be unique across sdt and must differ from the fixed column names.
                For Each dw As DataRow In sdt.Rows
                    repDt.Columns.Add(dw("scode"))
                    ledTotal.Add(dw("scode"), 0)
                    ledTotalHead.Add(dw("scode"), 0)
                    If dw("tax") <> 0 Then
                        repDt.Columns.Add(dw("tcode"))
                        ledTotal.Add(dw("tcode"), 0)
                        ledTotalHead.Add(dw("tcode"), 0)
                    End If
                Next
                repDt.Columns.Add("others")
                ledTotal.Add("others", 0)
                ledTotalHead.Add("others", 0)
                repDt.Columns.Add("roff")
                ledTotal.Add("roff", 0)
                ledTotalHead.Add("roff", 0)
                repDt.Columns.Add("tp")
                repDt.Columns.Add("status")
                ' These hold values from the previous detail line. voucherPre starts at 0, so the
                ' first line is treated as a new voucher.
                Dim voucherPre As New Integer
                Dim monthPre As New Integer
                Dim statusPre As New String(String.Empty)
                Dim rowcount As New Double
                Dim sign As New Double
                sign = 1
                For K = 0 To repDt1.Rows.Count - 1
                    Dim dw = repDt1.Rows(K)
                    ' The sign is fixed at a voucher's first line. For example, a sale voucher
                    ' whose first line is Cr gets sign -1, so its amounts are subtracted.
                    If dw("eno") = 1 Or voucherPre <> dw("voucher") Then
                        If (myType = "sale" And dw("cd") = "Cr") Or (myType = "purchase" And dw("cd") = "Dr") Then
                            sign = -1
                        Else
                            sign = 1
                        End If
                    End If
                    ' Appending String.Empty lets a null status compare as an empty string.
                    If txtStatus.Text = "SEPERATE" And statusPre <> dw("status") & String.Empty Then
                        ' The rowcount check stops a subtotal row from being written before the
                        ' first group. Each subtotal row copies the group totals and then zeroes
                        ' them.
                        If rowcount > 0 Then
                            repDt.Rows.Add()
                            For Each dr As DataRow In sdt.Rows
                                Dim dl = repDt.Rows(repDt.Rows.Count - 1)
                                dl.Item(dr("scode")) = ledTotalHead(dr("scode"))
                                ledTotalHead(dr("scode")) = 0
                                If dr("tax") <> 0 Then
                                    dl.Item(dr("tcode")) = ledTotalHead(dr("tcode"))
                                    ledTotalHead(dr("tcode")) = 0
                                End If
                            Next
                            With repDt.Rows(repDt.Rows.Count - 1)
                                .Item("total") = ledTotalHead("total")
                                .Item("roff") = ledTotalHead("roff")
                                .Item("others") = ledTotalHead("others")
                                .Item("tp") = "headtotal"
                            End With
                            ledTotalHead("total") = 0
                            ledTotalHead("roff") = 0
                            ledTotalHead("others") = 0
                        End If
                        repDt.Rows.Add()
                        With repDt.Rows(repDt.Rows.Count - 1)
                            .Item("status") = dw("status")
                            .Item("tp") = "head"
                        End With
                    End If
                    ' A new summary row starts when both the voucher and the month change, or when a
                    ' new status group starts, so every voucher of one month and status adds into
                    ' the same row.
                    If (voucherPre <> dw("voucher") And monthPre <> Month(dw("e_date"))) Or (txtStatus.Text = "SEPERATE" And statusPre <> dw("status") & String.Empty) Then
                        repDt.Rows.Add()
                        With repDt.Rows(repDt.Rows.Count - 1)
                            .Item("status") = dw("status")
                            .Item("vcn") = dw("remark")
                            ' Line rows show month and year only, for example "Mar-2024".
                            .Item("date") = Format(Convert.ToDateTime(dw("e_date")), "MMM-yyyy")
                            .Item("lname") = dw("lname") & String.Empty
                            .Item("city") = dw("city") & String.Empty
                            .Item("tin") = dw("stno") & String.Empty
                            .Item("tp") = "line"
                        End With
                    End If
                    ' The first line of a voucher carries the party amount, which goes to total.
                    ' The other lines of that voucher are spread over ledger columns.
                    If voucherPre <> dw("voucher") Then
                        With repDt.Rows(repDt.Rows.Count - 1)
                            .Item("total") = Format(Val(.Item("total") & String.Empty) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(sign)), "0." & StrDup(Setting.Deci, "0"))
                            ledTotal("total") = Val(ledTotal("total")) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(sign))
                            ledTotalHead("total") = Val(ledTotalHead("total")) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(sign))
                        End With
                    Else
                        With repDt.Rows(repDt.Rows.Count - 1)
                            ' Zero-amount lines add nothing but refresh the party details.
                            If Val(dw("debit")) + Val(dw("credit")) <> 0 Then
                                ' Ledger code 121 is routed to roff. A Dr line there uses the
                                ' opposite of the voucher sign, and a Cr line uses the sign
                                ' itself.
                                If dw("pcode") = "121" Then
                                    If dw("cd") = "Dr" Then
                                        .Item("roff") = Format(Val(.Item("roff") & String.Empty) + ((Val(dw("debit")) + Val(dw("credit"))) * -1 * Val(sign)), "0." & StrDup(Setting.Deci, "0"))
                                        ledTotal("roff") = Val(ledTotal("roff")) + ((Val(dw("debit")) + Val(dw("credit"))) * -1 * Val(sign))
                                        ledTotalHead("roff") = Val(ledTotalHead("roff")) + ((Val(dw("debit")) + Val(dw("credit"))) * -1 * Val(sign))
                                    Else
                                        .Item("roff") = Format(Val(.Item("roff") & String.Empty) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(sign)), "0." & StrDup(Setting.Deci, "0"))
                                        ledTotal("roff") = Val(ledTotal("roff")) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(sign))
                                        ledTotalHead("roff") = Val(ledTotalHead("roff")) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(sign))
                                    End If
                                Else
                                    Try
                                        ' Sale Dr lines and purchase Cr lines are always
                                        ' subtracted, whatever the voucher sign.
                                        If (myType = "sale" And dw("cd") = "Dr") Or (myType = "purchase" And dw("cd") = "Cr") Then
                                            .Item(dw("pcode")) = Format(Val(.Item(dw("pcode")) & String.Empty) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(-1)), "0." & StrDup(Setting.Deci, "0"))
                                            ledTotal(dw("pcode")) = Val(ledTotal(dw("pcode"))) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(-1))
                                            ledTotalHead(dw("pcode")) = Val(ledTotalHead(dw("pcode"))) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(-1))
                                        Else
                                            .Item(dw("pcode")) = Format(Val(.Item(dw("pcode")) & String.Empty) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(sign)), "0." & StrDup(Setting.Deci, "0"))
                                            ledTotal(dw("pcode")) = Val(ledTotal(dw("pcode"))) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(sign))
                                            ledTotalHead(dw("pcode")) = Val(ledTotalHead(dw("pcode"))) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(sign))
                                        End If
                                    Catch ex As Exception
                                        ' The catch is reached when pcode has no column in repDt.
                                        ' The column read inside Format throws before any
                                        ' assignment, so neither dictionary is touched. The amount
                                        ' then goes to total for SPLIT status and to others
                                        ' otherwise.
                                        If (dw("status") & String.Empty) = "SPLIT" Then
                                            .Item("total") = Format(Val(.Item("total") & String.Empty) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(sign)), "0." & StrDup(Setting.Deci, "0"))
                                            ledTotal("total") = Val(ledTotal("total")) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(sign))
                                            ledTotalHead("total") = Val(ledTotalHead("total")) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(sign))
                                        Else
                                            .Item("others") = Format(Val(.Item("others") & String.Empty) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(sign)), "0." & StrDup(Setting.Deci, "0"))
                                            ledTotal("others") = Val(ledTotal("others")) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(sign))
                                            ledTotalHead("others") = Val(ledTotalHead("others")) + ((Val(dw("debit")) + Val(dw("credit"))) * Val(sign))
                                        End If
                                    End Try
                                End If
                            Else
                                .Item("lname") = dw("lname") & String.Empty
                                .Item("city") = dw("city") & String.Empty
                                .Item("tin") = dw("stno") & String.Empty
                            End If
                            ' This overwrites lname with the remark on every non-first line, so
                            ' the row keeps the remark of the last such line.
                            .Item("lname") = dw("remark")
                        End With
                    End If
                    ' monthPre keeps only the month number, which is compared with the next line's
                    ' month.
                    voucherPre = dw("voucher")
                    statusPre = dw("status") & String.Empty
                    monthPre = Month(dw("e_date"))
                    rowcount = rowcount + 1
                    ' After the last detail line, the final status group gets its subtotal row
                    ' here, because no later status change would trigger it.
                    If rowcount = repDt1.Rows.Count And txtStatus.Text = "SEPERATE" Then
                        repDt.Rows.Add()
                        For Each dr As DataRow In sdt.Rows
                            Dim dl = repDt.Rows(repDt.Rows.Count - 1)
                            dl.Item(dr("scode")) = ledTotalHead(dr("scode"))
                            ledTotalHead(dr("scode")) = 0
                            If dr("tax") <> 0 Then
                                dl.Item(dr("tcode")) = ledTotalHead(dr("tcode"))
                                ledTotalHead(dr("tcode")) = 0
                            End If
                        Next
                        With repDt.Rows(repDt.Rows.Count - 1)
                            .Item("total") = ledTotalHead("total")
                            .Item("roff") = ledTotalHead("roff")
                            .Item("others") = ledTotalHead("others")
                            .Item("tp") = "headtotal"
                        End With
                        ledTotalHead("total") = 0
                        ledTotalHead("roff") = 0
                        ledTotalHead("others") = 0
                    End If
                Next
                ' The grand-total row takes its values from ledTotal and is tagged "total".
                repDt.Rows.Add()
                For Each dw As DataRow In sdt.Rows
                    With repDt.Rows(repDt.Rows.Count - 1)
                        .Item(dw("scode")) = ledTotal(dw("scode"))
                        If dw("tax") <> 0 Then
                            .Item(dw("tcode")) = ledTotal(dw("tcode"))
                        End If
                    End With
                Next
                With repDt.Rows(repDt.Rows.Count - 1)
                    .Item("total") = ledTotal("total")
                    .Item("roff") = ledTotal("roff")
                    .Item("others") = ledTotal("others")
                    .Item("tp") = "total"
                End With

                ' Math.Round may round down, so the check adds a page when needed. For 31 rows,
                ' 31/30 rounds to 1, and since 1×30 < 31, TotalPage becomes 2.
                TotalPage = Math.Round(repDt.Rows.Count / RowPerPage)
                If TotalPage * RowPerPage < repDt.Rows.Count Then
                    TotalPage += 1
                End If
                ' The running totals and the current row and page are reset so that output starts
                ' from row 1 on page 1.
                totCash = 0
                totCr = 0
                curRow = 1
                curPage = 1
                If repDt.Rows.Count > 0 Then
                    ' In preview mode the form is disabled, and the preview form receives the page
                    ' count, the calling form, the control to focus, and the document.
                    If pp = "view" Then
                        pd.DefaultPageSettings.Landscape = True
                        Me.Enabled = False
                        PrintPriviewForm.totalPage = TotalPage
                        PrintPriviewForm.Show()
                        PrintPriviewForm.FromForm = Me
                        PrintPriviewForm.FromFormFocus = txtDateFrom
                        PrintPriviewForm.PrintPreviewControl1.Document = pd
                    ElseIf pp = "print" Then
                        pd.DefaultPageSettings.Landscape = True
                        pd.DocumentName = "WAVES-" & myReportType
                        pd.Print()
                    Else
                        ' Any pp other than "view" or "print" exports to Excel, and "email" also
                        ' sends the exported result.
                        reportExport_MONTHSUMMERY_Excel(pp)
                        If pp = "email" Then Email_send()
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
            ' Closes the connection on every path, including when a query or the row loop throws.
            con1.Close()
        End Try
    End Sub

End Class
