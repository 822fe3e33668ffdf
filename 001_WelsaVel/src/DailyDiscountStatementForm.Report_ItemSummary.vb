' Builds and outputs an item-wise discount summary for the date range and filters chosen on the
' form. One parameterised query sums discount figures per item code, flag and discount-type pair.
' Each result row has its sign set by its flag and is given group and item details from a per-row
' lookup. A LINQ grouping then merges these rows per group and item. A loop turns them into repDt,
' a flat list of typed rows with group subtotals. repDt is then shown in preview, printed through
' the report_ItemSummaryPrint handler, or exported and optionally emailed, depending on pp.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class DailyDiscountStatementForm
    Inherits Form

    ''' <summary>
    ''' pp selects the output: "view" opens the preview form, "print" prints straight away, and any
    ''' other value is passed to ReportExport_ItemSummary, with "email" also calling Email_send. The
    ''' method also fills the form-level repDt, totRecord, TotalPage and net* totals, and resets the
    ''' paging counters.
    ''' </summary>
    Public Sub Report_ItemSummary(pp As String)
        ' Declared outside the Try so the Catch block can close it when any step fails.
        Dim con1 As New OleDbConnection
        Try
            Dim pd As New PrintDocument()
            Dim str As String = String.Empty

            ' The handler is attached before any output is chosen, so both the preview control and
            ' pd.Print render pages through report_ItemSummaryPrint.
            AddHandler pd.PrintPage, AddressOf report_ItemSummaryPrint

            ' Fixed page size, used below to work out TotalPage from the number of repDt rows.
            RowPerPage = 30

            ' Both branches build the same columns in different SQL dialects. The server form uses
            ' CASE and substring, the other uses iif and mid. Vamo1 and Vamo2 multiply the scheme
            ' discount by qty only when the matching vdist column is 'U'.
            If DataFrom = "server" Then
                str = "select sum(rate_qty) as gramount, sum(rate_qty_dis) as amount,sum(M.discamo1) as discamo1,sum(M.discamo2) as discamo2,sum(M.addisamo+m.bddisamo) as addisamo,sum(qty) as qt,sum(free) as fr,Vamo1= case vdist1 when 'U' then sum(qty*svdis) else sum(svdis) end,Vamo2= case vdist2 when 'U' then sum(qty*svdis1) else sum(svdis1) end,m.flag,m.code from dis m where m.date>=? AND m.Date<=? AND m.mfritem<>'DELETE' and m.mfritem<>'CANCEL'  AND (M.discamo1<>0 or M.discamo2<>0 or M.addisamo<>0 or M.bddisamo<>0 or M.svdis<>0 or M.svdis1<>0) "
            Else
                str = "select sum(rate_qty) as gramount, sum(rate_qty_dis) as amount,sum(M.discamo1) as discamo1,sum(M.discamo2) as discamo2,sum(M.addisamo+m.bddisamo) as addisamo,sum(qty) as qt,sum(free) as fr,sum(iif(vdist1='U',(qty*svdis) ,svdis)) as Vamo1,sum(iif(vdist2='U',(qty*svdis1) ,svdis1)) as Vamo2,m.flag,m.code from dis m where m.date>=? AND m.Date<=? AND m.mfritem<>'DELETE' and m.mfritem<>'CANCEL'  AND (M.discamo1<>0 or M.discamo2<>0 or M.addisamo<>0 or M.bddisamo<>0 or M.svdis<>0 or M.svdis1<>0) "
            End If

            ' Adds a filter on m.flg for the chosen report type, and adds 'L' when txtOther is
            ' "YES". For example, "SALE - S/R" with "YES" appends " and (m.flg='G' OR m.flg='R' or
            ' m.flg='L') ". Any other text in txtReportFor adds no flg filter.
            If txtReportFor.Text = "SALE" Then
                str &= " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                str &= " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                str &= " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                str &= " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                str &= " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                str &= " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            End If

            ' Matches a prefix of m.vcn whose length equals the series length. For example,
            ' mySeries "AB" becomes substring(m.vcn,1,2)=? and is bound to "AB" below.
            If Not (mySeries Is Nothing) Then
                If mySeries.Length > 0 Then
                    If DataFrom = "server" Then
                        str = str & " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                    Else
                        str = str & " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                    End If
                End If
            End If

            If Not (myMrId Is Nothing) Then
                If myMrId.Length > 0 Then
                    str = str & " and m.mr=? "
                End If
            End If

            ' The area, route and party lists go straight into the SQL text as IN lists, so each
            ' must already be a valid comma-separated list. When more than one is set, all of them
            ' must match m.codep.
            If Not (myAreaCodeList Is Nothing) Then
                If myAreaCodeList.Length > 0 Then
                    str = str & " and m.codep in (" & myAreaCodeList & ") "
                End If
            End If

            If Not (myRoutCodeList Is Nothing) Then
                If myRoutCodeList.Length > 0 Then
                    str = str & " and m.codep in (" & myRoutCodeList & ") "
                End If
            End If

            If Not (myPartyCodeList Is Nothing) Then
                If myPartyCodeList.Length > 0 Then
                    str = str & " and m.codep in (" & myPartyCodeList & ") "
                End If
            End If

            If Not (myStore Is Nothing) Then
                ' A store value of "Z" is treated the same as an empty store, so no godwon filter
                ' is added. The same test is repeated where the parameter is bound.
                If myStore.Length > 0 AndAlso myStore <> "Z" Then
                    str = str & " and m.godwon=? "
                End If
            End If

            If Not (myItemCodeList Is Nothing) Then
                If myItemCodeList.Length > 0 Then
                    str = str & " and code in(" & myItemCodeList & ") "
                End If
            End If

            ' vdist1 and vdist2 are in the GROUP BY because the CASE and iif expressions test them
            ' outside any aggregate. One item can therefore return several rows, which the LINQ
            ' grouping later merges.
            str &= " group by m.code,m.flag,m.vdist1,m.vdist2 "

            con1.ConnectionString = connectionString
            con1.Open()
            Dim cmd As New OleDbCommand
            cmd.Connection = con1
            cmd.CommandText = str
            ' OleDb binds '?' placeholders by position, not by name. Parameters must be added in
            ' the same order their clauses were appended: date from, date to, series, mr, store.
            ' Each optional one must use the same condition that added its clause.
            cmd.Parameters.AddWithValue("@df", repDateFrom)
            cmd.Parameters.AddWithValue("@dt", repDateTo)
            If Not (mySeries Is Nothing) AndAlso mySeries.Length > 0 Then cmd.Parameters.AddWithValue("@series", mySeries)
            If Not (myMrId Is Nothing) AndAlso myMrId.Length > 0 Then cmd.Parameters.AddWithValue("@mr", myMrId)
            If Not (myStore Is Nothing) AndAlso myStore.Length > 0 AndAlso myStore <> "Z" Then cmd.Parameters.AddWithValue("@store", myStore)

            Dim da As New OleDbDataAdapter(cmd)
            Dim ds As New DataSet
            ' Loads the aggregated rows into the "mdis" table. totRecord is later taken from this
            ' table's row count, not from the number of report lines.
            da.Fill(ds, "mdis")

            ' Working table with one row per query row, with signs normalised and item and group
            ' details attached. Several text columns, such as vcn, bdate, codep and city, are
            ' never filled here and stay DBNull.
            Dim dt1 As New DataTable
            dt1.Columns.Add("vcn", GetType(String))
            dt1.Columns.Add("bdate", GetType(String))
            dt1.Columns.Add("lname", GetType(String))
            dt1.Columns.Add("codep", GetType(String))
            dt1.Columns.Add("city", GetType(String))
            dt1.Columns.Add("itemname", GetType(String))
            dt1.Columns.Add("name", GetType(String))
            dt1.Columns.Add("packing", GetType(String))
            dt1.Columns.Add("unit", GetType(String))
            dt1.Columns.Add("grpname", GetType(String))
            dt1.Columns.Add("grpcode", GetType(String))
            dt1.Columns.Add("gramount", GetType(Double))
            dt1.Columns.Add("amount", GetType(Double))
            dt1.Columns.Add("qty", GetType(Double))
            dt1.Columns.Add("free", GetType(Double))
            dt1.Columns.Add("discamo1", GetType(Double))
            dt1.Columns.Add("discamo2", GetType(Double))
            dt1.Columns.Add("addisamo", GetType(Double))
            dt1.Columns.Add("vdis1", GetType(Double))
            dt1.Columns.Add("vdis2", GetType(Double))

            If ds.Tables("mdis").Rows.Count > 0 Then

                For Each ro As DataRow In ds.Tables("mdis").Rows
                    dt1.Rows.Add()
                    Dim row As DataRow = dt1.Rows(dt1.Rows.Count - 1)
                    ' Rows whose flag is "9" keep their sign, and every other flag is negated. For
                    ' example, a qt of 5 on flag "9" stays 5, but on any other flag it becomes -5.
                    If ro("flag") <> "9" Then
                        row("qty") = ro("qt") * -1
                        row("free") = ro("fr") * -1
                        row("gramount") = ro("gramount") * -1
                        row("discamo1") = ro("discamo1") * -1
                        row("discamo2") = ro("discamo2") * -1
                        row("addisamo") = ro("addisamo") * -1
                        row("vdis1") = ro("Vamo1") * -1
                        row("vdis2") = ro("Vamo2") * -1

                        ' Net amount is worked out here instead of using the query's summed amount
                        ' column. Example: gramount 1000, discamo1 50, discamo2 20, addisamo 10,
                        ' Vamo1 5, Vamo2 15 gives 1000 - 100 = 900, stored as -900 when the flag
                        ' is not "9".
                        row("amount") = (ro("gramount") - (ro("discamo1") + ro("discamo2") + ro("addisamo") + ro("Vamo1") + ro("Vamo2"))) * -1
                    Else
                        row("qty") = ro("qt")
                        row("free") = ro("fr")
                        row("gramount") = ro("gramount")
                        row("discamo1") = ro("discamo1")
                        row("discamo2") = ro("discamo2")
                        row("addisamo") = ro("addisamo")
                        row("vdis1") = ro("Vamo1")
                        row("vdis2") = ro("Vamo2")

                        row("amount") = ro("gramount") - (ro("discamo1") + ro("discamo2") + ro("addisamo") + ro("Vamo1") + ro("Vamo2"))
                    End If

                    Dim dsgrp As New DataSet
                    ' Runs once per query row on the same open connection, joining the item to its
                    ' supportall record whose sgcode is 'GROUP'. It must run before con1 is closed
                    ' below.
                    Dim daGrp As New OleDbDataAdapter("select i.code,i.name,i.billname,i.packing,i.unit,g.sname,i.gcode from items as i,supportall as g where i.code=? and g.code=i.gcode and g.sgcode='GROUP' ", con1)
                    daGrp.SelectCommand.Parameters.AddWithValue("@code", ro("code"))
                    daGrp.Fill(dsgrp, "grp")
                    If dsgrp.Tables("grp").Rows.Count > 0 Then
                        ' DataRow column lookup ignores case when no exact match exists, so
                        ' "grpName" and "itemName" write to the "grpname" and "itemname" columns
                        ' created above.
                        row("grpName") = dsgrp.Tables("grp").Rows(0)("sname")
                        row("grpCode") = dsgrp.Tables("grp").Rows(0)("gcode")
                        row("itemName") = dsgrp.Tables("grp").Rows(0)("billname")
                        row("name") = dsgrp.Tables("grp").Rows(0)("name")
                        row("packing") = dsgrp.Tables("grp").Rows(0)("packing")
                        row("unit") = dsgrp.Tables("grp").Rows(0)("unit")
                    Else
                        ' Items with no matching group record are placed under "SUSPANCE A/C".
                        ' That text is used as both group name and item name, so all such codes
                        ' merge into one group.
                        row("grpname") = "SUSPANCE A/C"
                        row("grpCode") = ""
                        row("itemName") = "SUSPANCE A/C"
                        row("name") = ""
                        row("packing") = ""
                        row("unit") = ""
                    End If
                Next
            End If
            ' The connection is only needed for the main query and the per-row lookups. Everything
            ' after this works on in-memory tables.
            con1.Close()

            totRecord = ds.Tables("mdis").Rows.Count
            repDt = New DataTable
            ' All repDt columns are untyped. The loop below writes numbers already formatted as
            ' text, and qty can hold combined text such as "12+2".
            repDt.Columns.Add("sno")
            repDt.Columns.Add("name")
            repDt.Columns.Add("lname")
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
            repDt.Columns.Add("tp") 'Type

            Dim findRowTot As String = String.Empty
            Dim lnam As String = String.Empty
            Dim inam As String = String.Empty
            Dim sno As Double = 0
            Dim line As Double = 0
            Dim img As Double = 0

            ' Form-level totals are reset on each run so a second report does not add to the
            ' first. The net* fields collect grand totals across all groups.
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

            ' Running subtotals for the current group. They are written out and reset whenever the
            ' group name changes, and written once more after the last row.
            Dim pckQt As Double = 0
            Dim pckFr As Double = 0
            Dim pckD1 As Double = 0
            Dim pckD2 As Double = 0
            Dim pckV1 As Double = 0
            Dim pckV2 As Double = 0
            Dim pckB As Double = 0
            Dim pckGr As Double = 0
            Dim pckAm As Double = 0


            ' Merges dt1 rows that share group, item name, name, packing and unit, summing each
            ' numeric column. Results are ordered by group and then item, so each group's rows
            ' arrive together. This lets the loop detect a new group by comparing with the
            ' previous group name.
            Dim sn = From p In dt1 Group By grpname = p.Field(Of String)("grpname"), itemname = p.Field(Of String)("itemname"), name = p.Field(Of String)("name"), packing = p.Field(Of String)("packing"), unit = p.Field(Of String)("unit") Into g = Group
                     Order By grpname, itemname
                     Select grpname, itemname, name, packing, unit,
                                        gramount = g.Sum(Function(p) CDbl(p.Field(Of Double)("gramount"))),
                                        amount = g.Sum(Function(p) CDbl(p.Field(Of Double)("amount"))),
                                        discamo1 = g.Sum(Function(p) CDbl(p.Field(Of Double)("discamo1"))),
                                        discamo2 = g.Sum(Function(p) CDbl(p.Field(Of Double)("discamo2"))),
                                        addisamo = g.Sum(Function(p) CDbl(p.Field(Of Double)("addisamo"))),
                                        qty = g.Sum(Function(p) CDbl(p.Field(Of Double)("qty"))),
                                        free = g.Sum(Function(p) CDbl(p.Field(Of Double)("free"))),
                                        vdis1 = g.Sum(Function(p) CDbl(p.Field(Of Double)("vdis1"))),
                                        vdis2 = g.Sum(Function(p) CDbl(p.Field(Of Double)("vdis2")))

            For Each row In sn
                ' findRowTot holds the previous row's group name, and it starts empty. The first
                ' row with a non-empty group name always opens a new group.
                If findRowTot <> row.grpname Then
                    ' sno counts groups already opened, so no subtotal is written before the first
                    ' group. For later groups, a "line" row and a "total" row close the previous
                    ' group.
                    If sno > 0 Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                        repDt.Rows.Add()
                        If pckFr > 0 Then
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = pckQt & "+" & pckFr
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = pckQt
                        End If

                        repDt.Rows(repDt.Rows.Count - 1)("gramount") = Format(pckGr, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("discamo1") = Format(pckD1, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("discamo2") = Format(pckD2, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("vdis1") = Format(pckV1, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("vdis2") = Format(pckV2, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("addisamo") = Format(pckB, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("total") = Format(pckAm, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    End If

                    ' The "main" header row carries the group's serial number and name. Its
                    ' numeric columns are filled from the current row's values.
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("sno") = sno + 1
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = row.grpname

                    ' Free quantity is shown after a plus sign only when it is positive. For
                    ' example, qty 12 with free 2 shows "12+2". Negated return rows never pass
                    ' this test, so only qty shows for them.
                    If row.free > 0 Then
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = row.qty & "+" & row.free
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = row.qty
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("gramount") = Format(row.gramount, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("discamo1") = Format(row.discamo1, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("discamo2") = Format(row.discamo2, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("addisamo") = Format(row.addisamo, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("vdis1") = Format(row.vdis1, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("vdis2") = Format(row.vdis2, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(row.amount, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"
                    sno += 1

                    ' line numbers the items within each group. It restarts here so each group's
                    ' detail rows begin again at 1.
                    line = 0
                    pckQt = 0
                    pckFr = 0
                    pckGr = 0
                    pckAm = 0
                    pckD1 = 0
                    pckD2 = 0
                    pckV1 = 0
                    pckV2 = 0
                    pckB = 0
                End If

                ' In "Detail" format each grouped item gets its own "item" row. In any other
                ' format only group headers and subtotals are produced, but the totals below are
                ' still collected.
                If repFormat = "Detail" Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("sno") = line + 1
                    repDt.Rows(repDt.Rows.Count - 1)("name") = row.name
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = row.itemname
                    repDt.Rows(repDt.Rows.Count - 1)("packing") = row.packing
                    If row.free > 0 Then
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = row.qty & "+" & row.free
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = row.qty
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("unit") = row.unit
                    repDt.Rows(repDt.Rows.Count - 1)("gramount") = Format(row.gramount, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("discamo1") = Format(row.discamo1, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("discamo2") = Format(row.discamo2, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("addisamo") = Format(row.addisamo, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("vdis1") = Format(row.vdis1, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("vdis2") = Format(row.vdis2, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(row.amount, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                End If

                ' Grand totals take every row, whatever the report format, so summary and detail
                ' runs give the same net figures.
                netQt += row.qty
                netFr += row.free
                netGr += row.gramount
                netAm += row.amount
                netD1 += row.discamo1
                netD2 += row.discamo2
                netV1 += row.vdis1
                netV2 += row.vdis2
                netB += row.addisamo

                ' Group subtotals collect every row of the current group, including the one that
                ' opened it, because the reset happens before this addition.
                pckQt += row.qty
                pckFr += row.free
                pckGr += row.gramount
                pckAm += row.amount
                pckD1 += row.discamo1
                pckD2 += row.discamo2
                pckV1 += row.vdis1
                pckV2 += row.vdis2
                pckB += row.addisamo

                ' The group name is recorded before the final-row check so the next row can tell
                ' whether its group has changed.
                findRowTot = row.grpname

                ' img counts the rows already processed, so this is true only on the last row. It
                ' writes the final group's subtotal.
                If sn.Count - 1 <= img Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                    repDt.Rows.Add()
                    If pckFr > 0 Then
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = pckQt & "+" & pckFr
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = pckQt
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("gramount") = Format(pckGr, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("discamo1") = Format(pckD1, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("discamo2") = Format(pckD2, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("vdis1") = Format(pckV1, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("vdis2") = Format(pckV2, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("addisamo") = Format(pckB, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(pckAm, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                End If
                findRowTot = row.grpname
                line += 1
                img += 1
            Next

            ' CInt rounds, so the extra check adds a page whenever rows remain. Example: 65 rows
            ' gives 65/30 = 2.17, which rounds to 2. Since 60 < 65, TotalPage becomes 3. With 45
            ' rows, 1.5 rounds to 2 and 60 >= 45, so TotalPage stays 2.
            TotalPage = CInt(repDt.Rows.Count / RowPerPage)
            If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1

            ' Paging state starts at row 1 and page 1 before any preview or print begins. totCash
            ' and totCr are cleared at the same point.
            totCash = 0.0
            totCr = 0.0
            curRow = 1
            curPage = 1

            If repDt.Rows.Count > 0 Then
                ' Preview disables this form and hands the preview form the page count, this form
                ' and the focus target. Landscape is set on the document before it is given to the
                ' preview control.
                If pp = "view" Then
                    Me.Enabled = False
                    My.Forms.PrintPriviewForm.totalPage = TotalPage
                    My.Forms.PrintPriviewForm.Show()
                    My.Forms.PrintPriviewForm.FromForm = Me
                    My.Forms.PrintPriviewForm.FromFormFocus = txtDateFrom
                    pd.DefaultPageSettings.Landscape = True
                    My.Forms.PrintPriviewForm.PrintPreviewControl1.Document = pd
                ElseIf pp = "print" Then
                    pd.DefaultPageSettings.Landscape = True
                    pd.DocumentName = "WAVES-ItemDiscSummary"
                    pd.Print()
                Else
                    ReportExport_ItemSummary(pp)
                    If pp = "email" Then
                        Email_send()
                    End If
                End If
            Else
                ' Reached when the filters leave no report rows. The form is re-enabled and focus
                ' goes back to the start date, so the user can change the range.
                MsgBox("No record found")
                Me.Enabled = True
                txtDateFrom.Focus()
            End If
        Catch ex As Exception
            ' Shows the full exception text. It then closes the connection, which may already be
            ' closed, and re-enables the form so the user can try again.
            MsgBox(ex.ToString)
            con1.Close()
            Me.Enabled = True
            txtDateFrom.Focus()
        End Try
    End Sub

End Class
