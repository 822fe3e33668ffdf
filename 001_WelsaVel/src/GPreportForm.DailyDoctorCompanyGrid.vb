' Builds a gross-profit report for one doctor and one item group over a date range, showing it as
' a grid, a bar chart and three totals. FillDGV_Daily_Doctor_COMPANY lays out the header and grid
' columns first, because the column widths are copied from the header labels. It then reads sales
' lines from the database and adjusts each line's cost and amount. Next it regroups the lines per
' item and flag, and folds each item's flag groups into one grid row. AlignHeader_BillWise_Doctor
' positions the header labels, the divider panels and the total labels in the same way, from the
' form's width.
Imports System.Data.OleDb
Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills DGV, Chart1 and the total labels from myDTM, which it reloads on every call. The
    ''' filters come from myDoctorName, myGcode, myFromDate and myToDate, which must be set
    ''' beforehand.
    ''' </summary>
    Public Sub FillDGV_Daily_Doctor_COMPANY()
        Dim ds As New DataSet
        Dim cn As OleDbConnection = Nothing
        Dim cmd As OleDbCommand = Nothing
        Dim da As OleDbDataAdapter = Nothing
        Try
            Call Shadow("wait")
            Dim SQLquery As String = String.Empty
            Dim groupBy As String = String.Empty
            ' The header must be laid out before the grid, because Align_DGV_Daily_Doctor_COMPANY
            ' sizes each column from its header label's width.
            Call AlignHeader_Daily_Doctor_COMPANY()
            Call Align_DGV_Daily_Doctor_COMPANY()

            cn = New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            cmd = New OleDbCommand
            cmd.Connection = cn

            ' Joins each sale line (dis) to its voucher header (mdis) and its item (items). It
            ' keeps only flags G, R and W and mfritem 'A'. It sums the amount, the tax and the
            ' cost, where cost is the last purchase rate times quantity plus free units. Lines are
            ' split by pack and tax, so one item can produce several rows here.
            cmd.CommandText = "Select sum(D.rate_qty_dis) as amount,sum(D.sstaamo) as taxamo,sum(D.lprate*(D.qty+D.free)) as cost,d.pack,d.tax,i.code,i.billname,i.packing,d.flg from dis as d,items as i,mdis as m where m.voucher=d.voucher and m.gene4=? and i.code=d.code and (d.flg='G' or d.flg='R' or d.flg='W') and i.gcode=? and d.date>=? and d.date<=?  AND d.mfritem='A' "
            ' When ProfitDontCalCostZero is "N", lines with a zero purchase rate are left out, so
            ' items without a known cost do not inflate the profit.
            If Setting.ProfitDontCalCostZero = "N" Then cmd.CommandText = cmd.CommandText & " and d.lprate<>0 "
            cmd.CommandText = cmd.CommandText & " group by i.code,i.billname,i.packing,d.pack,d.tax,d.flg order by i.billname,i.packing,d.flg"

            ' OleDb fills the ? placeholders by position, not by name. These four calls must
            ' therefore stay in the same order as m.gene4, i.gcode and the two date bounds in the
            ' SQL.
            cmd.Parameters.AddWithValue("@doct", myDoctorName)
            cmd.Parameters.AddWithValue("@a", myGcode)
            cmd.Parameters.AddWithValue("@df", myFromDate)
            cmd.Parameters.AddWithValue("@dt", myToDate)
            da = New OleDbDataAdapter(cmd)
            myDTM = New Data.DataTable
            da.Fill(myDTM)
            cn.Close()

            For Each ROW As DataRow In myDTM.Rows
                ' With the same setting, a row whose summed cost is still zero skips the pack and
                ' tax adjustments below. It stays in myDTM.
                If Setting.ProfitDontCalCostZero = "N" And Val(ROW.Item("cost") & String.Empty) = 0 Then Continue For
                ' When RateOnUnit is "2", cost is brought to a per-unit basis. For example, cost
                ' 1200 with pack 10 becomes 120.
                If Val(ROW.Item("pack") & String.Empty) > 0 And Setting.RateOnUnit = "2" Then
                    ROW.Item("cost") = ROW.Item("cost") / ROW.Item("pack")
                End If
                ' The second and third characters of the tax code being "IS" mark an amount that
                ' includes tax, so the tax is taken off to leave the net sale value.
                If Mid(ROW.Item("tax") & String.Empty, 2, 2) = "IS" Then
                    ROW.Item("amount") = ROW.Item("amount") - ROW.Item("taxamo")
                End If
            Next

            ' totAmount, totcost and totgp2 are signed, with G adding and other flags subtracting.
            ' totgp adds every group's profit regardless of flag.
            Dim totAmount As Double = 0, totcost As Double = 0, totgp2 As Double = 0, totgp As Double = 0

            If myDTM.Rows.Count > 0 Then
                Dim RCP As IEnumerable(Of DataRow) = myDTM.AsEnumerable()

                ' Regroups the adjusted rows on name, packing, code and flag, which merges rows
                ' that differed only by pack or tax. The result is ordered by name, so all flag
                ' groups of one item arrive consecutively.
                Dim query = (From p In RCP
                             Group By billname = p.Field(Of String)("billname"), packing = p.Field(Of String)("packing"), code = p.Field(Of Double)("code"), flg = p.Field(Of String)("flg") Into g = Group
                             Order By billname
                             Select billname, packing, code, flg, amount = g.Sum(Function(r) r.Field(Of Double)("amount")), cost = g.Sum(Function(r) r.Field(Of Double)("cost")))


                ' Holds the previous group's name plus a trailing space. Because the current name
                ' always gets a space too, the first group can never match the empty start value,
                ' even when its name is empty.
                Dim xBillName As String = String.Empty
                For Each R In query

                    ' A new grid row is added only when the name changes. Otherwise the last row
                    ' is reused, so the G and R/W groups of one item accumulate into a single row.
                    If xBillName <> R.billname & " " Then DGV.Rows.Add()
                    Dim row As DataGridViewRow = Me.DGV.Rows(DGV.Rows.Count - 1)
                    ' Both hidden columns carry the item code.
                    row.Cells("mth").Value = R.code
                    row.Cells("yr").Value = R.code
                    row.Cells("month").Value = R.billname
                    row.Cells("day").Value = R.packing

                    If R.flg = "G" Then
                        ' Deci sets the number of decimals; for example, Deci 2 gives the format
                        ' "0.00". Each value is added to whatever the reused row already holds.
                        row.Cells("amount").Value = Format(R.amount + Val(row.Cells("amount").Value & String.Empty), "0." & New String("0", Setting.Deci))
                        row.Cells("cost").Value = Format(R.cost + Val(row.Cells("cost").Value & String.Empty), "0." & New String("0", Setting.Deci))
                        row.Cells("gp").Value = Format(Val(R.amount) - Val(R.cost) + Val(row.Cells("gp").Value & String.Empty), "0." & New String("0", Setting.Deci))
                        totAmount += R.amount
                        totcost += R.cost
                        totgp2 += Val(R.amount) - Val(R.cost)
                    Else
                        ' Flags R and W are subtracted from the row and the totals. For example, G
                        ' 500/400 followed by R 100/80 leaves amount 400, cost 320 and gp 80.
                        row.Cells("amount").Value = Format(Val(row.Cells("amount").Value & String.Empty) - R.amount, "0." & New String("0", Setting.Deci))
                        row.Cells("cost").Value = Format(Val(row.Cells("cost").Value & String.Empty) - R.cost, "0." & New String("0", Setting.Deci))
                        row.Cells("gp").Value = Format(Val(row.Cells("gp").Value & String.Empty) - (Val(R.amount) - Val(R.cost)), "0." & New String("0", Setting.Deci))
                        totAmount -= R.amount
                        totcost -= R.cost
                        totgp2 -= Val(R.amount) - Val(R.cost)
                    End If
                    totgp += Val(R.amount) - Val(R.cost)
                    ' The percentage is markup on cost for the row's combined values. Example:
                    ' amount 500 and cost 400 give 25.00%. Zero cost shows "-" rather than
                    ' dividing by zero.
                    If Val(row.Cells("cost").Value & String.Empty) = 0 Then
                        row.Cells("perc").Value = "-"
                    Else
                        row.Cells("perc").Value = Format(Val(row.Cells("gp").Value & String.Empty) / Val(row.Cells("cost").Value & String.Empty) * 100, "0." & New String("0", 2)) & "%"
                    End If

                    row = Nothing
                    xBillName = R.billname & " "

                Next

                Try
                    Chart1.BackColor = colorMybaseBack
                    ' The chart is rebuilt from scratch on every fill, so series from an earlier
                    ' run never pile up.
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
                        Dim xin As Integer = 1
                        Dim xv As String = String.Empty

                        ' Adds one point per query group, not per grid row. An item with both G
                        ' and R/W groups therefore gets two bars, each labelled with the item
                        ' name.
                        For Each R In query
                            xv = R.billname
                            If Not IsDBNull(R.amount) Then
                                If Val(R.amount) - Val(R.cost) <> 0 Then
                                    ' The bar height is the group's profit, negated for non-G
                                    ' flags, so returns show as negative bars.
                                    Chart1.Series("Debit").Points.AddXY(xin, If(R.flg = "G", 1, -1) * (Val(R.amount) - Val(R.cost)))
                                    Chart1.Series("Debit").Points(xin - 1).AxisLabel = xv
                                Else
                                    Chart1.Series("Debit").Points.AddXY(xin, 0)
                                    Chart1.Series("Debit").Points(xin - 1).AxisLabel = xv
                                End If
                            End If
                            ' xin counts points from 1, so xin - 1 is the index of the point just
                            ' added.
                            Chart1.Series("Debit").Points(xin - 1).Color = Color.Red
                            Chart1.Series("Debit").Points(xin - 1).MarkerColor = Color.Red
                            Chart1.Series("Debit").Points(xin - 1).LabelBackColor = Color.Red
                            Chart1.Series("Debit").Points(xin - 1).LabelForeColor = Color.White
                            xin += 1
                        Next

                        Chart1.Series("Debit").IsVisibleInLegend = False
                        ' The series' own legend entry is hidden, and a single custom red "GP"
                        ' item replaces the whole legend.
                        Chart1.Legends.Clear()
                        Chart1.Legends.Add("Legend1")
                        Chart1.Legends("Legend1").CustomItems.Add(Color.Red, "GP")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
                DGV.Focus()


                ' Amount and cost totals show "- " when the net is zero or negative. The GP total
                ' is always shown, including negative values.
                lblTotAmount.Text = IIf(totAmount > 0, Format(Math.Abs(totAmount), currencyFormat), "- ")
                lblTotCOST.Text = IIf(totcost > 0, Format(Math.Abs(totcost), currencyFormat), "- ")
                lblTotGP.Text = Format(totgp2, currencyFormat)
            Else
                ' When no rows match, the report form closes and control returns to the main form.
                MsgBox(UCase(meLoadAs) & " Not found")
                Me.Close()
                Call loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If
            '....Midde Panel

            panelWait.Visible = False
            panelShadow.Visible = False
            DGV.Focus()
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            ' Disposal runs whether the fill succeeded or failed.
            If da IsNot Nothing Then da.Dispose()
            If cmd IsNot Nothing Then cmd.Dispose()
            If cn IsNot Nothing Then cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the grid's columns on every call. Four visible data columns and the percentage
    ''' column take their width from the matching header label, and mth and yr are hidden.
    ''' </summary>
    Public Sub Align_DGV_Daily_Doctor_COMPANY()
        '....Middel Panel
        DGV.Columns.Clear()
        Dim Col As Integer = 0
        DGV.RowTemplate.Height = 28

        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, colorMybaseBack,
                       "Verdana", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)

        ' Alternate rows are drawn 10 units darker in each colour channel than the base
        ' background.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))


        ' The column names month and day hold the item name and packing in this report.
        DGV.Columns.Add("month", "month")
        DGV.Columns("month").DisplayIndex = Col
        DGV.Columns("month").Width = lblDate.Width
        DGV.Columns("month").Visible = True
        DGV.Columns("month").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Col += 1

        DGV.Columns.Add("day", "day")
        DGV.Columns("day").DisplayIndex = Col
        DGV.Columns("day").Width = lblNumber.Width
        DGV.Columns("day").Visible = True
        DGV.Columns("day").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Col += 1

        DGV.Columns.Add("amount", "amount")
        DGV.Columns("amount").DisplayIndex = Col
        DGV.Columns("amount").Width = lblAmount.Width
        DGV.Columns("amount").Visible = True
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Col += 1

        DGV.Columns.Add("cost", "cost")
        DGV.Columns("cost").DisplayIndex = Col
        DGV.Columns("cost").Width = lblCost.Width
        DGV.Columns("cost").Visible = True
        DGV.Columns("cost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Col += 1

        DGV.Columns.Add("gp", "gp")
        DGV.Columns("gp").DisplayIndex = Col
        DGV.Columns("gp").Width = lblGP.Width
        DGV.Columns("gp").Visible = True
        DGV.Columns("gp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Col += 1


        DGV.Columns.Add("perc", "perc")
        DGV.Columns("perc").DisplayIndex = Col
        DGV.Columns("perc").Width = lblPercent.Width
        DGV.Columns("perc").Visible = True
        DGV.Columns("perc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns.Add("mth", "mth")
        DGV.Columns("mth").Visible = False

        DGV.Columns.Add("yr", "yr")
        DGV.Columns("yr").Visible = False
        Refresh()


    End Sub

    Public Sub AlignHeader_BillWise_Doctor()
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


        lblDate.Width = 120
        lblNumber.Width = 100
        lblName.Width = 100
        lblAmount.Width = 170
        lblCost.Width = 170
        lblGP.Width = 170
        lblPercent.Width = 170

        '.....Vertical Lines
        lblDate.Left = 5
        ' The date, number and name labels run from the left edge, while percent, GP, cost and
        ' amount are placed from the right edge inward. For example, Me.Width 1000 puts lblPercent
        ' at 825, GP at 655, cost at 485 and amount at 315.
        lblNumber.Left = lblDate.Left + lblDate.Width
        lblName.Left = lblNumber.Left + lblNumber.Width
        lblPercent.Left = Me.Width - lblPercent.Width - 5
        lblGP.Left = lblPercent.Left - lblGP.Width
        lblCost.Left = lblGP.Left - lblCost.Width
        lblAmount.Left = lblCost.Left - lblAmount.Width

        ' The name column takes the gap left between the two groups. With the example above, that
        ' is 315 minus 225, giving 90.
        lblName.Width = lblAmount.Left - lblName.Left


        ' Each divider panel sits 2 pixels left of its label, forming the vertical line between
        ' columns.
        panelPercent.Left = lblPercent.Left - 2
        panelGP.Left = lblGP.Left - 2
        panelCost.Left = lblCost.Left - 2
        panelAmount.Left = lblAmount.Left - 2

        panelName.Left = lblName.Left - 2
        panelNumber.Left = lblNumber.Left - 2

        ' Every divider runs from panelPercent's top down to the totals panel, so all the lines
        ' end at the same height.
        panelPercent.Height = panelTotal.Top - panelPercent.Top
        panelGP.Height = panelTotal.Top - panelPercent.Top
        panelCost.Height = panelTotal.Top - panelPercent.Top
        panelAmount.Height = panelTotal.Top - panelPercent.Top
        panelName.Height = panelTotal.Top - panelPercent.Top
        panelNumber.Height = panelTotal.Top - panelPercent.Top
        '.....Bottom Panel
        lblTotAmount.Width = lblAmount.Width
        lblTotAmount.Left = lblAmount.Left

        lblTotCOST.Width = lblCost.Width
        lblTotCOST.Left = lblCost.Left

        lblTotGP.Width = lblGP.Width
        lblTotGP.Left = lblGP.Left


        Refresh()

    End Sub

End Class
