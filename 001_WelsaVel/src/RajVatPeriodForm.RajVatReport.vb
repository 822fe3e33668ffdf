' Builds a VAT register that lists, per party, the taxable amount and the tax booked in that
' party's vouchers within the report dates, then previews, prints, exports or emails it. The work
' runs as a chain of queries on one open connection. Vouchers matching the form, dates and TIN
' filter give voucher numbers, whose parties select rows of supportall. Those rows name the amount
' ledgers (scode) and tax ledgers (tcode), which narrow the vouchers again before each party's
' entries are summed into repDt. The shared fields rowPerPage, totalPage, curRow, curPage, totA
' and totT are set here before pd is handed on.
Imports System.Data.OleDb

Partial Public Class RajVatPeriodForm
    Inherits System.Windows.Forms.Form

#Region "PRINT REPORT"
    ''' <summary>
    ''' pp selects the output: "view", "print", "excel" or "email". Any other value still runs all
    ''' the queries but produces no output.
    ''' </summary>
    Public Sub Report_RajVat(ByVal pp As String)
        Dim pd As New Drawing.Printing.PrintDocument
        Dim qr As String = String.Empty
        ' Both forms share one page handler, and the form choice only changes the query filters
        ' below. For any other myForm no handler is attached.
        If myForm = "VAT Form 08 A" Then
            AddHandler pd.PrintPage, AddressOf Report_RajVat_07A_8A_Print
        ElseIf myForm = "VAT Form 07 A" Then
            AddHandler pd.PrintPage, AddressOf Report_RajVat_07A_8A_Print
        End If
        rowPerPage = 35

        ' The two ? placeholders are bound by position, because OleDb ignores parameter names. So
        ' @df and @dt must be added in this order.
        qr = "select v.voucher,v.pcode from VOUCHERS as v,ledgername as l where l.id=v.pcode and (v.e_date>=? AND v.e_Date<=?) "
        If myForm = "VAT Form 08 A" Then
            qr = qr & " and (v.book='S' or v.book='E') "
            qr = qr & " and (v.type='YA' or v.type=' A' or v.type='YF' or v.type=' F') "
        ElseIf myForm = "VAT Form 07 A" Then
            qr = qr & " and (v.book='A' OR v.book='D') "
            qr = qr & " and (v.type='YE' or v.type=' E' OR v.type='YB' or v.type=' B') "
        End If
        ' The TIN filter keys on the exact text in txtTin. Any other text leaves both parties with
        ' and without a TIN in the report.
        If txtTin.Text = "WITH TIN ONLY" Then
            qr = qr & " and L.stno<>'' "
        ElseIf txtTin.Text = "WITHOUT TIN ONLY" Then
            qr = qr & " and L.stno=''  "
        End If
        qr = qr & " group by v.voucher,v.pcode "
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = CompanyModule.connectionString
        cn.Open()
        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = qr
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        repDa = New OleDb.OleDbDataAdapter(cmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")
        Dim dp As New Dictionary(Of String, Double)
        ' Each "No record found" branch re-enables the form and sets focus back to the start date,
        ' so the user can change the range.
        If repDs.Tables("mdis").Rows.Count > 0 Then
            Dim inv, supp As String
            inv = String.Empty
            supp = String.Empty
            ' Field(Of Double) requires the voucher column to hold doubles, or the cast throws.
            ' Grouping leaves one entry per voucher, so supp becomes a list such as "12,15,20".
            Dim q27S = From p In repDs.Tables("mdis")
                       Group By voucher = p.Field(Of Double)("voucher") Into g = Group
                       Select New With {voucher}
            For Each r In q27S
                supp = supp & r.voucher & ","
            Next
            ' Mid drops the trailing comma left by the loop. An empty list would make the later IN
            ' () clause invalid SQL.
            If supp.Length > 0 Then
                supp = Mid(supp, 1, Len(supp) - 1)
            End If
            cmd = New OleDb.OleDbCommand
            cmd.Connection = cn
            ' This collects every party posted in the selected vouchers, not only those passing
            ' the TIN filter. The result is quoted into inv for the supportall lookup.
            cmd.CommandText = "select pcode from vouchers where voucher in (" & supp & ") group by pcode"
            repDa = New OleDb.OleDbDataAdapter(cmd)
            Dim ss As New DataTable
            repDa.Fill(ss)
            For Each r As DataRow In ss.Rows
                inv = inv & "'" & r("pcode") & "',"
            Next
            If inv.Length > 0 Then
                inv = Mid(inv, 1, Len(inv) - 1)
            End If
            cmd = New OleDb.OleDbCommand
            cmd.Connection = cn
            ' Keeps only supportall rows with positive tax whose type starts with T. The sgcode
            ' filter (J62 for form 08 A, J52 for form 07 A) ties each row to its form.
            cmd.CommandText = "select * from supportall where (scode in (" & inv & ") or tcode in (" & inv & ")) and tax>0 and left(type,1)='T' "
            If myForm = "VAT Form 08 A" Then
                cmd.CommandText = cmd.CommandText + " and sgcode='J62' "
            ElseIf myForm = "VAT Form 07 A" Then
                cmd.CommandText = cmd.CommandText + " and sgcode='J52' "
            End If
            cmd.CommandText = cmd.CommandText + " order by tax"
            repDa = New OleDb.OleDbDataAdapter(cmd)
            sdt = New DataTable
            repDa.Fill(sdt)
            If sdt.Rows.Count > 0 Then
                Dim scodes, tcodes As String
                scodes = String.Empty
                tcodes = String.Empty
                For Each r As DataRow In sdt.Rows
                    scodes = scodes & "'" & r("scode") & "',"
                    tcodes = tcodes & "'" & r("tcode") & "',"
                Next
                If scodes.Length > 0 Then
                    scodes = Mid(scodes, 1, Len(scodes) - 1)
                End If
                If tcodes.Length > 0 Then
                    tcodes = Mid(tcodes, 1, Len(tcodes) - 1)
                End If
                cmd = New OleDb.OleDbCommand
                cmd.Connection = cn
                ' Narrows supp to vouchers that touch at least one amount or tax ledger. Vouchers
                ' without tax postings drop out of the report.
                cmd.CommandText = "select voucher from vouchers where (pcode in (" & scodes & ") or pcode in (" & tcodes & ")) AND voucher in(" & supp & ") group by voucher"
                repDa = New OleDb.OleDbDataAdapter(cmd)
                Dim ds As New DataSet
                repDa.Fill(ds, "voucher")
                Dim q27 = From p In ds.Tables("voucher")
                          Group By voucher = p.Field(Of Double)("voucher") Into g = Group
                          Select New With {voucher}
                supp = String.Empty
                For Each r In q27
                    supp = supp & r.voucher & ","
                Next
                If supp.Length > 0 Then
                    supp = Mid(supp, 1, Len(supp) - 1)
                End If
                cmd = New OleDb.OleDbCommand
                cmd.Connection = cn
                ' Finds the parties whose ledger sits on the first entry (eno=1) of the remaining
                ' vouchers. The grouping and ordering give one report line per party, sorted by
                ' name and city.
                cmd.CommandText = "select l.id,l.lname,l.city,l.stno,l.mobile from (VOUCHERS as v left join ledgername as l on l.id=v.pcode) where v.voucher in(" & supp & ") and v.eno=1"
                If txtTin.Text = "WITH TIN ONLY" Then
                    cmd.CommandText = cmd.CommandText & " and L.stno<>'' "
                ElseIf txtTin.Text = "WITHOUT TIN ONLY" Then
                    cmd.CommandText = cmd.CommandText & " and L.stno='' "
                End If
                cmd.CommandText = cmd.CommandText & " group by l.id,l.lname,l.city,l.stno,l.mobile ORDER BY l.lname,l.city"
                repDa = New OleDb.OleDbDataAdapter(cmd)
                Dim rs As New DataTable
                repDa.Fill(rs)
                ' Every column is untyped, so amounts are stored as formatted text and read back
                ' with Val.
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
                repDt.Columns.Add("mobile")
                ' dp keeps running totals of amount and tax across all party lines.
                dp.Add("amount", 0)
                dp.Add("tax", 0)
                Dim cinv As String = String.Empty
                ' a is declared outside the loops. The sign set by an eno=1 entry carries on to
                ' the later entries until the next eno=1 entry.
                Dim a As Double = 1
                For i As Integer = 0 To rs.Rows.Count - 1
                    Dim r As DataRow = rs.Rows(i)
                    cmd = New OleDb.OleDbCommand
                    cmd.Connection = cn
                    ' Fetches this party's own vouchers, where it is the first entry. These are
                    ' joined into cinv so its amounts can be summed in one query.
                    cmd.CommandText = "select voucher from vouchers where voucher in(" & supp & ") and pcode=? AND eno=1  group by voucher"
                    cmd.Parameters.AddWithValue("@pc", r("id") & String.Empty)
                    Dim dt As DataTable
                    Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmd)
                    dt = New DataTable
                    da.Fill(dt)
                    If dt.Rows.Count > 0 Then
                        cinv = String.Empty
                        For Each rr As DataRow In dt.Rows
                            cinv = cinv & rr("voucher") & ","
                        Next
                        If cinv.Length > 0 Then
                            cinv = Mid(cinv, 1, Len(cinv) - 1)
                        End If
                        repDt.Rows.Add()
                        Dim nr As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                        nr("lname") = r("lname") & String.Empty
                        nr("city") = r("city") & String.Empty
                        nr("tin") = r("stno") & String.Empty
                        nr("mobile") = r("mobile") & String.Empty
                        nr("tp") = "line"
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = cn
                        ' Loads every non-zero entry of the party's vouchers, sorted by date,
                        ' remark and voucher. This sort keeps each voucher's entries together in
                        ' sequence.
                        cmd.CommandText = "select v.* from VOUCHERS as v where v.voucher in(" & cinv & ") and (v.debit>0 or v.credit>0) "
                        cmd.CommandText = cmd.CommandText & " ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.remark,v.voucher,v.e_no"
                        repDa = New OleDb.OleDbDataAdapter(cmd)
                        Dim m As New DataTable
                        repDa.Fill(m)
                        For j As Integer = 0 To m.Rows.Count - 1
                            Dim rp As DataRow = m.Rows(j)
                            ' On form 08 A a credit first entry, or on form 07 A a debit first
                            ' entry, makes the voucher's amounts count as negative (a = -1). This
                            ' nets returns against the other vouchers.
                            If rp("eno") = 1 Then
                                If (myForm = "VAT Form 08 A" And rp("cd") = "Cr") Or (myForm = "VAT Form 07 A" And rp("cd") = "Dr") Then
                                    a = -1
                                Else
                                    a = 1
                                End If
                            End If
                            ' Wrapping both the list and the code in commas and quotes avoids
                            ' partial matches. For example, 'A1' does not match inside 'A12'. A
                            ' code present in both lists counts only toward amount.
                            If InStr("," & scodes & ",", ",'" & rp("pcode") & "',") > 0 Then
                                Dim pr As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                                ' Only one of debit or credit is non-zero, so their sum is the
                                ' entry value. For example, with Setting.Deci = 2, an amount of
                                ' "100.00" plus a credit of 50 at a = -1 gives "50.00".
                                pr("amount") = Format(Val(pr("amount") & String.Empty) + (Val(rp("debit")) + Val(rp("credit"))) * Val(a), "0." + New String("0"c, Setting.Deci))
                                pr = Nothing
                            ElseIf InStr("," & tcodes & ",", ",'" & rp("pcode") & "',") > 0 Then
                                Dim pr As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                                pr("tax") = Format(Val(pr("tax") & String.Empty) + (Val(rp("debit")) + Val(rp("credit"))) * Val(a), "0." + New String("0"c, Setting.Deci))
                                pr = Nothing
                            End If
                        Next
                        ' After all the party's entries are summed, its line totals are added to
                        ' dp.
                        Dim kr As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                        dp("amount") = Val(dp("amount") & String.Empty) + Val(kr("amount") & String.Empty)
                        dp("tax") = Val(dp("tax") & String.Empty) + Val(kr("tax") & String.Empty)
                        kr = Nothing
                    End If
                Next
                ' If totalPage holds a whole number, the quotient is rounded first. The check then
                ' adds a page when rows are left over. For example, 40 rows give 1.14, stored as
                ' 1, and since 35 < 40 it becomes 2.
                totalPage = repDt.Rows.Count / rowPerPage
                If totalPage * rowPerPage < repDt.Rows.Count Then
                    totalPage += 1
                End If
                ' The running totals and the current row and page are reset before pd is shown or
                ' printed.
                totA = 0
                totT = 0
                curRow = 1
                curPage = 1
                ' For "view", this form stays disabled while the preview is open. The preview is
                ' given the page count, this form and the control to focus, and then pd, which
                ' draws the pages.
                If pp = "view" Then
                    Me.Enabled = False
                    PrintPriviewForm.totalPage = totalPage
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = txtFromD
                    PrintPriviewForm.PrintPreviewControl1.Document = pd
                ElseIf pp = "print" Then
                    pd.DocumentName = "WAVES-" & myForm
                    pd.Print()
                ElseIf pp = "excel" Then
                    If myForm = "VAT Form 08 A" Then
                        vat8_Export()
                    ElseIf myForm = "VAT Form 07 A" Then
                        vat7_Export()
                    End If

                ElseIf pp = "email" Then
                    If myForm = "VAT Form 08 A" Then
                        vat8_Export()
                    ElseIf myForm = "VAT Form 07 A" Then
                        vat7_Export()
                    End If
                    Email_send()
                ElseIf pp = "sms" Then
                End If

            Else
                MsgBox("No record found")
                Me.Enabled = True
                txtFromD.Focus()
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True
            txtFromD.Focus()
        End If
        ' The connection stays open across all the queries above and closes only here, after
        ' output is dispatched.
        cn.Close()
    End Sub


#End Region

End Class
