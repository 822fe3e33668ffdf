' Builds and outputs a central-purchase VAT report for the 7A or 8A form.
' Report_RajVat_7A_NEW_CENTRAL_PURCHASE runs a chain of OLE DB queries and fills repDt with one
' row per party and tax form, then copies those rows into repDt_III. Report_RajVat_7A_8A_NEW_Print
' then previews, prints, exports, emails or texts the report. Both methods read the shared myForm
' value to pick the voucher books and types, the sign rules and the page handler. They also share
' fields with the rest of the class, such as repDs, repDa, repDt, sdt and the paging counters.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Net.Mail
Imports Email_v2

Partial Public Class RajVatPeriodForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The pp argument selects the output: "view", "print", "excel", "email" or "sms". Any other
    ''' value only builds the document and resets the counters.
    ''' </summary>
    Public Sub Report_RajVat_7A_8A_NEW_Print(ByVal pp As String)

        Dim pd As New Printing.PrintDocument

        ' Only the two NEW form names attach a PrintPage handler. For any other myForm the
        ' document has no page handler.
        If myForm = "VAT Form 08 A NEW" Then

            AddHandler pd.PrintPage, AddressOf Report_RajVat_8A_NEW_Print

        ElseIf myForm = "VAT Form 07 A NEW" Then

            AddHandler pd.PrintPage, AddressOf Report_RajVat_7A_NEW_Print

        End If

        ' The page count is the sum of the three part counts, which must be set before this call.
        totalPage = totalPage_Part_1 + totalPage_Part_2 + totalPage_Part_3

        ' These running totals and the row and page cursors are reset here so that each preview or
        ' print starts fresh.
        totA = 0
        totT = 0

        curRow = 1
        curPage = 1

        If pp = "view" Then

            ' Disables this form, then hands the document to the preview window. FromForm and
            ' FromFormFocus tell the preview which form and which control it came from.
            Me.Enabled = False

            PrintPriviewForm.totalPage = totalPage
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = txtFromD
            PrintPriviewForm.PrintPreviewControl1.Document = pd

        ElseIf pp = "print" Then

            pd.DocumentName = "WAVES-" + myForm
            pd.Print()

        ElseIf pp = "excel" Then

            If myForm = "VAT Form 08 A NEW" Then

                vat8_NEW_Export(pp)

            ElseIf myForm = "VAT Form 07 A NEW" Then

                vat7_NEW_Export(pp)

            End If

        ElseIf pp = "email" Then

            ' The export for the current form runs before Email_send is called.
            If myForm = "VAT Form 08 A NEW" Then

                vat8_NEW_Export(pp)

            ElseIf myForm = "VAT Form 07 A NEW" Then

                vat7_NEW_Export(pp)

            End If

            Email_send()

        ElseIf pp = "sms" Then

            SMS_Send()

        End If

    End Sub

    Public Sub Report_RajVat_7A_NEW_CENTRAL_PURCHASE()

        Dim strSQL As String = String.Empty

        ' Returns distinct voucher and party pairs in the date range. The book and type codes
        ' depend on the form: S/E books for 8A and A/B books for 7A. OLE DB parameters bind by
        ' position, so the two date values must be added in the same order as the two ? marks.
        strSQL = "select v.voucher,v.pcode from VOUCHERS as v,ledgername as l where l.id=v.pcode "
        strSQL += "and (v.e_date>=? AND v.e_Date<=?) "
        If myForm = "VAT Form 08 A NEW" Then


            strSQL += " and (v.book='S' or v.book='E') "
            strSQL += " and (v.type='YA' or v.type=' A' or v.type='YF' or v.type=' F') "

        ElseIf myForm = "VAT Form 07 A NEW" Then


            strSQL += " and (v.book='A' OR v.book='B') "
            strSQL += " and (v.type='YE' or v.type=' E' OR v.type='YB' or v.type=' B') "

        End If

        'open/close tin
        If txtTin.Text = "WITH TIN ONLY" Then
            ' The TIN filter tests the ledger's stno: non-empty for "WITH TIN ONLY" and empty for
            ' "WITHOUT TIN ONLY".
            strSQL += " and L.stno<>'' "
        ElseIf txtTin.Text = "WITHOUT TIN ONLY" Then
            strSQL += " and L.stno=''  "
        End If

        strSQL += " group by v.voucher,v.pcode "

        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Try

        Dim cmd As New OleDbCommand
        cmd.Connection = conn
        cmd.CommandText = strSQL
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)

        repDa = New OleDbDataAdapter(cmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")

        'ledger total vouchers
        Dim sum As New Dictionary(Of String, Double)
        Dim sum_VatSale As New Dictionary(Of String, Double)
        Dim sum_VatPur As New Dictionary(Of String, Double)

        If repDs.Tables("mdis").Rows.Count > 0 Then


            'step 1
            'get vouchers
            Dim str As String = String.Empty
            Dim str_vcn As String = String.Empty

            ' Reduces the rows to distinct voucher numbers, read as Double, and joins them into a
            ' comma list for later IN clauses.
            Dim query = From r In repDs.Tables("mdis").AsEnumerable Group r By voucher = r.Field(Of Double)("voucher") Into a = Group Select New With {voucher}

            For Each h In query
                str_vcn += h.voucher & ","

            Next

            ' Trims the trailing comma, so "101,102," becomes "101,102".
            If str_vcn.Length > 0 Then str_vcn = Mid(str_vcn, 1, Len(str_vcn) - 1)

            'get party's pcode 
            cmd = New OleDbCommand
            cmd.Connection = conn
            ' Collects every distinct ledger code that appears on any line of those vouchers, not
            ' only the party line.
            cmd.CommandText = "select pcode from vouchers where voucher in (" + str_vcn + ") group by pcode"
            repDa = New OleDbDataAdapter(cmd)

            Dim dvao As New DataTable
            repDa.Fill(dvao)

            For Each r As DataRow In dvao.Rows
                ' Ledger codes are quoted because pcode is compared as text, for example
                ' 'A1','B2'.
                str = str & "'" & r("pcode") & "',"
            Next

            If str.Length > 0 Then str = Mid(str, 1, Len(str) - 1)

            'step 2
            'tax ledgers from other ledger
            cmd = New OleDbCommand
            cmd.Connection = conn

            ' Finds supportall links with sgcode J51 and a type starting with T, E or P, where
            ' either side is one of the collected ledgers. The scode values become the amount
            ' ledgers and the tcode values become the tax ledgers.
            cmd.CommandText = "select * from supportall where (scode in (" + str + ") or tcode in (" + str + ")) and (left(type,1)='T' OR left(type,1)='E' OR left(type,1)='P') "
            cmd.CommandText += " and sgcode='J51' "
            cmd.CommandText += " order by tax"

            repDa = New OleDbDataAdapter(cmd)
            sdt = New DataTable
            repDa.Fill(sdt)

            If sdt.Rows.Count > 0 Then

                Dim strAmt As String = String.Empty
                Dim strTax As String = String.Empty

                For Each r As DataRow In sdt.Rows

                    strAmt = strAmt & "'" & r("scode") & "',"
                    strTax = strTax & "'" & r("tcode") & "',"

                Next

                If strAmt.Length > 0 Then strAmt = Mid(strAmt, 1, Len(strAmt) - 1)
                If strTax.Length > 0 Then strTax = Mid(strTax, 1, Len(strTax) - 1)

                cmd = New OleDbCommand
                cmd.Connection = conn

                ' Narrows the voucher list to vouchers that post to at least one amount or tax
                ' ledger.
                cmd.CommandText = "select voucher from vouchers where (pcode in (" + strAmt + ") or pcode in (" + strTax + ")) AND voucher in(" + str_vcn + ") group by voucher"

                repDa = New OleDbDataAdapter(cmd)
                Dim dsg As New DataSet
                repDa.Fill(dsg, "voucher")
                Dim query_VatSale = From r In dsg.Tables("voucher").AsEnumerable Group r By voucher = r.Field(Of Double)("voucher") Into a = Group Select New With {voucher}

                str_vcn = String.Empty
                For Each h In query_VatSale
                    str_vcn += h.voucher & ","
                Next

                If str_vcn.Length > 0 Then str_vcn = Mid(str_vcn, 1, Len(str_vcn) - 1)

                cmd = New OleDbCommand
                cmd.Connection = conn
                ' The party is the ledger on entry eno=1 of each voucher. Grouping gives one row
                ' per party, sorted by name and city, and the TIN filter is applied again.
                cmd.CommandText = "select l.id,l.lname,l.city,l.stno,l.mobile from (VOUCHERS as v left join ledgername as l on l.id=v.pcode) where v.voucher in(" + str_vcn + ") and v.eno=1"


                'open/close tin
                If txtTin.Text = "WITH TIN ONLY" Then
                    cmd.CommandText += " and L.stno<>'' "
                ElseIf txtTin.Text = "WITHOUT TIN ONLY" Then
                    cmd.CommandText += " and L.stno='' "
                End If

                cmd.CommandText += " group by l.id,l.lname,l.city,l.stno,l.mobile ORDER BY l.lname,l.city"

                repDa = New OleDbDataAdapter(cmd)
                Dim dtPar As New DataTable
                repDa.Fill(dtPar)

                ' Columns added by name only are String columns, so amounts and taxes are kept as
                ' formatted text.
                repDt = New DataTable
                repDt.Columns.Add("vcn")
                repDt.Columns.Add("date")
                repDt.Columns.Add("lname")
                repDt.Columns.Add("city")
                repDt.Columns.Add("tin")
                repDt.Columns.Add("amount")
                repDt.Columns.Add("tax")

                repDt.Columns.Add("tp")

                repDt.Columns.Add("status")

                repDt.Columns.Add("form")

                repDt.Columns.Add("mobile")

                ' These two keys hold the grand totals of net amount and tax across all output
                ' rows.
                sum.Add("amount", 0)
                sum.Add("tax", 0)


                Dim lname As String = String.Empty

                For i As Integer = 0 To dtPar.Rows.Count - 1

                    Dim r As DataRow = dtPar.Rows(i)

                    cmd = New OleDbCommand
                    cmd.Connection = conn
                    ' The "server" source uses substring and a bracketed [form]. Otherwise mid is
                    ' used. Each result row is a voucher, taxamo and form combination for this
                    ' party, with a literal 'NO' in ans as a processed flag.
                    If DataFrom = "server" Then
                        cmd.CommandText = "select 'NO' as ans, V.voucher,M.TAXAMO,s.[form] from ((vouchers as v left join mdis as m on m.voucher=v.voucher) left join supportall as s on (s.scode=m.salun and (substring(s.sgcode,1,2)='J6' or substring(s.sgcode,1,2)='J5'))) where M.voucher in(" + str_vcn + ") and v.pcode=? AND v.eno=1  group by v.voucher,m.taxamo,s.[form] order by s.[form]"
                    Else
                        cmd.CommandText = "select 'NO' as ans, V.voucher,M.TAXAMO,s.form from ((vouchers as v left join mdis as m on m.voucher=v.voucher) left join supportall as s on (s.scode=m.salun and (mid(s.sgcode,1,2)='J6' or mid(s.sgcode,1,2)='J5'))) where M.voucher in(" + str_vcn + ") and v.pcode=? AND v.eno=1  group by v.voucher,m.taxamo,s.form order by s.form"
                    End If
                    ' Appending String.Empty turns a null id into an empty string before it is
                    ' bound.
                    cmd.Parameters.AddWithValue("@pcode", r("id") & String.Empty)

                    Dim rda As New OleDbDataAdapter(cmd)
                    Dim dt As New DataTable
                    rda.Fill(dt)


                    If dt.Rows.Count > 0 Then
                        Dim frm As String = dt.Rows(0)("form") & String.Empty


                        For Each rr As DataRow In dt.Rows

                            ' Rows arrive sorted by form. The first row of each form starts a
                            ' group, and the Select below marks every row of that form as YES, so
                            ' the remaining rows of the same form are skipped.
                            If frm <> rr("form") & String.Empty Or rr("ans") = "NO" Then
                                frm = rr("form") & String.Empty

                                Dim vph As String = String.Empty
                                Dim tva As Double = 0

                                'CALCULATING TAX AMOUNT
                                Dim sr() As DataRow
                                Dim dr As DataRow

                                ' Sums the tax of all vouchers on this form, rounding each one
                                ' first. With Deci 2, taxamo values 10.456 and 5.004 give 10.46 +
                                ' 5.00 = 15.46.
                                sr = dt.Select("form='" & frm & "' ")
                                For j As Integer = 0 To sr.Length - 1

                                    dr = sr(j)
                                    'get taxamo 09-07-2023 calculated value should be rounded  to maintain consistency
                                    tva = tva + Math.Round(dr("taxamo"), Setting.Deci)

                                    vph = vph & dr("voucher") & ","

                                    dr("ans") = "YES"

                                Next


                                If vph.Length > 0 Then
                                    vph = Mid(vph, 1, Len(vph) - 1)

                                End If

                                If vph.Length > 0 Then

                                    ' Adds one output row per party and form. The voucher lines
                                    ' below update only this last row.
                                    repDt.Rows.Add()
                                    Dim r1 As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                                    r1("lname") = r("lname") & String.Empty
                                    r1("city") = r("city") & String.Empty
                                    r1("tin") = r("stno") & String.Empty
                                    r1("form") = rr("form") & String.Empty
                                    r1("mobile") = r("mobile") & String.Empty

                                    'set tp
                                    r1("tp") = "line"


                                    cmd = New OleDbCommand
                                    cmd.Connection = conn
                                    ' Loads every non-zero line of the grouped vouchers in date
                                    ' order, then by remark, voucher and e_no.
                                    cmd.CommandText = "select v.* from VOUCHERS as v where v.voucher in(" + vph + ") and (v.debit>0 or v.credit>0) "

                                    cmd.CommandText += " ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.remark,v.voucher,v.e_no"

                                    repDa = New OleDbDataAdapter(cmd)

                                    Dim dtl As New DataTable
                                    repDa.Fill(dtl)

                                    For m As Integer = 0 To dtl.Rows.Count - 1

                                        Dim rc As DataRow = dtl.Rows(m)


                                        If rc("eno") = 1 Then

                                            If (myForm = "VAT Form 08 A NEW" And rc("cd") = "Cr") Or (myForm = "VAT Form 07 A NEW" And rc("cd") = "Dr") Then

                                            End If

                                        End If

                                        'assign amount
                                        If InStr("," & strAmt & "," & strTax & ",", ",'" & rc("pcode") & "',") > 0 Then

                                            Dim r2 As DataRow = repDt.Rows(repDt.Rows.Count - 1)

                                            If (myForm = "VAT Form 08 A NEW" And rc("cd") = "Dr") Or (myForm = "VAT Form 07 A NEW" And rc("cd") = "Cr") Then
                                                r2("amount") = Format(Val(r2("amount") & String.Empty) + (Val(rc("debit")) + Val(rc("credit"))) * -1, "0." + StrDup(Setting.Deci, "0"))

                                            Else
                                                r2("amount") = Format(Val(r2("amount") & String.Empty) + (Val(rc("debit")) + Val(rc("credit"))), "0." + StrDup(Setting.Deci, "0"))

                                            End If

                                            r2 = Nothing

                                        ElseIf InStr("," & strTax & ",", ",'" & rc("pcode") & "',") > 0 Then

                                            'tax amount passing
                                            repDt.Rows(repDt.Rows.Count - 1)("tax") = tva

                                        End If

                                    Next
                                    ' The accumulated amount still includes the tax, so the
                                    ' rounded tax is subtracted. For example, 1180.00 with tax
                                    ' 180.00 gives amount 1000.00 and tax 180.00. Both values then
                                    ' go into the grand totals.
                                    With repDt.Rows(repDt.Rows.Count - 1)
                                        .Item("amount") = Format(Val(.Item("amount")) - tva, "0." + StrDup(Setting.Deci, "0"))
                                        .Item("tax") = Format(tva, "0." + StrDup(Setting.Deci, "0"))
                                        sum("amount") = Val(sum("amount") & String.Empty) + Val(.Item("amount") & String.Empty)
                                        sum("tax") = Val(sum("tax") & String.Empty) + Val(.Item("tax") & String.Empty)
                                    End With
                                End If

                            End If

                        Next

                    End If

                Next

                ' Values are copied by column name, so repDt_III must already have every column of
                ' repDt.
                For Each r As DataRow In repDt.Rows
                    repDt_III.Rows.Add()
                    Dim rrd As DataRow = repDt_III.Rows(repDt_III.Rows.Count - 1)

                    For Each c As DataColumn In repDt.Columns
                        rrd(c.ColumnName) = r(c.ColumnName)
                    Next

                    rrd = Nothing

                Next

            End If

        End If

        Finally
            ' The Finally block closes the connection even if any query or fill throws.
            conn.Close()
        End Try

    End Sub

End Class
