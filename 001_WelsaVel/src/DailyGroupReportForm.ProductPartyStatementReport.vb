' Builds a product-by-party statement of sale or purchase entries for a date range, shows it in
' the grid, and then sends it to preview, print or export. Report_ProductPartyStatement builds a
' parameterised OleDb query from form fields and filter lists. It fills repDt with "main" product
' headers, "item" entry rows, and "line" and "total" closing rows for each product, then binds a
' view that hides the "line" rows. Report_ProductPartyStatementDgvAlign then shows seven columns
' in a fixed order. Report_ProductPartyStatementPreparePrint reads repDt, so it must run after the
' report is built.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    Sub Report_ProductPartyStatement(ByVal pp As String)
        Dim cn As New OleDbConnection
        Try

            'Party wise sale, sale return, purchase, purchase return
            Dim aa As String = "m.ammmount+m.sgstt+m.cgstt+m.igstt"
            If Setting.ReportAmountBeforeAfterTax = "B" Then
                aa = "m.ammmount"
            End If
            Dim a As String = String.Empty
            If txtItem.Text = "BATCH WISE" Then
                a = "select m.*,(" & aa & ") as myamount,i.billname,i.unit,i.name,l.lname,l.city,d.status from dis m,items as i,ledgername as l,mdis as d where d.voucher=m.voucher and l.id=m.codep and i.code=m.code and m.date>=? AND m.Date<=? AND m.mfritem<>'DELETE' and m.mfritem<>'CANCEL' "
            Else
                a = "select m.*,(" & aa & ") as myamount,i.billname,i.unit,i.name,l.lname,l.city,d.status from dis m,items as i,ledgername as l,mdis as d where d.voucher=m.voucher and l.id=m.codep and i.code=m.code and m.date>=? AND m.Date<=? AND m.mfritem<>'DELETE' and m.mfritem<>'CANCEL' "
            End If
            ' Only the exact value "sale" picks the sale flags G, R, W and O. Any other value
            ' picks the purchase flags P, B, Q and C. If txtReportFor matches no option, no flag
            ' filter is added at all.
            If myReportFor = "sale" Then
                If txtReportFor.Text = "SALE" Then
                    ' Both IIf branches close the parenthesis. For example, "SALE - S/R" with
                    ' txtOther "YES" appends " and (m.flg='G' OR m.flg='R' or m.flg='L') ".
                    a = a & " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE - S/R" Then
                    a = a & " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                    a = a & " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE RETURN" Then
                    a = a & " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                    a = a & " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "REPLACEMENT" Then
                    a = a & " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                End If
            Else
                If txtReportFor.Text = "PURCHASE" Then
                    a = a & " and (m.flg='P'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "PURCHASE - P/R" Then
                    a = a & " and (m.flg='P' OR m.flg='B'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "PURCHASE - P/R - S/W" Then
                    a = a & " and (m.flg='P' OR m.flg='B' or m.flg='Q'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "PURCHASE RETURN" Then
                    a = a & " and (m.flg='B'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "P/R SCRAPE WASTE" Then
                    a = a & " and (m.flg='Q'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "REPLACEMENT" Then
                    a = a & " and (m.flg='C'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                End If
            End If
            ' The series is matched as a prefix of vcn, using substring on the server and mid
            ' otherwise. For example, mySeries "AB" adds substring(m.vcn,1,2)=? and binds "AB" to
            ' that placeholder.
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                If DataFrom = "server" Then
                    a = a & " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                Else
                    a = a & " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If
            End If
            ' These code lists go straight into IN (...), so they must already be comma-separated
            ' SQL values. The area and route lists both filter m.codep, so when both are set a
            ' party must appear in each list.
            If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
                a = a & " and m.mr in (" & myMrCodeList & ") "
            End If
            If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
                a = a & " and m.codep in (" & myAreaCodeList & ") "
            End If
            If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
                a = a & " and m.codep in (" & myRoutCodeList & ") "
            End If
            If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
                a = a & " and m.codep=? "
            End If
            If myProductCode IsNot Nothing AndAlso myProductCode.Length > 0 Then
                a = a & " and m.code in (" & myProductCode & ") "
            End If
            If txtStatus.Text <> "BOTH" Then
                a = a & " and d.status=? "
            End If
            If txtItem.Text = "BATCH WISE" Then
                a = a & " order by i.billname,m.vcn "
            Else
                a = a & " order by i.billname,m.vcn "
            End If
            cn.ConnectionString = connectionString
            cn.Open()
            Dim cmd As New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = a
            ' OleDb binds ? placeholders by position, not by name. The parameters must therefore
            ' be added in the same order as the clauses above: the two dates, then series, party
            ' and status, each only when its clause was added.
            cmd.Parameters.AddWithValue("@df", repDateFrom)
            cmd.Parameters.AddWithValue("@dt", repDateTo)
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                cmd.Parameters.AddWithValue("@series", mySeries)
            End If
            If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
                cmd.Parameters.AddWithValue("@party", myPartyId)
            End If
            If txtStatus.Text <> "BOTH" Then
                cmd.Parameters.AddWithValue("@status", txtStatus.Text)
            End If
            Dim da As New OleDbDataAdapter(cmd)
            Dim ds As New DataSet()
            da.Fill(ds, "mdis")
            cn.Close()

            totRecord = ds.Tables("mdis").Rows.Count

            ' The columns are added without a type, so they hold strings. The tp column marks each
            ' row's role, and the grid view and the export both read it.
            repDt = New DataTable
            repDt.Columns.Add("sno")
            repDt.Columns.Add("vcn")
            repDt.Columns.Add("date")
            repDt.Columns.Add("name")
            repDt.Columns.Add("billname")
            repDt.Columns.Add("packing")
            repDt.Columns.Add("batch")
            repDt.Columns.Add("qty")
            repDt.Columns.Add("unit")
            repDt.Columns.Add("rate")
            repDt.Columns.Add("disc")
            repDt.Columns.Add("total")
            repDt.Columns.Add("status")
            repDt.Columns.Add("tp")

            Dim dr As DataRow
            Dim lastName As String = String.Empty
            Dim lastArea As String = String.Empty
            Dim lastZone As String = String.Empty
            Dim increm As Double = 0, m As Integer = 0

            ' Sale and Retu hold the current product's quantity and amount and are reset at each
            ' product total. totSale and totRetu run over the whole report.
            Sale = 0
            Retu = 0
            totSale = 0
            totRetu = 0
            For m = 0 To ds.Tables("mdis").Rows.Count - 1
                dr = ds.Tables("mdis").Rows(m)

                ' Rows come ordered by billname, so a change in billname starts a new product.
                ' From the second row onward, that change first closes the previous product with a
                ' "line" row and an "Item Total" row.
                If lastName <> dr("billname") Then
                    If m > 0 Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"

                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("billname") = "Item Total : "
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = Sale
                        repDt.Rows(repDt.Rows.Count - 1)("total") = Retu
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"


                        Sale = 0
                        Retu = 0
                    End If

                    ' The "main" row carries the product names. The entry rows that follow reuse
                    ' billname for the party.
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("name") = dr("name")
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = dr("billname")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"

                End If


                repDt.Rows.Add()

                ' The serial number counts entry rows across the whole report and does not restart
                ' for each product.
                repDt.Rows(repDt.Rows.Count - 1)("sno") = increm + 1


                repDt.Rows(repDt.Rows.Count - 1)("status") = dr("status")
                repDt.Rows(repDt.Rows.Count - 1)("vcn") = dr("vcn")
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("date"), "dd-MM-yyyy")
                ' On item rows, the billname column holds the party name and city, not the
                ' product.
                repDt.Rows(repDt.Rows.Count - 1)("billname") = dr("lname") & " " & dr("city")

                ' When there are free units, the quantity is shown as text. For example, qty 10
                ' and free 2 give "10+2". Otherwise qty is formatted with DeciStock decimals, so
                ' DeciStock 3 gives "0.000".
                If dr("free") > 0 Then
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = dr("qty") & "+" & dr("free")
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(dr("qty"), "0." & New String("0", CInt(Setting.DeciStock)))
                End If

                repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(dr("rate"), "0." & New String("0", CInt(Setting.Deci)))
                repDt.Rows(repDt.Rows.Count - 1)("disc") = dr("abcsamo")
                repDt.Rows(repDt.Rows.Count - 1)("unit") = dr("unit") & String.Empty
                If txtItem.Text = "BATCH WISE" Then
                    repDt.Rows(repDt.Rows.Count - 1)("batch") = dr("batch") & ""
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("batch") = ""
                End If
                repDt.Rows(repDt.Rows.Count - 1)("total") = Format(dr("rate_qty_dis"), "0." & New String("0", CInt(Setting.Deci)))

                repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"

                ' Free units count toward the product quantity as well as the grand total.
                Sale = Sale + dr("qty") + dr("free")
                Retu = Retu + dr("myamount")

                totSale = totSale + dr("qty") + dr("free")
                totRetu = totRetu + dr("myamount")

                ' The last record has no following product change to trigger its total, so the
                ' final group is closed here. An empty result skips the loop and produces no total
                ' rows.
                If m = ds.Tables("mdis").Rows.Count - 1 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"

                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = "Item Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Sale
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Retu
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"


                    Sale = 0
                    Retu = 0
                End If
                ' lastName is updated only after the comparison, so the next record is compared
                ' against this record's product.
                lastName = dr("billname")
                increm += 1
            Next
            FormatDataGridView(DGV, StyleGrid.Regular, System.Drawing.Color.White, "Verdana", System.Drawing.Color.Blue, System.Drawing.Color.Blue, System.Drawing.Color.White, 4)
            ' Alternating rows use a light grey of (245,245,245), which is white reduced by 10 on
            ' each channel.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Color.White.R - 10, Color.White.G - 10, Color.White.B - 10))
            DGV.ColumnHeadersVisible = True
            DGV.RowTemplate.Height = 30
            Dim dv As New DataView
            ' The view hides "line" rows on screen only. repDt keeps them for printing and export.
            dv = New DataView(repDt, "tp<>'line'", "", DataViewRowState.CurrentRows)
            DGV.DataSource = dv
            ' The grid's columns are generated from the bound view, so alignment must run after
            ' DataSource is set.
            Call Report_ProductPartyStatementDgvAlign()

            panelControlReport.Visible = False
            panelShadow.Visible = False

            DGV.Enabled = True
            DGV.Focus()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Dispose runs even when the query fails before cn.Close.
            cn.Dispose()
        End Try
    End Sub
    Sub Report_ProductPartyStatementDgvAlign()

        ' Every column is hidden first, so only the seven columns shown below appear, in
        ' DisplayIndex order starting at 1.
        For Each col As DataColumn In repDt.Columns
            DGV.Columns(col.ColumnName).Visible = False
        Next
        DGV.ColumnHeadersHeight = 50
        Dim aa As Integer = 0
        aa = aa + 1
        DGV.Columns("sno").Visible = True : DGV.Columns("sno").DisplayIndex = aa : DGV.Columns("sno").HeaderText = "Sr.No."
        aa = aa + 1
        DGV.Columns("vcn").Visible = True : DGV.Columns("vcn").DisplayIndex = aa : DGV.Columns("vcn").HeaderText = "Number"

        aa = aa + 1
        DGV.Columns("date").Visible = True : DGV.Columns("date").DisplayIndex = aa : DGV.Columns("date").HeaderText = "Date"

        aa = aa + 1
        DGV.Columns("billname").Visible = True : DGV.Columns("billname").DisplayIndex = aa : DGV.Columns("billname").HeaderText = "Name"

        aa = aa + 1
        DGV.Columns("qty").Visible = True : DGV.Columns("qty").DisplayIndex = aa : DGV.Columns("qty").HeaderText = "Qty" : DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : DGV.Columns("qty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        aa = aa + 1
        DGV.Columns("rate").Visible = True : DGV.Columns("rate").DisplayIndex = aa : DGV.Columns("rate").HeaderText = "Rate" : DGV.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : DGV.Columns("rate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight


        aa = aa + 1
        DGV.Columns("total").Visible = True : DGV.Columns("total").DisplayIndex = aa : DGV.Columns("total").HeaderText = "Amount" : DGV.Columns("total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : DGV.Columns("total").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("total").Width = 160

        DGV.Columns("rate").Width = 100
        DGV.Columns("qty").Width = 100
        DGV.Columns("date").Width = 140
        DGV.Columns("vcn").Width = 150
        DGV.Columns("sno").Width = 100
        ' The name column takes the width left after the other six fixed widths, which add up to
        ' 750. For example, a form width of 1200 leaves 450.
        DGV.Columns("billname").Width = Me.Width - 100 - 150 - 140 - 100 - 100 - 160

    End Sub
    Sub Report_ProductPartyStatementPreparePrint(ByVal pp As String)
        Try
            Dim pd As New PrintDocument()
            AddHandler pd.PrintPage, AddressOf report_ProductPartyStatementPrint

            rowPerPage = 45
            ' When totalPage holds whole numbers, 100 rows round to 2 pages. The check then finds
            ' 2 × 45 = 90 < 100 and raises it to 3.
            totalPage = repDt.Rows.Count / rowPerPage
            If totalPage * rowPerPage < repDt.Rows.Count Then totalPage = totalPage + 1
            ' The row and page counters are reset so that each new preview or print starts at row
            ' 1, page 1.
            curRow = 1
            curPage = 1
            pd.PrinterSettings.MinimumPage = 1
            pd.PrinterSettings.MaximumPage = totalPage

            If repDt.Rows.Count > 0 Then
                If pp = "view" Then
                    ' This form stays disabled while the preview is open. The preview form is
                    ' given this form and txtDateFrom so it can hand control back.
                    Me.Enabled = False
                    My.Forms.PrintPriviewForm.totalPage = totalPage
                    My.Forms.PrintPriviewForm.Show()
                    My.Forms.PrintPriviewForm.FromForm = Me
                    My.Forms.PrintPriviewForm.FromFormFocus = txtDateFrom
                    My.Forms.PrintPriviewForm.PrintPreviewControl1.Document = pd
                ElseIf pp = "print" Then
                    pd.DocumentName = "WAVES-GroupProductWise"
                    pd.Print()
                Else
                    ' Any pp value other than "view" or "print" is passed on to the export routine
                    ' unchanged.
                    Call ReportExport_ProductPartyStatement(pp)
                    If pp = "email" Then
                    End If
                End If
            Else
                ' An empty report shows a message and returns focus to the start date.
                MsgBox("No record found")
                Me.Enabled = True
                txtDateFrom.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
