' Fills a month-by-month gross-profit grid and chart for the financial year. FillDGV_Monthly reads
' sale and return totals from the dis table, adjusts each row's cost and amount by the settings
' and tax code, then regroups them by month and flag. Each month gets one grid row, where G groups
' add and R or W groups subtract. The same grouped results drive the chart, where NetChartPoint
' replaces the month's point as each further group arrives, leaving one net GP point per month.
' Grand totals go to the labels; with no rows the form closes and the main form is re-enabled.
Partial Class GPreportForm
    Inherits System.Windows.Forms.Form

#Region "Methods"

    ''' <summary>
    ''' Expects connectionString, financialyearfrom and financialyearto to be set.
    ''' AlignHeader_Monthly and Align_DGV_Monthly run before any row is added. Any exception is
    ''' shown in a message box and the wait panels are hidden.
    ''' </summary>
    Sub FillDGV_Monthly()
        myDGV_At = "monthly"
        Dim myDT As New DataSet
        Try

            Shadow("wait")
            Dim mysql As String = String.Empty
            Dim Sql As String = String.Empty
            AlignHeader_Monthly()

            Align_DGV_Monthly()

            Dim myCMD As OleDb.OleDbCommand
            Dim ReadR As DataRow


            Dim myConn1 As New OleDb.OleDbConnection
            myConn1.ConnectionString = connectionString
            myConn1.Open()
            ' Sums are grouped down to pack, tax and flag so the loop below can scale cost per
            ' pack and strip tax per group before the LINQ regrouping by month and flag. The two ?
            ' placeholders are bound by position, so the order of the AddWithValue calls matters,
            ' not their names.
            Sql = "Select sum(rate_qty_dis) as amount,sum(sstaamo) as taxamo,sum(lprate*(qty+free)) as cost,month(date) as mth,year(date)as yr,pack,tax,flg from dis where (flg='G' or flg='R' or flg='W') and mfritem='A' and date>=? and date<=? "

            ' With the setting at N, lines with a zero lprate are left out of every sum.
            If Setting.ProfitDontCalCostZero = "N" Then
                Sql = Sql & " and lprate<>0 "
            End If
            Sql = Sql & "group by month(date),year(date),PACK,tax,flg order by year(date),month(date),flg"

            myCMD = New OleDb.OleDbCommand
            myCMD.Connection = myConn1
            myCMD.CommandText = Sql

            myCMD.Parameters.AddWithValue("@a", financialyearfrom)
            myCMD.Parameters.AddWithValue("@b", financialyearto)

            Dim da As New OleDb.OleDbDataAdapter(myCMD)
            myDTM = New DataTable
            Try
                da.Fill(myDTM)
            Finally
                ' The connection is closed even when Fill throws; the outer Catch then reports the
                ' error.
                myConn1.Close()
            End Try

            For Each ReadR In myDTM.Rows
                ' Adjustments are written back into myDTM, which the LINQ query reads afterwards.
                ' With the setting at N, a group whose cost is still zero is left unchanged.
                If Setting.ProfitDontCalCostZero = "N" And Val(ReadR("cost") & String.Empty) = 0 Then GoTo skip
                ' With RateOnUnit at 2, cost becomes per unit: a cost of 600 on a pack of 12
                ' becomes 50.
                If Val(ReadR("pack") & String.Empty) > 0 And Setting.RateOnUnit = "2" Then ReadR("cost") = ReadR("cost") / ReadR("pack")
                ' Tax codes whose second and third characters are IS have the tax amount taken out
                ' of the amount, e.g. 1180 with taxamo 180 gives 1000.
                If Mid(ReadR("tax") & String.Empty, 2, 2) = "IS" Then ReadR("amount") = ReadR("amount") - ReadR("taxamo")
skip:
            Next

            Dim SumOfDebit As Double = 0
            Dim SumOfcost As Double = 0
            Dim SumOfGP As Double = 0
            Dim SumOfGPPercentage As Double = 0

            If myDTM.Rows.Count > 0 Then
                Dim RData As IEnumerable(Of DataRow)
                Dim result

                RData = myDTM.AsEnumerable()
                ' Field(Of T) does not convert types, so the server's month and year are read as the
                ' Integer it returns. The file database's come as Int16 from Jet and wider from the
                ' SQLite stand-in, so they are converted (CShort), which takes either.
                If DataFrom = "server" Then
                    result = From p In RData
               Group By mth = p.Field(Of Integer)("mth"), yr = p.Field(Of Integer)("YR"), flg = p.Field(Of String)("flg") Into Group
               Order By yr, mth
               Select mth, yr, flg,
                   amount = Group.Sum(Function(p) p.Field(Of Double)("amount")),
                    cost = Group.Sum(Function(p) p.Field(Of Double)("cost"))
                Else
                    result = From p In RData
               Group By mth = CShort(p("mth")), yr = CShort(p("YR")), flg = p.Field(Of String)("flg") Into Group
               Order By yr, mth
               Select mth, yr, flg,
                   amount = Group.Sum(Function(p) p.Field(Of Double)("amount")),
                    cost = Group.Sum(Function(p) p.Field(Of Double)("cost"))
                End If


                ' lastyr holds the year-month key of the last row written, so consecutive groups
                ' of the same month land on one row; this relies on the results being ordered by
                ' year then month.
                Dim lastyr As String = String.Empty
                For Each rr In result
                    If lastyr <> rr.yr & " " & rr.mth Then DGV.Rows.Add()
                    Dim dgvrow As DataGridViewRow
                    dgvrow = DGV.Rows(DGV.Rows.Count - 1)
                    dgvrow.Cells("mth").Value = rr.mth
                    dgvrow.Cells("yr").Value = rr.yr
                    dgvrow.Cells("month").Value = Mid(MonthName(rr.mth), 1, 3) + "., " & rr.yr

                    If rr.flg = "G" Then
                        ' Sales (G) add to the row's running values. The format string has
                        ' Setting.Deci decimals, e.g. Deci 2 gives 0.00.
                        dgvrow.Cells("amount").Value = Format((rr.amount + Val(dgvrow.Cells("amount").Value & String.Empty)), "0." + New String("0", Setting.Deci))
                        dgvrow.Cells("cost").Value = Format((rr.cost + Val(dgvrow.Cells("cost").Value & String.Empty)), "0." + New String("0", Setting.Deci))
                        dgvrow.Cells("gp").Value = Format((Val(rr.amount) - Val(rr.cost) + Val(dgvrow.Cells("gp").Value & String.Empty)), "0." + New String("0", Setting.Deci))

                        ' Grand totals follow the same sign rule as the rows.
                        SumOfDebit = SumOfDebit + rr.amount
                        SumOfcost = SumOfcost + rr.cost
                        SumOfGP = SumOfGP + (Val(rr.amount) - Val(rr.cost))
                    Else
                        ' Returns (R or W) subtract, so a month with G of 1500 at cost 1000 and R
                        ' of 300 at cost 200 shows amount 1200, cost 800 and GP 400.
                        dgvrow.Cells("amount").Value = Format((Val(dgvrow.Cells("amount").Value & String.Empty) - rr.amount), "0." + New String("0", Setting.Deci))
                        dgvrow.Cells("cost").Value = Format((Val(dgvrow.Cells("cost").Value & String.Empty) - rr.cost), "0." + New String("0", Setting.Deci))
                        dgvrow.Cells("gp").Value = Format((Val(dgvrow.Cells("gp").Value & String.Empty) - (Val(rr.amount) - Val(rr.cost))), "0." + New String("0", Setting.Deci))

                        SumOfDebit = SumOfDebit - rr.amount
                        SumOfcost = SumOfcost - rr.cost
                        SumOfGP = SumOfGP - (Val(rr.amount) - Val(rr.cost))

                    End If

                    SumOfGPPercentage = SumOfGPPercentage + (Val(rr.amount) - Val(rr.cost))

                    ' The margin uses the month's running net amount and cost held in the row, so
                    ' the last group for the month leaves the net margin. For example, an amount of
                    ' 1200 on a cost of 1000 shows 20.00%.
                    If Val(dgvrow.Cells("cost").Value & String.Empty) = 0 Then
                        dgvrow.Cells("perc").Value = "-"
                    Else
                        dgvrow.Cells("perc").Value = (Format(((Val(dgvrow.Cells("amount").Value & String.Empty) - Val(dgvrow.Cells("cost").Value & String.Empty)) / Val(dgvrow.Cells("cost").Value & String.Empty) * 100), "0." + New String("0", 2)) + "%")
                    End If

                    dgvrow = Nothing
                    lastyr = rr.yr & " " & rr.mth

                Next
                Try

                    ' The chart is rebuilt on each call: the series are cleared before the Debit
                    ' series is added, and the legends are cleared before the custom GP item is
                    ' added.
                    Chart1.BackColor = colorMybaseBack
                    Chart1.Series.Clear()
                    Chart1.ChartAreas(0).AxisX.Title = "MONTH"
                    Chart1.ChartAreas(0).AxisY.Title = "VALUE"

                    Chart1.ChartAreas(0).AxisX.LabelStyle.Angle = 0
                    Chart1.ChartAreas(0).AxisX.LabelStyle.Interval = 1

                    Chart1.ChartAreas(0).AxisX.MajorGrid.LineWidth = 0
                    Chart1.ChartAreas(0).BackColor = colorMybaseBack

                    If myDTM.Rows.Count > 0 Then

                        Chart1.Series.Add("Debit")
                        Chart1.Series("Debit").XValueType = DataVisualization.Charting.ChartValueType.String
                        ' One point is added per month, so j gives the 1-based X value and j - 1
                        ' is the index of the point just added.
                        Dim j As Integer = 1

                        Dim lbl As String = String.Empty
                        Dim chartKey As String = String.Empty
                        Dim gpv As Double = 0
                        For Each rr In result
                            lbl = Mid(MonthName(rr.mth), 1, 3)
                            ' The argument chartKey = key is a Boolean comparison, true when this
                            ' group has the same month as the previous one, and false on the first
                            ' group because no month key has been stored yet. For the example
                            ' above, gpv is 500 after G and 400 after R, and the month's point is
                            ' replaced.
                            NetChartPoint(chartKey = rr.yr & " " & rr.mth, j, gpv, rr.flg, rr.amount, rr.cost)
                            chartKey = rr.yr & " " & rr.mth

                            If IsDBNull(rr.amount) = False Then
                                ' A zero net GP still gets a point at 0 but with no label, so each
                                ' month keeps its own X value.
                                If gpv <> 0 Then
                                    Chart1.Series("Debit").Points.AddXY(j, gpv)
                                    Chart1.Series("Debit").Points(j - 1).Label = Format(gpv, "0." + New String("0", Setting.Deci))
                                    Chart1.Series("Debit").Points(j - 1).AxisLabel = lbl
                                Else
                                    Chart1.Series("Debit").Points.AddXY(j, 0)
                                    Chart1.Series("Debit").Points(j - 1).Label = ""
                                    Chart1.Series("Debit").Points(j - 1).AxisLabel = lbl
                                End If
                            End If

                            Chart1.Series("Debit").Points(j - 1).Color = Color.Red
                            Chart1.Series("Debit").Points(j - 1).MarkerColor = Color.Red
                            Chart1.Series("Debit").Points(j - 1).LabelBackColor = Color.Red
                            Chart1.Series("Debit").Points(j - 1).LabelForeColor = Color.White
                            j += 1
                        Next
                        ' The series' own legend entry is hidden and a single custom red GP item
                        ' is shown instead.
                        Chart1.Series("Debit").IsVisibleInLegend = False

                        Chart1.Legends.Clear()
                        Chart1.Legends.Add("Legend1")
                        Chart1.Legends("Legend1").CustomItems.Add(Color.Red, "GP")


                    End If

                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
                DGV.Focus()

                ' Totals that are zero or negative show as a dash, while the GP total keeps its
                ' sign.
                lblTotAmount.Text = IIf(SumOfDebit > 0, Format(Math.Abs(SumOfDebit), currencyFormat), "- ")
                lblTotCOST.Text = IIf(SumOfcost > 0, Format(Math.Abs(SumOfcost), currencyFormat), "- ")
                lblTotGP.Text = Format(SumOfGP, currencyFormat)

            Else
                ' With no rows in the year, the form closes itself and hands focus back to the
                ' main form.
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
            MsgBox(ex.ToString)
            panelWait.Visible = False
            panelShadow.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' Keeps one chart point per grid row. When a group belongs to the row of the point added
    ''' before it (sameRow), that point is taken off, x steps back to it, and the group's profit is
    ''' added to the row's net gpv; otherwise gpv starts again. A return (R or W) is taken off, as
    ''' in the grid. The caller then adds the point for gpv at x.
    ''' </summary>
    Private Sub NetChartPoint(sameRow As Boolean, ByRef x As Integer, ByRef gpv As Double, flg As String, amount As Object, cost As Object)
        ' x arrives as the next X value, so stepping it back by one gives the previous point's X,
        ' and index x - 1 is that point; the caller then re-adds it at the same X. E.g. with j at
        ' 2 after one point, x becomes 1 and point 0 is removed.
        If sameRow Then
            x -= 1
            Chart1.Series("Debit").Points.RemoveAt(x - 1)
        Else
            gpv = 0
        End If
        ' G adds the group's profit and every other flag subtracts it, e.g. G at 1500 - 1000 then
        ' R at 300 - 200 leaves gpv at 400.
        gpv += If(flg = "G", 1, -1) * (Val(amount) - Val(cost))
    End Sub

#End Region 'Methods

End Class
