' Builds a per-item gross-profit report for one group code and date range. FillDGV_Daily_COMPANY
' first sets up the header and calls Align_DGV_Daily_COMPANY to build the grid columns. It then
' reads the flag G, R and W lines from the dis and items tables, adjusts cost and amount according
' to the settings, and nets the flags into one grid row per bill name. The same netted groups feed
' a red GP chart, and signed sums fill the total labels. AlignHeader_BillWise_COMPANY places the
' header labels and panels whose widths the grid columns copy.
Imports System.Data.OleDb

Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

    'COLOR FOR DATABASE GRID 

    Public Sub FillDGV_Daily_COMPANY()
        Dim mydt As New DataSet
        Try
            ' The wait and shadow panels raised here are hidden again both after a normal run and
            ' in the catch block.
            Shadow("wait")

            Dim Qty1 As String = String.Empty
            Dim Qty2 As String = String.Empty
            ' The header layout runs before the grid columns are built, because
            ' Align_DGV_Daily_COMPANY takes each column width from a header label.
            AlignHeader_Daily_COMPANY()
            Align_DGV_Daily_COMPANY()

            Using mycon As New OleDb.OleDbConnection
            mycon.ConnectionString = connectionString
            mycon.Open()
            Dim mycmd As New OleDb.OleDbCommand
            mycmd.Connection = mycon
            ''rate_qty_dis=rate_qty-discount

            mycmd.CommandText = "Select sum(D.rate_qty_dis) as amount,sum(D.sstaamo) as taxamo,sum(D.lprate*(D.qty+D.free)) as cost,d.pack,d.tax,i.code,i.billname,i.packing,d.flg from dis as d,items as i where  i.code=d.code and (d.flg='G' or d.flg='R' or d.flg='W') and i.gcode=? and d.date>=? and d.date<=?  AND d.mfritem='A' "
            ' With the setting "N", lines with a zero purchase rate are left out of every sum.
            If Setting.ProfitDontCalCostZero = "N" Then
                mycmd.CommandText = mycmd.CommandText + " and d.lprate<>0 "
            End If
            mycmd.CommandText = mycmd.CommandText + " group by i.code,i.billname,i.packing,d.pack,d.tax,d.flg order by i.billname,i.packing,d.flg"
            ' OleDb binds each ? by position and ignores the names, so these must be added in the
            ' order group code, from date, to date.
            mycmd.Parameters.AddWithValue("@a", myGcode)
            mycmd.Parameters.AddWithValue("@df", myFromDate)
            mycmd.Parameters.AddWithValue("@dt", myToDate)

            Dim myDA As New OleDbDataAdapter(mycmd)
            myDTM = New DataTable
            myDA.Fill(myDTM)
            mycon.Close()
            End Using

            ' Rows whose summed cost is zero under the setting "N" are left as read. With
            ' RateOnUnit "2", cost 120 and pack 12 give 10. Mid is 1-based, so it tests characters
            ' 2 and 3 of tax. "IS" there removes the tax from the amount: 112 minus taxamo 12
            ' gives 100.
            For Each MRow As DataRow In myDTM.Rows
                If Not (Setting.ProfitDontCalCostZero = "N" And Val(MRow("cost") & String.Empty) = 0) Then
                    If Val(MRow("pack") & String.Empty) > 0 And Setting.RateOnUnit = "2" Then
                        MRow("cost") = MRow("cost") / MRow("pack")
                    End If
                    If Mid(MRow("tax") & String.Empty, 2, 2) = "IS" Then
                        MRow("amount") = MRow("amount") - MRow("taxamo")
                    End If
                End If
            Next
            Dim CreditSUM As Double = 0
            Dim DebitSUM As Double = 0
            Dim TotalSUM As Double = 0
            Dim TotGP As Double = 0
            If myDTM.Rows.Count > 0 Then
                ' Regroups the rows without pack and tax, so rows that differ only in those are
                ' summed. Order By is stable, so within one bill name the packing and flag order
                ' from the SQL is kept.
                Dim Query = From c In myDTM
                            Group c By billname = c.Field(Of String)("billname"), packing = c.Field(Of String)("packing"), code = c.Field(Of Double)("code"), flg = c.Field(Of String)("flg") Into g = Group
                            Order By billname
                            Select billname, packing, code, flg,
                                amount = g.Sum(Function(x) x.Field(Of Double)("amount")),
                                cost = g.Sum(Function(x) x.Field(Of Double)("cost"))

                ' aa holds the previous bill name plus a space. A grid row is added only when the
                ' name changes, so every flag and packing of one name writes into the same last
                ' row.
                Dim aa As String = String.Empty
                For Each Mrow In Query

                    If aa <> Mrow.billname & " " Then
                        DGV.Rows.Add()
                    End If

                    Dim r As DataGridViewRow
                    r = DGV.Rows(DGV.Rows.Count - 1)
                    ' Both hidden cells receive the item code. The last group written to a row
                    ' leaves its code and packing there.
                    r.Cells("mth").Value = Mrow.code
                    r.Cells("yr").Value = Mrow.code
                    r.Cells("month").Value = Mrow.billname
                    'packing
                    r.Cells("day").Value = Mrow.packing

                    'amount
                    If Mrow.flg = "G" Then
                        ' G groups add to the values already in the row and the other flags
                        ' subtract: G amount 500 followed by R amount 50 shows 450. With Deci 2
                        ' the format is "0.00".
                        r.Cells("amount").Value = Format(Mrow.amount + Val(r.Cells("amount").Value & String.Empty), "0." & New String("0", Setting.Deci))
                        'cost
                        r.Cells("cost").Value = Format(Mrow.cost + Val(r.Cells("cost").Value & String.Empty), "0." & New String("0", Setting.Deci))
                        r.Cells("gp").Value = Format(Val(Mrow.amount) - Val(Mrow.cost) + Val(r.Cells("gp").Value & String.Empty), "0." & New String("0", Setting.Deci))
                        ' The totals are signed the same way as the row cells, so returns reduce
                        ' them.
                        CreditSUM = CreditSUM + Mrow.amount
                        DebitSUM = DebitSUM + Mrow.cost
                        TotGP = TotGP + (Val(Mrow.amount) - Val(Mrow.cost))
                    Else
                        r.Cells("amount").Value = Format(Val(r.Cells("amount").Value & String.Empty) - Mrow.amount, "0." & New String("0", Setting.Deci))
                        r.Cells("cost").Value = Format(Val(r.Cells("cost").Value & String.Empty) - Mrow.cost, "0." & New String("0", Setting.Deci))
                        r.Cells("gp").Value = Format(Val(r.Cells("gp").Value & String.Empty) - (Val(Mrow.amount) - Val(Mrow.cost)), "0." & New String("0", Setting.Deci))
                        CreditSUM = CreditSUM - Mrow.amount
                        DebitSUM = DebitSUM - Mrow.cost
                        TotGP = TotGP - (Val(Mrow.amount) - Val(Mrow.cost))
                    End If
                    TotalSUM = TotalSUM + (Val(Mrow.amount) - Val(Mrow.cost))
                    'Perc
                    If Val(r.Cells("cost").Value & String.Empty) = 0 Then
                        r.Cells("perc").Value = "-"
                    Else
                        r.Cells("perc").Value = Format(Val(r.Cells("gp").Value & String.Empty) / Val(r.Cells("cost").Value & String.Empty) * 100, "0." & New String("0", 2)) & "%"
                    End If
                    r = Nothing
                    aa = Mrow.billname & " "
                Next
                ' A chart failure is shown in a message box, and the grid and totals are still
                ' completed.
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
                        ' TD counts chart positions from 1, so TD - 1 is the zero-based index of
                        ' the point at that position. TDXX holds the previous bill name, so the
                        ' first argument is true only when a group repeats the name before it.
                        Dim TD As Integer = 1
                        Dim TDXX As String = String.Empty
                        Dim gpv As Double = 0

                        ' One chart point is kept per grid row (billname): a later flag group of
                        ' the same name replaces it with the net, returns taken off.
                        For Each Mrow In Query
                            NetChartPoint(TD > 1 AndAlso TDXX = Mrow.billname, TD, gpv, Mrow.flg, Mrow.amount, Mrow.cost)
                            TDXX = Mrow.billname
                            If Not IsDBNull(Mrow.amount) Then
                                If gpv <> 0 Then
                                    Chart1.Series("Debit").Points.AddXY(TD, gpv)
                                    Chart1.Series("Debit").Points(TD - 1).AxisLabel = TDXX
                                Else
                                    Chart1.Series("Debit").Points.AddXY(TD, 0)
                                    Chart1.Series("Debit").Points(TD - 1).AxisLabel = TDXX
                                End If
                            End If
                            Chart1.Series("Debit").Points(TD - 1).Color = Color.Red
                            Chart1.Series("Debit").Points(TD - 1).MarkerColor = Color.Red
                            Chart1.Series("Debit").Points(TD - 1).LabelBackColor = Color.Red
                            Chart1.Series("Debit").Points(TD - 1).LabelForeColor = Color.White
                            TD = TD + 1
                        Next
                        ' The series is hidden from the legend and replaced by one custom red "GP"
                        ' entry.
                        Chart1.Series("Debit").IsVisibleInLegend = False

                        Chart1.Legends.Clear()
                        Chart1.Legends.Add("Legend1")
                        Chart1.Legends("Legend1").CustomItems.Add(Color.Red, "GP")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                DGV.Focus()
                ' The amount and cost totals show "- " unless they are positive, while the GP
                ' total is shown even when negative.
                lblTotAmount.Text = IIf(CreditSUM > 0, Format(Math.Abs(CreditSUM), currencyFormat), "- ")
                lblTotCOST.Text = IIf(DebitSUM > 0, Format(Math.Abs(DebitSUM), currencyFormat), "- ")
                lblTotGP.Text = Format(TotGP, currencyFormat)
            Else
                ' With no rows, the user is told, this form closes and focus goes back to the main
                ' form's first button.
                MsgBox(UCase(Me.meLoadAs) & " Not found")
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
            ' Any failure shows the full exception text and hides the wait panels so the form is
            ' not left covered.
            MsgBox(ex.ToString)
            panelWait.Visible = False
            panelShadow.Visible = False
        End Try
    End Sub

    Public Sub Align_DGV_Daily_COMPANY()

        ' Columns are rebuilt from scratch on each call, which also drops any rows left from an
        ' earlier fill.
        DGV.Columns.Clear()
        Dim i As Integer = 0

        DGV.RowTemplate.Height = 28
        FormatDataGridView(DGV, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
        ' The alternating row colour is 10 lower on each channel: a base of (240,240,240) gives
        ' (230,230,230). RGB packs it into an OLE colour for FromOle.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        ' Each width is copied from its header label so the cells line up under the headers.
        ' DisplayIndex follows the order in which the columns are added.
        DGV.Columns.Add("month", "month")
        DGV.Columns("month").DisplayIndex = i
        DGV.Columns("month").Width = lblDate.Width
        DGV.Columns("month").Visible = True
        DGV.Columns("month").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1

        DGV.Columns.Add("day", "day")
        DGV.Columns("day").DisplayIndex = i
        DGV.Columns("day").Width = lblNumber.Width
        DGV.Columns("day").Visible = True
        DGV.Columns("day").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1

        DGV.Columns.Add("amount", "amount")
        DGV.Columns("amount").DisplayIndex = i
        DGV.Columns("amount").Width = lblAmount.Width
        DGV.Columns("amount").Visible = True
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i = i + 1

        DGV.Columns.Add("cost", "cost")
        DGV.Columns("cost").DisplayIndex = i
        DGV.Columns("cost").Width = lblCost.Width
        DGV.Columns("cost").Visible = True
        DGV.Columns("cost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i = i + 1

        DGV.Columns.Add("gp", "gp")
        DGV.Columns("gp").DisplayIndex = i
        DGV.Columns("gp").Width = lblGP.Width
        DGV.Columns("gp").Visible = True
        DGV.Columns("gp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i = i + 1

        DGV.Columns.Add("perc", "perc")
        DGV.Columns("perc").DisplayIndex = i
        DGV.Columns("perc").Width = lblPercent.Width
        DGV.Columns("perc").Visible = True
        DGV.Columns("perc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' mth and yr are never displayed; the fill method writes the item code into both.
        DGV.Columns.Add("mth", "mth")
        DGV.Columns("mth").Visible = False

        DGV.Columns.Add("yr", "yr")
        DGV.Columns("yr").Visible = False

        Me.Refresh()
    End Sub

    Public Sub AlignHeader_BillWise_COMPANY()
        ' Only the date and number captions are changed here; the other labels keep their text.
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


        ' The widths are fixed, except that Name is later stretched to fill the gap between the
        ' left and right groups.
        lblDate.Width = 120
        lblNumber.Width = 100
        lblName.Width = 100
        lblAmount.Width = 170
        lblCost.Width = 170
        lblGP.Width = 170
        lblPercent.Width = 170

        ' The left three labels are stacked from x=5 and the right four back from the form's right
        ' edge. With a form width of 1000, Percent sits at 825, GP at 655, Cost at 485 and Amount
        ' at 315. Name starts at 225, so its width becomes 90.
        lblDate.Left = 5
        lblNumber.Left = lblDate.Left + lblDate.Width
        lblName.Left = lblNumber.Left + lblNumber.Width
        lblPercent.Left = Me.Width - lblPercent.Width - 5
        lblGP.Left = lblPercent.Left - lblGP.Width
        lblCost.Left = lblGP.Left - lblCost.Width
        lblAmount.Left = lblCost.Left - lblAmount.Width
        lblName.Width = lblAmount.Left - lblName.Left

        ' Each panel starts 2 pixels left of its label. Every panel's height runs from
        ' panelPercent's top down to panelTotal's top.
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

        ' The total labels take their label's width and left edge, so each total sits under its
        ' column.
        lblTotAmount.Width = lblAmount.Width
        lblTotAmount.Left = lblAmount.Left
        lblTotCOST.Width = lblCost.Width
        lblTotCOST.Left = lblCost.Left
        lblTotGP.Width = lblGP.Width
        lblTotGP.Left = lblGP.Left

        Me.Refresh()
    End Sub
End Class
