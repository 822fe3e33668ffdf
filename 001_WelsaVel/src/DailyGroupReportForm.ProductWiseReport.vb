' Builds the group and product summary for the chosen date range and shows it in DGV. One
' aggregate query against dis joined to items is filtered by the form's report type, series, MR,
' area, route, party and group selections. Each aggregated row then gets a lookup of its item and
' group details. A LINQ grouping turns those rows into repDt as "main", "item", "line" and "total"
' rows. repDt, totSale and totRetu are class state that ReportExport_ProductWise reads and then
' clears, so this routine must run before any export.
Imports WavesControlsLib
Imports System.Net.Mail
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports MaterialSkin
Imports TaxProEInvoice
Imports Ionic.Zip
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Web
Imports System.Windows.Forms.DataVisualization.Charting
Imports MimeKit
Imports TaxProEInvoice.API
Imports TaxProEWB.API
Imports CyvaVio.RestApiClientSupport

Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    Sub Report_ProductWise(ByVal pp As String)
        ' Declared outside the Try so the Finally can close it whether the failure came before or
        ' after Open.
        Dim con As New OleDbConnection
        Try

            Dim sqlstr As String

            ' Amounts include the three tax columns unless ReportAmountBeforeAfterTax is "B", in
            ' which case only the base amount is summed.
            Dim amt As String = "m.ammmount+m.sgstt+m.cgstt+m.igstt"
            If setting.ReportAmountBeforeAfterTax = "B" Then
                amt = "m.ammmount"
            End If

            sqlstr = ""
            ' Batch-wise mode adds m.batch to the select list, and the group by further down must
            ' list it too, so each batch of an item stays a separate aggregate row.
            If txtItem.Text = "BATCH WISE" Then
                sqlstr = "select sum(" & amt & ") as amount,sum(M.qty) as qt,sum(M.free) as fr,m.flag,m.code,m.batch,i.gcode from dis m,items i where i.code=m.code and m.date>=? AND m.Date<=? AND m.mfritem<>'DELETE' and m.mfritem<>'CANCEL' "
            Else
                sqlstr = "select sum(" & amt & ") as amount,sum(M.qty) as qt,sum(M.free) as fr,m.flag,m.code,i.gcode from dis m ,items i where i.code=m.code and m.date>=? AND m.Date<=? AND m.mfritem<>'DELETE' and m.mfritem<>'CANCEL' "
            End If


            ' Each report choice adds a parenthesised OR list of flg letters. The IIf supplies the
            ' closing parenthesis in both cases, adding 'L' for sales or 'D' for purchases when
            ' txtOther is "YES". For example, "SALE - S/R" with "YES" gives " and (m.flg='G' OR
            ' m.flg='R' or m.flg='L') ". An unmatched choice adds no flg filter at all.
            ' REPLACEMENT maps to 'O' or 'C' depending on myReportFor.
            If myReportFor = "sale" Then
                If txtReportFor.Text = "SALE" Then
                    sqlstr = sqlstr & " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE - S/R" Then
                    sqlstr = sqlstr & " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                    sqlstr = sqlstr & " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE RETURN" Then
                    sqlstr = sqlstr & " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                    sqlstr = sqlstr & " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "REPLACEMENT" Then
                    sqlstr = sqlstr & " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                End If
            Else
                If txtReportFor.Text = "PURCHASE" Then
                    sqlstr = sqlstr & " and (m.flg='P'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "PURCHASE - P/R" Then
                    sqlstr = sqlstr & " and (m.flg='P' OR m.flg='B'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "PURCHASE - P/R - S/W" Then
                    sqlstr = sqlstr & " and (m.flg='P' OR m.flg='B' or m.flg='Q'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "PURCHASE RETURN" Then
                    sqlstr = sqlstr & " and (m.flg='B'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "P/R SCRAPE WASTE" Then
                    sqlstr = sqlstr & " and (m.flg='Q'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")

                ElseIf txtReportFor.Text = "REPLACEMENT" Then
                    sqlstr = sqlstr & " and (m.flg='C'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                End If
            End If

            ' Compares the first Len(mySeries) characters of vcn, so "AB" gives
            ' substring(m.vcn,1,2)=?. The server back end uses substring and the other back end
            ' uses mid.
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                If DataFrom = "server" Then
                    sqlstr &= " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                Else
                    sqlstr &= " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If
            End If

            ' These lists are spliced into IN (...) as given, so each must already be a
            ' comma-separated list of SQL values.
            If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
                sqlstr &= " and m.mr in (" & myMrCodeList & ") "
            End If

            If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
                sqlstr &= " and m.codep in (" & myAreaCodeList & ") "
            End If

            If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
                sqlstr &= " and m.codep in (" & myRoutCodeList & ") "
            End If

            If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
                sqlstr &= " and m.codep=? "
            End If

            If myGroupCode IsNot Nothing AndAlso myGroupCode.Length > 0 Then
                sqlstr &= " and i.gcode in(" & myGroupCode & ") "
            End If

            If txtItem.Text = "BATCH WISE" Then
                sqlstr &= " group by m.code,m.flag,m.batch,i.gcode "
            Else
                sqlstr &= " group by m.code,m.flag,i.gcode "
            End If


            ' The connection stays open through the per-row lookups below and is closed once
            ' srepDt is complete.
            con.ConnectionString = connectionString
            con.Open()


            Dim cmd As New OleDbCommand
            cmd.Connection = con
            cmd.CommandText = sqlstr
            ' OleDb binds ? placeholders by position, not by name, so parameters must be added in
            ' the order the placeholders appear: from date, to date, then series, then party.
            cmd.Parameters.AddWithValue("@df", repDateFrom)
            cmd.Parameters.AddWithValue("@dt", repDateTo)
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                cmd.Parameters.AddWithValue("@series", mySeries)
            End If
            If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
                cmd.Parameters.AddWithValue("@party", myPartyId)
            End If
            Dim adp As OleDbDataAdapter = New OleDbDataAdapter(cmd)
            Dim ds As DataSet = New DataSet()
            adp.Fill(ds, "mdis")

            Dim srepDt As DataTable = New DataTable
            srepDt.Columns.Add("itemname", GetType(String))
            srepDt.Columns.Add("name", GetType(String))
            srepDt.Columns.Add("packing", GetType(String))
            srepDt.Columns.Add("unit", GetType(String))
            srepDt.Columns.Add("batch", GetType(String))
            srepDt.Columns.Add("grpname", GetType(String))
            srepDt.Columns.Add("grpcode", GetType(String))
            srepDt.Columns.Add("amount", GetType(Double))
            srepDt.Columns.Add("qty", GetType(Double))
            srepDt.Columns.Add("free", GetType(Double))

            ' srepDt holds one row per SQL aggregate, combining the scaled figures with item and
            ' group details for the regrouping step.
            If ds.Tables("mdis").Rows.Count > 0 Then
                For Each row As DataRow In ds.Tables("mdis").Rows
                    srepDt.Rows.Add()
                    With srepDt.Rows(srepDt.Rows.Count - 1)
                        ' Rows whose flag is not "9" are scaled by prMulti and rows with flag "9"
                        ' by slMulti. Amount, quantity and free always share one factor, so their
                        ' totals stay consistent.
                        If row("flag") <> "9" Then
                            .Item("amount") = row("amount") * prMulti
                            .Item("qty") = row("qt") * prMulti
                            .Item("free") = row("fr") * prMulti
                        Else
                            .Item("amount") = row("amount") * slMulti
                            .Item("qty") = row("qt") * slMulti
                            .Item("free") = row("fr") * slMulti
                        End If

                        ' Runs one extra query per aggregate row on the same connection. The item
                        ' code is placed unquoted in the SQL, and only supportall entries with
                        ' sgcode 'GROUP' can match.
                        Dim da1 As OleDbDataAdapter = New OleDbDataAdapter("select i.code,i.name,i.billname,i.packing,i.unit,g.sname,i.gcode" _
                                                   & " from " _
                                                   & "items as i,supportall as g" _
                                                   & " where i.code=" & row("code") _
                                                   & " and g.code=i.gcode and g.sgcode='GROUP' ", con)
                        Dim ds1 As DataSet = New DataSet()
                        da1.Fill(ds1, "grp")
                        ' With no item or group match, the row is still kept under "SUSPANCE A/C"
                        ' with blank details, so its figures still reach the totals.
                        If ds1.Tables("grp").Rows.Count > 0 Then
                            .Item("grpName") = ds1.Tables("grp").Rows(0).Item("sname")
                            .Item("grpCode") = ds1.Tables("grp").Rows(0).Item("gcode")

                            .Item("itemName") = ds1.Tables("grp").Rows(0).Item("billname")
                            .Item("name") = ds1.Tables("grp").Rows(0).Item("name")
                            .Item("packing") = ds1.Tables("grp").Rows(0).Item("packing")
                            ' The unit is cut to three characters; appending String.Empty turns a
                            ' null unit into an empty string.
                            .Item("unit") = Mid(ds1.Tables("grp").Rows(0).Item("unit") & String.Empty, 1, 3)
                        Else
                            .Item("grpname") = "SUSPANCE A/C"
                            .Item("grpCode") = ""
                            .Item("itemName") = "SUSPANCE A/C"
                            .Item("name") = ""
                            .Item("packing") = ""
                            .Item("unit") = ""
                        End If
                        If txtItem.Text = "BATCH WISE" Then
                            .Item("batch") = row("batch")
                        Else
                            .Item("batch") = ""
                        End If
                    End With
                Next
            End If

            con.Close()

            ' Rebuilt on every run with untyped columns. The "tp" column tells both the grid
            ' filter and the export how to treat each row.
            repDt = New DataTable
            repDt.Columns.Add("sno")
            repDt.Columns.Add("name")
            repDt.Columns.Add("lname")
            repDt.Columns.Add("packing")
            repDt.Columns.Add("batch")
            repDt.Columns.Add("qty")
            repDt.Columns.Add("unit")
            repDt.Columns.Add("total")
            repDt.Columns.Add("tp")

            Dim xxx As String = String.Empty
            Dim gg As String = String.Empty
            Dim groupc As String = String.Empty
            ' s_no numbers groups and s_noI numbers items within a group. Sale and Retu are
            ' per-group subtotals, while totSale and totRetu are grand totals read by the export.
            Dim s_no, s_noI As Double
            s_no = 0 : s_noI = 0
            Sale = 0 : Retu = 0
            totSale = 0 : totRetu = 0

            totRecord = 0

            ' Regroups by display fields, which merges SQL rows that differed only in flag or
            ' gcode. For example, one item with flag "9" rows and other rows becomes a single line
            ' with summed figures. Ordering by group name keeps each group's items contiguous,
            ' which the break test below relies on.
            For Each row In From p In srepDt
                                Group p By grpname = p.Field(Of String)("grpname"),
                                itemname = p.Field(Of String)("itemname"),
                                name = p.Field(Of String)("name"),
                                packing = p.Field(Of String)("packing"),
                                unit = p.Field(Of String)("unit"),
                                batch = p.Field(Of String)("batch")
                                Into g = Group
                                Order By grpname, itemname
                                Select itemname, name, packing, grpname,
                                    unit, batch,
                                    amount = g.Sum(Function(p) p.Field(Of Double)("amount")),
                                    qty = g.Sum(Function(p) p.Field(Of Double)("qty")),
                                    free = g.Sum(Function(p) p.Field(Of Double)("free"))

                ' xxx holds the previous group name. On a change, the previous group's "line" and
                ' "total" rows are written first; the first group skips this because totRecord is
                ' still 0.
                If xxx <> row.grpname Then
                    If totRecord > 0 Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "line"
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Sale
                        ' With Deci = 2 the format is "0.00", so 1234.5 becomes "1234.50".
                        repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(Retu, "0." & New String("0", setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"
                    End If

                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("sno") = s_no + 1
                    repDt.Rows(repDt.Rows.Count - 1).Item("lname") = row.grpname
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "main"
                    s_no = s_no + 1
                    ' Item serials restart at 1 for every group.
                    s_noI = 0
                    Sale = 0 : Retu = 0
                End If

                repDt.Rows.Add()

                repDt.Rows(repDt.Rows.Count - 1).Item("sno") = s_noI + 1
                repDt.Rows(repDt.Rows.Count - 1).Item("name") = row.name
                repDt.Rows(repDt.Rows.Count - 1).Item("lname") = row.itemname
                repDt.Rows(repDt.Rows.Count - 1).Item("packing") = row.packing & String.Empty
                ' Free goods are shown after a plus sign, so qty 10 with free 2 is stored as
                ' "10+2".
                If row.free > 0 Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("qty") = row.qty & "+" & row.free
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("qty") = row.qty
                End If
                repDt.Rows(repDt.Rows.Count - 1).Item("unit") = row.unit & String.Empty
                If txtItem.Text = "BATCH WISE" Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("batch") = If(row.batch, "")
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("batch") = ""
                End If


                repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(row.amount, "0." & New String("0", setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "item"

                ' Both subtotal and grand quantity include free goods: the 10+2 item above adds
                ' 12.
                Sale = Sale + row.qty + row.free

                Retu = Retu + row.amount

                totSale = totSale + row.qty + row.free
                totRetu = totRetu + row.amount


                xxx = row.grpname
                s_noI = s_noI + 1
                totRecord += 1
            Next

            ' Closes the last group after the loop. With no data this still adds a "line" row and
            ' a "total" row showing 0 and a zero amount, because the accumulators were reset
            ' above.
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "line"
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Sale
            repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(Retu, "0." & New String("0", setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"

            SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, Color.White, "Verdana", Color.Blue,
                                               Color.Blue, Color.White, 4)

            ' Alternate rows use 245,245,245, which is ten below white in each channel, converted
            ' through an OLE colour value.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Color.White.R - 10, Color.White.G - 10, Color.White.B - 10))

            DGV.ColumnHeadersVisible = True
            DGV.RowTemplate.Height = 30

            Dim dvRep As New DataView
            ' "line" rows stay in repDt but are hidden from the grid by this view's filter.
            dvRep = New DataView(repDt, "tp<>'line'", "", DataViewRowState.CurrentRows)
            DGV.DataSource = dvRep

            ' Called only after DataSource is set, once the grid holds the bound view.
            Call Report_ProductWiseDgvAlign()

            ' Hiding the options panel and its shadow hands the screen over to the result grid.
            panelControlReport.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()

        Catch ee As Exception
            ' Errors are shown and not rethrown. A failure before the panel lines above leaves the
            ' options panel visible.
            MsgBox(ee.ToString)
        Finally
            ' Closing an already closed OleDbConnection does nothing, so this second close after
            ' the normal path is harmless.
            con.Close()
        End Try

    End Sub

End Class
