' Builds a discount statement from the `dis` table for the chosen date range and filters. It then
' either previews it, prints it, or passes it to the export and email routines. Summed discount
' columns come back from one grouped SQL query, and each result row gets its party and item names
' from two lookups. The rows are regrouped by vcn with LINQ, as one line per voucher or, in
' "Detail" format, a header plus item lines and a subtotal. They are written as formatted strings
' into the form-level `repDt`, tagged by row kind in `tp`. Form-level totals, `TotalPage`,
' `curRow` and `curPage` are reset and filled here before the PrintPage handler
' `report_BillSummaryPrint` or `ReportExport_BillSummary` runs.
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing

Imports System.Web
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports CyvaVio
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports MimeKit
Imports System.Data
Imports System.Data.OleDb
Imports System.IO.Compression
Imports System.Web.UI.WebControls
Imports Microsoft.AspNetCore.SignalR.Client

Partial Public Class DailyDiscountStatementForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' `pp` selects the output: "view" opens the preview, "print" prints directly, and any other
    ''' value goes to `ReportExport_BillSummary`, where "email" also sends mail afterwards.
    ''' </summary>
    Public Sub Report_BillDetail(ByVal pp As String)

        ' Declared outside the Try so the Finally block can close it even if a query fails.
        Dim cnn1 As OleDbConnection = New OleDbConnection
        Try
            ' Created on every path, but only the "view" and "print" branches use this document.
            Dim v_objPrintDoc As New Printing.PrintDocument

            Dim sqlStr As String = String.Empty


            ' Attaching the handler here means the page renderer reads `repDt` and the paging
            ' fields, which must be complete before the preview or `Print()` fires PrintPage.
            AddHandler v_objPrintDoc.PrintPage, AddressOf report_BillSummaryPrint

            ' Paging below divides the finished `repDt` row count by this value.
            RowPerPage = 30

            ' The two texts differ only in dialect: CASE/substring for the server connection,
            ' iif/mid for the other. They must keep the same columns and `?` placeholders. Rows
            ' marked DELETE or CANCEL in `mfritem`, and rows whose discount columns are all zero,
            ' are left out.
            If DataFrom = "server" Then

                ' Vamo1 applies `svdis` per unit when `vdist1` is 'U' and as a flat amount
                ' otherwise: qty 10, svdis 2 gives 20 with 'U' and 2 without. Vamo2 does the same
                ' with `vdist2` and `svdis1`.
                sqlStr = "select sum(rate_qty) as gramount, sum(rate_qty_dis) as amount,sum(M.discamo1) as discamo1,sum(M.discamo2) as discamo2,sum(M.addisamo+m.bddisamo) as addisamo,sum(qty) as qt,sum(free) as fr,sum(case when vdist1='U' then (qty*svdis) else svdis end) as Vamo1,sum(case when vdist2='U' then (qty*svdis1) else svdis1 end) as Vamo2,m.flag,m.code,m.codep,m.vcn,m.date from dis m where m.date>=? AND m.Date<=? AND m.mfritem<>'DELETE' and m.mfritem<>'CANCEL'  AND (M.discamo1<>0 or M.discamo2<>0 or M.addisamo<>0 or M.bddisamo<>0 or M.svdis<>0 or M.svdis1<>0) "
            Else
                sqlStr = "select sum(rate_qty) as gramount, sum(rate_qty_dis) as amount,sum(M.discamo1) as discamo1,sum(M.discamo2) as discamo2,sum(M.addisamo+m.bddisamo) as addisamo,sum(qty) as qt,sum(free) as fr,sum(iif(vdist1='U',(qty*svdis) ,svdis)) as Vamo1,sum(iif(vdist2='U',(qty*svdis1) ,svdis1)) as Vamo2,m.flag,m.code,m.codep,m.vcn,m.date from dis m where m.date>=? AND m.Date<=? AND m.mfritem<>'DELETE' and m.mfritem<>'CANCEL'  AND (M.discamo1<>0 or M.discamo2<>0 or M.addisamo<>0 or M.bddisamo<>0 or M.svdis<>0 or M.svdis1<>0) "
            End If

            ' Each choice opens a parenthesised OR group on `flg`, and the IIf both optionally
            ' adds 'L' and closes the parenthesis. "SALE" with "YES" appends `and (m.flg='G' or
            ' m.flg='L')`. An unmatched `txtReportFor` value adds no `flg` filter at all.
            If txtReportFor.Text = "SALE" Then
                sqlStr = sqlStr + " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                sqlStr = sqlStr + " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                sqlStr = sqlStr + " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                sqlStr = sqlStr + " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                sqlStr = sqlStr + " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                sqlStr = sqlStr + " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            End If

            ' Holds the values for the optional `?` placeholders in the order they are appended to
            ' `sqlStr`, after the two date parameters.
            Dim filterValues As New List(Of String)

            ' Compares only the first Len(mySeries) characters of vcn: with mySeries "AB" the
            ' condition becomes `substring(m.vcn,1,2)=?`.
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then

                If DataFrom = "server" Then
                    sqlStr = sqlStr + " AND substring(m.vcn,1," + CStr(Len(mySeries)) + ")=? "
                Else
                    sqlStr = sqlStr + " AND mid(m.vcn,1," + CStr(Len(mySeries)) + ")=? "
                End If
                filterValues.Add(mySeries)

            End If

            If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then
                sqlStr = sqlStr + " and m.mr=? "
                filterValues.Add(myMrId)
            End If

            ' The area, route and party lists are inserted as IN-list text, not parameters, so
            ' each must already be a valid comma-separated list. Each is ANDed separately on
            ' codep, so when several are set, codep must appear in all of them.
            If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
                sqlStr = sqlStr + " and m.codep in (" + myAreaCodeList + ") "
            End If

            If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
                sqlStr = sqlStr + " and m.codep in (" + myRoutCodeList + ") "
            End If

            If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
                sqlStr = sqlStr + " and m.codep in (" + myPartyCodeList + ") "
            End If

            ' A store value of "Z" skips the godwon filter.
            If myStore IsNot Nothing AndAlso myStore.Length > 0 AndAlso myStore <> "Z" Then
                sqlStr = sqlStr + " and m.godwon=? "
                filterValues.Add(myStore)
            End If

            If myItemCodeList IsNot Nothing AndAlso myItemCodeList.Length > 0 Then
                sqlStr = sqlStr + " and code in(" + myItemCodeList + ") "
            End If

            ' One result row per combination of code, codep, flag, vcn and date. The same voucher
            ' can therefore return several rows, which are merged again later.
            sqlStr = sqlStr + " group by m.code,m.codep,m.flag,m.vcn,m.date "

            cnn1.ConnectionString = connectionString
            cnn1.Open()

            Dim cmd As New OleDbCommand
            cmd.Connection = cnn1
            cmd.CommandText = sqlStr
            ' OleDb binds `?` placeholders by position, not name, so these two must stay first to
            ' match the two date conditions.
            cmd.Parameters.AddWithValue("@df", repDateFrom)
            cmd.Parameters.AddWithValue("@dt", repDateTo)
            For Each filterValue As String In filterValues
                ' Names like "@p2" come from the running count and are only labels; the loop order
                ' alone decides which `?` each value fills.
                cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, filterValue)
            Next

            Dim da As New OleDbDataAdapter(cmd)

            Dim ds As New DataSet
            da.Fill(ds, "mdis")

            ' Sums are stored as Double so the LINQ grouping below can read them with Field(Of
            ' Double). Lookup results are stored as strings.
            Dim grpTable As New DataTable
            grpTable.Columns.Add("vcn", GetType(String))
            grpTable.Columns.Add("bdate", GetType(String))
            grpTable.Columns.Add("lname", GetType(String))
            grpTable.Columns.Add("codep", GetType(String))
            grpTable.Columns.Add("city", GetType(String))
            grpTable.Columns.Add("itemname", GetType(String))
            grpTable.Columns.Add("name", GetType(String))
            grpTable.Columns.Add("packing", GetType(String))
            grpTable.Columns.Add("unit", GetType(String))
            grpTable.Columns.Add("grpname", GetType(String))
            grpTable.Columns.Add("grpcode", GetType(String))
            grpTable.Columns.Add("gramount", GetType(Double))
            grpTable.Columns.Add("amount", GetType(Double))
            grpTable.Columns.Add("qty", GetType(Double))
            grpTable.Columns.Add("free", GetType(Double))
            grpTable.Columns.Add("discamo1", GetType(Double))
            grpTable.Columns.Add("discamo2", GetType(Double))
            grpTable.Columns.Add("addisamo", GetType(Double))
            grpTable.Columns.Add("vdis1", GetType(Double))
            grpTable.Columns.Add("vdis2", GetType(Double))

            If ds.Tables("mdis").Rows.Count > 0 Then
                For Each r As DataRow In ds.Tables("mdis").Rows
                    grpTable.Rows.Add()
                    ' Fills the row just added, one per SQL row, before any regrouping.
                    With grpTable.Rows(grpTable.Rows.Count - 1)
                        .Item("vcn") = r.Item("vcn")
                        .Item("bdate") = r.Item("date")
                        ' Rows whose flag is not "9" get every amount negated, so they subtract in
                        ' the voucher and grand totals. Net amount is gross minus all five
                        ' discounts: gramount 1000 with discounts 50, 20, 10, 5, 0 gives 915, or
                        ' -915 when negated.
                        If r.Item("flag") <> "9" Then
                            .Item("gramount") = r.Item("gramount") * -1
                            .Item("discamo1") = r.Item("discamo1") * -1
                            .Item("discamo2") = r.Item("discamo2") * -1
                            .Item("addisamo") = r.Item("addisamo") * -1
                            .Item("vdis1") = r.Item("vamo1") * -1
                            .Item("vdis2") = r.Item("vamo2") * -1
                            .Item("amount") = (r.Item("gramount") - (r.Item("discamo1") + r.Item("discamo2") + r.Item("addisamo") + r.Item("vamo1") + r.Item("vamo2"))) * -1
                        Else
                            .Item("gramount") = r.Item("gramount")
                            .Item("discamo1") = r.Item("discamo1")
                            .Item("discamo2") = r.Item("discamo2")
                            .Item("addisamo") = r.Item("addisamo")
                            .Item("vdis1") = r.Item("vamo1")
                            .Item("vdis2") = r.Item("vamo2")
                            .Item("amount") = r.Item("gramount") - (r.Item("discamo1") + r.Item("discamo2") + r.Item("addisamo") + r.Item("vamo1") + r.Item("vamo2"))
                        End If

                        ' Quantity and free quantity are copied unchanged whatever the flag, so
                        ' only money columns change sign.
                        .Item("qty") = r.Item("qt")
                        .Item("free") = r.Item("fr")

                        ' One lookup per result row on the still-open connection. A codep with no
                        ' ledgername match becomes "SUSPANCE A/C" with blank codep and city.
                        Dim da1 As New OleDbDataAdapter("select i.id,i.lname,i.city from ledgername as i where i.id=? ", cnn1)
                        da1.SelectCommand.Parameters.AddWithValue("@id", r.Item("codep") & String.Empty)
                        Dim ds1 As New DataSet
                        da1.Fill(ds1, "grp")
                        If ds1.Tables("grp").Rows.Count > 0 Then
                            .Item("lname") = ds1.Tables("grp").Rows(0).Item("lname")
                            .Item("codep") = ds1.Tables("grp").Rows(0).Item("id")
                            ' A city that is null or only spaces is shown as "-", which differs
                            ' from the blank city used when the ledger is not found.
                            If Trim(ds1.Tables("grp").Rows(0).Item("city") & String.Empty).Length > 0 Then
                                .Item("city") = ds1.Tables("grp").Rows(0).Item("city") & String.Empty
                            Else
                                .Item("city") = "-"
                            End If
                        Else
                            .Item("lname") = "SUSPANCE A/C"
                            .Item("Codep") = ""
                            .Item("city") = ""
                        End If

                        ' The item code is placed into the SQL text as-is, so its value must read
                        ' as a valid literal for the `items.code` column. An item without a
                        ' matching 'GROUP' row in supportall falls back to "SUSPANCE A/C" for both
                        ' group and item name.
                        Dim da2 As New OleDbDataAdapter("select i.code,i.name,i.billname,i.packing,i.unit,g.sname,i.gcode from items as i,supportall as g where i.code=" & r.Item("code") & " and g.code=i.gcode and g.sgcode='GROUP' ", cnn1)
                        Dim ds2 As New DataSet
                        da2.Fill(ds2, "grp")
                        If ds2.Tables("grp").Rows.Count > 0 Then
                            .Item("grpName") = ds2.Tables("grp").Rows(0).Item("sname")
                            .Item("grpCode") = ds2.Tables("grp").Rows(0).Item("gcode")
                            .Item("itemName") = ds2.Tables("grp").Rows(0).Item("billname")
                            .Item("name") = ds2.Tables("grp").Rows(0).Item("name")
                            .Item("packing") = ds2.Tables("grp").Rows(0).Item("packing")
                            .Item("unit") = ds2.Tables("grp").Rows(0).Item("unit")
                        Else
                            .Item("grpname") = "SUSPANCE A/C"
                            .Item("grpCode") = ""
                            .Item("itemName") = "SUSPANCE A/C"
                            .Item("name") = ""
                            .Item("packing") = ""
                            .Item("unit") = ""
                        End If

                    End With
                Next

            End If

            ' All data has been read, so the connection closes before the report rows are built.
            ' The Finally block's second Close on an already closed OleDbConnection does nothing.
            cnn1.Close()

            ' Counts grouped SQL rows, not the printed lines in `repDt`.
            totRecord = ds.Tables("mdis").Rows.Count


            ' Every column here is untyped and so holds strings. `tp` tags each row as "main"
            ' (voucher header), "item", "line" (separator) or "total" (voucher subtotal).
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

            Dim entryNoOld As String = String.Empty
            Dim grpCodeOld As String = String.Empty
            Dim sno As Double = 0

            ' The form-level totals are zeroed so a repeated run does not add onto the previous
            ' report.
            Sale = 0
            Retu = 0
            totSale = 0
            totRetu = 0

            netQt = 0
            netFr = 0
            netD1 = 0
            netD2 = 0
            netV1 = 0
            netV2 = 0
            netB = 0
            netGr = 0
            netAm = 0

            ' f1 numbers the vouchers across the report. f2 to f10 are per-voucher subtotals of
            ' gross, net, qty, free, the two discounts, the two Vamo discounts and addisamo,
            ' cleared at each new voucher.
            Dim f1 As Double = 0
            Dim f2 As Double = 0
            Dim f3 As Double = 0
            Dim f4 As Double = 0
            Dim f5 As Double = 0
            Dim f6 As Double = 0
            Dim f7 As Double = 0
            Dim f8 As Double = 0
            Dim f9 As Double = 0
            Dim f10 As Double = 0

            Dim newTable As IEnumerable(Of Object)

            ' "Detail" groups by voucher plus item description, giving one line per item per
            ' voucher. Any other format groups only by voucher, date, party and city. Groups that
            ' share a vcn but differ in another key stay separate and sort together, since
            ' ordering is by vcn only.
            If repFormat = "Detail" Then
                newTable = From p In grpTable
                           Group p By vcn = p.Field(Of String)("vcn"),
                                      bdate = p.Field(Of String)("bdate"),
                                      lname = p.Field(Of String)("lname"),
                                      city = p.Field(Of String)("city"),
                                      itemname = p.Field(Of String)("itemname"),
                                      name = p.Field(Of String)("name"),
                                      packing = p.Field(Of String)("packing"),
                                      unit = p.Field(Of String)("unit") Into g = Group
                           Order By vcn
                           Select vcn, bdate, lname, city, itemname, name, packing, unit,
                                  gramount = g.Sum(Function(p As DataRow) p.Field(Of Double)("gramount")),
                                  amount = g.Sum(Function(p As DataRow) p.Field(Of Double)("amount")),
                                  discamo1 = g.Sum(Function(p As DataRow) p.Field(Of Double)("discamo1")),
                                  discamo2 = g.Sum(Function(p As DataRow) p.Field(Of Double)("discamo2")),
                                  addisamo = g.Sum(Function(p As DataRow) p.Field(Of Double)("addisamo")),
                                  qty = g.Sum(Function(p As DataRow) p.Field(Of Double)("qty")),
                                  free = g.Sum(Function(p As DataRow) p.Field(Of Double)("free")),
                                  vdis1 = g.Sum(Function(p As DataRow) p.Field(Of Double)("vdis1")),
                                  vdis2 = g.Sum(Function(p As DataRow) p.Field(Of Double)("vdis2"))
            Else
                newTable = From p In grpTable
                           Group p By vcn = p.Field(Of String)("vcn"),
                                      bdate = p.Field(Of String)("bdate"),
                                      lname = p.Field(Of String)("lname"),
                                      city = p.Field(Of String)("city") Into g = Group
                           Order By vcn
                           Select vcn, bdate, lname, city,
                                  gramount = g.Sum(Function(p As DataRow) p.Field(Of Double)("gramount")),
                                  amount = g.Sum(Function(p As DataRow) p.Field(Of Double)("amount")),
                                  discamo1 = g.Sum(Function(p As DataRow) p.Field(Of Double)("discamo1")),
                                  discamo2 = g.Sum(Function(p As DataRow) p.Field(Of Double)("discamo2")),
                                  addisamo = g.Sum(Function(p As DataRow) p.Field(Of Double)("addisamo")),
                                  qty = g.Sum(Function(p As DataRow) p.Field(Of Double)("qty")),
                                  free = g.Sum(Function(p As DataRow) p.Field(Of Double)("free")),
                                  vdis1 = g.Sum(Function(p As DataRow) p.Field(Of Double)("vdis1")),
                                  vdis2 = g.Sum(Function(p As DataRow) p.Field(Of Double)("vdis2"))
            End If

            ' Materialising the list lets Count and ElementAt below index it without re-running
            ' the query. The anonymous members are reached through late binding on Object.
            newTable = newTable.ToList()
            Dim rIdx As Integer = 0
            For Each r In newTable
                ' A header row is written only when vcn changes from the previous group. Groups
                ' sharing a vcn therefore get one header, and the subtotals restart only here.
                If entryNoOld <> r.vcn Then

                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("sno") = f1 + 1
                    repDt.Rows(repDt.Rows.Count - 1).Item("vcn") = r.vcn
                    ' bdate was stored as text from the date column, so it is parsed back to a
                    ' DateTime before formatting as dd-MM-yy.
                    repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(Convert.ToDateTime(r.bdate), "dd-MM-yy")
                    repDt.Rows(repDt.Rows.Count - 1).Item("lname") = r.lname
                    repDt.Rows(repDt.Rows.Count - 1).Item("city") = r.city
                    ' Free quantity is shown joined to the quantity, so qty 10 with free 2 reads
                    ' "10+2".
                    If r.free > 0 Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty") = CStr(r.qty) & "+" & CStr(r.free)
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty") = r.qty
                    End If
                    ' Setting.Deci sets the number of decimals: with 2 the pattern is "0.00" and
                    ' 915 prints as "915.00".
                    repDt.Rows(repDt.Rows.Count - 1).Item("gramount") = Format(r.gramount, "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("discamo1") = Format(r.discamo1, "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("discamo2") = Format(r.discamo2, "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("addisamo") = Format(r.addisamo, "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("vdis1") = Format(r.vdis1, "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("vdis2") = Format(r.vdis2, "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(r.amount, "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "main"

                    f1 = f1 + 1
                    sno = 0
                    f2 = 0
                    f3 = 0
                    f4 = 0
                    f5 = 0
                    f6 = 0
                    f7 = 0
                    f8 = 0
                    f9 = 0
                    f10 = 0
                End If

                ' The item line puts the item's bill name in the lname column and numbers items
                ' within the voucher with sno, which restarts at zero on each header.
                If repFormat = "Detail" Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("sno") = sno + 1
                    repDt.Rows(repDt.Rows.Count - 1).Item("name") = r.name
                    repDt.Rows(repDt.Rows.Count - 1).Item("lname") = r.itemname
                    repDt.Rows(repDt.Rows.Count - 1).Item("packing") = r.packing
                    If r.free > 0 Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty") = CStr(r.qty) & "+" & CStr(r.free)
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty") = r.qty
                    End If
                    repDt.Rows(repDt.Rows.Count - 1).Item("unit") = r.unit
                    repDt.Rows(repDt.Rows.Count - 1).Item("gramount") = Format(r.gramount, "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("discamo1") = Format(r.discamo1, "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("discamo2") = Format(r.discamo2, "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("addisamo") = Format(r.addisamo, "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("vdis1") = Format(r.vdis1, "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("vdis2") = Format(r.vdis2, "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(r.amount, "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "item"



                End If

                ' The net totals cover every group in the report; f2 to f10 cover only the current
                ' voucher.
                netQt = netQt + r.qty
                netFr = netFr + r.free
                netGr = netGr + r.gramount
                netAm = netAm + r.amount

                netD1 = netD1 + r.discamo1
                netD2 = netD2 + r.discamo2
                netV1 = netV1 + r.vdis1
                netV2 = netV2 + r.vdis2
                netB = netB + r.addisamo


                f4 = f4 + r.qty
                f5 = f5 + r.free
                f2 = f2 + r.gramount
                f3 = f3 + r.amount

                f6 = f6 + r.discamo1
                f7 = f7 + r.discamo2
                f8 = f8 + r.vdis1
                f9 = f9 + r.vdis2
                f10 = f10 + r.addisamo


                entryNoOld = r.vcn


                ' The subtotal rows are written in "Detail" format only. They follow a voucher's
                ' last item, found by looking ahead to the next element's vcn, or after the final
                ' element, so each voucher ends with a "line" row and then a "total" row.
                If repFormat = "Detail" Then
                    If newTable.Count() - 1 > rIdx Then
                        If r.vcn <> newTable.ElementAt(rIdx + 1).vcn Then
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "line"
                            repDt.Rows.Add()

                            If f5 > 0 Then
                                repDt.Rows(repDt.Rows.Count - 1).Item("qty") = CStr(f4) & "+" & CStr(f5)
                            Else
                                repDt.Rows(repDt.Rows.Count - 1).Item("qty") = f4
                            End If

                            repDt.Rows(repDt.Rows.Count - 1).Item("gramount") = Format(f2, "0." + New String("0", Setting.Deci))
                            repDt.Rows(repDt.Rows.Count - 1).Item("discamo1") = Format(f6, "0." + New String("0", Setting.Deci))
                            repDt.Rows(repDt.Rows.Count - 1).Item("discamo2") = Format(f7, "0." + New String("0", Setting.Deci))
                            repDt.Rows(repDt.Rows.Count - 1).Item("addisamo") = Format(f10, "0." + New String("0", Setting.Deci))
                            repDt.Rows(repDt.Rows.Count - 1).Item("vdis1") = Format(f8, "0." + New String("0", Setting.Deci))
                            repDt.Rows(repDt.Rows.Count - 1).Item("vdis2") = Format(f9, "0." + New String("0", Setting.Deci))
                            repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(f3, "0." + New String("0", Setting.Deci))

                            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"

                        End If
                    Else
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "line"
                        repDt.Rows.Add()
                        If f5 > 0 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("qty") = CStr(f4) & "+" & CStr(f5)
                        Else
                            repDt.Rows(repDt.Rows.Count - 1).Item("qty") = f4
                        End If

                        repDt.Rows(repDt.Rows.Count - 1).Item("gramount") = Format(f2, "0." + New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("discamo1") = Format(f6, "0." + New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("discamo2") = Format(f7, "0." + New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("addisamo") = Format(f10, "0." + New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("vdis1") = Format(f8, "0." + New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("vdis2") = Format(f9, "0." + New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(f3, "0." + New String("0", Setting.Deci))

                        repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"

                    End If
                End If

                ' rIdx must track the loop position exactly, because the look-ahead reads the
                ' element at rIdx + 1.
                sno = sno + 1
                rIdx = rIdx + 1

            Next

            ' Adding one page when pages × RowPerPage still falls short of the row count rounds
            ' the page count up. With a whole-number TotalPage, 65 rows give 65/30 ≈ 2.17, stored
            ' as 2, and since 60 < 65 it becomes 3.
            TotalPage = repDt.Rows.Count / RowPerPage

            If TotalPage * RowPerPage < repDt.Rows.Count Then
                TotalPage = TotalPage + 1
            End If

            'cash
            totCash = 0

            'credit
            totCr = 0

            ' The page renderer starts from the first row and page on every run.
            curRow = 1
            curPage = 1

            If repDt.Rows.Count > 0 Then
                ' Preview and print both use landscape. The preview disables this form and
                ' receives this form and txtDateFrom as its FromForm and FromFormFocus.
                If pp = "view" Then
                    Me.Enabled = False
                    PrintPriviewForm.totalPage = TotalPage
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = txtDateFrom
                    v_objPrintDoc.DefaultPageSettings.Landscape = True
                    PrintPriviewForm.PrintPreviewControl1.Document = v_objPrintDoc

                ElseIf pp = "print" Then
                    v_objPrintDoc.DefaultPageSettings.Landscape = True
                    v_objPrintDoc.DocumentName = "WAVES-ItemDiscSummary"
                    v_objPrintDoc.Print()
                Else
                    ' Any other `pp` value goes to the export routine. Email_send runs only after
                    ' that export finishes, and only for "email".
                    ReportExport_BillSummary(pp)

                    If pp = "email" Then
                        Email_send()
                    End If
                End If
            Else
                ' An empty result, with no `repDt` rows, re-enables the form and returns focus to
                ' the date field instead of producing output.
                MsgBox("No record found")
                Me.Enabled = True
                txtDateFrom.Focus()
            End If


        Catch ex As Exception
            ' Any failure shows the exception text and then follows the same path as an empty
            ' result, re-enabling the form and focusing txtDateFrom.
            MsgBox(ex.ToString)
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        Finally
            cnn1.Close()
        End Try


    End Sub

End Class
