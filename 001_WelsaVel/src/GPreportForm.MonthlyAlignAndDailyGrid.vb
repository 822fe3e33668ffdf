' Lays out the report grid and its header labels for the monthly, daily and bill-wise views, and
' fills the daily view from the dis table. FillDGV_Daily runs AlignHeader_Daily before
' Align_DGV_Daily because the grid columns copy the widths of the header labels, so the labels
' must be sized first. Rows in the date range are read into the shared myDTM table and adjusted
' one by one. They are then grouped by date and flag and written as one grid row per date, with G
' figures added and the other flags subtracted. The same grouping plots red points on Chart1
' labelled by date, and the running totals go to the total labels under the amount, cost and GP
' columns.
Imports System.Data.OleDb
Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the monthly grid columns so that each visible column lines up under its header label,
    ''' whose width must already be set.
    ''' </summary>
    Public Sub Align_DGV_Monthly()

        ' Clearing first lets this run again on the same grid without adding duplicate column
        ' names.
        DGV.Columns.Clear()
        Dim col As Integer = 0
        DGV.RowTemplate.Height = 28
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, colorMybaseBack, "Verdana", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
        ' Alternating rows are 10 units darker in each channel than the base colour, so a base of
        ' (240,240,240) gives (230,230,230).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        DGV.Columns.Add("month", "month")
        DGV.Columns("month").DisplayIndex = col
        ' Each column takes its header label's width so the cells stay under their headings.
        DGV.Columns("month").Width = lblDate.Width
        DGV.Columns("month").Visible = True
        DGV.Columns("month").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        col += 1
        DGV.Columns.Add("amount", "amount")
        DGV.Columns("amount").DisplayIndex = col
        DGV.Columns("amount").Width = lblAmount.Width
        DGV.Columns("amount").Visible = True
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        col += 1
        DGV.Columns.Add("cost", "cost")
        DGV.Columns("cost").DisplayIndex = col
        DGV.Columns("cost").Width = lblCost.Width
        DGV.Columns("cost").Visible = True
        DGV.Columns("cost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        col += 1
        DGV.Columns.Add("gp", "gp")
        DGV.Columns("gp").DisplayIndex = col
        DGV.Columns("gp").Width = lblGP.Width
        DGV.Columns("gp").Visible = True
        DGV.Columns("gp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        col += 1
        DGV.Columns.Add("perc", "perc")
        DGV.Columns("perc").DisplayIndex = col
        DGV.Columns("perc").Width = lblPercent.Width
        DGV.Columns("perc").Visible = True
        DGV.Columns("perc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' mth and yr are hidden columns that carry values for the row without showing them.
        DGV.Columns.Add("mth", "mth")
        DGV.Columns("mth").Visible = False
        DGV.Columns.Add("yr", "yr")
        DGV.Columns("yr").Visible = False
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Lays out the header labels, the column panels and the total labels for the daily view.
    ''' Align_DGV_Daily reads the widths set here.
    ''' </summary>
    Public Sub AlignHeader_Daily()
        lblDate.Text = "DATE"
        lblNumber.Text = "DAY"
        lblNumber.TextAlign = ContentAlignment.MiddleRight

        lblDate.Visible = True
        lblNumber.Visible = True
        lblName.Visible = True
        lblAmount.Visible = True
        lblCost.Visible = True
        lblGP.Visible = True
        lblPercent.Visible = True

        panelNumber.Visible = True
        panelName.Visible = True
        panelAmount.Visible = True
        panelCost.Visible = True
        panelGP.Visible = True
        panelPercent.Visible = True

        ' lblName and panelName are first shown along with the others and then hidden, so the
        ' daily view has no name column.
        lblName.Visible = False
        panelName.Visible = False

        ' These fixed widths are starting values: the four figure columns keep 180, while
        ' lblNumber is widened below.
        lblDate.Width = 150
        lblNumber.Width = 50
        lblAmount.Width = 180
        lblCost.Width = 180
        lblGP.Width = 180
        lblPercent.Width = 180
        lblDate.Left = 5
        lblNumber.Left = lblDate.Left + lblDate.Width
        ' The figure columns are packed from the right edge leftwards. With Me.Width 1000, percent
        ' sits at 815, GP at 635, cost at 455 and amount at 275.
        lblPercent.Left = Me.Width - lblPercent.Width - 5
        lblGP.Left = lblPercent.Left - lblGP.Width
        lblCost.Left = lblGP.Left - lblCost.Width
        lblAmount.Left = lblCost.Left - lblAmount.Width
        ' lblNumber stretches to fill the gap up to amount. In the example above it starts at 155,
        ' so its width becomes 120.
        lblNumber.Width = lblAmount.Left - lblNumber.Left

        panelPercent.Left = lblPercent.Left
        panelGP.Left = lblGP.Left
        panelCost.Left = lblCost.Left
        panelAmount.Left = lblAmount.Left
        panelName.Left = lblName.Left
        panelNumber.Left = lblNumber.Left

        ' Every panel's height is taken from panelPercent.Top, so all panels reach down to the top
        ' of panelTotal only if they share that top.
        panelPercent.Height = panelTotal.Top - panelPercent.Top
        panelGP.Height = panelTotal.Top - panelPercent.Top
        panelCost.Height = panelTotal.Top - panelPercent.Top
        panelAmount.Height = panelTotal.Top - panelPercent.Top
        panelName.Height = panelTotal.Top - panelPercent.Top
        panelNumber.Height = panelTotal.Top - panelPercent.Top

        ' The total labels copy the position and width of their column headers so that the totals
        ' sit under the right columns.
        lblTotAmount.Width = lblAmount.Width
        lblTotAmount.Left = lblAmount.Left
        lblTotCOST.Width = lblCost.Width
        lblTotCOST.Left = lblCost.Left
        lblTotGP.Width = lblGP.Width
        lblTotGP.Left = lblGP.Left

        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Fills the daily report grid and chart for myFromDate..myToDate, shows the totals, and closes
    ''' the form when nothing is found.
    ''' </summary>
    Public Sub FillDGV_Daily()
        Dim DS As New DataSet
        Dim TotAmount As Double
        Dim TotCost As Double
        Dim TotGP As Double
        Dim TotRealGP As Double
        Try
            Shadow("wait")
            Dim sql As String = String.Empty
            Dim temp As String = String.Empty

            ' The header has to be laid out first because Align_DGV_Daily sizes its columns from
            ' the label widths set there.
            AlignHeader_Daily()
            Align_DGV_Daily()

            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()

            Dim cmd As New OleDbCommand
            cmd.Connection = cn
            ' Sums are grouped by date, pack, tax and flag so that the per-row pack and tax
            ' adjustments below can still be applied before dates are merged.
            cmd.CommandText = "Select sum(rate_qty_dis) as amount,sum(sstaamo) as taxamo,sum(lprate*(qty+free)) as cost,date,pack,tax,flg from dis where (flg='G' or flg='R' or flg='W') and date>=? and date<=?  AND mfritem='A' "
            ' When ProfitDontCalCostZero is "N", lines with a zero lprate are left out of the
            ' query entirely.
            If Setting.ProfitDontCalCostZero = "N" Then
                cmd.CommandText += " and lprate<>0 "
            End If
            cmd.CommandText += " group by date,pack,tax,flg order by month(date),year(date),day(date),flg"
            ' OleDb binds ? placeholders by position, so the from date must be added before the to
            ' date. The names are not used for binding.
            cmd.Parameters.AddWithValue("@a", myFromDate)
            cmd.Parameters.AddWithValue("@b", myToDate)

            Dim da As New OleDbDataAdapter(cmd)
            ' myDTM is a form-level table, so the result stays available after this method
            ' returns.
            myDTM = New DataTable
            Try
                da.Fill(myDTM)
            Finally
                ' The connection is closed even if Fill throws, and the outer Catch then reports
                ' the error.
                cn.Close()
            End Try

            'aramesh girdiye gore cost ve amounta nezaret edir
            For Each row As DataRow In myDTM.Rows
                ' Rows are skipped only when the setting is "N" and cost is zero. The And operator
                ' here evaluates both sides.
                If Not (Setting.ProfitDontCalCostZero = "N" And Val(row("cost") & String.Empty) = 0) Then
                    ' With RateOnUnit "2", cost is divided by pack. For example, a cost of 120
                    ' with a pack of 12 becomes 10. A pack of zero or less leaves cost unchanged.
                    If Val(row("pack") & String.Empty) > 0 And Setting.RateOnUnit = "2" Then
                        row("cost") = row("cost") / row("pack")
                    End If

                    ' When the 2nd and 3rd characters of tax are "IS", taxamo is taken out of
                    ' amount. For example, an amount of 118 with a taxamo of 18 gives 118 − 18 =
                    ' 100.
                    If Mid(row("tax") & String.Empty, 2, 2) = "IS" Then
                        row("amount") = row("amount") - row("taxamo")
                    End If
                End If
            Next

            TotAmount = 0
            TotCost = 0
            TotGP = 0
            TotRealGP = 0

            If myDTM.Rows.Count > 0 Then
                ' Pack and tax are dropped here, leaving one summed amount and cost per date and
                ' flag, ordered by date. The query is deferred and runs again for the chart, so
                ' myDTM must not change in between.
                Dim query = From p In myDTM Group By dt = p.Field(Of Date)("date"),
                                                    flg = p.Field(Of String)("flg") Into g = Group Order By dt Select [date] = dt, flg, amount = g.Sum(Function(p) p.Field(Of Double)("amount")), cost = g.Sum(Function(p) p.Field(Of Double)("cost"))
                Dim lastper As String = String.Empty
                For Each item In query
                    ' A new grid row is started only when the date differs from the previous
                    ' item's date. Later flags of the same date then update that row.
                    If Not lastper = item.date & " " & item.date Then
                        DGV.Rows.Add()
                    End If

                    With DGV.Rows(DGV.Rows.Count - 1)
                        ' Both hidden columns hold the full date, and the visible month column
                        ' holds it formatted as dd-MMM-yyyy.
                        .Cells("mth").Value = item.date
                        .Cells("yr").Value = item.date
                        .Cells("month").Value = Format(Convert.ToDateTime(item.date), "dd-MMM-yyyy")
                        .Cells("day").Value = WeekdayName(Weekday(Convert.ToDateTime(item.date), FirstDayOfWeek.Sunday), False, FirstDayOfWeek.Sunday)
                        ' Cell values are formatted strings, so each update reads them back with
                        ' Val. For example, G 1000/800 followed by R 200/150 on one date leaves
                        ' amount 800, cost 650 and GP 150.
                        If item.flg = "G" Then
                            .Cells("amount").Value = Format(item.amount + Val(.Cells("amount").Value & String.Empty), "0." + New String("0", Setting.Deci))
                            .Cells("cost").Value = Format(item.cost + Val(.Cells("cost").Value & String.Empty), "0." + New String("0", Setting.Deci))
                            .Cells("gp").Value = Format(Val(item.amount) - Val(item.cost) + Val(.Cells("gp").Value & String.Empty), "0." + New String("0", Setting.Deci))

                            TotAmount += item.amount
                            TotCost += item.cost
                            TotRealGP += Val(item.amount) - Val(item.cost)
                        Else
                            ' Flags other than G (R and W from the query) are subtracted from the
                            ' row and from the totals.
                            .Cells("amount").Value = Format(Val(.Cells("amount").Value & String.Empty) - item.amount, "0." + New String("0", Setting.Deci))
                            .Cells("cost").Value = Format(Val(.Cells("cost").Value & String.Empty) - item.cost, "0." + New String("0", Setting.Deci))
                            .Cells("gp").Value = Format((Val(.Cells("gp").Value & String.Empty) - (Val(item.amount) - Val(item.cost))), "0." + New String("0", Setting.Deci))

                            TotAmount -= item.amount
                            TotCost -= item.cost
                            TotRealGP -= Val(item.amount) - Val(item.cost)
                        End If

                        TotGP += Val(item.amount) - Val(item.cost)

                        ' This is the markup on cost, worked out from the row's net figures so
                        ' far. For example, 500 over 400 gives 25.00%. A zero cost shows "-" so
                        ' there is no division by zero.
                        If Val(.Cells("cost").Value & String.Empty) = 0 Then
                            .Cells("perc").Value = "-"
                        Else
                            .Cells("perc").Value = Format(Val(.Cells("gp").Value & String.Empty) / Val(.Cells("cost").Value & String.Empty) * 100, "0." + New String("0", 2)) & "%"
                        End If
                    End With

                    ' This records the date just written so that the next item can tell whether it
                    ' belongs to the same row.
                    lastper = item.date & " " & item.date
                Next

                ' Chart errors are caught here, so the grid stays filled and the totals below are
                ' still set.
                Try
                    Chart1.BackColor = colorMybaseBack
                    Chart1.Series.Clear()
                    Chart1.ChartAreas(0).AxisX.Title = "DATE"
                    Chart1.ChartAreas(0).AxisY.Title = "VALUE"

                    Chart1.ChartAreas(0).AxisX.LabelStyle.Angle = -90
                    Chart1.ChartAreas(0).AxisX.LabelStyle.Interval = 1
                    Chart1.ChartAreas(0).AxisX.MajorGrid.LineWidth = 0

                    Chart1.ChartAreas(0).BackColor = colorMybaseBack
                    If myDTM.Rows.Count > 0 Then
                        Chart1.Series.Add("Debit")
                        Chart1.Series("Debit").XValueType = DataVisualization.Charting.ChartValueType.String

                        ' One point is kept per date, so idx - 1 is the index of the point just
                        ' added. A later flag of the same date replaces that point with the net.
                        Dim idx As Integer = 1
                        Dim LabelName As String = String.Empty
                        Dim gpv As Double = 0

                        For Each d In query
                            ' The first argument is True when this item has the same date as the
                            ' previous one, since LabelName still holds the previous item's label
                            ' when the call is made.
                            NetChartPoint(LabelName = Format(d.date, "dd-MM-yy"), idx, gpv, d.flg, d.amount, d.cost)
                            LabelName = Format(d.date, "dd-MM-yy")
                            If Not IsDBNull(d.amount) Then
                                If gpv <> 0 Then
                                    Chart1.Series("Debit").Points.AddXY(idx, gpv)
                                    Chart1.Series("Debit").Points(idx - 1).AxisLabel = LabelName
                                Else
                                    Chart1.Series("Debit").Points.AddXY(idx, 0)
                                    Chart1.Series("Debit").Points(idx - 1).AxisLabel = LabelName
                                End If
                            End If
                            ' Every point uses red, which matches the single GP legend entry added
                            ' below.
                            Chart1.Series("Debit").Points(idx - 1).Color = Color.Red
                            Chart1.Series("Debit").Points(idx - 1).MarkerColor = Color.Red
                            Chart1.Series("Debit").Points(idx - 1).LabelBackColor = Color.Red
                            Chart1.Series("Debit").Points(idx - 1).LabelForeColor = Color.White

                            idx += 1
                        Next

                        ' The legend is rebuilt with one custom red "GP" item in place of the
                        ' series entry.
                        Chart1.Series("Debit").IsVisibleInLegend = False
                        Chart1.Legends.Clear()
                        Chart1.Legends.Add("Legend1")
                        Chart1.Legends("Legend1").CustomItems.Add(Color.Red, "GP")
                    End If

                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                DGV.Focus()
                ' Amount and cost totals show "- " when they are zero or negative. The GP total is
                ' shown even when it is negative.
                lblTotAmount.Text = IIf(TotAmount > 0, Format(Math.Abs(TotAmount), currencyFormat), "- ")
                lblTotCOST.Text = IIf(TotCost > 0, Format(Math.Abs(TotCost), currencyFormat), "- ")
                lblTotGP.Text = Format(TotRealGP, currencyFormat)
            Else
                ' With no rows, the form is closed and the main form is re-enabled and focused.
                ' The code after this If still runs and hides the wait panels.
                MsgBox(UCase(meLoadAs) + " Not found")
                Me.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If

            panelWait.Visible = False
            panelShadow.Visible = False
            DGV.Focus()

        Catch ex As Exception
            ' The wait and shadow panels are hidden on error as well, so the form is not left
            ' covered.
            MsgBox(ex.ToString)
            panelWait.Visible = False
            panelShadow.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Builds the daily grid columns. Widths come from the labels that AlignHeader_Daily has sized,
    ''' so that method must run first.
    ''' </summary>
    Public Sub Align_DGV_Daily()
        DGV.Columns.Clear()
        Dim col As Integer = 0
        DGV.RowTemplate.Height = 28
        ' The daily grid uses a bold Courier New style, while the monthly grid uses regular
        ' Verdana.
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, colorMybaseBack, "Courier New", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        DGV.Columns.Add("month", "month")
        DGV.Columns("month").DisplayIndex = col
        DGV.Columns("month").Width = lblDate.Width
        DGV.Columns("month").Visible = True
        DGV.Columns("month").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        col += 1
        ' The day column takes lblNumber's width, which AlignHeader_Daily stretched to fill the
        ' gap before amount.
        DGV.Columns.Add("day", "day")
        DGV.Columns("day").DisplayIndex = col
        DGV.Columns("day").Width = lblNumber.Width
        DGV.Columns("day").Visible = True
        DGV.Columns("day").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        col += 1
        DGV.Columns.Add("amount", "amount")
        DGV.Columns("amount").DisplayIndex = col
        DGV.Columns("amount").Width = lblAmount.Width
        DGV.Columns("amount").Visible = True
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        col += 1
        DGV.Columns.Add("cost", "cost")
        DGV.Columns("cost").DisplayIndex = col
        DGV.Columns("cost").Width = lblCost.Width
        DGV.Columns("cost").Visible = True
        DGV.Columns("cost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        col += 1
        DGV.Columns.Add("gp", "gp")
        DGV.Columns("gp").DisplayIndex = col
        DGV.Columns("gp").Width = lblGP.Width
        DGV.Columns("gp").Visible = True
        DGV.Columns("gp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        col += 1
        DGV.Columns.Add("perc", "perc")
        DGV.Columns("perc").DisplayIndex = col
        DGV.Columns("perc").Width = lblPercent.Width
        DGV.Columns("perc").Visible = True
        DGV.Columns("perc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' mth and yr stay hidden. FillDGV_Daily puts the date in both of them.
        DGV.Columns.Add("mth", "mth")
        DGV.Columns("mth").Visible = False
        DGV.Columns.Add("yr", "yr")
        DGV.Columns("yr").Visible = False
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Lays out the header for the bill-wise view, with date, number and name on the left and the
    ''' four figure columns packed against the right edge.
    ''' </summary>
    Public Sub AlignHeader_BillWise()
        lblDate.Text = "DATE"
        lblNumber.Text = "NUMBER"
        lblNumber.TextAlign = ContentAlignment.MiddleLeft

        lblDate.Visible = True
        lblNumber.Visible = True
        lblName.Visible = True
        lblAmount.Visible = True
        lblCost.Visible = True
        lblGP.Visible = True
        lblPercent.Visible = True

        panelNumber.Visible = True
        panelName.Visible = True
        panelAmount.Visible = True
        panelCost.Visible = True
        panelGP.Visible = True
        panelPercent.Visible = True

        ' lblName's 100 is replaced further down, where it is stretched up to the amount column.
        lblDate.Width = 120
        lblNumber.Width = 150
        lblName.Width = 100
        lblAmount.Width = 170
        lblCost.Width = 170
        lblGP.Width = 170
        lblPercent.Width = 170

        lblDate.Left = 5
        lblNumber.Left = lblDate.Left + lblDate.Width
        lblName.Left = lblNumber.Left + lblNumber.Width
        lblPercent.Left = Me.Width - lblPercent.Width - 5
        lblGP.Left = lblPercent.Left - lblGP.Width
        lblCost.Left = lblGP.Left - lblCost.Width
        lblAmount.Left = lblCost.Left - lblAmount.Width
        ' With Me.Width 1000, amount starts at 315 and name at 5 + 120 + 150 = 275, so name gets a
        ' width of 40.
        lblName.Width = lblAmount.Left - lblName.Left

        ' In this view the panels sit 2 pixels left of their labels, unlike the daily layout,
        ' which aligns them exactly.
        panelPercent.Left = lblPercent.Left - 2
        panelGP.Left = lblGP.Left - 2
        panelCost.Left = lblCost.Left - 2
        panelAmount.Left = lblAmount.Left - 2
        panelName.Left = lblName.Left - 2
        panelNumber.Left = lblNumber.Left - 2

        panelPercent.Height = panelTotal.Top - panelPercent.Top
        panelGP.Height = panelTotal.Top - panelPercent.Top
        panelCost.Height = panelTotal.Top - panelPercent.Top
        panelAmount.Height = panelTotal.Top - panelPercent.Top
        panelName.Height = panelTotal.Top - panelPercent.Top
        panelNumber.Height = panelTotal.Top - panelPercent.Top

        lblTotAmount.Width = lblAmount.Width
        lblTotAmount.Left = lblAmount.Left
        lblTotCOST.Width = lblCost.Width
        lblTotCOST.Left = lblCost.Left
        lblTotGP.Width = lblGP.Width
        lblTotGP.Left = lblGP.Left

        Me.Refresh()
    End Sub
End Class
