' Builds a one-day gross-profit report, grouped by bill, into the form's grid and chart, and lays
' out the header labels for a company-level monthly view. FillDGV_BillWise first lays out the
' header labels and then the grid columns, whose widths are copied from those labels. It then
' reads the day's sale and return lines into the form-level table myDTM and adjusts amount and
' cost according to the setup settings. It regroups the lines with LINQ and writes one grid row
' per run of consecutive groups that share a voucher, plots one chart point per group, and fills
' the total labels. AlignHeader_Monthly_COMPANY places the header, column panels and total labels
' right to left from the form's right edge.
Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

    Sub FillDGV_BillWise()
        Dim myDS As New DataSet
        Dim sqlCmd As String = String.Empty
        Dim sqlZCmd As String = String.Empty

        ' Running totals for the footer labels: groups flagged "G" add to them and every other
        ' flag subtracts.
        Dim amount_Gd, cost_Gd, GP_Gd, GPpercent_Gd As Double
        Dim sqlConn As New OleDb.OleDbConnection
        Try
            sqlCmd = String.Empty
            sqlZCmd = String.Empty
            ' The header labels must be sized first, because Align_DGV_BillWise copies their
            ' widths into the grid columns.
            AlignHeader_BillWise()
            Align_DGV_BillWise()

            sqlConn.ConnectionString = connectionString
            sqlConn.Open()
            Dim sqlCmmd3 As New OleDb.OleDbCommand
            sqlCmmd3.Connection = sqlConn
            ' Sums each line's amount, tax and cost (last purchase rate times quantity plus free)
            ' for flags G, R and W, skipping cancelled masters and account "C". Both placeholders
            ' later receive myDailyDate, so the range covers a single day.
            sqlCmmd3.CommandText = "Select d.unid,sum(d.rate_qty_dis) as amount,sum(sstaamo) as taxamo,sum(d.lprate*(d.qty+d.free)) as cost,d.date,d.pack,d.vcn,d.codep,d.voucher,d.tax,m.account,l.lname,d.flg from dis as d,ledgername as l,mdis as m where (d.flg='G' or d.flg='R' or d.flg='W') and d.date>=? and d.date<=? and l.id=d.codep and m.voucher=d.voucher AND M.canc<>'Y' and m.account<>'C' "
            ' With this setting at "N", lines whose last purchase rate is zero are left out in
            ' SQL.
            If setupmodule.Setting.ProfitDontCalCostZero = "N" Then sqlCmmd3.CommandText = sqlCmmd3.CommandText & " and d.lprate<>0 "
            sqlCmmd3.CommandText = sqlCmmd3.CommandText & " group by d.vcn,d.pack,d.date,d.codep,l.lname,d.voucher,m.account,d.tax,d.flg,d.unid order by year(d.date),month(d.date),day(d.date),d.vcn,d.flg "

            ' OleDb fills "?" placeholders by position, so the order of these two calls matters
            ' and the names "@a" and "@b" are ignored.
            sqlCmmd3.Parameters.AddWithValue("@a", myDailyDate)
            sqlCmmd3.Parameters.AddWithValue("@b", myDailyDate)

            Dim SQLDA3 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(sqlCmmd3)
            myDTM = New DataTable
            SQLDA3.Fill(myDTM)
            sqlConn.Close()
            For Each ro As DataRow In myDTM.Rows
                ' A null cost gives Val("") = 0, so under the "N" setting a row without cost also
                ' has its amount cleared and adds nothing but its negative cost of zero.
                If setupmodule.Setting.ProfitDontCalCostZero = "N" And Val(ro.Item("cost") & String.Empty) = 0 Then
                    ro("amount") = 0
                Else
                    ' Under unit-based rates, cost is converted to a per-pack figure, e.g. cost
                    ' 120 with pack 12 becomes 10. A pack of zero or blank skips the division.
                    If Val(ro.Item("pack") & String.Empty) > 0 And setupmodule.Setting.RateOnUnit = "2" Then
                        ro("cost") = ro.Item("cost") / ro.Item("pack")
                    End If
                    ' When characters 2 and 3 of the tax code are "IS", the summed tax is taken
                    ' out of the amount, e.g. amount 1180 with taxamo 180 becomes 1000.
                    If Mid(ro.Item("tax") & String.Empty, 2, 2) = "IS" Then
                        ro("amount") = ro.Item("amount") - ro.Item("taxamo")
                    End If
                End If
            Next
            amount_Gd = 0
            cost_Gd = 0
            GP_Gd = 0
            GPpercent_Gd = 0
            If myDTM.Rows.Count > 0 Then
                ' Regroups by every SQL key except pack and tax, so lines that differed only in
                ' those merge and their amounts and costs are summed. The ordering by date is
                ' stable, so within a day the groups keep the SQL order of vcn and then flg.
                Dim query = From p In myDTM
                            Group By dt = p.Field(Of Date)("date"), vcn = p.Field(Of String)("vcn"), codep = p.Field(Of String)("codep"), lname = p.Field(Of String)("lname"), account = p.Field(Of String)("account"), voucher = p.Field(Of Double)("voucher"), flg = p.Field(Of String)("flg"), unid = p.Field(Of String)("unid") Into g = Group
                            Order By dt
                            Select [date] = dt, vcn, codep, lname, account, voucher, flg, unid,
                                amount = g.Sum(Function(row) row.Field(Of Double)("amount")),
                                cost = g.Sum(Function(row) row.Field(Of Double)("cost"))

                ' Holds the voucher of the previous group plus a trailing space. The first
                ' comparison with the empty string therefore always adds a row, and later groups
                ' with the same voucher write into that same last row.
                Dim VouNo As String = String.Empty

                For Each q In query
                    ' Example: voucher 15 as "G" with amount 1000 and cost 800, followed by
                    ' voucher 15 as "R" with amount 200 and cost 150, gives one row with amount
                    ' 800, cost 650 and gp 150.
                    If VouNo <> CStr(q.voucher) & " " Then DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("mth").Value = q.date
                        .Cells("yr").Value = q.date
                        .Cells("month").Value = Format(Convert.ToDateTime(q.date), "dd-MM-yyyy")
                        .Cells("no").Value = q.vcn
                        .Cells("name").Value = q.lname
                        .Cells("voucher").Value = q.voucher
                        .Cells("unid").Value = q.unid
                        .Cells("account").Value = q.account
                        If q.flg = "G" Then
                            ' The cell is empty on a new row and reads as 0. On a shared row the
                            ' earlier value is carried forward, and the result is formatted with
                            ' Setting.Deci decimals.
                            .Cells("amount").Value = Format(q.amount + Val(.Cells("amount").Value & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                            .Cells("cost").Value = Format(q.cost + Val(.Cells("cost").Value & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                            .Cells("gp").Value = Format(Val(q.amount) - Val(q.cost) + Val(.Cells("gp").Value & String.Empty), "0." & New String("0", setupmodule.Setting.Deci))
                            amount_Gd = amount_Gd + q.amount
                            cost_Gd = cost_Gd + q.cost
                            GP_Gd = GP_Gd + (Val(q.amount) - Val(q.cost))
                        Else
                            ' A non-sale group, such as a return, subtracts its amount, cost and
                            ' profit from whatever the row already holds.
                            .Cells("amount").Value = Format(Val(.Cells("amount").Value & String.Empty) - q.amount, "0." & New String("0", setupmodule.Setting.Deci))
                            .Cells("cost").Value = Format(Val(.Cells("cost").Value & String.Empty) - q.cost, "0." & New String("0", setupmodule.Setting.Deci))
                            .Cells("gp").Value = Format(Val(.Cells("gp").Value & String.Empty) - (Val(q.amount) - Val(q.cost)), "0." & New String("0", setupmodule.Setting.Deci))
                            amount_Gd = amount_Gd - q.amount
                            cost_Gd = cost_Gd - q.cost
                            GP_Gd = GP_Gd - (Val(q.amount) - Val(q.cost))
                        End If

                        GPpercent_Gd = GPpercent_Gd + (Val(q.amount) - Val(q.cost))
                        ' Margin is on cost for the row's combined values, e.g. amount 1000 and cost 800
                        ' give 25.00%. Zero cost shows "-" rather than dividing by zero.
                        If Val(.Cells("cost").Value & String.Empty) = 0 Then
                            .Cells("perc").Value = "-"
                        Else
                            .Cells("perc").Value = Format(Val(.Cells("gp").Value & String.Empty) / Val(.Cells("cost").Value & String.Empty) * 100, "0." & New String("0", 2)) & "%"
                        End If

                    End With
                    VouNo = CStr(q.voucher) & " "
                Next

                ' The chart is built inside its own Try, so a chart error shows a message while
                ' the grid and footer totals are still filled.
                Try
                    Chart1.BackColor = colorMybaseBack
                    Chart1.Series.Clear()
                    Chart1.ChartAreas(0).AxisX.Title = "BILL NO"
                    Chart1.ChartAreas(0).AxisY.Title = "VALUE"
                    Chart1.ChartAreas(0).AxisX.LabelStyle.Angle = -90
                    Chart1.ChartAreas(0).AxisX.LabelStyle.Interval = 1
                    Chart1.ChartAreas(0).AxisX.MajorGrid.LineWidth = 0
                    Chart1.ChartAreas(0).BackColor = colorMybaseBack
                    If myDTM.Rows.Count > 0 = True Then
                        Chart1.Series.Add("Debit")
                        Chart1.Series("Debit").XValueType = DataVisualization.Charting.ChartValueType.String

                        ' X values run from 1, and point i sits at index i - 1. That lets the
                        ' colour lines below address the point that was just added.
                        Dim i As Integer = 1
                        Dim FgNo As String = String.Empty

                        ' The chart has one point per group, not per grid row. A return plots its
                        ' profit negated, as in the grid.
                        For Each q In query

                            FgNo = q.vcn.ToString

                            If IsDBNull(q.amount) = False Then

                                ' A zero-profit group still gets an explicit 0 point, so the point
                                ' count stays equal to the group count.
                                If Val(q.amount) - Val(q.cost) <> 0 Then
                                    Chart1.Series("Debit").Points.AddXY(CDbl(i), If(q.flg = "G", 1, -1) * (Val(q.amount) - Val(q.cost)))
                                    Chart1.Series("Debit").Points(i - 1).AxisLabel = FgNo
                                Else
                                    Chart1.Series("Debit").Points.AddXY(CDbl(i), CDbl(0))
                                    Chart1.Series("Debit").Points(i - 1).AxisLabel = FgNo
                                End If
                            End If
                            Chart1.Series("Debit").Points(i - 1).Color = Color.Red
                            Chart1.Series("Debit").Points(i - 1).MarkerColor = Color.Red
                            Chart1.Series("Debit").Points(i - 1).LabelBackColor = Color.Red
                            Chart1.Series("Debit").Points(i - 1).LabelForeColor = Color.White
                            i = i + 1
                        Next
                        ' The series itself is hidden from the legend and replaced by a single
                        ' custom red "GP" item.
                        Chart1.Series("Debit").IsVisibleInLegend = False
                        Chart1.Legends.Clear()
                        Chart1.Legends.Add("Legend1")

                        Chart1.Legends("Legend1").CustomItems.Add(Color.Red, "GP")
                    End If

                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try


                DGV.Focus()
                ' Amount and cost totals show their absolute value only when positive, otherwise
                ' "- ". The GP total is shown signed.
                lblTotAmount.Text = IIf(amount_Gd > 0, Format(Math.Abs(amount_Gd), currencyFormat), "- ")
                lblTotCOST.Text = IIf(cost_Gd > 0, Format(Math.Abs(cost_Gd), currencyFormat), "- ")
                lblTotGP.Text = Format(GP_Gd, currencyFormat)
            Else
                ' When the day has no lines, the form closes itself and control returns to the
                ' main form's first button.
                MsgBox(UCase(meLoadAs) & " Not found")
                Close()
                Module1.loadframe()
                My.Forms.mainform.Enabled = True
                My.Forms.mainform.Activate()
                My.Forms.mainform.Buttons.Button0.Focus()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Disposing here releases the connection even when the query or the filling of the
            ' grid throws before the Close call runs.
            sqlConn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds every grid column from scratch on each call. Visible columns take their widths from
    ''' the header labels, so the grid lines up with the headers that were laid out just before.
    ''' </summary>
    Sub Align_DGV_BillWise()

        DGV.Columns.Clear()
        Dim colindex As Integer = 0
        DGV.RowTemplate.Height = 28
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, colorMybaseBack, "Courier New", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
        ' Alternate rows are drawn 10 units darker on each RGB channel than the base background.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        '--------------------------------------------------------------------------------------------------
        DGV.Columns.Add("month", "month")
        ' Each visible column gets the next DisplayIndex, which keeps the on-screen order the same
        ' as the order the columns are added.
        DGV.Columns("month").DisplayIndex = colindex : DGV.Columns("month").Width = lblDate.Width : DGV.Columns("month").Visible = True : DGV.Columns("month").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter : colindex = colindex + 1
        '------------------------------------------------------------------------------------------------
        DGV.Columns.Add("no", "no")
        DGV.Columns("no").DisplayIndex = colindex : DGV.Columns("no").Width = lblNumber.Width : DGV.Columns("no").Visible = True : DGV.Columns("no").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter : colindex = colindex + 1
        '------------------------------------------------------------------------------------------------
        DGV.Columns.Add("name", "name")
        DGV.Columns("name").DisplayIndex = colindex : DGV.Columns("name").Width = lblName.Width : DGV.Columns("name").Visible = True : DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft : colindex = colindex + 1
        '----------------------------------------------------------------------------------------------
        DGV.Columns.Add("amount", "amount")
        DGV.Columns("amount").DisplayIndex = colindex : DGV.Columns("amount").Width = lblAmount.Width : DGV.Columns("amount").Visible = True : DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : colindex = colindex + 1
        '--------------------------------------------------------------------------------------------------
        DGV.Columns.Add("cost", "cost")
        DGV.Columns("cost").DisplayIndex = colindex : DGV.Columns("cost").Width = lblCost.Width : DGV.Columns("cost").Visible = True : DGV.Columns("cost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : colindex = colindex + 1
        '-------------------------------------------------------------------------------------------------------
        DGV.Columns.Add("gp", "gp")
        DGV.Columns("gp").DisplayIndex = colindex : DGV.Columns("gp").Width = lblGP.Width : DGV.Columns("gp").Visible = True : DGV.Columns("gp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : colindex = colindex + 1
        '----------------------------------------------------------------------------------------------
        DGV.Columns.Add("perc", "perc")
        DGV.Columns("perc").DisplayIndex = colindex : DGV.Columns("perc").Width = lblPercent.Width : DGV.Columns("perc").Visible = True : DGV.Columns("perc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '-------------------------------------------------------------------------------------------------------------
        DGV.Columns.Add("mth", "mth")
        DGV.Columns("mth").Visible = False
        DGV.Columns.Add("yr", "yr")
        DGV.Columns("yr").Visible = False
        DGV.Columns.Add("voucher", "voucher")
        DGV.Columns("voucher").Visible = False
        DGV.Columns.Add("account", "account")
        DGV.Columns("account").Visible = False
        DGV.Columns.Add("unid", "unid")
        DGV.Columns("unid").Visible = False
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Lays out the headers for a company-level view, which shows only the company label and the
    ''' four numeric columns.
    ''' </summary>
    Sub AlignHeader_Monthly_COMPANY()
        ' The date label is reused as the company column header.
        lblDate.Text = "COMPANY"
        lblDate.Visible = True
        ' The number and name labels are made visible here and hidden again a few lines down, so
        ' the net effect is that only they and their panels are hidden.
        lblNumber.Visible = True
        lblName.Visible = True
        lblAmount.Visible = True
        lblCost.Visible = True
        lblGP.Visible = True
        lblPercent.Visible = True
        lblNumber.Visible = False
        lblName.Visible = False
        panelName.Visible = False
        panelNumber.Visible = False

        ' The four numeric labels are each 200 wide and are stacked right to left. With a form
        ' width of 1000, percent starts at 795, GP at 595, cost at 395 and amount at 195, and the
        ' date label's width then becomes 195 - 5 = 190.
        Dim fourwidth As Integer = 200
        lblAmount.Width = fourwidth
        lblCost.Width = fourwidth
        lblGP.Width = fourwidth
        lblPercent.Width = fourwidth
        ' This width is replaced after the left positions are known, where the date label is
        ' stretched to the amount label's left edge.
        lblDate.Width = Me.Width - lblAmount.Width - lblCost.Width - lblGP.Width - lblPercent.Width
        lblDate.Left = 5
        lblPercent.Left = Me.Width - lblPercent.Width - 5
        lblGP.Left = lblPercent.Left - lblGP.Width
        lblCost.Left = lblGP.Left - lblCost.Width
        lblAmount.Left = lblCost.Left - lblAmount.Width
        lblDate.Width = lblAmount.Left - lblDate.Left

        panelPercent.Left = lblPercent.Left
        panelGP.Left = lblGP.Left
        panelCost.Left = lblCost.Left
        panelAmount.Left = lblAmount.Left
        panelName.Left = lblName.Left
        panelNumber.Left = lblNumber.Left
        ' Every column panel is given the same height, measured from panelPercent's top down to
        ' the total panel.
        panelPercent.Height = panelTotal.Top - panelPercent.Top
        panelGP.Height = panelTotal.Top - panelPercent.Top
        panelCost.Height = panelTotal.Top - panelPercent.Top
        panelAmount.Height = panelTotal.Top - panelPercent.Top
        panelName.Height = panelTotal.Top - panelPercent.Top
        panelNumber.Height = panelTotal.Top - panelPercent.Top

        ' The total labels take the width and left edge of their column headers, so the footer
        ' figures sit under the matching columns.
        lblTotAmount.Width = lblAmount.Width
        lblTotAmount.Left = lblAmount.Left


        lblTotCOST.Width = lblCost.Width
        lblTotCOST.Left = lblCost.Left

        lblTotGP.Width = lblGP.Width
        lblTotGP.Left = lblGP.Left

        lblTotAmount.Font = New System.Drawing.Font("Verdana", 14, FontStyle.Regular)


        lblTotCOST.Font = New System.Drawing.Font("Verdana", 14, FontStyle.Regular)

        lblTotGP.Font = New System.Drawing.Font("Verdana", 14, FontStyle.Regular)


        Me.Refresh()
    End Sub

End Class
