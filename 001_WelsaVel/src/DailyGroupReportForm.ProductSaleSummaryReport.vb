' Builds a per-product sales or purchase summary: it queries item lines for the date range, adds
' optional filters taken from the form's fields, and stores each product's cash and credit
' quantity and amount in repDt. The query's rows are first copied into grp, a typed table in which
' each row is either cash or credit, and a LINQ grouping then merges them into one row per product
' name. repDt is then bound to DGV, whose columns are arranged by
' Report_ProductSaleSummaryDGVAlign. Report_ProductSaleSummaryPreparePrint later reads repDt, so
' the summary must be built before it is called.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports WelsaVel.modBillFormating
Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' pp is not read here. The method rebuilds repDt, the running totals and the grid from scratch
    ''' on each call.
    ''' </summary>
    Public Sub Report_ProductSaleSummary(ByVal pp As String)
        ' With Setting.ReportAmountBeforeAfterTax = "B", only m.ammmount is summed. Any other
        ' value also adds the three tax columns.
        Dim st As String = "m.ammmount+m.sgstt+m.cgstt+m.igstt"
        If Setting.ReportAmountBeforeAfterTax = "B" Then
            st = "m.ammmount"
        End If

        Dim strsql As String = String.Empty

        ' The two ? placeholders are the inclusive date bounds. Items join on code and mdis joins
        ' on voucher. Lines marked DELETE or CANCEL and vouchers with account 'C' are left out.
        strsql = "select sum(" & st & ") as amount,sum(m.qty) as qt,sum(m.free) as fr,m.flag,i.billname,d.status from dis m,items i,mdis d where m.date>=? AND m.Date<=? and m.mfritem<>'DELETE' and m.mfritem<>'CANCEL' and i.code=m.code and d.voucher=m.voucher  and d.account<>'C' "
        ' Each choice opens a parenthesised OR list of flg codes. The IIf either adds one more
        ' code and closes the list, or just closes it. For example, "SALE - S/R" with txtOther
        ' "YES" appends " and (m.flg='G' OR m.flg='R' or m.flg='L') ". If txtReportFor matches no
        ' choice, flg is not filtered at all.
        If myReportFor = "sale" Then
            If txtReportFor.Text = "SALE" Then
                strsql = strsql & " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                strsql = strsql & " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                strsql = strsql & " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                strsql = strsql & " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                strsql = strsql & " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                strsql = strsql & " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            End If
        Else
            ' The purchase side uses the same pattern but adds 'D' instead of 'L'. "REPLACEMENT"
            ' appears in both branches, and myReportFor decides which code it gets: 'O' for sale,
            ' 'C' otherwise.
            If txtReportFor.Text = "PURCHASE" Then
                strsql = strsql & " and (m.flg='P'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")

            ElseIf txtReportFor.Text = "PURCHASE - P/R" Then
                strsql = strsql & " and (m.flg='P' OR m.flg='B'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")

            ElseIf txtReportFor.Text = "PURCHASE - P/R - S/W" Then
                strsql = strsql & " and (m.flg='P' OR m.flg='B' or m.flg='Q'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")

            ElseIf txtReportFor.Text = "PURCHASE RETURN" Then
                strsql = strsql & " and (m.flg='B'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")

            ElseIf txtReportFor.Text = "P/R SCRAPE WASTE" Then
                strsql = strsql & " and (m.flg='Q'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")

            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                strsql = strsql & " and (m.flg='C'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")

            End If
        End If
        ' Matches vouchers whose vcn starts with mySeries. For example, "AB" gives
        ' substring(m.vcn,1,2)=? on the server path and mid(m.vcn,1,2)=? otherwise, since the two
        ' SQL dialects name the function differently.
        If Not (mySeries Is Nothing) AndAlso mySeries.Length > 0 Then
            If DataFrom = "server" Then
                strsql = strsql & " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
            Else
                strsql = strsql & " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
            End If
        End If
        ' These lists are pasted into IN clauses as they stand, so each must already be a
        ' comma-separated list in SQL syntax. Both the area list and the route list filter
        ' m.codep.
        If Not (myMrCodeList Is Nothing) AndAlso myMrCodeList.Length > 0 Then
            strsql = strsql & " and m.mr in (" & myMrCodeList & ") "
        End If
        If Not (myGroupCode Is Nothing) AndAlso myGroupCode.Length > 0 Then
            strsql = strsql & " and I.Gcode in (" & myGroupCode & ") "
        End If
        If Not (myAreaCodeList Is Nothing) AndAlso myAreaCodeList.Length > 0 Then
            strsql = strsql & " and m.codep in (" & myAreaCodeList & ") "
        End If
        If Not (myRoutCodeList Is Nothing) AndAlso myRoutCodeList.Length > 0 Then
            strsql = strsql & " and m.codep in (" & myRoutCodeList & ") "
        End If
        If Not (myPartyId Is Nothing) AndAlso myPartyId.Length > 0 Then
            strsql = strsql & " and m.codep=? "
        End If
        ' Grouping by flag and status as well as billname means one product can come back as
        ' several rows. The LINQ step below merges them.
        strsql = strsql & " group by m.flag,i.billname,d.status "
        Dim clsCon As New OleDb.OleDbConnection
        Dim clsCmd As New OleDb.OleDbCommand()
        Dim clsDa As OleDb.OleDbDataAdapter = Nothing
        Dim clsDs As New DataSet
        Try
        clsCon.ConnectionString = CompanyModule.connectionString
        clsCon.Open()


        clsCmd.Connection = clsCon
        clsCmd.CommandText = strsql
        ' OleDb binds ? placeholders by position, not by name. Parameters must therefore be added
        ' in the same order as their ? in strsql: dates first, then series, then party, each added
        ' only when its clause was added.
        clsCmd.Parameters.AddWithValue("@df", repDateFrom)
        clsCmd.Parameters.AddWithValue("@dt", repDateTo)
        If Not (mySeries Is Nothing) AndAlso mySeries.Length > 0 Then
            clsCmd.Parameters.AddWithValue("@series", mySeries)
        End If
        If Not (myPartyId Is Nothing) AndAlso myPartyId.Length > 0 Then
            clsCmd.Parameters.AddWithValue("@party", myPartyId)
        End If
        clsDa = New OleDb.OleDbDataAdapter(clsCmd)
        ' There is no Catch here. If Fill fails, Finally still closes and disposes the connection,
        ' and the exception then leaves this method before repDt is touched.
        clsDa.Fill(clsDs, "mdis")

        Finally
        clsCon.Close()
        If clsDa IsNot Nothing Then clsDa.Dispose()
        clsCmd.Dispose()
        clsCon.Dispose()
        End Try

        ' One grp row per query row. Either the cash pair or the credit pair is filled and the
        ' other is zeroed, so summing each column later keeps cash and credit apart.
        Dim grp As New DataTable
        grp.Columns.Add("cashA", GetType(Double))
        grp.Columns.Add("cashQ", GetType(Double))
        grp.Columns.Add("creditA", GetType(Double))
        grp.Columns.Add("creditQ", GetType(Double))

        grp.Columns.Add("sname", GetType(String))

        Dim dv As DataView

        If clsDs.Tables("mdis").Rows.Count > 0 Then
            For Each row As DataRow In clsDs.Tables("mdis").Rows
                grp.Rows.Add()
                With grp.Rows(grp.Rows.Count - 1)
                    ' Rows with flag "9" are scaled by slMulti and all other rows by prMulti.
                    ' Quantity is qt plus fr.
                    If row("flag") <> "9" Then
                        If row("status") = "CASH" Then
                            .Item("cashA") = row("amount") * prMulti
                            .Item("cashQ") = (row("qt") + row("fr")) * prMulti
                            .Item("creditA") = 0
                            .Item("creditQ") = 0
                        Else
                            .Item("cashA") = 0
                            .Item("cashQ") = 0
                            .Item("creditA") = row("amount") * prMulti
                            .Item("creditQ") = (row("qt") + row("fr")) * prMulti
                        End If
                    Else
                        If row("status") = "CASH" Then
                            .Item("cashA") = row("amount") * slMulti
                            .Item("cashQ") = (row("qt") + row("fr")) * slMulti
                            .Item("creditA") = 0
                            .Item("creditQ") = 0
                        Else
                            .Item("cashA") = 0
                            .Item("cashQ") = 0
                            .Item("creditA") = row("amount") * slMulti
                            .Item("creditQ") = (row("qt") + row("fr")) * slMulti
                        End If
                    End If

                    .Item("sname") = row("billname")
                End With
            Next
        End If

        ' repDt is replaced rather than cleared, and its columns are added without a type, so they
        ' hold strings. Totals are kept separately as unformatted numbers.
        repDt = New DataTable
        repDt.Columns.Add("sno")

        repDt.Columns.Add("sname")
        repDt.Columns.Add("cashA")
        repDt.Columns.Add("cashQ")
        repDt.Columns.Add("creditA")
        repDt.Columns.Add("creditQ")
        repDt.Columns.Add("totalA")
        repDt.Columns.Add("totalQ")
        repDt.Columns.Add("tp")

        totCashA = 0
        totCashQ = 0
        totCreditA = 0
        totCreditQ = 0
        totRecord = 0

        Try
            Dim slNo As Double = 0


            ' Merges grp rows that share a name and orders the result by name. For example, rows
            ' for "X" with cashA 100 and creditA 50 become one row with cashA 100, creditA 50 and,
            ' below, totalA 150.
            Dim Q = From p In grp.AsEnumerable() _
                            Group p By sname = p.Field(Of String)("sname") Into g = Group _
                       Order By sname _
                       Select sname, cashA = g.Sum(Function(p) p.Field(Of Double)("cashA")), cashQ = g.Sum(Function(p) p.Field(Of Double)("cashQ")), creditA = g.Sum(Function(p) p.Field(Of Double)("creditA")), creditQ = g.Sum(Function(p) p.Field(Of Double)("creditQ"))


            For Each p In Q
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1).Item("sno") = slNo + 1

                repDt.Rows(repDt.Rows.Count - 1).Item("sname") = p.sname

                ' Amounts are padded to Setting.Deci decimals and quantities to Setting.DeciStock
                ' decimals. With DeciStock = 3, a quantity of 4 is stored as "4.000".
                repDt.Rows(repDt.Rows.Count - 1).Item("cashA") = Format(p.cashA, "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("cashQ") = Format(p.cashQ, "0." & New String("0", setupmodule.Setting.DeciStock))
                repDt.Rows(repDt.Rows.Count - 1).Item("creditA") = Format(p.creditA, "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("creditQ") = Format(p.creditQ, "0." & New String("0", setupmodule.Setting.DeciStock))
                repDt.Rows(repDt.Rows.Count - 1).Item("totalA") = Format(p.cashA + p.creditA, "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("totalQ") = Format(p.cashQ + p.creditQ, "0." & New String("0", setupmodule.Setting.DeciStock))


                totCashA = totCashA + p.cashA
                totCashQ = totCashQ + p.cashQ
                totCreditA = totCreditA + p.creditA
                totCreditQ = totCreditQ + p.creditQ

                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "main"
                totRecord += 1
                slNo += 1

            Next


        Catch Ex As System.Exception
            MsgBox(Ex.ToString)
        End Try


        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, Color.White, "Verdana", Color.Blue, Color.Blue, Color.White, 4)
        ' Each channel is 255 - 10 = 245, so alternate rows are drawn slightly grey.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Color.White.R - 10, Color.White.G - 10, Color.White.B - 10))
        DGV.ColumnHeadersVisible = True
        DGV.RowTemplate.Height = 30
        DGV.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
        dv = New DataView
        ' Only rows whose tp is not 'line' are shown. Every row built above has tp "main", so all
        ' of them appear.
        dv = New DataView(repDt, "tp<>'line'", "", DataViewRowState.CurrentRows)
        DGV.DataSource = dv
        Report_ProductSaleSummaryDGVAlign()
        panelControlReport.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Every repDt column is hidden first, and then eight are shown in a fixed order. Each named
    ''' column must exist in DGV, or the indexer throws.
    ''' </summary>
    Sub Report_ProductSaleSummaryDGVAlign()
        For Each cl As DataColumn In repDt.Columns
            DGV.Columns(cl.ColumnName).Visible = False
        Next
        DGV.ColumnHeadersHeight = 50


        DGV.Columns("sno").Visible = True
        DGV.Columns("sno").DisplayIndex = 1
        DGV.Columns("sno").HeaderText = "Sr.No."

        DGV.Columns("sname").Visible = True
        DGV.Columns("sname").DisplayIndex = 2
        DGV.Columns("sname").HeaderText = "Name"

        DGV.Columns("cashQ").Visible = True
        DGV.Columns("cashQ").DisplayIndex = 3
        DGV.Columns("cashQ").HeaderText = "Cash Qty"
        DGV.Columns("cashQ").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("cashQ").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("cashA").Visible = True
        DGV.Columns("cashA").DisplayIndex = 4
        DGV.Columns("cashA").HeaderText = "Cash Amt."
        DGV.Columns("cashA").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("cashA").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("creditQ").Visible = True
        DGV.Columns("creditQ").DisplayIndex = 5
        DGV.Columns("creditQ").HeaderText = "Credit Qty"
        DGV.Columns("creditQ").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("creditQ").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("creditA").Visible = True
        DGV.Columns("creditA").DisplayIndex = 6
        DGV.Columns("creditA").HeaderText = "Credit Amt."
        DGV.Columns("creditA").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("creditA").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("totalQ").Visible = True
        DGV.Columns("totalQ").DisplayIndex = 7
        DGV.Columns("totalQ").HeaderText = "Total Qty"
        DGV.Columns("totalQ").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("totalQ").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight


        DGV.Columns("totalA").Visible = True
        DGV.Columns("totalA").DisplayIndex = 8
        DGV.Columns("totalA").HeaderText = "Total Amt."
        DGV.Columns("totalA").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("totalA").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("totalA").Width = 130
        DGV.Columns("totalQ").Width = 130

        DGV.Columns("creditA").Width = 130
        DGV.Columns("creditQ").Width = 130

        DGV.Columns("cashA").Width = 130
        DGV.Columns("cashQ").Width = 130
        DGV.Columns("sno").Width = 100

        ' Name gets what is left of the form width after sno's 100 and six 130-wide columns, 880
        ' in all. For example, a 1200-wide form gives 320.
        DGV.Columns("sname").Width = Width - 100 - 130 - 130 - 130 - 130 - 130 - 130
    End Sub
    ''' <summary>
    ''' Only "view" and "print" produce a document. Any other pp value, like an empty repDt, ends
    ''' without output, and only the empty case shows a message.
    ''' </summary>
    Public Sub Report_ProductSaleSummaryPreparePrint(ByVal pp As String)

        Dim p As New PrintDocument


        AddHandler p.PrintPage, AddressOf report_ProductSaleSummaryPrint

        rowPerPage = 45
        ' The quotient is rounded up if it falls short. For example, 50 rows / 45 gives 1 page,
        ' and 1 * 45 < 50 raises it to 2.
        totalPage = repDt.Rows.Count / rowPerPage
        If (totalPage * rowPerPage) < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If

        totCash = 0
        totCr = 0
        totQt = 0
        totFr = 0

        ' curRow and curPage restart at 1 before the document is handed out, so printing begins at
        ' the first row of repDt.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then

                ' This form stays disabled while the preview is open. FromForm and FromFormFocus
                ' give the preview this form and the control to focus.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = p
            ElseIf pp = "print" Then
                p.DocumentName = "WAVES-GroupSummary"
                p.Print()
            End If

        Else
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If

    End Sub

End Class
