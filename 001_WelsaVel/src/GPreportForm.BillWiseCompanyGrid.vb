' Builds a bill-wise gross-profit view for one item on the report form. A query over sale and
' return lines is reduced to per-bill amount, cost and profit rows in the grid DGV, plotted on
' Chart1 and summed into the total labels. FillDGV_BillWise_COMPANY does the loading and writes
' cells by column name, using the same set of columns that Align_DGV_BillWise_COMPANY creates.
' AlignHeader_Doctor and Align_DGV_Doctor lay out a five-column variant whose grid widths are
' copied from the header labels, so the header routine has to run before the grid routine.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the lines for the item in myICode dated from myFromDate to myToDate with flag G, R or
    ''' W, leaving out cancelled bills and account 'C'. It adjusts each line, groups the lines, and
    ''' writes one grid row per run of consecutive groups that share a voucher. G groups add to a
    ''' row and to the totals, while R and W groups subtract. Any exception is shown in a message
    ''' box and is not raised.
    ''' </summary>
    Sub FillDGV_BillWise_COMPANY()
        Dim newDs As New DataSet

        Try
            Dim StrCon As String = String.Empty
            Dim StrGrop As String = String.Empty
            ' The layout routines run before any row is added, because the loop below writes cells
            ' by column name.
            AlignHeader_BillWise()
            Align_DGV_BillWise()

            Dim myCon = New OleDbConnection
            myCon.ConnectionString = connectionString
            myCon.Open()

            Dim myCmd = New OleDbCommand
            myCmd.Connection = myCon

            ' OLE DB placeholders are positional, so the three parameters must be added in the
            ' order code, from date, to date, and their names are ignored. Cost per line is the
            ' last purchase rate times billed plus free quantity.
            myCmd.CommandText = "Select d.unid,sum(d.rate_qty_dis) as amount,sum(sstaamo) as taxamo,sum(d.lprate*(d.qty+d.free)) as cost,d.date,d.pack,d.vcn,d.codep,d.voucher,d.tax,m.account,l.lname,D.code,d.flg from dis as d,ledgername as l,mdis as m where (d.flg='G' or d.flg='R' or d.flg='W') and d.code=? and l.id=d.codep and m.voucher=d.voucher and d.date>=? and d.date<=? and m.canc<>'Y' and m.account<>'C' "
            ' Under the "N" setting, lines with no purchase rate are dropped here, and lines whose
            ' cost still sums to zero are zeroed in the loop below.
            If Setting.ProfitDontCalCostZero = "N" Then myCmd.CommandText += " and d.lprate<>0 "
            ' Sorting by year, month and day keeps bills in calendar order, then by bill number
            ' and flag within a day.
            myCmd.CommandText += " group by d.vcn,d.pack,d.date,d.codep,l.lname,d.voucher,m.account,d.tax,d.code,d.flg,d.unid order by year(d.date),month(d.date),day(d.date),d.vcn,d.flg "

            myCmd.Parameters.AddWithValue("@a", myICode)
            myCmd.Parameters.AddWithValue("@df", myFromDate)
            myCmd.Parameters.AddWithValue("@dt", myToDate)

            Dim myDa = New OleDb.OleDbDataAdapter(myCmd)

            myDTM = New DataTable
            ' The connection is closed even when Fill fails, and the error then reaches the outer
            ' Catch.
            Try
                myDa.Fill(myDTM)
            Finally
                myCon.Close()
            End Try
            For Each myRow As DataRow In myDTM.Rows
                ' Under the "N" setting, a line whose cost is zero (for example when billed plus
                ' free quantity is zero) gets no sales amount, so it adds nothing to sales, cost
                ' or profit.
                If Setting.ProfitDontCalCostZero = "N" And Val(myRow("cost") & String.Empty) = 0 Then
                    myRow("amount") = 0
                Else


                    ' When the setting is "2", cost is divided by the pack size, so a pack of 10
                    ' turns a cost of 500 into 50. A pack of zero or less skips the division.
                    If Val(myRow("pack") & String.Empty) > 0 And Setting.RateOnUnit = "2" Then
                        myRow("cost") = myRow("cost") / myRow("pack")
                    End If

                    ' For tax codes whose second and third characters are "IS", the tax sum is
                    ' taken out of the amount: amount 118 with tax 18 leaves 100.
                    If Mid(myRow("tax") & String.Empty, 2, 2) = "IS" Then
                        myRow("amount") = myRow("amount") - myRow("taxamo")
                    End If

                End If

            Next

            Dim totsell As Double = 0
            Dim totcost As Double = 0
            Dim totGPper As Double = 0
            Dim totamo As Double = 0
            If myDTM.Rows.Count > 0 Then

                ' This grouping in memory merges rows that the SQL grouping kept apart only by tax
                ' or pack, summing the already adjusted amount and cost. Field(Of Double) on
                ' voucher throws unless that column comes back as Double.
                Dim MyResult = From p In myDTM Group By dt = p.Field(Of Date)("date"), vcn = p.Field(Of String)("vcn"), codep = p.Field(Of String)("codep"), lname = p.Field(Of String)("lname"),
                    account = p.Field(Of String)("account"), voucher = p.Field(Of Double)("voucher"), flg = p.Field(Of String)("flg"),
                    unid = p.Field(Of String)("unid") Into g = Group Order By dt Select [date] = dt, vcn, codep, lname, account, voucher, flg, unid, amount = g.Sum(Function(p) p.Field(Of Double)("amount")), cost = g.Sum(Function(p) p.Field(Of Double)("cost"))


                ' The trailing space added to each voucher means the empty starting value never
                ' matches, so the first group always opens a new grid row.
                Dim lastvoucher As String = String.Empty
                For Each MyR In MyResult

                    ' A row is added only when the voucher changes, so consecutive groups of the
                    ' same voucher (different flags or unids) fold into the last row.
                    If lastvoucher <> MyR.voucher & " " Then DGV.Rows.Add()
                    Dim myRow As DataGridViewRow = DGV.Rows(DGV.Rows.Count - 1)
                    myRow.Cells("mth").Value = MyR.date
                    myRow.Cells("yr").Value = MyR.date
                    myRow.Cells("month").Value = Format(Convert.ToDateTime(MyR.date), "dd-MM-yyyy")
                    myRow.Cells("no").Value = MyR.vcn
                    myRow.Cells("name").Value = MyR.lname
                    myRow.Cells("voucher").Value = MyR.voucher
                    myRow.Cells("unid").Value = MyR.unid
                    myRow.Cells("account").Value = MyR.account
                    If MyR.flg = "G" Then

                        ' Each cell is read back with Val so the group adds to what an earlier
                        ' group of the same voucher left. The format gets Setting.Deci decimals,
                        ' for example "0.00" when it is 2.
                        myRow.Cells("amount").Value = Format(MyR.amount + Val(myRow.Cells("amount").Value & String.Empty), "0." + New String("0", Setting.Deci))
                        myRow.Cells("cost").Value = Format(MyR.cost + Val(myRow.Cells("cost").Value & String.Empty), "0." + New String("0", Setting.Deci))
                        myRow.Cells("gp").Value = Format((Val(MyR.amount) - Val(MyR.cost)) + Val(myRow.Cells("gp").Value & String.Empty), "0." + New String("0", Setting.Deci))
                        totsell += MyR.amount : totcost += MyR.cost : totGPper += Val(MyR.amount) - Val(MyR.cost)
                    Else
                        ' R and W groups subtract, so a voucher with a G group of 100 followed by
                        ' a return group of 30 shows 70.
                        myRow.Cells("amount").Value = Format(Val(myRow.Cells("amount").Value & String.Empty) - MyR.amount, "0." + New String("0", Setting.Deci))
                        myRow.Cells("cost").Value = Format(Val(myRow.Cells("cost").Value & String.Empty) - MyR.cost, "0." + New String("0", Setting.Deci))
                        myRow.Cells("gp").Value = Format(Val(myRow.Cells("gp").Value & String.Empty) - (Val(MyR.amount) - Val(MyR.cost)), "0." + New String("0", Setting.Deci))
                        totsell -= MyR.amount : totcost -= MyR.cost : totGPper -= Val(MyR.amount) - Val(MyR.cost)
                    End If

                    totamo += Val(MyR.amount) - Val(MyR.cost)

                    ' A zero combined cost would divide by zero, so the percentage shows "-"
                    ' instead.
                    If Val(myRow.Cells("cost").Value & String.Empty) = 0 Then
                        myRow.Cells("perc").Value = "-"
                    Else
                        ' This is profit over cost for the row's combined values. For example,
                        ' amount 120 and cost 100 give 20.00%.
                        myRow.Cells("perc").Value = Format(Val(myRow.Cells("gp").Value & String.Empty) / Val(myRow.Cells("cost").Value & String.Empty) * 100, "0." + New String("0", 2)) + "%"
                    End If

                    myRow = Nothing
                    lastvoucher = MyR.voucher & " "

                Next

                ' Chart
                Try
                    ' Chart errors are caught separately, so the totals and focus below are still
                    ' set when drawing fails.
                    Chart1.BackColor = colorMybaseBack
                    Chart1.Series.Clear()
                    Chart1.ChartAreas(0).AxisX.Title = "BILL NO"
                    Chart1.ChartAreas(0).AxisY.Title = "VALUE"
                    Chart1.ChartAreas(0).AxisX.LabelStyle.Angle = -90
                    Chart1.ChartAreas(0).AxisX.LabelStyle.Interval = 1
                    Chart1.ChartAreas(0).AxisX.MajorGrid.LineWidth = 0
                    Chart1.ChartAreas(0).BackColor = colorMybaseBack
                    If myDTM.Rows.Count > 0 Then
                        Chart1.Series.Add("Debit")
                        Chart1.Series("Debit").XValueType = DataVisualization.Charting.ChartValueType.String
                        Dim XC As Integer = 1
                        Dim namelast As String = String.Empty
                        ' One point is added per grouped entry, not per grid row, so a voucher
                        ' with both a sale and a return gets two bars. X runs 1, 2, 3 and so on,
                        ' and Points(XC - 1) is the point just added.
                        For Each myRow1 In MyResult
                            namelast = (myRow1.vcn).ToString
                            If Not IsDBNull(myRow1.amount) Then
                                If (Val(myRow1.amount) - Val(myRow1.cost)) <> 0 Then
                                    ' The value is profit signed by flag: amount 120 and cost 100
                                    ' plot 20 for a G group and -20 for an R or W group.
                                    Chart1.Series("Debit").Points.AddXY(XC, If(myRow1.flg = "G", 1, -1) * (Val(myRow1.amount) - Val(myRow1.cost)))
                                    Chart1.Series("Debit").Points(XC - 1).AxisLabel = namelast
                                Else
                                    Chart1.Series("Debit").Points.AddXY(XC, 0)
                                    Chart1.Series("Debit").Points(XC - 1).AxisLabel = namelast
                                End If
                            End If

                            ' Each point is coloured red to match the single custom GP legend item
                            ' added after the loop.
                            Chart1.Series("Debit").Points(XC - 1).Color = Color.Red
                            Chart1.Series("Debit").Points(XC - 1).MarkerColor = Color.Red
                            Chart1.Series("Debit").Points(XC - 1).LabelBackColor = Color.Red
                            Chart1.Series("Debit").Points(XC - 1).LabelForeColor = Color.White

                            XC = XC + 1
                        Next
                        Chart1.Series("Debit").IsVisibleInLegend = False
                        ' The series' own legend entry is hidden and the legend is rebuilt, so it
                        ' shows only the red GP item.
                        Chart1.Legends.Clear()
                        Chart1.Legends.Add("Legend1")
                        Chart1.Legends("Legend1").CustomItems.Add(Color.Red, "GP")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString)

                End Try
                DGV.Focus()

                ' Sales and cost totals that are zero or negative show "- "; the profit total is
                ' always shown, with Setting.Deci decimals.
                lblTotAmount.Text = IIf(totsell > 0, Format(Math.Abs(totsell), currencyFormat), "- ")
                lblTotCOST.Text = IIf(totcost > 0, Format(Math.Abs(totcost), currencyFormat), "- ")
                lblTotGP.Text = Format(totGPper, "0." + New String("0", Setting.Deci))
            Else
                ' With no rows, the form reports the item as not found, closes itself and returns
                ' focus to the main form's first button.
                MsgBox(UCase(meLoadAs) & " Not found")
                Me.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the bill-wise view. It adds seven visible columns in fixed display
    ''' order, each as wide as its header label so cells line up under the headings. It also adds
    ''' five hidden columns that hold the date, voucher, account and unid values. Column names must
    ''' match the cell names the fill routine writes.
    ''' </summary>
    Sub Align_DGV_BillWise_COMPANY()
        Dim xC As Integer = 0
        DGV.Columns.Clear()

        DGV.RowTemplate.Height = 28
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, colorMybaseBack, "Courier New", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
        ' Alternate rows are 10 darker on each colour channel than the base background.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        '##########################################################

        DGV.Columns.Add("month", "month")
        DGV.Columns("month").DisplayIndex = xC
        DGV.Columns("month").Width = lblDate.Width
        DGV.Columns("month").Visible = True
        DGV.Columns("month").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        xC += 1

        DGV.Columns.Add("no", "no")
        DGV.Columns("no").DisplayIndex = xC
        DGV.Columns("no").Width = lblNumber.Width
        DGV.Columns("no").Visible = True
        DGV.Columns("no").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        xC += 1

        DGV.Columns.Add("name", "name")
        DGV.Columns("name").DisplayIndex = xC
        DGV.Columns("name").Width = lblName.Width
        DGV.Columns("name").Visible = True
        DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        xC += 1

        DGV.Columns.Add("amount", "amount")
        DGV.Columns("amount").DisplayIndex = xC
        DGV.Columns("amount").Width = lblAmount.Width
        DGV.Columns("amount").Visible = True
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        xC += 1

        DGV.Columns.Add("cost", "cost")
        DGV.Columns("cost").DisplayIndex = xC
        DGV.Columns("cost").Width = lblCost.Width
        DGV.Columns("cost").Visible = True
        DGV.Columns("cost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        xC += 1

        DGV.Columns.Add("gp", "gp")
        DGV.Columns("gp").DisplayIndex = xC
        DGV.Columns("gp").Width = lblGP.Width
        DGV.Columns("gp").Visible = True
        DGV.Columns("gp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        xC += 1

        DGV.Columns.Add("perc", "perc")
        DGV.Columns("perc").DisplayIndex = xC
        DGV.Columns("perc").Width = lblPercent.Width
        DGV.Columns("perc").Visible = True
        DGV.Columns("perc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' The hidden columns get no DisplayIndex and only carry values for each row.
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
    ''' Lays out the doctor-view header. The number and name labels and their panels end up hidden.
    ''' The other five labels are placed from the right edge inward, each a fifth of the form width,
    ''' and the first label is stretched over the space left on the left.
    ''' </summary>
    Sub AlignHeader_Doctor()

        lblDate.Text = "Doctor"

        lblDate.Visible = True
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
        lblDate.Width = Me.Width / 5
        lblAmount.Width = Me.Width / 5
        lblCost.Width = Me.Width / 5
        lblGP.Width = Me.Width / 5
        lblPercent.Width = Me.Width / 5

        ' With a form width of 1000, each label starts at 200 wide. lblPercent sits at 795, lblGP
        ' at 595, lblCost at 395 and lblAmount at 195, and lblDate is then narrowed to 195 - 5 =
        ' 190.
        lblDate.Left = 5
        lblPercent.Left = Me.Width - lblPercent.Width - 5
        lblGP.Left = lblPercent.Left - lblGP.Width
        lblCost.Left = lblGP.Left - lblCost.Width
        lblAmount.Left = lblCost.Left - lblAmount.Width
        lblDate.Width = lblAmount.Left - lblDate.Left
        ' Each panel is moved under its label so the column backgrounds line up with the headings.
        panelPercent.Left = lblPercent.Left
        panelGP.Left = lblGP.Left
        panelCost.Left = lblCost.Left
        panelAmount.Left = lblAmount.Left
        panelName.Left = lblName.Left
        panelNumber.Left = lblNumber.Left

        ' Every panel runs from panelPercent's top down to the totals panel, so all of them share
        ' one height.
        panelPercent.Height = panelTotal.Top - panelPercent.Top
        panelGP.Height = panelTotal.Top - panelPercent.Top
        panelCost.Height = panelTotal.Top - panelPercent.Top
        panelAmount.Height = panelTotal.Top - panelPercent.Top
        panelName.Height = panelTotal.Top - panelPercent.Top
        panelNumber.Height = panelTotal.Top - panelPercent.Top

        ' The total labels take the position and width of their column headings.
        lblTotAmount.Width = lblAmount.Width
        lblTotAmount.Left = lblAmount.Left
        lblTotCOST.Width = lblCost.Width
        lblTotCOST.Left = lblCost.Left
        lblTotGP.Width = lblGP.Width
        lblTotGP.Left = lblGP.Left
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Builds the doctor-view grid from the first heading column plus amount, cost, profit and
    ''' percentage. Widths come from the labels AlignHeader_Doctor sized, and mth and yr are kept as
    ''' hidden columns.
    ''' </summary>
    Sub Align_DGV_Doctor()
        Dim xC As Integer = 0
        DGV.Columns.Clear()

        DGV.RowTemplate.Height = 28
        ' This view uses regular Verdana where the bill-wise grid uses bold Courier New; the other
        ' style arguments are the same.
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, colorMybaseBack, "Verdana", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        '##########################################################

        DGV.Columns.Add("month", "month")
        DGV.Columns("month").DisplayIndex = xC
        DGV.Columns("month").Width = lblDate.Width
        DGV.Columns("month").Visible = True
        DGV.Columns("month").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        xC += 1


        DGV.Columns.Add("amount", "amount")
        DGV.Columns("amount").DisplayIndex = xC
        DGV.Columns("amount").Width = lblAmount.Width
        DGV.Columns("amount").Visible = True
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        xC += 1

        DGV.Columns.Add("cost", "cost")
        DGV.Columns("cost").DisplayIndex = xC
        DGV.Columns("cost").Width = lblCost.Width
        DGV.Columns("cost").Visible = True
        DGV.Columns("cost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        xC += 1

        DGV.Columns.Add("gp", "gp")
        DGV.Columns("gp").DisplayIndex = xC
        DGV.Columns("gp").Width = lblGP.Width
        DGV.Columns("gp").Visible = True
        DGV.Columns("gp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        xC += 1

        DGV.Columns.Add("perc", "perc")
        DGV.Columns("perc").DisplayIndex = xC
        DGV.Columns("perc").Width = lblPercent.Width
        DGV.Columns("perc").Visible = True
        DGV.Columns("perc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns.Add("mth", "mth")
        DGV.Columns("mth").Visible = False

        DGV.Columns.Add("yr", "yr")
        DGV.Columns("yr").Visible = False
        Me.Refresh()
    End Sub

End Class
