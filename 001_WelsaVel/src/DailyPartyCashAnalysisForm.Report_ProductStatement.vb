' Builds the product statement into repDt from one query that fetches every matching sale line,
' then splits those lines by party. Each row's kind is tagged in the tp column. Each party opens
' with a ledger row and lists its lines voucher by voucher. Each voucher is closed by a billline
' row and a billtotal row, and each party by a line row and a total row. The form-level state
' (repDt, totalPage, curRow, curPage) is filled first, and only then is docToPrint handed to the
' preview, the printer or the export chosen by pp.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class DailyPartyCashAnalysisForm
    Inherits System.Windows.Forms.Form


    Public Sub Report_ProductStatement(ByVal pp As String)
        Dim docToPrint As New PrintDocument
        Dim strQry As String = String.Empty
        ' The page handler is attached now, but no page is drawn until the document is previewed
        ' or printed at the end, after repDt and the page counters are ready.
        AddHandler docToPrint.PrintPage, AddressOf report_ProductStatementPrint
        ' This page size also sets the totalPage count after the build.
        rowPerPage = 45
        ' Every column is untyped, and the tp column marks what kind of row each one is.
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("vcn")
        repDt.Columns.Add("date")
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
        Try

            cn.ConnectionString = connectionString
            cn.Open()
            ' myPartyId is spliced in as SQL text, so it must already be a comma-separated list of
            ' quoted ids; the same list filters the sale lines below.
            strQry = "select lname,id,city from ledgername where id in (" & myPartyId & ") ORDER by lname"

            Dim da As New OleDbDataAdapter(strQry, cn)
            Dim ds As New DataSet
            da.Fill(ds, "ledger")
            ' A list that begins with an empty quoted id gets an extra placeholder party with
            ' empty id and city, so lines whose codep is empty still get a section.
            If Microsoft.VisualBasic.Left(myPartyId, 2) = "''" Then
                ds.Tables("ledger").Rows.Add()
                ds.Tables("ledger").Rows(ds.Tables("ledger").Rows.Count - 1).Item("lname") = "SUSPANCEA/C"
                ds.Tables("ledger").Rows(ds.Tables("ledger").Rows.Count - 1).Item("city") = ""
                ds.Tables("ledger").Rows(ds.Tables("ledger").Rows.Count - 1).Item("ID") = ""
            End If
            ' Both selects join items on code for the display fields; only BATCH WISE reads
            ' m.batch, and the row loop reads it back only in that mode.
            If txtItem.Text = "BATCH WISE" Then
                strQry = "select M.rate_qty_dis as amount,M.qty,M.free,M.pack,m.codep,m.flag,m.code,m.batch,m.vcn,m.date,i.unit,i.billname,i.packing,i.name from dis m,items i where i.code=m.code and m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' "
            Else

                strQry = "select M.rate_qty_dis as amount,M.qty,M.free,m.pack,m.codep,m.flag,m.code,m.date,m.vcn,i.unit,i.billname,i.packing,i.name from dis m,items i where i.code=m.code and m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' "
            End If

            ' Both IIf outcomes close the bracket this branch opens, with txtOther = YES also
            ' admitting flg 'L'; any other txtReportFor text adds no flg condition.
            If txtReportFor.Text = "SALE" Then
                strQry = strQry & " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                strQry = strQry & " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                strQry = strQry & " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                strQry = strQry & " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                strQry = strQry & " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                strQry = strQry & " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            End If
            ' Keeps vouchers whose number starts with mySeries; its ? placeholder is bound third,
            ' after the two dates.
            If Not mySeries Is Nothing AndAlso mySeries.Length > 0 Then
                If DataFrom = "server" Then
                    strQry = strQry & " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                Else
                    strQry = strQry & " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If
            End If
            If Not myMrCodeList Is Nothing AndAlso myMrCodeList.Length > 0 Then
                strQry = strQry & " and m.mr in (" & myMrCodeList & ") "
            End If
            If Not myAreaCodeList Is Nothing AndAlso myAreaCodeList.Length > 0 Then
                strQry = strQry & " and m.codep in (" & myAreaCodeList & ") "
            End If
            If Not myRoutCodeList Is Nothing AndAlso myRoutCodeList.Length > 0 Then
                strQry = strQry & " and m.codep in (" & myRoutCodeList & ") "
            End If
            ' The party filter uses the inline id list, so one query returns all parties' lines
            ' and the loop below splits them by codep.
            If Not myPartyId Is Nothing AndAlso myPartyId.Length > 0 Then
                strQry = strQry & " and m.codep IN (" & myPartyId & ") "
            End If
            If Not myItemCodeList Is Nothing AndAlso myItemCodeList.Length > 0 Then
                strQry = strQry & " and m.code in(" & myItemCodeList & ") "
            End If
            strQry = strQry & " order by m.vcn,m.date "

            Dim cmd As New OleDbCommand

            cmd.Connection = cn
            cmd.CommandText = strQry
            ' OLE DB binds the ? marks by position, so the dates and then the series must be added
            ' in placeholder order, with the series added under the same condition that added its
            ' placeholder.
            cmd.Parameters.AddWithValue("@df", repDateFrom)
            cmd.Parameters.AddWithValue("@dt", repDateTo)
            If Not mySeries Is Nothing AndAlso mySeries.Length > 0 Then
                cmd.Parameters.AddWithValue("@series", mySeries)
            End If


            Dim da1 As New OleDbDataAdapter(cmd)
            Dim ds2 As New DataSet
            da1.Fill(ds2, "mdis")
            cn.Close()


            Dim i As Integer = 0
            Dim preVcn As String = String.Empty
            ' cCSPAmt and billCount cover the current voucher, while cQty and cAmt cover the
            ' current party.
            Dim cCSPAmt As Double = 0.0
            Dim billCount As Double = 0.0
            Dim cQty As Double = 0.0
            Dim cAmt As Double = 0.0

            For Each dtr As DataRow In ds.Tables("ledger").Rows
                ' The id is wrapped in quotes, so the placeholder party matches codep=''. This
                ' count decides whether the party gets its header and closing rows.
                totRecord = ds2.Tables("mdis").Select("codep='" & dtr!id & "'").Count
                If totRecord > 0 Then
                    i = i + 1
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("sno") = i
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = dtr!lname
                    repDt.Rows(repDt.Rows.Count - 1)("city") = dtr!city
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"

                End If
                preVcn = String.Empty
                cQty = 0
                cAmt = 0
                billCount = 0
                cCSPAmt = 0
                ' Sorting by vcn keeps each voucher's lines together, so a change of vcn marks a
                ' new bill.
                For Each dtrx As DataRow In ds2.Tables("mdis").Select("codep='" & dtr!id & "'", "vcn")
                    ' A new voucher first closes the previous one, if it had lines, with billline
                    ' and billtotal rows, then adds a row carrying vcn and date. Lines V1, V1, V2
                    ' give: V1 line, line, billline, billtotal, V2 line.
                    If preVcn <> dtrx!vcn Then
                        If billCount > 0 Then
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("tp") = "billline"
                            repDt.Rows.Add()
                            ' The voucher total is rounded to a whole number.
                            repDt.Rows(repDt.Rows.Count - 1)("total") = Format(cCSPAmt, "0")
                            repDt.Rows(repDt.Rows.Count - 1)("tp") = "billtotal"
                            cCSPAmt = 0
                            billCount = 0
                        End If
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("vcn") = dtrx!vcn & ""
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dtrx!date, "dd-MM-yy")

                    Else
                        repDt.Rows.Add()
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("code") = dtrx!name & ""
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = dtrx!billname
                    repDt.Rows(repDt.Rows.Count - 1)("packing") = dtrx!packing & ""
                    ' With multi-unit billing, free goods are added into qty; otherwise they show
                    ' as text, so qty 10 with free 2 becomes 12 or "10+2".
                    If Setting.MultiUnitBill = "Y" Then
                        If dtrx!free <> 0 Then
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = Val(dtrx!qty) + Val(dtrx!free)
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = dtrx!qty
                        End If
                    Else
                        If dtrx!free <> 0 Then
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = dtrx!qty & "+" & dtrx!free
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = dtrx!qty
                        End If
                    End If

                    repDt.Rows(repDt.Rows.Count - 1)("pack") = dtrx!pack
                    repDt.Rows(repDt.Rows.Count - 1)("unit") = dtrx!unit & ""
                    If Me.txtItem.Text = "BATCH WISE" Then
                        repDt.Rows(repDt.Rows.Count - 1)("batch") = dtrx!batch & ""
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("batch") = ""
                    End If
                    ' Setting.Deci sets the decimals, so with Deci = 2 an amount of 7.5 shows as
                    ' "7.50".
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(dtrx!amount, "0." & New String("0", Setting.Deci))
                    totCash = totCash + dtrx!amount
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"
                    ' qty plus free feeds the party total and tq; tq runs across all parties and
                    ' is reset only on failure.
                    cQty = cQty + dtrx!qty + dtrx!free
                    tq = tq + dtrx!qty + dtrx!free
                    cAmt = cAmt + dtrx!amount
                    cCSPAmt = cCSPAmt + dtrx!amount
                    billCount = billCount + 1
                    preVcn = dtrx!vcn
                Next

                ' The last voucher has no following change of vcn, so it is closed here. The
                ' party's line and total rows follow, with qty and amount rounded to whole
                ' numbers.
                If totRecord > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "billline"

                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(cCSPAmt, "0")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "billtotal"
                    cCSPAmt = 0

                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(cQty, "0")
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(cAmt, "0")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                End If
            Next

        Catch ex As Exception
            ' On failure, totCash and tq reset, the form is re-enabled and the method exits.
            ' Finally still closes the connection, and nothing is previewed, printed or exported.
            MsgBox(ex.Message)
            totCash = 0.0
            tq = 0
            Me.Enabled = True
            txtDateFrom.Focus()
            Exit Sub
        Finally
            cn.Close()
        End Try

        ' If totalPage holds a whole number, 91 rows give 91/45 ≈ 2.02, which is stored as 2.
        ' Since 2 × 45 = 90 < 91, it becomes 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If
        ' Clearing totCash here means the sum built up during the loop does not carry past this
        ' point; curRow and curPage then start at row 1 of page 1.
        totCash = 0.0
        totCr = 0.0
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then

            ' The form stays disabled while the preview is open, and the preview receives this
            ' form and txtDateFrom.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = docToPrint

            ElseIf pp = "print" Then
                docToPrint.Print()
            Else
                ' Any other pp value exports the report, and "email" also sends that export.
                ReportExport_ProductStatement(pp)
                If pp = "email" Then
                    Email_send()
                End If
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If

    End Sub


End Class
