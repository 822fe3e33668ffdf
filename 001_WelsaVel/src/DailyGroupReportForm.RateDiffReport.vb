' Builds a rate-difference report. It selects sale or purchase detail lines whose charged rate
' differs from a chosen master rate, groups them by product group and product, and shows the
' result in DGV for printing or preview. Report_RateDiff queries the database, fills the shared
' repDt table, binds it to the grid and then calls Report_RateDiffDGVAlign to lay out the columns.
' Report_RateDiffPreparePrint reads the same repDt, so it must run after Report_RateDiff. Form
' fields such as rateName, repDt and the filter lists carry state between these methods.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Math

Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the date range, series, code lists and party from form fields and runs one OleDb
    ''' query. It folds the lines into group header, product and total rows in repDt and binds them
    ''' to DGV. The pp argument is not read here. Any exception is caught and its message is shown
    ''' in a message box.
    ''' </summary>
    Public Sub Report_RateDiff(ByVal pp As String)
        Try
            ' The amount is the taxable amount plus SGST, CGST and IGST, unless settings ask for
            ' the pre-tax amount.
            Dim amountTextExpression As String = "m.ammmount+m.sgstt+m.cgstt+m.igstt"
            If Setting.ReportAmountBeforeAfterTax = "B" Then amountTextExpression = "m.ammmount"
            ' Maps the rate choice to a column name. Any other text, including "YES", falls back
            ' to ratea. rateName also names the column read back from each result row below.
            rateName = IIf(txtOther.Text = "A-Rate", "ratea",
                                    IIf(txtOther.Text = "B-Rate", "rateb",
                                        IIf(txtOther.Text = "C-Rate", "ratec",
                                            IIf(txtOther.Text = "D-Rate", "rated",
                                                IIf(txtOther.Text = "E-Rate", "ratee",
                                                    IIf(txtOther.Text = "F-Rate", "ratef",
                                                        IIf(txtOther.Text = "G-Rate", "rateg",
                                                            IIf(txtOther.Text = "H-Rate", "rateh",
                                                                IIf(txtOther.Text = "I-Rate", "ratei",
                                                                    IIf(txtOther.Text = "M.R.P.", "mrp",
                                                                        IIf(txtOther.Text = "Pur.Rate", "prate",
                                                                            "ratea")))))))))))
            Dim sql As String = String.Empty
            ' With batch-wise rates the master rate comes from probat, matched on code and batch;
            ' otherwise it comes from items. Only lines where m.rate minus the master rate is
            ' nonzero are kept, and DELETE and CANCEL lines are dropped.
            If Setting.RatesFrom = "B" Then
                sql = "select (" & amountTextExpression & ") as amount,m.qty as qt,m.free as fr,m.flag,i.billname,i.gcode,d.status,m.rate,m.vcn,m.date,m.voucher,b." & rateName & " " &
                      "from dis m,items i,mdis d,probat b " &
                      "where b.code=m.code and b.batchno=m.batch and m.rate-b." & rateName & "<>0 and m.date>=? AND m.Date<=? and m.mfritem<>'DELETE' and m.mfritem<>'CANCEL' and i.code=m.code and d.voucher=m.voucher "
            Else
                sql = "select (" & amountTextExpression & ") as amount,m.qty as qt,m.free as fr,m.flag,i.billname,i.gcode,d.status,m.rate,m.vcn,m.date,m.voucher,i." & rateName & " " &
                      "from dis m,items i,mdis d " &
                      "where m.rate-i." & rateName & "<>0 and m.date>=? AND m.Date<=? and m.mfritem<>'DELETE' and m.mfritem<>'CANCEL' and i.code=m.code and d.voucher=m.voucher "
            End If
            ' The first two ? placeholders are the date range. The report type then adds a flag
            ' filter, and an unrecognised type adds none.
            If myReportFor = "sale" Then
                If txtReportFor.Text = "SALE" Then
                    ' When txtOther holds "YES", lines flagged L are included too. Both branches
                    ' of IIf supply the closing parenthesis, so the bracketed OR group always
                    ' stays balanced.
                    sql &= " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE - S/R" Then
                    sql &= " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                    sql &= " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE RETURN" Then
                    sql &= " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                    sql &= " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "REPLACEMENT" Then
                    sql &= " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                End If
            Else
                If txtReportFor.Text = "PURCHASE" Then
                    ' Same pattern for purchases, with flag D as the optional extra.
                    sql &= " and (m.flg='P'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "PURCHASE - P/R" Then
                    sql &= " and (m.flg='P' OR m.flg='B'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "PURCHASE - P/R - S/W" Then
                    sql &= " and (m.flg='P' OR m.flg='B' or m.flg='Q'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "PURCHASE RETURN" Then
                    sql &= " and (m.flg='B'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "P/R SCRAPE WASTE" Then
                    sql &= " and (m.flg='Q'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "REPLACEMENT" Then
                    sql &= " and (m.flg='C'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                End If
            End If
            ' Compares the first Len(mySeries) characters of vcn with the series. The server uses
            ' substring and the file database uses mid; for "AB" this gives
            ' substring(m.vcn,1,2)=?.
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                If DataFrom = "server" Then
                    sql &= " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                Else
                    sql &= " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If
            End If
            ' These lists are inserted verbatim, so they must already be comma-separated SQL
            ' literal lists.
            If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then sql &= " and m.mr in (" & myMrCodeList & ") "
            If myGroupCode IsNot Nothing AndAlso myGroupCode.Length > 0 Then sql &= " and I.Gcode in (" & myGroupCode & ") "
            If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then sql &= " and m.codep in (" & myAreaCodeList & ") "
            ' Area and route both filter m.codep, so when both are set a line must appear in both
            ' lists.
            If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then sql &= " and m.codep in (" & myRoutCodeList & ") "
            If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then sql &= " and m.codep=? "
            sql &= " Order by m.vcn,m.date,m.misc1 "

            Dim MmConn As New OleDbConnection
            MmConn.ConnectionString = connectionString
            MmConn.Open()

            Dim MmCommand As OleDbCommand
            MmCommand = New OleDbCommand
            MmCommand.Connection = MmConn
            MmCommand.CommandText = sql
            ' OleDb binds ? placeholders by position and ignores the names. Parameters are
            ' therefore added in placeholder order: from, to, series, party. Any new or reordered
            ' filter must keep the same order here.
            MmCommand.Parameters.AddWithValue("@df", repDateFrom)
            MmCommand.Parameters.AddWithValue("@dt", repDateTo)
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then MmCommand.Parameters.AddWithValue("@series", mySeries)
            If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then MmCommand.Parameters.AddWithValue("@party", myPartyId)
            Dim da As New OleDbDataAdapter(MmCommand)
            Dim dsRep As New DataSet
            ' Finally closes the connection even if Fill throws, and the outer Catch then reports
            ' the error.
            Try
                da.Fill(dsRep, "mdis")
            Finally
                MmConn.Close()
            End Try
            'for report table start
            repDt = New DataTable
            ' repDt holds the rows that are displayed and printed. Every column is a string so
            ' that header, product and total rows can share it, and tp marks the row kind.
            repDt.Columns.Add("vcn", GetType(String))
            repDt.Columns.Add("date", GetType(String))
            repDt.Columns.Add("billname", GetType(String))
            repDt.Columns.Add("qty", GetType(String))
            repDt.Columns.Add("rate", GetType(String))
            repDt.Columns.Add("mrate", GetType(String))
            repDt.Columns.Add("diff", GetType(String))
            repDt.Columns.Add("tp", GetType(String))
            'for finding dgroup total start
            Dim dtFilterData As New DataTable
            ' Staging table with one row per query line and its group name resolved. PRT records
            ' whether the line has already been folded into repDt.
            dtFilterData.Columns.Add("vcn", GetType(String))
            dtFilterData.Columns.Add("date", GetType(String))
            dtFilterData.Columns.Add("billname", GetType(String))
            dtFilterData.Columns.Add("gname", GetType(String))
            dtFilterData.Columns.Add("qty", GetType(String))
            dtFilterData.Columns.Add("rate", GetType(String))
            dtFilterData.Columns.Add("mrate", GetType(String))
            dtFilterData.Columns.Add("diff", GetType(String))
            dtFilterData.Columns.Add("PRT", GetType(String))

            Dim groupDiff As Double = 0
            If dsRep.Tables("mdis").Rows.Count > 0 Then
                For Each DtRow As DataRow In dsRep.Tables("mdis").Rows
                    dtFilterData.Rows.Add()
                    With dtFilterData.Rows(dtFilterData.Rows.Count - 1)
                        .Item("vcn") = DtRow.Item("vcn")
                        .Item("date") = Format(DtRow.Item("date"), "dd-MM-yy")
                        .Item("billname") = DtRow.Item("billname")
                        ' The shown quantity includes free goods, but the difference below
                        ' multiplies by qt only, so free goods add no difference.
                        .Item("qty") = DtRow.Item("qt") + DtRow.Item("fr")
                        .Item("rate") = Format(Val(DtRow.Item("rate")), "0." & New String("0", Setting.DecimalSales))
                        .Item("mrate") = Format(Val(DtRow.Item(rateName)), "0." & New String("0", Setting.DecimalSales))
                        ' Example: rate 10, master 9.5, qt 4 and fr 1 give qty 5 and diff
                        ' round(0.5×4,3)=2, shown as "2.00" when DecimalSales is 2.
                        .Item("diff") = Format(Round((DtRow.Item("rate") - DtRow.Item(rateName)) * DtRow.Item("qt"), 3), "0." & New String("0", Setting.DecimalSales))
                        ' The group name comes from dtSupportAll. If several rows match, the last
                        ' one wins; if none match, gname stays empty.
                        Dim dRow As DataRow() = dtSupportAll.Select("sgcode='GROUP' and code='" & DtRow.Item("gcode") & "'")
                        For Each r As DataRow In dRow
                            .Item("gname") = r.Item("sname")
                        Next
                        .Item("prt") = "NO"
                    End With
                Next
            End If

            groupDiff = 0
            If dtFilterData.Rows.Count > 0 Then
                Dim prvGroupName As String = String.Empty
                Dim groupTotalQty As Double = 0, groupTotalRate As Double = 0, groupTotalMRate As Double = 0, groupTotalDiff As Double = 0
                Dim count As Integer = 0
                ' Walks the lines sorted by group and then product. The first unprinted line of a
                ' group pulls every line of that group and marks them YES, so later lines of the
                ' same group are skipped and each group is emitted once.
                For Each rRow As DataRow In dtFilterData.Select("", "gname,billname")
                    If rRow.Item("prt") = "NO" Then
                        ' On a group change, count > 0 means a group was already emitted, so its
                        ' total row is written and the accumulators reset before the new header
                        ' row.
                        If prvGroupName <> rRow.Item("gname") Then
                            If count > 0 Then
                                repDt.Rows.Add()
                                With repDt.Rows(repDt.Rows.Count - 1)
                                    .Item("vcn") = ""
                                    .Item("date") = ""
                                    .Item("billname") = "Group Total"
                                    .Item("qty") = groupTotalQty
                                    .Item("rate") = groupTotalRate
                                    .Item("mrate") = groupTotalMRate
                                    .Item("diff") = groupTotalDiff
                                    .Item("tp") = "groupTotal"
                                End With
                                groupTotalQty = 0
                                groupTotalRate = 0
                                groupTotalMRate = 0
                                groupTotalDiff = 0
                            End If

                            repDt.Rows.Add()
                            With repDt.Rows(repDt.Rows.Count - 1)
                                .Item("vcn") = ""
                                .Item("date") = ""
                                .Item("billname") = rRow.Item("gname")
                                .Item("qty") = ""
                                .Item("rate") = ""
                                .Item("mrate") = ""
                                .Item("diff") = ""
                                .Item("tp") = "group"
                            End With
                            count += 1
                        End If
                        Dim prvBillName1 As String = String.Empty
                        ' Lines come sorted by product. A new repDt row is added only when the
                        ' product changes, so consecutive lines of the same product merge into the
                        ' last row.
                        For Each r2 As DataRow In dtFilterData.Select("gname='" & rRow.Item("gname") & "'", "billname")
                            If prvBillName1 <> r2.Item("billname") Then
                                repDt.Rows.Add()
                            End If
                            With repDt.Rows(repDt.Rows.Count - 1)
                                .Item("vcn") = ""
                                .Item("date") = ""
                                .Item("billname") = r2.Item("billname")
                                ' A new row's empty cells concatenate to "" and Val("") is 0, so
                                ' accumulation starts at zero. The rate and mrate cells hold sums
                                ' of rate × qty, which are values, not unit rates. For example,
                                ' two lines at rate 10 with qty 5 and 3 give 80.
                                .Item("qty") = Val(.Item("qty") & String.Empty) + r2.Item("qty")
                                .Item("rate") = Format(Val(.Item("rate") & String.Empty) + Val(r2.Item("rate") * Val(r2.Item("qty"))), "0." & New String("0", Setting.DecimalSales))
                                .Item("mrate") = Format(Val(.Item("mrate") & String.Empty) + Val(r2.Item("mrate") * Val(r2.Item("qty"))), "0." & New String("0", Setting.DecimalSales))
                                .Item("diff") = Format(Val(.Item("diff") & String.Empty) + Val(r2.Item("diff")), "0." & New String("0", Setting.DecimalSales))
                                ' groupDiff is the grand total across all groups. Group totals add
                                ' each line's rate and master rate rounded to 2 places without
                                ' multiplying by qty, plus diff rounded to 2 places.
                                groupDiff += Round(Val(r2.Item("diff")), 3)
                                groupTotalQty += r2.Item("qty")
                                groupTotalRate += Round(Val(r2.Item("rate")), 2)
                                groupTotalMRate += Round(Val(r2.Item("mrate")), 2)
                                groupTotalDiff += Round(Val(r2.Item("diff")), 2)
                            End With
                            r2.Item("Prt") = "YES"
                            prvBillName1 = r2.Item("billname")
                        Next
                    End If
                    prvGroupName = rRow.Item("gname")
                Next
                ' The last group's total is written after the loop, because no later group change
                ' triggers it; its tp is "group".
                repDt.Rows.Add()
                With repDt.Rows(repDt.Rows.Count - 1)
                    .Item("vcn") = ""
                    .Item("date") = ""
                    .Item("billname") = "Group Total"
                    .Item("qty") = groupTotalQty
                    .Item("rate") = groupTotalRate
                    .Item("mrate") = groupTotalMRate
                    .Item("diff") = groupTotalDiff
                    .Item("tp") = "group"
                End With
                groupTotalQty = 0
                groupTotalRate = 0
                groupTotalMRate = 0
                groupTotalDiff = 0
            End If
            ' The grand total row is always added, even with no lines, and carries only the summed
            ' difference.
            repDt.Rows.Add()
            With repDt.Rows(repDt.Rows.Count - 1)
                .Item("vcn") = ""
                .Item("date") = ""
                .Item("billname") = "Total"
                .Item("qty") = ""
                .Item("rate") = ""
                .Item("mrate") = ""
                .Item("diff") = Format(groupDiff, "0." & New String("0", Setting.DecimalSales))
            End With
            'for finding dgroup total end

            FormatDataGridView(DGV, StyleGrid.Regular, Color.White, "Verdana", Color.Blue, Color.Blue, Color.White, 4)
            ' Alternating rows are 10 units below white on each colour channel.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Color.White.R - 10, Color.White.G - 10, Color.White.B - 10))
            DGV.ColumnHeadersVisible = True
            DGV.RowTemplate.Height = 30
            DGV.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
            Dim dvStock As New DataView
            ' Binds through a DataView over repDt so that grid columns carry the repDt column
            ' names used by Report_RateDiffDGVAlign.
            dvStock = New DataView(repDt, "", "", DataViewRowState.CurrentRows)
            DGV.DataSource = dvStock
            Report_RateDiffDGVAlign()
            ' Hides the criteria panels so the grid takes focus.
            panelControlReport.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Hides every column generated from repDt, then shows the five report columns in a fixed
    ''' order. DGV must already be bound to repDt, because columns are looked up by name.
    ''' </summary>
    Public Sub Report_RateDiffDGVAlign()
        For Each col As DataColumn In repDt.Columns
            DGV.Columns(col.ColumnName).Visible = False
        Next
        DGV.ColumnHeadersHeight = 50
        DGV.Columns("billname").Visible = True
        DGV.Columns("billname").DisplayIndex = 0
        DGV.Columns("billname").HeaderText = "Product"
        DGV.Columns("qty").Visible = True
        DGV.Columns("qty").DisplayIndex = 1
        DGV.Columns("qty").HeaderText = "Qty+Free"
        DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("qty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("rate").Visible = True
        DGV.Columns("rate").DisplayIndex = 2
        DGV.Columns("rate").HeaderText = "Rate"
        DGV.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("rate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("mrate").Visible = True
        DGV.Columns("mrate").DisplayIndex = 3
        ' The master rate column's header shows the rate name chosen in txtOther.
        DGV.Columns("mrate").HeaderText = txtOther.Text
        DGV.Columns("mrate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("mrate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("diff").Visible = True
        DGV.Columns("diff").DisplayIndex = 4
        DGV.Columns("diff").HeaderText = "Difference"
        DGV.Columns("diff").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("diff").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("qty").Width = 130
        DGV.Columns("rate").Width = 150
        DGV.Columns("mrate").Width = 150
        DGV.Columns("diff").Width = 130
        ' The product column gets the form width left after the four fixed columns, which total
        ' 560.
        DGV.Columns("billname").Width = Width - 130 - 150 - 150 - 130
    End Sub
    ''' <summary>
    ''' Counts pages from repDt and either opens the preview ("view") or prints directly ("print").
    ''' When rows exist, any other pp value does nothing. repDt must already have been filled by
    ''' Report_RateDiff.
    ''' </summary>
    Public Sub Report_RateDiffPreparePrint(ByVal pp As String)
        Dim PrintDoc As New PrintDocument()
        AddHandler PrintDoc.PrintPage, AddressOf report_RateDiffPrint
        rowPerPage = 45
        ' 45 rows per page. The check below adds a page when the stored quotient falls short of
        ' the row count. For example, with a whole-number totalPage, 100 rows give 2.22, stored as
        ' 2; since 90 < 100, the count becomes 3.
        totalPage = ((repDt.Rows.Count) / rowPerPage)
        If ((totalPage * rowPerPage) < repDt.Rows.Count) Then
            totalPage = totalPage + 1
        End If
        ' Totals and position counters are reset so that each print or preview starts from the
        ' first row and page.
        totCash = 0
        totCr = 0
        totQt = 0
        totFr = 0
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' Disables this form while the preview is open. The preview receives this form and
                ' txtDateFrom so it can return focus to them.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                ' The preview renders the document through the PrintPage handler attached above.
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDoc
            ElseIf pp = "print" Then
                PrintDoc.DocumentName = "WAVES-RateDifference"
                PrintDoc.Print()
            End If
        Else
            ' With no rows, the form is re-enabled and focus goes back to the start date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub
End Class
