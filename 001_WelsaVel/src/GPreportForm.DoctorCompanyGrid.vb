' Builds a gross-profit report for one doctor over a date range, per sname group, into the form's
' grid, chart and total labels. FillDGV_Doctor_COMPANY lays out the header and columns, runs a
' grouped OleDb query into the shared myDTM table, and adjusts each row's cost and amount by
' settings. It then regroups the rows in memory, filling one grid row per sname and one chart
' point per sname, gcode and flg entry. Align_DGV_Doctor_COMPANY takes column widths from the
' header labels, so labels must be laid out before the grid.
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form


#Region "Doctor_COMPANY"
    ''' <summary>
    ''' Loads, aggregates and shows the report; it replaces myDTM, the grid columns and the chart
    ''' series on each call, and shows any exception in a message box.
    ''' </summary>
    Public Sub FillDGV_Doctor_COMPANY()
        myDGV_At = "Doctor_company"
        Dim ds As New DataSet

        Try
            ' panelWait and panelShadow are hidden again near the end of the Try block.
            Shadow("wait")
            Dim myChart1Head As String = String.Empty
            Dim myStr As String = String.Empty
            ' The header comes first because Align_DGV_Doctor_COMPANY copies the header labels'
            ' widths into the grid columns.
            AlignHeader_Doctor_COMPANY()
            Align_DGV_Doctor_COMPANY()

            Dim D_Curr As Double
            Dim C_Curr As Double
            Dim GP_Curr As Double
            Dim GPP_Curr As Double

            Dim MyConn As OleDbConnection
            Dim MyComm As OleDbCommand = Nothing

            MyConn = New OleDbConnection
            MyConn.ConnectionString = CompanyModule.connectionString
            MyConn.Open()
            Try

            ' Sums sale amount, tax amount and cost (last purchase rate times quantity plus free)
            ' per group, pack, tax code and flag for G, R and W lines of the doctor's vouchers
            ' within the inclusive date range.
            myStr = "Select sum(d.rate_qty_dis) as amount,sum(d.sstaamo) as taxamo,sum(d.lprate*(d.qty+d.free)) as cost,s.sname,i.gcode,d.pack,d.tax,d.flg from dis AS d,items as i, supportall as s,mdis as m where m.voucher=d.voucher and m.gene4=? and I.code=d.code and s.code=i.gcode AND s.sgcode='GROUP' and (d.flg='G' or d.flg='R' or d.flg='W') and d.date>=? and d.date<=?  AND d.mfritem='A' "
            ' With the setting at N, lines with a zero last purchase rate are left out of the
            ' sums.
            If Setting.ProfitDontCalCostZero = "N" Then
                myStr = myStr + " and d.lprate<>0 "
            End If
            myStr = myStr + "group by i.gcode,s.sname,d.PACK,d.tax,d.flg order by s.sname,d.flg"

            MyComm = New OleDbCommand(myStr, MyConn)

            ' OleDb binds ? placeholders by position and ignores these names, so the adds must
            ' stay in the order doctor, from date, to date.
            MyComm.Parameters.AddWithValue("@doct", myDoctorName)

            MyComm.Parameters.AddWithValue("@df", myFromDate)
            MyComm.Parameters.AddWithValue("@dt", myToDate)

            Using adp As New OleDbDataAdapter(MyComm)

            myDTM = New DataTable

            adp.Fill(myDTM)
            End Using
            ' The Finally block disposes the command and the connection even when Open succeeds
            ' but Fill throws; the outer Catch then reports the error.
            MyConn.Close()
            Finally
                If MyComm IsNot Nothing Then MyComm.Dispose()
                MyConn.Dispose()
            End Try
            'exit for dont calculate product having cost zero
            For Each r As DataRow In myDTM.Rows
                ' Continue only skips the adjustments below; the row itself stays in myDTM and is
                ' still grouped and summed later.
                If Setting.ProfitDontCalCostZero = "N" And Val(r("cost") & String.Empty) = 0 Then
                    Continue For
                End If

                ' With unit rates, cost is per unit of the pack, e.g. cost 120 with pack 10
                ' becomes 12.
                If Val(r("pack") & String.Empty) > 0 And Setting.RateOnUnit = "2" Then
                    r("cost") = r("cost") / r("pack")
                End If

                ' Characters two and three of the tax code decide this; e.g. amount 118 with
                ' taxamo 18 becomes 100.
                If Mid(r("tax") & String.Empty, 2, 2) = "IS" Then
                    r("amount") = r("amount") - r("taxamo")
                End If
            Next


            D_Curr = 0
            C_Curr = 0
            GP_Curr = 0
            GPP_Curr = 0


            If myDTM.Rows.Count > 0 Then


                ' Merges the pack and tax rows per sname, gcode and flg. LINQ to Objects groups in
                ' order of first appearance and sorts stably, so within one sname and gcode the
                ' flags keep the SQL order G, R, W.
                Dim grpRes = From p In myDTM
                             Group p By sname = p.Field(Of String)("sname"), gcode = p.Field(Of String)("gcode"), flg = p.Field(Of String)("flg") Into g = Group
                             Order By sname, gcode
                             Select sname, gcode, flg, amount = g.Sum(Function(p) p.Field(Of Double)("amount")), cost = g.Sum(Function(p) p.Field(Of Double)("cost"))

                Dim prevName As String = String.Empty

                For Each r In grpRes

                    ' Appending a space makes the first comparison differ from the empty prevName
                    ' even for an empty sname, so the first entry always adds a row; later entries
                    ' with the same sname merge into the last row.
                    If prevName <> r.sname & " " Then
                        DGV.Rows.Add()
                    End If
                    With DGV.Rows(DGV.Rows.Count - 1)

                        .Cells("mth").Value = r.sname
                        .Cells("yr").Value = r.gcode
                        .Cells("month").Value = r.sname

                        ' G entries add to the row and R or W entries subtract, e.g. G 500/400
                        ' then R 100/80 leave amount 400, cost 320, gp 80 and 25.00%.
                        If r.flg = "G" Then
                            .Cells("amount").Value = Format(r.amount + Val(.Cells("amount").Value & String.Empty), "0." & New String("0", Setting.Deci))
                            .Cells("cost").Value = Format(r.cost + Val(.Cells("cost").Value & String.Empty), "0." & New String("0", Setting.Deci))
                            .Cells("gp").Value = Format(Val(r.amount) - Val(r.cost) + Val(.Cells("gp").Value & String.Empty), "0." & New String("0", Setting.Deci))
                            D_Curr += r.amount
                            C_Curr += r.cost
                            GP_Curr += Val(r.amount) - Val(r.cost)
                        Else
                            .Cells("amount").Value = Format(Val(.Cells("amount").Value & String.Empty) - r.amount, "0." & New String("0", Setting.Deci))
                            .Cells("cost").Value = Format(Val(.Cells("cost").Value & String.Empty) - r.cost, "0." & New String("0", Setting.Deci))
                            .Cells("gp").Value = Format(Val(.Cells("gp").Value & String.Empty) - (Val(r.amount) - Val(r.cost)), "0." & New String("0", Setting.Deci))

                            D_Curr -= r.amount
                            C_Curr -= r.cost
                            GP_Curr -= Val(r.amount) - Val(r.cost)
                        End If

                        GPP_Curr += Val(r.amount) - Val(r.cost)

                        ' The percent is profit over cost for the row's combined values, e.g.
                        ' amount 150 and cost 100 give 50.00%.
                        If Val(.Cells("cost").Value & String.Empty) = 0 Then
                            .Cells("perc").Value = "-"
                        Else
                            .Cells("perc").Value = Format(Val(.Cells("gp").Value & String.Empty) / Val(.Cells("cost").Value & String.Empty) * 100, "0." & New String("0", 2)) & "%"
                        End If
                    End With
                    prevName = r.sname & " "
                Next

                ' Chart errors are shown but do not stop the totals below from being set.
                Try
                    Chart1.BackColor = colorMybaseBack
                    Chart1.Series.Clear()

                    Chart1.ChartAreas(0).AxisX.Title = "COMPANY"
                    Chart1.ChartAreas(0).AxisY.Title = "VALUE"
                    Chart1.ChartAreas(0).AxisX.LabelStyle.Angle = 0
                    Chart1.ChartAreas(0).AxisX.LabelStyle.Interval = 1
                    Chart1.ChartAreas(0).AxisX.MajorGrid.LineWidth = 0
                    Chart1.ChartAreas(0).BackColor = colorMybaseBack

                    If myDTM.Rows.Count > 0 Then
                        Chart1.Series.Add("Debit")
                        Chart1.Series("Debit").XValueType = ChartValueType.String
                        ' pWhere is one-based, so Points(pWhere - 1) is the point just added by
                        ' AddXY.
                        Dim pWhere As Integer = 1
                        Dim gcode As String = String.Empty
                        ' grpRes is a deferred LINQ query, so this loop runs the grouping over
                        ' myDTM again. It plots one point per sname, gcode and flg entry, not per
                        ' grid row, and R and W entries plot their profit negated, as in the
                        ' grid.
                        For Each d In grpRes
                            gcode = d.gcode
                            Dim flgSign As Double = If(d.flg = "G", 1, -1)
                            If Not IsDBNull(d.amount) Then
                                ' A zero profit still gets a point at 0 with an empty label, so
                                ' each entry keeps its own slot and axis label.
                                If Val(d.amount) - Val(d.cost) <> 0 Then
                                    Chart1.Series("Debit").Points.AddXY(pWhere, flgSign * (Val(d.amount) - Val(d.cost)))
                                    Chart1.Series("Debit").Points(pWhere - 1).Label = Format(flgSign * (Val(d.amount) - Val(d.cost)), "0." & New String("0", Setting.Deci))
                                    Chart1.Series("Debit").Points(pWhere - 1).AxisLabel = gcode
                                Else
                                    Chart1.Series("Debit").Points.AddXY(pWhere, 0)
                                    Chart1.Series("Debit").Points(pWhere - 1).Label = ""
                                    Chart1.Series("Debit").Points(pWhere - 1).AxisLabel = gcode
                                End If
                            End If
                            ' These colours are applied to the point at pWhere - 1 on each pass,
                            ' so every point is red with white label text.
                            Chart1.Series("Debit").Points(pWhere - 1).Color = Color.Red
                            Chart1.Series("Debit").Points(pWhere - 1).MarkerColor = Color.Red
                            Chart1.Series("Debit").Points(pWhere - 1).LabelBackColor = Color.Red
                            Chart1.Series("Debit").Points(pWhere - 1).LabelForeColor = Color.White
                            pWhere = pWhere + 1
                        Next


                        ' The series' own legend entry is hidden and replaced by a single custom
                        ' red GP item.
                        Chart1.Series("Debit").IsVisibleInLegend = False
                        Chart1.Legends.Clear()
                        Chart1.Legends.Add("Legend1")
                        Chart1.Legends("Legend1").CustomItems.Add(Color.Red, "GP")
                    End If

                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
                DGV.Focus()

                ' Amount and cost totals show "- " unless they are positive; the GP total is
                ' always formatted and can be negative.
                lblTotAmount.Text = IIf(D_Curr > 0, Format(Math.Abs(D_Curr), currencyFormat), "- ")
                lblTotCOST.Text = IIf(C_Curr > 0, Format(Math.Abs(C_Curr), currencyFormat), "- ")
                lblTotGP.Text = Format(GP_Curr, currencyFormat)
            Else
                ' No rows for the doctor and range closes this form and hands focus back to
                ' mainform.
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
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the grid columns from scratch; only month, amount, cost, gp and perc are visible,
    ''' in that display order.
    ''' </summary>
    Public Sub Align_DGV_Doctor_COMPANY()
        DGV.Columns.Clear()
        Dim myColIndex As Integer = 0
        DGV.RowTemplate.Height = 28
        FormatDataGridView(DGV, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
        ' Alternate rows are 10 darker per channel, e.g. base 240,240,240 gives 230,230,230.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        ' Widths copy the header labels so each grid column sits under its heading.
        DGV.Columns.Add("month", "month")
        DGV.Columns("month").DisplayIndex = myColIndex
        DGV.Columns("month").Width = lblDate.Width
        DGV.Columns("month").Visible = True
        DGV.Columns("month").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        myColIndex = myColIndex + 1

        DGV.Columns.Add("amount", "amount")
        DGV.Columns("amount").DisplayIndex = myColIndex
        DGV.Columns("amount").Width = lblAmount.Width
        DGV.Columns("amount").Visible = True
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        myColIndex = myColIndex + 1

        DGV.Columns.Add("cost", "cost")
        DGV.Columns("cost").DisplayIndex = myColIndex
        DGV.Columns("cost").Width = lblCost.Width
        DGV.Columns("cost").Visible = True
        DGV.Columns("cost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        myColIndex = myColIndex + 1

        DGV.Columns.Add("gp", "gp")
        DGV.Columns("gp").DisplayIndex = myColIndex
        DGV.Columns("gp").Width = lblGP.Width
        DGV.Columns("gp").Visible = True
        DGV.Columns("gp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        myColIndex = myColIndex + 1

        DGV.Columns.Add("perc", "perc")
        DGV.Columns("perc").DisplayIndex = myColIndex
        DGV.Columns("perc").Width = lblPercent.Width
        DGV.Columns("perc").Visible = True
        DGV.Columns("perc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The hidden mth and yr columns carry sname and gcode for each row.
        DGV.Columns.Add("mth", "mth")
        DGV.Columns("mth").Visible = False

        DGV.Columns.Add("yr", "yr")
        DGV.Columns("yr").Visible = False


        Refresh()

    End Sub
    ''' <summary>
    ''' Lays out the header labels, their column panels and the total labels from the right edge of
    ''' the form leftwards.
    ''' </summary>
    Public Sub AlignHeader_Daily_Doctor_COMPANY()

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

        ' lblName and panelName are made visible above and then hidden here, so the name column
        ' never shows.
        lblName.Visible = False
        panelName.Visible = False


        lblDate.Width = 150
        lblNumber.Width = 100

        lblAmount.Width = 180
        lblCost.Width = 180
        lblGP.Width = 180
        lblPercent.Width = 180

        lblDate.Left = 5
        ' Labels are placed right to left, e.g. a form 1000 wide puts percent at 815, GP at 635,
        ' cost at 455, amount at 275, number at 175, and lblDate stretches from 5 to 175.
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


        ' Each panel reaches from panelPercent's top down to panelTotal; all heights use
        ' panelPercent.Top.
        panelPercent.Height = panelTotal.Top - panelPercent.Top
        panelGP.Height = panelTotal.Top - panelPercent.Top
        panelCost.Height = panelTotal.Top - panelPercent.Top
        panelAmount.Height = panelTotal.Top - panelPercent.Top
        panelName.Height = panelTotal.Top - panelPercent.Top
        panelNumber.Height = panelTotal.Top - panelPercent.Top

        ' Total labels take the width and left of their column labels so totals line up under
        ' their columns.
        lblTotAmount.Width = lblAmount.Width
        lblTotAmount.Left = lblAmount.Left

        lblTotCOST.Width = lblCost.Width
        lblTotCOST.Left = lblCost.Left

        lblTotGP.Width = lblGP.Width
        lblTotGP.Left = lblGP.Left

        Refresh()

    End Sub
#End Region

End Class
