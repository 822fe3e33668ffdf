' Builds a gross-profit grid and chart of bills for one item and the myDoctorName value over a
' date range, and handles double-clicks that drill down through the grid. FillDGV_BillWise_Doctor
' reads line totals through OleDb into myDTM and adjusts cost and amount in place according to the
' settings. It then regroups the lines with LINQ, writes one grid row per run of consecutive
' same-voucher groups, and adds one chart point per group. Sales flagged 'G' add to each row and
' to the totals, and every other flag subtracts. Align_DGV_BillWise_Doctor lays out the named
' columns the fill writes to, and the double-click handler moves myDGV_At from monthly to group to
' ledger.
Imports System.Data.OleDb
Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

    Public Sub FillDGV_BillWise_Doctor()
        Dim dsLed As New DataSet
        Try

            Dim olddate As String = String.Empty
            Dim oldvchr As String = String.Empty

            AlignHeader_BillWise()
            Align_DGV_BillWise()

            ' The connection is opened here, and the Finally block below closes it even if Fill
            ' throws. Any exception in the method ends at the outer Catch, which shows it in a
            ' message box.
            Dim SQLcon As New OleDbConnection
            SQLcon.ConnectionString = connectionString
            SQLcon.Open()

            Dim sqlComm1 As New OleDbCommand
            sqlComm1.Connection = SQLcon

            ' The query joins lines d to ledger names l on l.id=d.codep and to m on voucher. It
            ' keeps only flags G, R and W, uncancelled bills (canc<>'Y') and accounts other than
            ' 'C', then sums amount, tax and cost per line.
            sqlComm1.CommandText = "Select d.unid,sum(d.rate_qty_dis) as amount," &
                "sum(sstaamo) as taxamo,sum(d.lprate*(d.qty+d.free)) as cost,d.date,d.pack,d.vcn," &
                "d.codep,d.voucher,d.tax,m.account,l.lname,D.code,d.flg from dis as d," &
                "ledgername as l,mdis as m where m.gene4=? and (d.flg='G' or d.flg='R' or d.flg='W') and d.code=? and " &
                "l.id=d.codep and m.voucher=d.voucher and d.date>=? and d.date<=? and m.canc<>'Y' and m.account<>'C' "
            ' When the setting is "N", lines with a zero lprate are dropped in SQL, and the loop
            ' below also zeroes any amount whose summed cost is still zero.
            If Setting.ProfitDontCalCostZero = "N" Then
                sqlComm1.CommandText += " and d.lprate<>0 "
            End If
            ' Grouping includes unid, pack and tax, so lines that differ in any of these stay as
            ' separate rows here. The LINQ step below merges rows that differ only in pack or tax.
            ' Ordering by year, month and day sorts by calendar date.
            sqlComm1.CommandText += " group by d.vcn,d.pack,d.date,d.codep,l.lname,d.voucher,m.account,d.tax,d.code,d.flg,d.unid order by year(d.date),month(d.date),day(d.date),d.vcn,d.flg "
            ' OleDb binds "?" placeholders by position, not by name, so these four calls must stay
            ' in the same order as the placeholders: gene4, code, from date, to date.
            sqlComm1.Parameters.AddWithValue("@doct", myDoctorName)
            sqlComm1.Parameters.AddWithValue("@a", myICode)
            sqlComm1.Parameters.AddWithValue("@df", myFromDate)
            sqlComm1.Parameters.AddWithValue("@dt", myToDate)
            Dim sqlDA1 As New OleDbDataAdapter(sqlComm1)
            myDTM = New DataTable
            Try
                sqlDA1.Fill(myDTM)
            Finally
                SQLcon.Close()
            End Try

            For Each dr As DataRow In myDTM.Rows
                ' A zero cost leaves the row in the table, but with its amount set to 0 it adds no
                ' sales.
                If Setting.ProfitDontCalCostZero = "N" And Val(dr("cost") & String.Empty) = 0 Then
                    dr("amount") = 0
                Else
                    ' With RateOnUnit "2", cost is turned into a per-pack figure. For example,
                    ' cost 120 with pack 12 becomes 10.
                    If Val(dr("pack") & String.Empty) > 0 And Setting.RateOnUnit = "2" Then
                        dr("cost") = dr("cost") / dr("pack")
                    End If
                    ' Characters 2 and 3 of the tax code decide whether tax is removed from the
                    ' amount. For example, amount 1180 with taxamo 180 becomes 1000.
                    If Mid(dr("tax") & String.Empty, 2, 2) = "IS" Then
                        dr("amount") = dr("amount") - dr("taxamo")
                    End If
                End If
            Next

            Dim tamount As Double = 0
            Dim tcost As Double = 0
            Dim tgp As Double = 0
            Dim tpercent As Double = 0

            If myDTM.Rows.Count > 0 Then
                ' The data is regrouped without pack and tax and ordered by date alone, so rows
                ' that SQL kept apart for those columns are summed here.
                Dim linq =
                            From p In myDTM
                            Group p By
                            dt = p.Field(Of Date)("date"),
                            vcn = p.Field(Of String)("vcn"),
                            codep = p.Field(Of String)("codep"),
                            lname = p.Field(Of String)("lname"),
                            account = p.Field(Of String)("account"),
                            voucher = p.Field(Of Double)("voucher"),
                            flg = p.Field(Of String)("flg"),
                            unid = p.Field(Of String)("unid")
                            Into g = Group
                            Order By dt
                            Select
                            [date] = dt,
                            vcn,
                            codep,
                            lname,
                            account,
                            voucher,
                            flg,
                            unid,
                            amount = g.Sum(Function(p) p.Field(Of Double)("amount")),
                            cost = g.Sum(Function(p) p.Field(Of Double)("cost"))

                Dim g1 As String = String.Empty

                ' A new grid row is added only when the voucher differs from the previous group's
                ' voucher. Consecutive groups of one bill therefore accumulate into the same row.
                ' For example, G 500/400 followed by R 100/80 on the same voucher gives amount
                ' 400, cost 320 and gp 80. The first pass always adds a row, because g1 starts
                ' empty and the compared value ends in a space.
                For Each billRow In linq
                    If g1 <> billRow.voucher & " " Then
                        DGV.Rows.Add()
                    End If
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("mth").Value = billRow.date
                        .Cells("yr").Value = billRow.date
                        .Cells("month").Value = Format(Convert.ToDateTime(billRow.date), "dd-MM-yyyy")
                        .Cells("no").Value = billRow.vcn
                        .Cells("name").Value = billRow.lname
                        .Cells("voucher").Value = billRow.voucher
                        .Cells("unid").Value = billRow.unid
                        .Cells("account").Value = billRow.account
                        ' Cells are read back with Val before adding, so an empty new cell counts
                        ' as 0. The value is then reformatted to Setting.Deci decimals.
                        If billRow.flg = "G" Then
                            .Cells("amount").Value = Format(billRow.amount + Val(.Cells("amount").Value & String.Empty), "0." & New String("0", Setting.Deci))
                            .Cells("cost").Value = Format(billRow.cost + Val(.Cells("cost").Value & String.Empty), "0." & New String("0", Setting.Deci))

                            .Cells("gp").Value = Format((Val(billRow.amount) - Val(billRow.cost)) + Val(.Cells("gp").Value & String.Empty), "0." & New String("0", Setting.Deci))
                            tamount += billRow.amount
                            tcost += billRow.cost
                            tgp += Val(billRow.amount) - Val(billRow.cost)
                        Else
                            .Cells("amount").Value = Format(Val(.Cells("amount").Value & String.Empty) - billRow.amount, "0." & New String("0", Setting.Deci))
                            .Cells("cost").Value = Format(Val(.Cells("cost").Value & String.Empty) - billRow.cost, "0." & New String("0", Setting.Deci))
                            .Cells("gp").Value = Format(Val(.Cells("gp").Value & String.Empty) - (Val(billRow.amount) - Val(billRow.cost)), "0." & New String("0", Setting.Deci))
                            tamount -= billRow.amount
                            tcost -= billRow.cost
                            tgp -= Val(billRow.amount) - Val(billRow.cost)
                        End If
                        tpercent += Val(billRow.amount) - Val(billRow.cost)
                        ' Percent is gp over cost, not over sales. For example, amount 500 and
                        ' cost 400 give 25.00%. It is computed on the row's combined values, so a
                        ' merged row shows its own gp over its own cost. A zero cost shows "-"
                        ' instead of dividing by zero.
                        If Val(.Cells("cost").Value & String.Empty) = 0 Then
                            .Cells("perc").Value = "-"
                        Else
                            .Cells("perc").Value = Format((Val(.Cells("gp").Value & String.Empty) / Val(.Cells("cost").Value & String.Empty)) * 100, "0." & New String("0", 2)) & "%"
                        End If
                    End With
                    g1 = billRow.voucher & " "
                Next

                ' Chart errors are caught here, so a charting failure still lets the totals below
                ' be filled.
                Try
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

                        ' One point is added per LINQ group, not per grid row, so a point's index
                        ' is z - 1. Returns plot their profit negated, as in the grid.
                        Dim z As Integer = 1
                        Dim sr1 As String = String.Empty
                        ' linq is enumerated again here, so the points follow the same date order
                        ' as the grid rows.
                        For Each r In linq
                            sr1 = r.vcn.ToString

                            If Not IsDBNull(r.amount) Then
                                If Val(r.amount) - Val(r.cost) <> 0 Then
                                    ' Each point's value is the group's gp, multiplied by -1 for
                                    ' any flag other than G. Groups with zero gp are plotted at 0
                                    ' but keep their bill-number label.
                                    Chart1.Series("Debit").Points.AddXY(z, If(r.flg = "G", 1, -1) * (Val(r.amount) - Val(r.cost)))
                                    Chart1.Series("Debit").Points(z - 1).AxisLabel = sr1
                                Else

                                    Chart1.Series("Debit").Points.AddXY(z, 0)
                                    Chart1.Series("Debit").Points(z - 1).AxisLabel = sr1
                                End If
                            End If
                            Chart1.Series("Debit").Points(z - 1).Color = Color.Red
                            Chart1.Series("Debit").Points(z - 1).MarkerColor = Color.Red
                            Chart1.Series("Debit").Points(z - 1).LabelBackColor = Color.Red
                            Chart1.Series("Debit").Points(z - 1).LabelForeColor = Color.White

                            z += 1
                        Next
                        Chart1.Series("Debit").IsVisibleInLegend = False
                        Chart1.Legends.Clear()
                        Chart1.Legends.Add("Legend1")
                        Chart1.Legends("Legend1").CustomItems.Add(Color.Red, "GP")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                DGV.Focus()
                ' A total that is zero or negative shows "- " instead of a number. GP, on the next
                ' line, is always shown, with its sign.
                lblTotAmount.Text = IIf(tamount > 0, Format(Math.Abs(tamount), currencyFormat), "- ")
                lblTotCOST.Text = IIf(tcost > 0, Format(Math.Abs(tcost), currencyFormat), "- ")
                lblTotGP.Text = Format(tgp, "0." & New String("0", Setting.Deci))
            Else
                ' When there are no rows, the form closes itself, loadframe is called, and
                ' mainform is re-enabled and focused.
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
    ''' Clears and rebuilds the grid's columns. The seven visible columns take their widths from the
    ''' matching header labels, so the cells line up under those labels.
    ''' </summary>
    Public Sub Align_DGV_BillWise_Doctor()
        DGV.Columns.Clear()

        Dim i As Integer = 0
        DGV.RowTemplate.Height = 28
        FormatDataGridView(DGV, StyleGrid.Bold, colorMybaseBack, "Courier New", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
        ' The alternating row colour is the base background with 10 taken from each RGB channel.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        DGV.Columns.Add("month", "month")
        DGV.Columns("month").DisplayIndex = i
        DGV.Columns("month").Width = lblDate.Width
        DGV.Columns("month").Visible = True
        DGV.Columns("month").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        i += 1
        DGV.Columns.Add("no", "no")
        DGV.Columns("no").DisplayIndex = i
        DGV.Columns("no").Width = lblNumber.Width
        DGV.Columns("no").Visible = True
        DGV.Columns("no").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        i += 1
        DGV.Columns.Add("name", "name")
        DGV.Columns("name").DisplayIndex = i
        DGV.Columns("name").Width = lblName.Width
        DGV.Columns("name").Visible = True
        DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        i += 1
        DGV.Columns.Add("amount", "amount")
        DGV.Columns("amount").DisplayIndex = i
        DGV.Columns("amount").Width = lblAmount.Width
        DGV.Columns("amount").Visible = True
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i += 1
        DGV.Columns.Add("cost", "cost")
        DGV.Columns("cost").DisplayIndex = i
        DGV.Columns("cost").Width = lblCost.Width
        DGV.Columns("cost").Visible = True
        DGV.Columns("cost").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i += 1
        DGV.Columns.Add("gp", "gp")
        DGV.Columns("gp").DisplayIndex = i
        DGV.Columns("gp").Width = lblGP.Width
        DGV.Columns("gp").Visible = True
        DGV.Columns("gp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i += 1
        DGV.Columns.Add("perc", "perc")
        DGV.Columns("perc").DisplayIndex = i
        DGV.Columns("perc").Width = lblPercent.Width
        DGV.Columns("perc").Visible = True
        DGV.Columns("perc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' These hidden columns hold values for the fill and for drill-down. The double-click
        ' handler reads mth and yr.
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
    ''' Each double-click moves myDGV_At one level deeper: monthly goes to group, which refills the
    ''' grid through FillDGV_Daily. Group goes to ledger, through fill_Ledger. In the ledger view, a
    ''' double-click opens the period panel instead.
    ''' </summary>
    Private Sub DGV_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.DoubleClick
        If myDGV_At = "monthly" Then
            myDGV_At = "group"
            myMonth = DGV("mth", DGV.CurrentRow.Index).Value
            myYear = DGV("yr", DGV.CurrentRow.Index).Value
            FillDGV_Daily()
        ElseIf myDGV_At = "group" Then
            myDGV_At = "ledger"
            fill_Ledger(DGV("ordno", DGV.CurrentRow.Index).Value)
        ElseIf myDGV_At = "ledger" Then
            ' The from date is the first of the stored month, for example "01-04-" followed by the
            ' four-digit year.
            txtDateFromLed.Text = "01-" & Format(myMonth, "00") & "-" & Format(myYear, "0000")
            ' Day 0 of the next month is the last day of myMonth. For example, myMonth 4 gives the
            ' 30th.
            txtDateToLed.Text = Format(DateSerial(myYear, myMonth + 1, 0), "dd-MM-yyyy")
            ' The main panel is disabled while the period panel and its shadow are shown. The
            ' cursor is then placed in the from-date box.
            panelMain.Enabled = False
            panelSelectPeriod.Visible = True
            panelShadow.Visible = True
            txtDateFromLed.Focus()
        End If
    End Sub
End Class
