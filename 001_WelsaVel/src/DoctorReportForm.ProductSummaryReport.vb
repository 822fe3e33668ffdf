' Builds a per-party product summary into the form field repDt and then previews, prints or
' exports it. For each row of dtDoctPat, it queries the dis and mdis tables for the date range and
' filters, then copies the grouped results into a scratch table on rptCon, changing signs and
' looking up item names. It regroups that table by item and appends ledger, main, line and total
' rows. report_ProductSummaryPrint then reads repDt through curRow, curPage, TotalPage and
' rowPerPage, which this method sets first. tq keeps the quantity sum for the final totals line.
Imports System.Drawing.Printing
Imports System.Data.OleDb

Partial Public Class DoctorReportForm
    Inherits System.Windows.Forms.Form



    Sub Report_ProductSummary(ByVal pp As String)

        Dim rptPrint As New Printing.PrintDocument()
        Dim querySelect As String = String.Empty
        ' nameField and cityField are joined into the select list, the name filter and the group
        ' by, so they must stay valid mdis column names.
        If myReportFor = "doctor" Then
            nameField = "gene4"
            cityField = "gene6"
        Else
            nameField = "gene1"
            cityField = "gene3"
        End If
        ' The print handler lays out rowPerPage rows per page, and TotalPage below is worked out
        ' from the same value.
        AddHandler rptPrint.PrintPage, AddressOf report_ProductSummaryPrint
        rowPerPage = 45

        ' Columns added by name only hold strings, so qty and total are kept as text and the print
        ' handler reads them back with Val. tp sets the row kind: ledger, main, line or total. The
        ' print handler draws nothing for line rows.
        repDt = New DataTable()
        repDt.Columns.Add("sno")
        repDt.Columns.Add("code")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("packing")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("pack")
        repDt.Columns.Add("unit")
        repDt.Columns.Add("total")
        repDt.Columns.Add("tp")

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        ' The connection is opened before the Try, and the Finally closes it even when Exit Sub
        ' leaves early on a query error.
        cn.Open()
        Dim ledgerNo As Integer = 0
        Try

        ' Each party row runs its own query. sname filters the query, and lname and city head the
        ' party's block.
        For Each r As DataRow In dtDoctPat.Rows
            ' Batch-wise mode adds m.batch to the select list and the group by, which gives one
            ' result row per batch.
            If txtItem.Text = "BATCH WISE" Then
                querySelect = "select sum(M.rate_qty_dis) as amount,sum(qty) as qty,sum(free) as free,M.pack,m.flag,m.code,m.batch,d." & nameField & ",d." & cityField & " from dis m,mdis d where m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' and d.voucher=m.voucher "
            Else
                querySelect = "select sum(M.rate_qty_dis) as amount,sum(qty) as qty,sum(free) as free,m.pack,m.flag,m.code,d." & nameField & ",d." & cityField & " from dis m,mdis d where m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' and d.voucher=m.voucher"
            End If

            ' Picks the m.flg codes. For example, "SALE - S/R" with txtOther "YES" appends " and
            ' (m.flg='G' OR m.flg='R' or m.flg='L') ". Any other report type adds no flg filter.
            If txtReportFor.Text = "SALE" Then
                querySelect = querySelect & " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                querySelect = querySelect & " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                querySelect = querySelect & " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")

            ElseIf txtReportFor.Text = "SALE RETURN" Then
                querySelect = querySelect & " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                querySelect = querySelect & " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                querySelect = querySelect & " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            End If

            'series selection
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                ' Both branches compare the first Len(mySeries) characters of vcn with the series
                ' parameter. substring is used when DataFrom is "server" and mid otherwise.
                If DataFrom = "server" Then
                    querySelect = querySelect & " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                Else
                    querySelect = querySelect & " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If
            End If

            'item code
            If myItemCodeList IsNot Nothing AndAlso myItemCodeList.Length > 0 Then
                ' The list is pasted into in(...) as it stands, so it must already be
                ' comma-separated SQL values.
                querySelect = querySelect & " and m.code in(" & myItemCodeList & ") "
            End If

            querySelect = querySelect & " and d." & nameField & "=? "

            If txtItem.Text = "BATCH WISE" Then
                querySelect = querySelect & " group by m.pack,m.code,d." & nameField & ",d." & cityField & " ,m.flag,m.batch "
            Else
                querySelect = querySelect & " group by m.pack,m.code,d." & nameField & ",d." & cityField & " ,m.flag "
            End If

            Dim cmd As New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = querySelect
            ' OleDb matches ? markers by position, so the parameters must be added in the order
            ' the markers appear: from, to, series if present, then name.
            cmd.Parameters.AddWithValue("@df", repDateFrom)
            cmd.Parameters.AddWithValue("@dt", repDateTo)
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                cmd.Parameters.AddWithValue("@series", mySeries)
            End If
            ' Appending "" sends an empty string when sname is null.
            cmd.Parameters.AddWithValue("@sname", r("sname") & "")
            Dim da As New OleDbDataAdapter(cmd)
            Dim ds As New DataSet
            Try
                ' On failure, the handler shows the message, clears tq, re-enables the form and
                ' leaves. Rows already added to repDt stay in place.
                da.Fill(ds, "mdis")
            Catch ex As Exception
                MsgBox(ex.Message)
                tq = 0
                Me.Enabled = True
                txtDateFrom.Focus()
                Exit Sub
            End Try

            ' A random suffix names the scratch table on rptCon, and __TempConnection_Delete drops
            ' the temporary connection after the regrouped rows are read.
            __TempConnection_For_Reports()
            Dim rnd As New Random
            Dim tb1 As String = "mrProduct_" & rnd.Next
            cmd = New OleDbCommand
            cmd.Connection = rptCon
            cmd.CommandText = "create table " & tb1 & "(code text(250),itemname text(250),packing text(250),batch text(250),qty double,free double,pack double,unit text(250),amount double)"
            cmd.ExecuteNonQuery()


            If ds.Tables("mdis").Rows.Count > 0 Then
                For Each r2 As DataRow In ds.Tables("mdis").Rows
                    cmd = New OleDbCommand
                    cmd.Connection = rptCon
                    ' The parameters below are added in the same order as this column list:
                    ' amount, qty, free, pack, code, itemname, packing, unit, batch.
                    cmd.CommandText = "insert into " & tb1 & "(amount,qty,free,pack,code,itemname,packing,unit,batch) values(?,?,?,?,?,?,?,?,?) "
                    ' Only flag "9" keeps its sign. For example, a flag "1" group with amount 100
                    ' is stored as -100.
                    If r2("flag") <> "9" Then
                        cmd.Parameters.AddWithValue("@amount", r2("amount") * -1)
                        cmd.Parameters.AddWithValue("@qty", r2("qty") * -1)
                        cmd.Parameters.AddWithValue("@free", r2("free") * -1)
                    Else
                        cmd.Parameters.AddWithValue("@amount", r2("amount"))
                        cmd.Parameters.AddWithValue("@qty", r2("qty"))
                        cmd.Parameters.AddWithValue("@free", r2("free"))
                    End If
                    cmd.Parameters.AddWithValue("@pack", r2("pack"))
                    ' Each result row triggers its own item lookup on cn. The code column receives
                    ' items.name and itemname receives billname. An unknown code stores empty
                    ' strings.
                    da = New OleDbDataAdapter("select name,billname,packing,unit from items where code=? ", cn)
                    da.SelectCommand.Parameters.AddWithValue("@code", r2("code"))
                    Dim ds1 As New DataSet
                    da.Fill(ds1, "item")
                    If ds1.Tables("item").Rows.Count > 0 Then
                        cmd.Parameters.AddWithValue("@code", ds1.Tables("item").Rows(0)("name"))
                        cmd.Parameters.AddWithValue("@itemname", ds1.Tables("item").Rows(0)("billname"))
                        cmd.Parameters.AddWithValue("@packing", ds1.Tables("item").Rows(0)("packing"))
                        cmd.Parameters.AddWithValue("@unit", ds1.Tables("item").Rows(0)("unit"))
                    Else
                        cmd.Parameters.AddWithValue("@code", "")
                        cmd.Parameters.AddWithValue("@itemname", "")
                        cmd.Parameters.AddWithValue("@packing", "")
                        cmd.Parameters.AddWithValue("@unit", "")
                    End If
                    If txtItem.Text = "BATCH WISE" Then
                        cmd.Parameters.AddWithValue("@batch", r2("batch"))
                    Else
                        cmd.Parameters.AddWithValue("@batch", "")
                    End If
                    cmd.ExecuteNonQuery()
                Next
            End If

            cmd = New OleDbCommand
            cmd.Connection = rptCon
            ' Regrouping drops flag, so the signed rows of one item merge. For example, qty 10
            ' with flag "9" and qty 3 with another flag give a qty of 7.
            If txtItem.Text = "BATCH WISE" Then
                cmd.CommandText = "select sum(amount) as amount,sum(qty) as qty,sum(free) as free,pack,itemname,code,packing,unit,batch from " & tb1 & " group by itemname,pack,code,packing,unit,batch ORDER by itemname"
            Else
                cmd.CommandText = "select sum(amount) as amount,sum(qty) as qty,sum(free) as free,pack,itemname,code,packing,unit from " & tb1 & " group by itemname,pack,code,packing,unit ORDER by itemname"
            End If
            da = New OleDbDataAdapter(cmd)
            ds = New DataSet
            da.Fill(ds, "mdis")
            __TempConnection_Delete()


            ' totRecord is the party's item count. When it is zero, no ledger or total rows are
            ' added and the party is left out.
            totRecord = ds.Tables("mdis").Rows.Count

            If totRecord > 0 Then
                repDt.Rows.Add()
                ledgerNo += 1
                ' The ledger sno counts parties, while main rows number items from 1 within each
                ' party.
                repDt.Rows(repDt.Rows.Count - 1).Item("sno") = ledgerNo
                repDt.Rows(repDt.Rows.Count - 1).Item("lname") = r("lname")
                repDt.Rows(repDt.Rows.Count - 1).Item("city") = r("city")
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "ledger"
            End If
            Dim billtype As String = String.Empty
            Dim number As String = String.Empty
            Dim name As String = String.Empty
            Dim allQty As Double = 0

            Dim allTotal As Double = 0
            For a = 0 To ds.Tables("mdis").Rows.Count - 1
                Dim r1 As DataRow = ds.Tables("mdis").Rows(a)

                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1).Item("sno") = a + 1
                repDt.Rows(repDt.Rows.Count - 1).Item("code") = r1("code") & ""
                repDt.Rows(repDt.Rows.Count - 1).Item("lname") = r1("itemname")
                repDt.Rows(repDt.Rows.Count - 1).Item("packing") = r1("packing") & ""

                ' In multi-unit mode, free is added to qty as a number so the printer can split it
                ' into packs. Otherwise it is kept as text, so qty 10 with free 2 is stored as
                ' "10+2".
                If Setting.MultiUnitBill = "Y" Then
                    If r1("free") <> 0 Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Val(r1("qty")) + Val(r1("free"))
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty") = r1("qty")
                    End If

                Else
                    If r1("free") <> 0 Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty") = r1("qty") & "+" & r1("free")
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty") = r1("qty")
                    End If

                End If

                repDt.Rows(repDt.Rows.Count - 1).Item("pack") = r1("pack")
                repDt.Rows(repDt.Rows.Count - 1).Item("unit") = r1("unit") & ""
                If txtItem.Text = "BATCH WISE" Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("batch") = r1("batch") & ""
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("batch") = ""
                End If
                ' StrDup builds the decimal mask. For example, Deci 2 gives "0.00".
                repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(r1("amount"), "0." & StrDup(Setting.Deci, "0"))
                totCash = totCash + r1("amount")
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "main"
                ' allQty sums this party and tq sums all parties. Both include free.
                allQty = allQty + r1("qty") + r1("free")
                tq = tq + r1("qty") + r1("free")
                allTotal = allTotal + r1("amount")
            Next
            ' A line row and then a total row close each party. Format "0" rounds the party totals
            ' to whole numbers.
            If totRecord > 0 Then
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "line"
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(allQty, "0")
                repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(allTotal, "0")
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"
            End If
        Next
        Finally
            cn.Close()
        End Try
        ' For example, 100 rows give 100 / 45 = 2.22. If that is stored as 2, the check adds a
        ' page, because 90 < 100, giving 3.
        TotalPage = repDt.Rows.Count / rowPerPage
        If TotalPage * rowPerPage < repDt.Rows.Count Then TotalPage += 1

        ' totCash is cleared because the print handler adds the main row totals again as it draws
        ' them.
        totCash = 0
        totCr = 0

        ' Printing starts at the first row of repDt and page 1.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            ' "view" disables the form and hands the document to the preview form, and "print"
            ' sends it straight to the printer. Any other value exports the report, and "email"
            ' also sends it.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = rptPrint

            ElseIf pp = "print" Then
                rptPrint.Print()
            Else
                ReportExport_ProductSummary(pp)
                If pp = "email" Then
                    Email_send()
                End If
            End If
        Else
            ' With no rows, the form is re-enabled and focus returns to the from-date box.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub


End Class
