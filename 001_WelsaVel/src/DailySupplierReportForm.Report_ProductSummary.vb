' Builds a product-wise summary for each selected party, then previews it, prints it or hands it
' to an export routine. The selected parties are loaded first, sorted by name. For each party, an
' aggregate query runs against dis with the chosen filters. Rows whose flag is not "5" are
' negated, item codes are turned into names through itemDt, and LINQ regroups the rows. The
' results go into the shared repDt as rows tagged "ledger", "main", "line" and "total". The
' report_ProductSummaryPrint handler then pages through repDt using rowPerPage, totalPage, curRow
' and curPage, which are set at the end of this method.
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.FileIO
Imports Newtonsoft.Json
Imports System.Net.Mail
Partial Public Class DailySupplierReportForm
    Sub Report_ProductSummary(ByVal pp As String)
        Dim report As PrintDocument
        Dim strSql As String = String.Empty
        report = New PrintDocument
        AddHandler report.PrintPage, AddressOf report_ProductSummaryPrint
        ' Every row added to repDt, headings and total rows included, counts toward this limit
        ' when the page count is worked out at the bottom.
        rowPerPage = 45
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("code")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("packing")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("qty1")
        repDt.Columns.Add("qty2")
        repDt.Columns.Add("pack")
        repDt.Columns.Add("unit")
        repDt.Columns.Add("total")
        repDt.Columns.Add("tp")

        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Dim myAmtFld As String
        ' By default the amount includes the three tax columns; setting "B" uses the amount before
        ' tax.
        myAmtFld = "m.ammmount+m.sgstt+m.cgstt+m.igstt"
        If Setting.ReportAmountBeforeAfterTax = "B" Then
            myAmtFld = "m.ammmount"
        End If
        ' myPartyId is spliced in as a ready-made IN list. Sorting by lname sets the order in
        ' which parties appear in the report.
        strSql = "select lname,id,city from ledgername where id in (" & myPartyId & ") ORDER by lname"

        Dim da As New OleDbDataAdapter(strSql, con)
        Dim dsLedger As New DataSet
        Try
            da.Fill(dsLedger, "ledger")
        Finally
            con.Close()
        End Try
        ' When the party list begins with a quoted empty id, an extra ledger row with an empty id
        ' is appended. The per-party query then also runs for m.codep equal to that empty id.
        If Microsoft.VisualBasic.Left(myPartyId, 2) = "''" Then
            dsLedger.Tables("ledger").Rows.Add()
            dsLedger.Tables("ledger").Rows(dsLedger.Tables("ledger").Rows.Count - 1).Item("lname") = "SUSPANCEA/C"
            dsLedger.Tables("ledger").Rows(dsLedger.Tables("ledger").Rows.Count - 1).Item("city") = ""
            dsLedger.Tables("ledger").Rows(dsLedger.Tables("ledger").Rows.Count - 1).Item("ID") = ""
        End If
        Dim rowLedger As DataRow
        For Each rowLedger In dsLedger.Tables("ledger").Rows
            If txtItem.Text = "BATCH WISE" Then
                ' Batch-wise mode also selects the batch, and for an OPTICAL company type the sph,
                ' cyl, axis and addd columns are added too. These columns are joined into the
                ' batch text further down.
                strSql = "select sum(" & myAmtFld & ") as amount,sum(qty) as qty,sum(free) as free,M.pack,m.codep,m.flag,m.code,m.batch" & IIf(InStr(comptype, "OPTICAL") > 0, ",m.sph,m.cyl,m.axis,m.addd", "") & " from dis m where m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' "
            Else
                strSql = "select sum(" & myAmtFld & ") as amount,sum(qty) as qty,sum(free) as free,m.pack,m.codep,m.flag,m.code from dis m where m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' "
            End If
            ' Each report type allows a different set of flg codes, and txtOther "YES" adds 'D' to
            ' the set. Every branch closes the parenthesis it opens. No flg filter is added when
            ' txtReportFor matches none of these branches.
            If txtReportFor.Text = "PURCHASE" Then
                strSql = strSql & " and (m.flg='P'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE - P/R" Then
                strSql = strSql & " and (m.flg='P' OR m.flg='B'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE - P/R - S/W" Then
                strSql = strSql & " and (m.flg='P' OR m.flg='B' or m.flg='Q'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE RETURN" Then
                strSql = strSql & " and (m.flg='B'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            ElseIf txtReportFor.Text = "P/R SCRAPE WASTE" Then
                strSql = strSql & " and (m.flg='Q'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                strSql = strSql & " and (m.flg='C'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            End If
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                ' substring is used when DataFrom is "server" and mid otherwise. The prefix length
                ' follows mySeries, so a series "AB" compares the first 2 characters of vcn.
                If DataFrom = "server" Then
                    strSql = strSql & " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                Else
                    strSql = strSql & " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If
            End If
            If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
                strSql = strSql & " and m.mr in (" & myMrCodeList & ") "
            End If
            If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
                strSql = strSql & " and m.codep in (" & myAreaCodeList & ") "
            End If
            If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
                strSql = strSql & " and m.codep in (" & myRoutCodeList & ") "
            End If
            ' The party filter is a parameter that gets the current ledger row's id, so each pass
            ' of the loop returns only that party's lines.
            If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
                strSql = strSql & " and m.codep=? "
            End If
            If myItemCodeList IsNot Nothing AndAlso myItemCodeList.Length > 0 Then
                strSql = strSql & " and m.code in(" & myItemCodeList & ") "
            End If
            If txtItem.Text = "BATCH WISE" Then
                strSql = strSql & " group by m.pack,m.code,m.codep,m.flag,m.batch,m.sph,m.cyl,m.axis,m.addd "
            Else
                strSql = strSql & " group by m.pack,m.code,m.codep,m.flag "
            End If
            Dim cmd As New OleDbCommand
            cmd.Connection = con
            cmd.CommandText = strSql
            ' OLE DB binds ? markers by position, not by name. These parameters must be added in
            ' the same order as the markers were appended: both dates, then series, then party.
            cmd.Parameters.AddWithValue("@df", repDateFrom)
            cmd.Parameters.AddWithValue("@dt", repDateTo)
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                cmd.Parameters.AddWithValue("@series", mySeries)
            End If
            If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
                cmd.Parameters.AddWithValue("@codep", Convert.ToString(rowLedger.Item("id")))
            End If
            ' The adapter opens the closed connection for Fill and closes it again afterwards,
            ' which is why the connection can stay closed between passes.
            Dim dasale As New OleDbDataAdapter(cmd)
            Dim dsSale As New DataSet
            dasale.Fill(dsSale, "mdis")
            con.Close()
            'maketrp ds Start
            Dim trpdt As New DataTable
            trpdt.Columns.Add("code", GetType(String))
            trpdt.Columns.Add("itemname", GetType(String))
            trpdt.Columns.Add("packing", GetType(String))
            trpdt.Columns.Add("batch", GetType(String))
            trpdt.Columns.Add("unit", GetType(String))
            trpdt.Columns.Add("qty", GetType(Double))
            trpdt.Columns.Add("free", GetType(Double))
            trpdt.Columns.Add("pack", GetType(Double))
            trpdt.Columns.Add("amount", GetType(Double))
            If dsSale.Tables("mdis").Rows.Count > 0 Then
                Dim rowSale As DataRow
                For Each rowSale In dsSale.Tables("mdis").Rows
                    trpdt.Rows.Add()
                    Dim itmrow As DataRow = trpdt.Rows(trpdt.Rows.Count - 1)
                    ' Rows whose flag is not "5" have amount, qty and free negated. For example,
                    ' one row for an item with flag "5" and qty 10, plus one with another flag and
                    ' qty 3, net to 7 after grouping.
                    If rowSale.Item("flag") <> "5" Then
                        itmrow.Item("amount") = rowSale.Item("amount") * -1
                        itmrow.Item("qty") = rowSale.Item("qty") * -1
                        itmrow.Item("free") = rowSale.Item("free") * -1
                    Else
                        itmrow.Item("amount") = rowSale.Item("amount")
                        itmrow.Item("qty") = rowSale.Item("qty")
                        itmrow.Item("free") = rowSale.Item("free")
                    End If
                    itmrow.Item("pack") = rowSale.Item("pack")
                    ' The item is looked up in itemDt by code. The "code" column then gets the
                    ' item's name and "itemname" gets its billname. An unmatched code gets empty
                    ' strings, so all such rows group together under a blank name.
                    Dim dv As New DataView(itemDt, "code=" & rowSale.Item("code"), "", DataViewRowState.CurrentRows)
                    Dim dk As New DataTable
                    dk = dv.ToTable
                    If dk.Rows.Count > 0 Then
                        itmrow.Item("code") = dk.Rows(0).Item("name")
                        itmrow.Item("itemname") = dk.Rows(0).Item("billname")
                        itmrow.Item("packing") = dk.Rows(0).Item("packing")
                        itmrow.Item("unit") = dk.Rows(0).Item("unit")
                    Else
                        itmrow.Item("code") = ""
                        itmrow.Item("itemname") = ""
                        itmrow.Item("packing") = ""
                        itmrow.Item("unit") = ""
                    End If
                    If txtItem.Text = "BATCH WISE" Then
                        If InStr(comptype, "OPTICAL") > 0 Then
                            ' For OPTICAL companies the batch text joins batch, sph, cyl, axis and
                            ' addd with " / ". As a result, lenses with different powers stay in
                            ' separate groups.
                            itmrow.Item("batch") = rowSale.Item("batch") & " / " & rowSale.Item("sph") & " / " & rowSale.Item("cyl") & " / " & rowSale.Item("axis") & " / " & rowSale.Item("addd")
                        Else
                            itmrow.Item("batch") = rowSale.Item("batch")
                        End If
                    Else
                        itmrow.Item("batch") = ""
                    End If
                    itmrow = Nothing
                Next
            End If
            'maketrp   ds end
            Try
                Dim query
                If txtItem.Text = "BATCH WISE" Then
                    If InStr(comptype, "OPTICAL") > 0 Then

                        ' Grouping is on the item fields and pack only, without party code or
                        ' flag, so rows of opposite sign for the same item net off. The groups are
                        ' ordered by item name.
                        query = From p In trpdt _
                                  Group By itemname = p.Field(Of String)("itemname"), pack = p.Field(Of Double)("pack"), code = p.Field(Of String)("code"), packing = p.Field(Of String)("packing"), unit = p.Field(Of String)("unit"), batch = p.Field(Of String)("batch") Into g = Group _
                                  Order By itemname _
                                  Select itemname, pack, code, packing, unit, batch _
                            , amount = g.Sum(Function(p) p.Field(Of Double)("amount")) _
                            , qty = g.Sum(Function(p) p.Field(Of Double)("qty")) _
                            , free = g.Sum(Function(p) p.Field(Of Double)("free"))

                    Else
                        query = From p In trpdt _
                            Group By itemname = p.Field(Of String)("itemname"), pack = p.Field(Of Double)("pack"), code = p.Field(Of String)("code"), packing = p.Field(Of String)("packing"), unit = p.Field(Of String)("unit"), batch = p.Field(Of String)("batch") Into g = Group _
                            Order By itemname _
                            Select itemname, pack, code, packing, unit, batch _
                            , amount = g.Sum(Function(p) p.Field(Of Double)("amount")) _
                            , qty = g.Sum(Function(p) p.Field(Of Double)("qty")) _
                            , free = g.Sum(Function(p) p.Field(Of Double)("free"))
                    End If

                Else
                    query = From p In trpdt _
                        Group By itemname = p.Field(Of String)("itemname"), pack = p.Field(Of Double)("pack"), code = p.Field(Of String)("code"), packing = p.Field(Of String)("packing"), unit = p.Field(Of String)("unit") Into g = Group _
                        Order By itemname _
                        Select itemname, pack, code, packing, unit _
                        , amount = g.Sum(Function(p) p.Field(Of Double)("amount")) _
                        , qty = g.Sum(Function(p) p.Field(Of Double)("qty")) _
                        , free = g.Sum(Function(p) p.Field(Of Double)("free"))
                End If

                ' The query is deferred, so counting it runs it once here and the loop below runs
                ' it again. The count only decides whether a party gets a heading row and a total
                ' row, so parties with no lines add nothing to repDt.
                totRecord = 0
                For Each rowjj In query
                    totRecord += 1
                Next
                If totRecord > 0 Then
                    repDt.Rows.Add()
                    ' The heading row is tagged "ledger" and holds the party's name and city
                    ' instead of an item.
                    repDt.Rows(repDt.Rows.Count - 1).Item("sno") = i + 1
                    repDt.Rows(repDt.Rows.Count - 1).Item("lname") = rowLedger.Item("lname")
                    repDt.Rows(repDt.Rows.Count - 1).Item("city") = rowLedger.Item("city")
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "ledger"
                End If

                Dim totqty As Double = 0
                Dim totqty1 As Double = 0
                Dim totqty2 As Double = 0
                Dim itemRate As Double = 0
                i = 1
                For Each rowjj In query
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("sno") = i
                    i += 1
                    repDt.Rows(repDt.Rows.Count - 1).Item("code") = rowjj.code
                    repDt.Rows(repDt.Rows.Count - 1).Item("lname") = rowjj.itemname
                    repDt.Rows(repDt.Rows.Count - 1).Item("packing") = rowjj.packing
                    ' With MultiUnitBill "Y", qty stores the number qty plus free. Otherwise it
                    ' stores text: qty 10 with free 2 becomes "10+2", and free 0 leaves just "10".
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        If rowjj.free <> 0 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Val(rowjj.qty) + Val(rowjj.free)
                        Else
                            repDt.Rows(repDt.Rows.Count - 1).Item("qty") = rowjj.qty
                        End If
                    Else
                        If rowjj.free <> 0 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("qty") = rowjj.qty & "+" & rowjj.free
                        Else
                            repDt.Rows(repDt.Rows.Count - 1).Item("qty") = rowjj.qty
                        End If
                    End If
                    repDt.Rows(repDt.Rows.Count - 1).Item("pack") = rowjj.pack
                    repDt.Rows(repDt.Rows.Count - 1).Item("unit") = rowjj.unit
                    If txtItem.Text = "BATCH WISE" Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("batch") = rowjj.batch
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("batch") = ""
                    End If
                    ' The displayed total is rounded to Setting.Deci places, but totCash, itemRate
                    ' and the quantity sums keep the raw values.
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(rowjj.amount, "0." & New String("0", Setting.Deci))
                    totCash += rowjj.amount
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "main"
                    totqty = totqty + rowjj.qty + rowjj.free
                    ' tq, tq1 and tq2 are not reset in this method, so they accumulate across
                    ' every party in the run.
                    tq = tq + rowjj.qty + rowjj.free
                    itemRate += rowjj.amount
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        ' The combined quantity is split into whole packs and loose units. For
                        ' example, qty 23 with free 2 and pack 10 gives Int(25 / 10) = 2 packs and
                        ' 25 - 2 * 10 = 5 loose units.
                        totqty1 += Int(Val(rowjj.qty + rowjj.free) / rowjj.pack)
                        totqty2 = totqty2 + Val(rowjj.qty + rowjj.free) - (Int(Val(rowjj.qty + rowjj.free) / rowjj.pack) * rowjj.pack)
                        tq1 += Int(Val(rowjj.qty + rowjj.free) / rowjj.pack)
                        tq2 = tq2 + Val(rowjj.qty + rowjj.free) - (Int(Val(rowjj.qty + rowjj.free) / rowjj.pack) * rowjj.pack)
                    End If
                Next
                ' Each party ends with a "line" row and then a "total" row. The total row holds
                ' either pack and loose counts or a whole-number quantity, plus the party's
                ' amount.
                If totRecord > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "line"
                    repDt.Rows.Add()
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty1") = totqty1
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty2") = totqty2
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(totqty, "0")
                    End If
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(itemRate, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"
                End If
            Catch ex As Exception
                ' An error while building one party's rows is shown in a message box. The loop
                ' then moves on to the next party, so the rows already added stay in repDt.
                MsgBox(ex.ToString)
            End Try
        Next
        ' Math.Round can round down, so the check below adds a page when rounding left rows over.
        ' For 100 rows, 100 / 45 = 2.22 rounds to 2, and since 90 < 100 the result becomes 3. For
        ' 70 rows, 1.56 rounds to 2, and 90 covers 70, so it stays 2.
        totalPage = Math.Round(repDt.Rows.Count / rowPerPage)
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage += 1
        End If
        ' The print handler resumes from curRow and curPage, so they are set to 1 here. totCash is
        ' cleared so the amounts summed above do not carry into printing.
        totCash = 0
        totCr = 0
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            ' "view" disables this form and shows the preview form with the document attached.
            ' "print" sends the document straight to the printer. Any other value of pp is passed
            ' on to the export routine.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = report
            ElseIf pp = "print" Then
                report.Print()
            Else
                ReportExport_ProductSummary(pp)
            End If
        Else
            ' When nothing was found, the form is re-enabled and focus returns to the start date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If

    End Sub
End Class
