' Builds a per-voucher discount summary for the chosen date range and outputs it as a preview, a
' printout, an export or an email. Report_BillSummary first builds one aggregate SQL query, with
' server or local syntax and the form's optional filters, and runs it with positional parameters.
' It then adds party and item details to each result row with two lookups per row. Next it folds
' the rows into one display row per voucher in repDt while summing form-level totals. Last, it
' sets the page count and hands a landscape PrintDocument to the preview, printer or export path
' chosen by pp.
Imports System.Data.OleDb
Imports System.Linq.Expressions
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting



Partial Public Class DailyDiscountStatementForm
    Inherits Form

    ''' <summary>
    ''' The pp argument picks the output: "view", "print", "email", or any other value, which goes
    ''' only to ReportExport_BillSummary. The method reads the form's filter fields and
    ''' repDateFrom/repDateTo. It replaces repDt and resets the shared totals and paging counters
    ''' that later output steps read.
    ''' </summary>
    Sub Report_BillSummary(ByVal pp As String)
        ' The connection is declared outside the Try so the Catch can close it when any step
        ' fails.
        Dim cnnssr As OleDbConnection = Nothing

        Try


            Dim prtr As New PrintDocument
            Dim selectQry As String = String.Empty
            Dim cmd As OleDbCommand
            Dim ds As DataSet
            Dim dt As DataTable
            Dim rw As DataRow
            Dim filterValues As New List(Of String)

            ' The handler is attached before anything is printed, so both the preview and a direct
            ' Print render pages through report_BillSummaryPrint.
            AddHandler prtr.PrintPage, AddressOf report_BillSummaryPrint
            RowPerPage = 30
            ' The server branch uses CASE and substring. The other branch uses the Access-style
            ' iif and mid. Both queries return the same columns. Vamo1 and Vamo2 count
            ' svdis/svdis1 once per unit when vdist is 'U' (qty 10, svdis 2 gives 20) and as a
            ' flat amount otherwise (2). Only rows that carry some discount are read.
            If DataFrom = "server" Then

                selectQry = "select sum(rate_qty) as gramount, sum(rate_qty_dis) as amount," &
        "sum(M.discamo1) as discamo1,sum(M.discamo2) as discamo2,sum(M.addisamo+m.bddisamo) as addisamo,sum(qty) as qt,sum(free) as fr," &
        "sum(case when vdist1='U' then (qty*svdis) else svdis end) as Vamo1," &
        "sum(case when vdist2='U' then (qty*svdis1) else svdis1 end) as Vamo2," &
        "m.flag,m.code,m.codep,m.vcn,m.date from dis m " &
        "where m.date>=? AND m.Date<=? AND m.mfritem<>'DELETE' and m.mfritem<>'CANCEL' " &
        "AND (M.discamo1<>0 or M.discamo2<>0 or M.addisamo<>0 or M.bddisamo<>0 or M.svdis<>0 or M.svdis1<>0) "

            Else
                selectQry = "select sum(rate_qty) as gramount, sum(rate_qty_dis) as amount," &
        "sum(M.discamo1) as discamo1,sum(M.discamo2) as discamo2,sum(M.addisamo+m.bddisamo) as addisamo,sum(qty) as qt,sum(free) as fr," &
        "sum(iif(vdist1='U',(qty*svdis) ,svdis)) as Vamo1," &
        "sum(iif(vdist2='U',(qty*svdis1) ,svdis1)) as Vamo2," &
        "m.flag,m.code,m.codep,m.vcn,m.date from dis m " &
        "where m.date>=? AND m.Date<=? AND m.mfritem<>'DELETE' and m.mfritem<>'CANCEL'  " &
        "AND (M.discamo1<>0 or M.discamo2<>0 or M.addisamo<>0 or M.bddisamo<>0 or M.svdis<>0 or M.svdis1<>0) "

            End If

            ' Each report type limits m.flg to a set of codes. When txtOther is "YES", 'L' is also
            ' allowed. The IIf supplies the closing parenthesis in both cases. Text that matches
            ' none of these choices adds no flg condition, so every flag passes.
            If txtReportFor.Text = "SALE" Then
                selectQry = selectQry &
                            " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                selectQry = selectQry &
                           " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                selectQry = selectQry &
                            " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                selectQry = selectQry &
                            " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                selectQry = selectQry &
                            " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                selectQry = selectQry &
                            " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            End If

            ' OleDb binds '?' placeholders by position, not by name. filterValues therefore keeps
            ' the values in the same order as their placeholders here (series, then mr, then
            ' store), and all of them follow the two date parameters.
            If Not mySeries Is Nothing Then
                If mySeries.Length > 0 Then
                    If DataFrom = "server" Then
                        ' This is a prefix match on the voucher number: a series "AB" compares the
                        ' first 2 characters of m.vcn with "AB".
                        selectQry = selectQry & " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                    Else
                        selectQry = selectQry & " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                    End If
                    filterValues.Add(mySeries)
                End If
            End If
            If Not myMrId Is Nothing Then
                If myMrId.Length > 0 Then
                    selectQry = selectQry & " and m.mr=? "
                    filterValues.Add(myMrId)
                End If
            End If
            ' The area, route and party lists are inserted as text into IN clauses, not bound as
            ' parameters. When more than one list is set, all the conditions on m.codep are ANDed
            ' together.
            If Not myAreaCodeList Is Nothing Then
                If myAreaCodeList.Length > 0 Then
                    selectQry = selectQry & " and m.codep in (" & myAreaCodeList & ") "
                End If
            End If
            If Not myRoutCodeList Is Nothing Then
                If myRoutCodeList.Length > 0 Then
                    selectQry = selectQry & " and m.codep in (" & myRoutCodeList & ") "
                End If
            End If
            If Not myPartyCodeList Is Nothing Then
                If myPartyCodeList.Length > 0 Then
                    selectQry = selectQry & " and m.codep in (" & myPartyCodeList & ") "
                End If
            End If

            If Not myStore Is Nothing Then
                If myStore.Length > 0 Then
                    ' A store value of "Z" adds no godwon condition, so it reports every store.
                    If myStore <> "Z" Then
                        selectQry = selectQry & " and m.godwon=? "
                        filterValues.Add(myStore)
                    End If
                End If
            End If
            If Not myItemCodeList Is Nothing Then
                If myItemCodeList.Length > 0 Then
                    selectQry = selectQry & " and code in(" & myItemCodeList & ") "
                End If
            End If

            ' Grouping gives one summed row for each item, party, flag, voucher and date, and
            ' these rows are the input to the per-row lookups below.
            selectQry = selectQry & " group by m.code,m.codep,m.flag,m.vcn,m.date "
            cnnssr = New OleDbConnection
            cnnssr.ConnectionString = connectionString
            cnnssr.Open()

            cmd = New OleDbCommand
            cmd.Connection = cnnssr
            cmd.CommandText = selectQry
            ' The two dates must be added first because their placeholders come first in the WHERE
            ' clause. The parameter names only need to be distinct.
            cmd.Parameters.AddWithValue("@df", repDateFrom)
            cmd.Parameters.AddWithValue("@dt", repDateTo)
            For Each filterValue As String In filterValues
                cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, filterValue)
            Next
            Dim da As New OleDbDataAdapter(cmd)
            ds = New DataSet
            da.Fill(ds, "mdis")

            ' The working table holds one signed, detailed row per query row, and the LINQ
            ' grouping below reads from it.
            dt = New DataTable
            dt.Columns.Add("vcn", GetType(System.String))
            dt.Columns.Add("bdate", GetType(System.String))
            dt.Columns.Add("lname", GetType(System.String))
            dt.Columns.Add("codep", GetType(System.String))
            dt.Columns.Add("city", GetType(System.String))
            dt.Columns.Add("itemname", GetType(System.String))
            dt.Columns.Add("name", GetType(System.String))
            dt.Columns.Add("packing", GetType(System.String))
            dt.Columns.Add("unit", GetType(System.String))
            dt.Columns.Add("grpname", GetType(System.String))
            dt.Columns.Add("grpcode", GetType(System.String))
            'New Added Column name
            dt.Columns.Add("gramount", GetType(System.Double))
            dt.Columns.Add("amount", GetType(System.Double))
            dt.Columns.Add("qty", GetType(System.Double))
            dt.Columns.Add("free", GetType(System.Double))
            dt.Columns.Add("discamo1", GetType(System.Double))
            dt.Columns.Add("discamo2", GetType(System.Double))
            dt.Columns.Add("addisamo", GetType(System.Double))
            dt.Columns.Add("vdis1", GetType(System.Double))
            dt.Columns.Add("vdis2", GetType(System.Double))

            If ds.Tables("mdis").Rows.Count > 0 Then
                For Each rw1 As DataRow In ds.Tables("mdis").Rows

                    dt.Rows.Add()
                    rw = dt.Rows(dt.Rows.Count - 1)
                    rw("vcn") = rw1("vcn")
                    rw("bdate") = rw1("date")
                    ' Rows whose flag is not "9" are stored with the sign flipped. Net amount is
                    ' gross minus all five discounts: gross 1000 with discounts 50, 20, 10, 5 and
                    ' 0 gives 915, stored as -915 with gross -1000 unless the flag is "9".
                    If rw1("flag") <> "9" Then
                        rw("gramount") = rw1("gramount") * -1
                        rw("discamo1") = rw1("discamo1") * -1
                        rw("discamo2") = rw1("discamo2") * -1
                        rw("addisamo") = rw1("addisamo") * -1
                        rw("vdis1") = rw1("vamo1") * -1
                        rw("vdis2") = rw1("vamo2") * -1
                        rw("amount") = (rw1("gramount") - (rw1("discamo1") + rw1("discamo2") + rw1("addisamo") + rw1("vamo1") + rw1("vamo2"))) * -1
                    Else
                        rw("gramount") = rw1("gramount")
                        rw("discamo1") = rw1("discamo1")
                        rw("discamo2") = rw1("discamo2")
                        rw("addisamo") = rw1("addisamo")
                        rw("vdis1") = rw1("vamo1")
                        rw("vdis2") = rw1("vamo2")
                        rw("amount") = rw1("gramount") - (rw1("discamo1") + rw1("discamo2") + rw1("addisamo") + rw1("vamo1") + rw1("vamo2"))
                    End If
                    rw("qty") = rw1("qt")
                    rw("free") = rw1("fr")


                    ' The lookup runs on the connection that is still open, once for each
                    ' aggregated row, to fetch the party name and city for codep.
                    Dim da1 As OleDbDataAdapter = New OleDbDataAdapter("select i.id,i.lname,i.city from ledgername as i where i.id=? ", cnnssr)
                    da1.SelectCommand.Parameters.AddWithValue("@id", rw1("codep").ToString())
                    Dim ds1 As New DataSet
                    da1.Fill(ds1, "grp")
                    If ds1.Tables("grp").Rows.Count > 0 Then

                        rw("lname") = ds1.Tables("grp").Rows(0).Item("lname")
                        rw("codep") = ds1.Tables("grp").Rows(0).Item("id")
                        ' Concatenating String.Empty turns a DBNull city into an empty string, so
                        ' a missing or blank city prints as "-".
                        If Trim(ds1.Tables("grp").Rows(0).Item("city") & String.Empty).Length > 0 Then
                            rw("city") = ds1.Tables("grp").Rows(0).Item("city") & String.Empty
                        Else
                            rw("city") = "-"
                        End If
                    Else
                        ' A codep with no ledger match is shown under the placeholder name, with
                        ' blank code and city, instead of being dropped.
                        rw("lname") = "SUSPANCE A/C"
                        rw("Codep") = ""
                        rw("city") = ""
                    End If
                    ' The inner join on supportall with sgcode='GROUP' means an item whose group
                    ' record is missing also falls to the placeholder branch, even when the item
                    ' itself exists.
                    da1 = New OleDbDataAdapter("select i.code,i.name,i.billname,i.packing,i.unit,g.sname,i.gcode from items as i,supportall as g where i.code=? and g.code=i.gcode and g.sgcode='GROUP' ", cnnssr)
                    da1.SelectCommand.Parameters.AddWithValue("@code", rw1("code"))
                    ds1 = New DataSet
                    da1.Fill(ds1, "grp")
                    If ds1.Tables("grp").Rows.Count > 0 Then

                        rw("grpName") = ds1.Tables("grp").Rows(0).Item("sname")
                        rw("grpCode") = ds1.Tables("grp").Rows(0).Item("gcode")
                        rw("itemName") = ds1.Tables("grp").Rows(0).Item("billname")
                        rw("name") = ds1.Tables("grp").Rows(0).Item("name")
                        rw("packing") = ds1.Tables("grp").Rows(0).Item("packing")
                        rw("unit") = ds1.Tables("grp").Rows(0).Item("unit")

                    Else
                        rw("grpname") = "SUSPANCE A/C"
                        rw("grpCode") = ""
                        rw("itemName") = "SUSPANCE A/C"
                        rw("name") = ""
                        rw("packing") = ""
                        rw("unit") = ""

                    End If

                Next
            End If
            ' The connection stays open through the loop because the lookups reuse it. totRecord
            ' counts the aggregated query rows, not the vouchers.
            cnnssr.Close()
            totRecord = ds.Tables("mdis").Rows.Count

            ' Every report column is a string column, so amounts are stored already formatted.
            repDt = New DataTable
            repDt.Columns.Add("sno")
            repDt.Columns.Add("vcn")
            repDt.Columns.Add("date")
            repDt.Columns.Add("name")
            repDt.Columns.Add("lname")
            repDt.Columns.Add("city")
            repDt.Columns.Add("packing")
            repDt.Columns.Add("qty")
            repDt.Columns.Add("unit")
            repDt.Columns.Add("gramount")
            repDt.Columns.Add("discamo1")
            repDt.Columns.Add("discamo2")
            repDt.Columns.Add("vdis1")
            repDt.Columns.Add("vdis2")
            repDt.Columns.Add("addisamo")
            repDt.Columns.Add("total")
            repDt.Columns.Add("tp")

            Dim prvVcn As String = String.Empty
            Dim prvDate As String = String.Empty
            Dim prvLname As String = String.Empty
            Dim srNo As Double = 0
            Dim brCount As Double = 0
            ' These form-level totals are reset on each run and summed over every grouped row, so
            ' they give the grand totals of the whole report.
            Sale = 0.0
            Retu = 0.0
            totSale = 0.0
            totRetu = 0.0
            netQt = 0.0
            netFr = 0.0
            netD1 = 0.0
            netD2 = 0.0
            netV1 = 0.0
            netV2 = 0.0
            netB = 0.0
            netGr = 0.0
            netAm = 0.0
            Dim vcnQt As Double = 0.0
            Dim vcnFr As Double = 0.0
            Dim vcnDisc As Double = 0.0
            Dim vcnDisc2 As Double = 0.0
            Dim vcnVdis As Double = 0.0
            Dim vcnVdis2 As Double = 0.0
            Dim vcnAddis As Double = 0.0
            Dim vcnGross As Double = 0.0
            Dim VcnNet As Double = 0.0
            ' The rows are regrouped by voucher, date, party name and city, and the sums for each
            ' group are ordered by voucher number.
            For Each cr In (From p In dt
                            Group By vcn = p.Field(Of String)("vcn"), bdate = p.Field(Of String)("bdate"), lname = p.Field(Of String)("lname"), city = p.Field(Of String)("city") Into g = Group
                            Order By vcn
                            Select vcn, bdate, lname, city, gramount = g.Sum(Function(p) p.Field(Of Double)("gramount")) _
                                , amount = g.Sum(Function(p) p.Field(Of Double)("amount")) _
                                , discamo1 = g.Sum(Function(p) p.Field(Of Double)("discamo1")) _
                                , discamo2 = g.Sum(Function(p) p.Field(Of Double)("discamo2")) _
                                , addisamo = g.Sum(Function(p) p.Field(Of Double)("addisamo")) _
                                , qty = g.Sum(Function(p) p.Field(Of Double)("qty")) _
                                , free = g.Sum(Function(p) p.Field(Of Double)("free")) _
                                , vdis1 = g.Sum(Function(p) p.Field(Of Double)("vdis1")) _
                                , vdis2 = g.Sum(Function(p) p.Field(Of Double)("vdis2")))

                ' Only the first group of each voucher number gets a "main" row. Any later group
                ' with the same vcn (another date or party) adds only to the running totals. With
                ' rows sorted by vcn, prvVcn detects the change.
                If prvVcn <> cr.vcn Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("sno") = srNo + 1
                    repDt.Rows(repDt.Rows.Count - 1).Item("vcn") = cr.vcn
                    ' bdate was stored as a string, so it is parsed back into a date before it is
                    ' shown as day-month-two-digit-year.
                    repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(Convert.ToDateTime(cr.bdate), "dd-MM-yy")
                    repDt.Rows(repDt.Rows.Count - 1).Item("lname") = cr.lname
                    repDt.Rows(repDt.Rows.Count - 1).Item("city") = cr.city
                    ' Free units are shown together with quantity, for example qty 10 and free 2
                    ' give "10+2".
                    If cr.free > 0 Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty") = cr.qty & "+" & cr.free
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty") = cr.qty
                    End If
                    ' The format string uses Setting.Deci decimal places: with Deci 2 it becomes
                    ' "0.00", so -915 shows as "-915.00".
                    repDt.Rows(repDt.Rows.Count - 1).Item("gramount") = Format(cr.gramount, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("discamo1") = Format(cr.discamo1, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("discamo2") = Format(cr.discamo2, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("addisamo") = Format(cr.addisamo, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("vdis1") = Format(cr.vdis1, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("vdis2") = Format(cr.vdis2, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(cr.amount, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "main"
                    srNo = srNo + 1
                    'For New Added Columns Sum Value.
                    brCount = 0 : vcnQt = 0 : vcnFr = 0 : vcnGross = 0 : VcnNet = 0
                    vcnDisc = 0 : vcnDisc2 = 0 : vcnVdis = 0 : vcnVdis2 = 0 : vcnAddis = 0
                End If
                netQt = netQt + cr.qty
                netFr = netFr + cr.free
                netGr = netGr + cr.gramount
                netAm = netAm + cr.amount
                netD1 = netD1 + cr.discamo1
                netD2 = netD2 + cr.discamo2
                netV1 = netV1 + cr.vdis1
                netV2 = netV2 + cr.vdis2
                netB = netB + cr.addisamo
                vcnQt = vcnQt + cr.qty
                vcnFr = vcnFr + cr.free
                vcnGross = vcnGross + cr.gramount
                VcnNet = VcnNet + cr.amount
                vcnDisc = vcnDisc + cr.discamo1
                vcnDisc2 = vcnDisc2 + cr.discamo2
                vcnVdis = vcnVdis + cr.vdis1
                vcnVdis2 = vcnVdis2 + cr.vdis2
                vcnAddis = vcnAddis + cr.addisamo
                prvVcn = cr.vcn
                brCount = brCount + 1

            Next

            ' If TotalPage is a whole-number field, the division is rounded and the check adds any
            ' page that was lost. For example, 65 rows / 30 = 2.17 is stored as 2, and because
            ' 2*30 < 65 the count becomes 3.
            TotalPage = repDt.Rows.Count / RowPerPage
            If TotalPage * RowPerPage < repDt.Rows.Count Then
                TotalPage += 1
            End If
            ' Cash and credit totals are cleared, and the row and page cursors are set to 1 before
            ' any output path runs.
            totCash = 0.0
            totCr = 0.0
            curRow = 1
            curPage = 1

            If repDt.Rows.Count > 0 Then
                ' Preview disables this form and hands the document and page count to
                ' PrintPriviewForm, which keeps a reference back to this form and the control that
                ' should get focus.
                If pp = "view" Then
                    Me.Enabled = False
                    PrintPriviewForm.totalPage = TotalPage
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = Me.txtDateFrom
                    prtr.DefaultPageSettings.Landscape = True
                    PrintPriviewForm.PrintPreviewControl1.Document = prtr
                ElseIf pp = "print" Then
                    prtr.DefaultPageSettings.Landscape = True
                    prtr.DocumentName = "WAVES-ItemDiscSummary"
                    prtr.Print()
                Else
                    ' Every pp value other than "view" and "print" goes to the export. Only
                    ' "email" sends the exported result afterwards.
                    ReportExport_BillSummary(pp)
                    If pp = "email" Then
                        Email_send()
                    End If
                End If
            Else
                ' An empty result leaves the form enabled and puts focus back on the start-date
                ' box for a new attempt.
                MsgBox("No record found")
                Me.Enabled = True
                Me.txtDateFrom.Focus()
            End If
        Catch ex As Exception
            ' Any failure closes the connection, shows the exception and the no-record message,
            ' and gives control back to the form.
            If cnnssr IsNot Nothing Then cnnssr.Close()
            MsgBox(ex.ToString)
            MsgBox("No record found")
            Me.Enabled = True
            Me.txtDateFrom.Focus()
        End Try
    End Sub

End Class
