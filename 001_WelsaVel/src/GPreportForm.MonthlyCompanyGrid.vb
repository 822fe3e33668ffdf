' Builds a company-wise gross-profit report from sale and return lines. FillDGV_Monthly_COMPANY
' first lays out the header and grid columns. It then reads per-group sums for flags G, R and W
' between myFromDate and myToDate, adjusts cost and tax per row, and folds the results into one
' grid row per company name, adding sales and subtracting returns. The same grouped result drives
' a red GP series on Chart1, and the running totals fill the footer labels.
' Align_DGV_Monthly_COMPANY copies column widths from the header labels, so the header must be
' laid out before it runs.
Imports System.Data.OleDb
Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

    Public Sub FillDGV_Monthly_COMPANY()
        ' Marks the grid as holding the company report; it is set before loading, so it stays set
        ' even when the query fails.
        myDGV_At = "company"

        Dim myDset As New DataSet
        Try

            Shadow("wait")

            Dim SqlStr As String
            Dim TempStr As String
            Dim myOleDbConnection As OleDbConnection

            Dim myOleDbCommand As OleDbCommand
            SqlStr = String.Empty
            TempStr = String.Empty

            ' Header labels are positioned first because the column setup below copies their
            ' widths.
            AlignHeader_Monthly_COMPANY()
            Align_DGV_Monthly_COMPANY()

            myOleDbConnection = New OleDbConnection
            myOleDbConnection.ConnectionString = connectionString
            myOleDbConnection.Open()
            Try
            ' Sums per group code, pack, tax and flag; flags G, R and W stay apart so sales and
            ' returns can be netted later. The two ? markers are bound by position, so the
            ' from-date parameter must be added before the to-date.
            SqlStr = "Select sum(d.rate_qty_dis) as amount,sum(d.sstaamo) as taxamo,sum(d.lprate*(d.qty+d.free)) as cost,s.sname,i.gcode,d.pack,d.tax,d.flg from " &
                "dis AS d,items as i, supportall as s where I.code=d.code and s.code=i.gcode AND s.sgcode='GROUP' and " &
                "(d.flg='G' or d.flg='R' or d.flg='W') and d.date>=? and d.date<=?  AND d.mfritem='A' "
            ' With the setting at N, lines whose purchase rate is zero are left out in SQL, so
            ' they add neither amount nor cost.
            If Setting.ProfitDontCalCostZero = "N" Then
                SqlStr += " and d.lprate<>0 "
            End If
            SqlStr += "group by i.gcode,s.sname,d.PACK,d.tax,d.flg order by s.sname,d.flg"

            myOleDbCommand = New OleDbCommand(SqlStr, myOleDbConnection)
            myOleDbCommand.Parameters.AddWithValue("@df", myFromDate)
            myOleDbCommand.Parameters.AddWithValue("@dt", myToDate)
            Dim myAdapter5 As New OleDbDataAdapter(myOleDbCommand)


            myDTM = New DataTable
            myAdapter5.Fill(myDTM)


            Finally
                ' Closes the connection whether or not the fill succeeded; the rows stay in myDTM
                ' after the close.
                myOleDbConnection.Close()
            End Try

            For Each myRow As DataRow In myDTM.Rows
                ' Under setting N, a row with zero total cost is left untouched; every other row
                ' may be converted below.
                If Not (Setting.ProfitDontCalCostZero = "N" And (Val(myRow("cost") & String.Empty) = 0)) Then
                    ' With RateOnUnit 2, cost becomes a per-unit figure: cost 1200 with pack 12
                    ' becomes 100.
                    If Val(myRow("pack") & String.Empty) > 0 And Setting.RateOnUnit = "2" Then
                        myRow("cost") = myRow("cost") / myRow("pack")
                    End If
                    ' When the second and third characters of the tax code read IS, the tax sum is
                    ' taken out of the amount: amount 118 with taxamo 18 leaves 100.
                    If Mid(myRow("tax") & String.Empty, 2, 2) = "IS" Then
                        myRow("amount") = myRow("amount") - myRow("taxamo")
                    End If
                End If

            Next
            Dim totAmount As Double = 0
            Dim totCost As Double = 0
            Dim gpvalue As Double = 0
            Dim gppercent As Double = 0
            If myDTM.Rows.Count > 0 Then


                ' Merges the pack and tax splits into one entry per name, code and flag. Order By
                ' sorts only by name and code, and being stable it keeps flags in the order the
                ' SQL returned them, so G comes before R and W within a code.
                Dim q = (From p In myDTM
                         Group By sname = p.Field(Of String)("sname"), gcode = p.Field(Of String)("gcode"), flg = p.Field(Of String)("flg") Into g = Group
                         Order By sname, gcode
                         Select sname, gcode, flg, amount = g.Sum(Function(p) p.Field(Of Double)("amount")), cost = g.Sum(Function(p) p.Field(Of Double)("cost")))


                Dim prevName As String = String.Empty
                For Each myRow In q
                    ' A new grid row starts only when the name changes. The appended space makes
                    ' an empty or missing name differ from the initial empty prevName, so the
                    ' first entry always gets a row. Two codes with the same name share one row.
                    If prevName <> myRow.sname & " " Then
                        DGV.Rows.Add()
                    End If

                    ' Always writes into the last grid row, so entries with the same name
                    ' accumulate there.
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("mth").Value = myRow.sname
                        .Cells("yr").Value = myRow.gcode
                        .Cells("month").Value = myRow.sname
                        ' Sales add to the row and to the totals, while returns subtract; each
                        ' cell is re-read with Val from its formatted text first. With Deci 2, G
                        ' amount 500 and cost 400 give 500.00, 400.00 and 100.00; a following R
                        ' with amount 50 and cost 40 leaves 450.00, 360.00 and 90.00.
                        If myRow.flg = "G" Then
                            .Cells("amount").Value = Format(myRow.amount + Val(.Cells("amount").Value & String.Empty), "0." & New String("0", Setting.Deci))
                            .Cells("cost").Value = Format(myRow.cost + Val(.Cells("cost").Value & String.Empty), "0." & New String("0", Setting.Deci))
                            .Cells("gp").Value = Format(Val(myRow.amount) - Val(myRow.cost) + Val(.Cells("gp").Value & String.Empty), "0." & New String("0", Setting.Deci))
                            totAmount += myRow.amount
                            totCost += myRow.cost
                            gpvalue += Val(myRow.amount) - Val(myRow.cost)
                        Else
                            .Cells("amount").Value = Format(Val(.Cells("amount").Value & String.Empty) - myRow.amount, "0." & New String("0", Setting.Deci))
                            .Cells("cost").Value = Format(Val(.Cells("cost").Value & String.Empty) - myRow.cost, "0." & New String("0", Setting.Deci))
                            .Cells("gp").Value = Format(Val(.Cells("gp").Value & String.Empty) - (Val(myRow.amount) - Val(myRow.cost)), "0." & New String("0", Setting.Deci))
                            totAmount -= myRow.amount
                            totCost -= myRow.cost
                            gpvalue -= Val(myRow.amount) - Val(myRow.cost)
                        End If

                        gppercent += Val(myRow.amount) - Val(myRow.cost)
                        ' A row whose net cost is zero shows a dash instead of dividing by zero;
                        ' in the example above, the last write is 90 / 360, giving 25.00%.
                        If Val(.Cells("cost").Value & String.Empty) = 0 Then
                            .Cells("perc").Value = "-"
                        Else
                            ' Markup on the row's net cost so far, so the last entry written for
                            ' the row leaves the net margin. Example: amount 150, cost 100 gives
                            ' 50.00%.
                            .Cells("perc").Value = Format(Val(.Cells("gp").Value & String.Empty) / Val(.Cells("cost").Value & String.Empty) * 100, "0." & New String("0", 2)) & "%"
                        End If

                    End With
                    prevName = myRow.sname & " "

                Next

                Try

                    ' Chart setup runs in its own Try, so a charting error is reported but the
                    ' footer totals below are still filled in.
                    Chart1.BackColor = colorMybaseBack

                    Chart1.Series.Clear()
                    Chart1.ChartAreas(0).AxisX.Title = "COMPANY"
                    Chart1.ChartAreas(0).AxisY.Title = "VALUE"
                    Chart1.ChartAreas(0).AxisX.LabelStyle.Angle = 0
                    ' Interval 1 puts a label on every point of the X axis.
                    Chart1.ChartAreas(0).AxisX.LabelStyle.Interval = 1
                    Chart1.ChartAreas(0).AxisX.MajorGrid.LineWidth = 0
                    Chart1.ChartAreas(0).BackColor = colorMybaseBack

                    If myDTM.Rows.Count > 0 Then
                        Chart1.Series.Add("Debit")

                        Chart1.Series("Debit").XValueType = DataVisualization.Charting.ChartValueType.String
                        Dim Xloc As Integer = 1
                        Dim tdate As String = String.Empty
                        Dim lastName As String = String.Empty
                        Dim gpv As Double = 0
                        ' One point is kept per grid row (sname), which Points(Xloc - 1) then
                        ' addresses. A later flag of the same row replaces that point with the net,
                        ' R and W taken off as in the grid.
                        For Each myRow In q
                            NetChartPoint(lastName = myRow.sname & " ", Xloc, gpv, myRow.flg, myRow.amount, myRow.cost)
                            lastName = myRow.sname & " "
                            tdate = myRow.gcode
                            ' A zero gpv gets a point at zero with an empty label, so no zero text
                            ' is drawn; either way the X-axis label is the group code, not the
                            ' name.
                            If Not IsDBNull(myRow.amount) Then
                                If gpv <> 0 Then
                                    Chart1.Series("Debit").Points.AddXY(Xloc, gpv)
                                    Chart1.Series("Debit").Points(Xloc - 1).Label = Format(gpv, "0." & New String("0", Setting.Deci))
                                    Chart1.Series("Debit").Points(Xloc - 1).AxisLabel = tdate
                                Else
                                    Chart1.Series("Debit").Points.AddXY(Xloc, 0)
                                    Chart1.Series("Debit").Points(Xloc - 1).Label = ""
                                    Chart1.Series("Debit").Points(Xloc - 1).AxisLabel = tdate
                                End If
                            End If

                            ' Styles the point at Xloc - 1 red with white label text; Xloc then
                            ' moves on for the next entry.
                            Chart1.Series("Debit").Points(Xloc - 1).Color = Color.Red
                            Chart1.Series("Debit").Points(Xloc - 1).MarkerColor = Color.Red
                            Chart1.Series("Debit").Points(Xloc - 1).LabelBackColor = Color.Red
                            Chart1.Series("Debit").Points(Xloc - 1).LabelForeColor = Color.White
                            Xloc = Xloc + 1

                        Next
                        ' The series is kept out of the legend, which is rebuilt with a single
                        ' custom red GP entry.
                        Chart1.Series("Debit").IsVisibleInLegend = False

                        Chart1.Legends.Clear()
                        Chart1.Legends.Add("Legend1")
                        Chart1.Legends("Legend1").CustomItems.Add(Color.Red, "GP")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                DGV.Focus()


                ' Amount and cost totals that are zero or negative show a dash, while GP is always
                ' shown with its sign.
                lblTotAmount.Text = IIf(totAmount > 0, Format(Math.Abs(totAmount), currencyFormat), "- ")
                lblTotCOST.Text = IIf(totCost > 0, Format(Math.Abs(totCost), currencyFormat), "- ")
                lblTotGP.Text = Format(gpvalue, currencyFormat)


            Else


                ' With no rows, the form closes itself and hands control back to the main form;
                ' the panel hiding below still runs afterwards.
                MsgBox(UCase(meLoadAs) & " Not found")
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
            ' Any failure while loading or building the grid is shown in full, and the wait panels
            ' are hidden so the overlay does not stay visible.
            MsgBox(ex.ToString)
            panelWait.Visible = False
            panelShadow.Visible = False
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the grid columns from scratch, and each visible column takes its width from the
    ''' matching header label. The column names are the keys FillDGV_Monthly_COMPANY writes to.
    ''' </summary>
    Public Sub Align_DGV_Monthly_COMPANY()
        DGV.Columns.Clear()
        Dim rowIndex As Integer = 0
        ''rowtemplate and rowheader height--------------------------------------------
        DGV.RowTemplate.Height = 28
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, colorMybaseBack, "Verdana", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
        ' Alternate rows use the base colour darkened by 10 on each channel; RGB packs the
        ' channels and FromOle turns the packed value back into a Color.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGV.Columns.Add("month", "month")
        DGV.Columns("month").DisplayIndex = rowIndex
        DGV.Columns("month").Width = lblDate.Width
        DGV.Columns("month").Visible = True
        DGV.Columns("month").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        rowIndex = rowIndex + 1

        DGV.Columns.Add("amount", "amount")
        DGV.Columns("amount").DisplayIndex = rowIndex
        DGV.Columns("amount").Width = lblAmount.Width
        DGV.Columns("amount").Visible = True
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        rowIndex = rowIndex + 1

        DGV.Columns.Add("cost", "cost")
        DGV.Columns("cost").DisplayIndex = rowIndex
        DGV.Columns("cost").Width = lblCost.Width
        DGV.Columns("cost").Visible = True
        DGV.Columns("cost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        rowIndex = rowIndex + 1

        DGV.Columns.Add("gp", "gp")
        DGV.Columns("gp").DisplayIndex = rowIndex
        DGV.Columns("gp").Width = lblGP.Width
        DGV.Columns("gp").Visible = True
        DGV.Columns("gp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        rowIndex = rowIndex + 1

        DGV.Columns.Add("perc", "perc")
        DGV.Columns("perc").DisplayIndex = rowIndex
        DGV.Columns("perc").Width = lblPercent.Width
        DGV.Columns("perc").Visible = True
        DGV.Columns("perc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' These hidden columns carry the company name and group code for each row.
        DGV.Columns.Add("mth", "mth")
        DGV.Columns("mth").Visible = False
        DGV.Columns.Add("yr", "yr")
        DGV.Columns("yr").Visible = False
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Lays out the header labels right to left from the form's right edge, then gives the
    ''' description label whatever width remains.
    ''' </summary>
    Public Sub AlignHeader_Daily_COMPANY()
        lblDate.Text = "PRODUCT DESCRIPTION"
        lblNumber.Text = "PACKING"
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


        ' The name label and its panel are shown above and hidden here, so they end up hidden.
        lblName.Visible = False
        panelName.Visible = False

        lblDate.Width = 150
        lblNumber.Width = 100

        lblAmount.Width = 180
        lblCost.Width = 180
        lblGP.Width = 180
        lblPercent.Width = 180



        ' With a form width of 1000, percent starts at 815, GP at 635, cost at 455, amount at 275
        ' and packing at 175, so the description spans 5 to 175, a width of 170.
        lblDate.Left = 5
        lblPercent.Left = Me.Width - lblPercent.Width - 5
        lblGP.Left = lblPercent.Left - lblGP.Width
        lblCost.Left = lblGP.Left - lblCost.Width
        lblAmount.Left = lblCost.Left - lblAmount.Width
        lblNumber.Left = lblAmount.Left - lblNumber.Width

        lblDate.Width = lblNumber.Left - lblDate.Left


        panelPercent.Left = lblPercent.Left

        panelGP.Left = lblGP.Left
        panelCost.Left = lblCost.Left
        panelAmount.Left = lblAmount.Left

        panelName.Left = lblName.Left
        panelNumber.Left = lblNumber.Left

        ' Every column panel reaches from panelPercent's top down to the totals panel.
        panelPercent.Height = panelTotal.Top - panelPercent.Top
        panelGP.Height = panelTotal.Top - panelPercent.Top
        panelCost.Height = panelTotal.Top - panelPercent.Top
        panelAmount.Height = panelTotal.Top - panelPercent.Top
        panelName.Height = panelTotal.Top - panelPercent.Top
        panelNumber.Height = panelTotal.Top - panelPercent.Top

        ' Footer total labels take the width and position of their columns so they line up
        ' underneath.
        lblTotAmount.Width = lblAmount.Width
        lblTotAmount.Left = lblAmount.Left

        lblTotCOST.Width = lblCost.Width
        lblTotCOST.Left = lblCost.Left

        lblTotGP.Width = lblGP.Width
        lblTotGP.Left = lblGP.Left
        Me.Refresh()
    End Sub
End Class
