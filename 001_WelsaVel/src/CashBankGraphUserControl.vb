' Builds three monthly charts (cash, bank, and sale against purchase) for the period from
' financialyearfrom to financialyearto. On Load, a BackgroundWorker runs GetData_Graph off the UI
' thread. GetData_Graph fills chartDt with one row per month and then writes voucher totals into
' it, or records a failure in chartError. The completion handler then either shows that error or
' calls Design_Graph. Design_Graph first rebuilds the series through Position_Graph and then adds
' one point per chartDt row. chartDt and chartError are the only state passed from the worker to
' the UI side, so drawing must wait until loading has finished.
Imports System.ComponentModel
Imports System.Data.OleDb
Public Class CashBankGraphUserControl

    ''' <summary>
    ''' A new worker is created on each Load, so data loading and drawing happen once per load of
    ''' the control.
    ''' </summary>
    Private Sub CashBankGraphUserControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim BgwDesigns = New BackgroundWorker
        AddHandler BgwDesigns.DoWork, AddressOf BgwDesigns_DoWork
        AddHandler BgwDesigns.RunWorkerCompleted, AddressOf BgwDesigns_RunWorkerCompleted
        ' Returns at once. GetData_Graph runs on a pool thread, and the charts are touched only
        ' later, in BgwDesigns_RunWorkerCompleted.
        BgwDesigns.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Written by GetData_Graph on the worker thread and read by Design_Graph on the UI thread. Its
    ''' columns are added without a type, so every cell holds a String.
    ''' </summary>
    Dim chartDt As New DataTable
    ''' <summary>
    ''' Set by GetData_Graph when loading fails, so the completion handler skips drawing.
    ''' </summary>
    Private chartError As Exception

    ''' <summary>
    ''' Fills chartDt from dtLedger, dtSupportAll and the vouchers table. Any exception ends loading
    ''' and is kept in chartError.
    ''' </summary>
    Public Sub GetData_Graph()
        ' Cleared first, so an error from an earlier load cannot stop a later successful load from
        ' drawing.
        chartError = Nothing
        Try
            ' DateDiff by month counts calendar month boundaries and ignores days. For example, a
            ' period from month 4 of one year to month 3 of the next gives 11.
            Dim num As Integer = DateDiff(DateInterval.Month, financialyearfrom, financialyearto)
            ' A fresh table replaces the old one. If an exception occurs before this line, the
            ' previous chartDt is left in place.
            chartDt = New DataTable
            ' Columns.Add with only a name creates String columns. This is why the Select filters
            ' later quote the month and year, for example mth='4'.
            chartDt.Columns.Add("mth")
            chartDt.Columns.Add("yar")
            chartDt.Columns.Add("cashD")
            chartDt.Columns.Add("cashC")
            chartDt.Columns.Add("cashB")
            chartDt.Columns.Add("bankD")
            chartDt.Columns.Add("bankC")
            chartDt.Columns.Add("bankB")
            chartDt.Columns.Add("sale")
            chartDt.Columns.Add("purc")
            chartDt.Columns.Add("stok")
            chartDt.Columns.Add("debD")
            chartDt.Columns.Add("debC")
            chartDt.Columns.Add("debB")
            chartDt.Columns.Add("creD")
            chartDt.Columns.Add("creC")
            chartDt.Columns.Add("creB")
            Dim mth As Integer = DateAndTime.Month(financialyearfrom)
            Dim yar As Integer = DateAndTime.Year(financialyearfrom)
            ' Runs num + 1 times, one row per month. With a start month of 4 and num = 11, r goes
            ' from 4 to 15 and 12 rows are made. mth and yar carry the real calendar values.
            For r As Integer = Month(financialyearfrom) To num + Month(financialyearfrom)
                chartDt.Rows.Add()
                With chartDt.Rows(chartDt.Rows.Count - 1)
                    ' Wraps past December. After month 12, mth becomes 13, so the row gets month 1
                    ' and the year moves up by one.
                    If mth = 13 Then
                        mth = 1
                        yar = yar + 1
                    End If
                    .Item("mth") = mth
                    .Item("yar") = yar
                    ' Every amount starts at zero, so a month with no matching vouchers still has
                    ' a row and draws as 0.
                    .Item("cashD") = 0
                    .Item("cashC") = 0
                    .Item("cashB") = 0
                    .Item("bankD") = 0
                    .Item("bankC") = 0
                    .Item("bankB") = 0
                    .Item("sale") = 0
                    .Item("purc") = 0
                    .Item("stok") = 0
                    .Item("debD") = 0
                    .Item("debC") = 0
                    .Item("debB") = 0
                    .Item("creD") = 0
                    .Item("creC") = 0
                    .Item("creB") = 0
                End With
                mth = mth + 1
            Next

            Using cnt As New OleDbConnection
            cnt.ConnectionString = connectionString
            cnt.Open()
            Dim cmd As New OleDbCommand
            Dim da As OleDbDataAdapter
            Dim optype As String = String.Empty
            Dim opening As Double = 0.0
            Dim clbalanc As Double = 0.0
            Dim pcode As String = String.Empty
            Dim pcodeValues As New List(Of String)
            ' act counts ledger rows, so the first matching row can seed the opening balance.
            Dim act As Integer = 1

            ' Ledger rows whose ordno is C2 feed the cash columns. Their ids go into the IN list,
            ' and their opening balances are folded into one opening amount with a Dr or Cr side.
            For Each row As DataRow In dtLedger.Select("ordno='C2'")
                pcode = pcode & "?,"
                pcodeValues.Add(row("id").ToString)
                If act = 1 Then
                    ' The first row is taken as it is. Later rows combine with it through
                    ' Math.Abs, so the sign kept in opening does not matter, only optype.
                    opening = row("opening")
                    optype = row("optype")
                Else
                    ' Same side adds, opposite side subtracts, and a negative result flips the
                    ' side. Example: Dr 500, then Cr 800, gives 500 - 800 = -300, which becomes
                    ' Cr. A further Cr 100 gives Abs(-300) + 100 = 400 Cr.
                    If optype = "Dr" And row("optype") = "Dr" Then
                        opening = Math.Abs(opening) + Val(row("opening").ToString)
                        optype = "Dr"
                    ElseIf optype = "Dr" And row("optype") = "Cr" Then
                        opening = Math.Abs(opening) - Val(row("opening").ToString)
                        If opening < 0 Then
                            optype = "Cr"
                        Else
                            optype = "Dr"
                        End If
                    ElseIf optype = "Cr" And row("optype") = "Cr" Then
                        opening = Math.Abs(opening) + Val(row("opening").ToString)
                        optype = "Cr"
                    ElseIf optype = "Cr" And row("optype") = "Dr" Then
                        opening = Math.Abs(opening) - Val(row("opening").ToString)
                        If opening < 0 Then
                            optype = "Dr"
                        Else
                            optype = "Cr"
                        End If
                    End If
                End If
                act = act + 1
            Next
            ' With no matching ledger rows there is nothing to query, and the cash columns stay 0.
            If pcode.Length > 0 Then
                ' Drops the trailing comma. Three ids build "?,?,?," and this becomes "?,?,?".
                pcode = Mid(pcode, 1, Len(pcode) - 1)
                cmd = New OleDbCommand
                cmd.Connection = cnt

                ' Returns one row per year and month, with summed debit and credit for the chosen
                ' ledger ids inside the period. Vouchers with no5 equal to 1 are left out.
                cmd.CommandText = "Select sum(debit) as debit,sum(credit) as credit,month(E_date) as mth,year(e_date) as yr from vouchers where pcode in(" & pcode & ") AND e_Date>=? AND e_Date<=? AND no5<>1 group by year(e_date),month(E_date)"

                ' OleDb binds ? placeholders by position, not by name. The ids must therefore be
                ' added first, in the same order as the placeholders, followed by the two dates.
                For Each pcodeValue As String In pcodeValues
                    cmd.Parameters.AddWithValue("@pcode", pcodeValue)
                Next
                cmd.Parameters.AddWithValue("@fd", financialyearfrom)
                cmd.Parameters.AddWithValue("@td", financialyearto)

                da = New OleDbDataAdapter(cmd)
                Dim dt As New DataTable
                da.Fill(dt)
                If dt.Rows.Count > 0 Then
                    Dim cnt1 As Integer = 1
                    For Each row As DataRow In dt.Rows
                        ' The first month starts from the combined opening balance. On the Dr side
                        ' it adds debit and subtracts credit, and a negative result switches to
                        ' Cr. Example: opening Dr 400, debit 100, credit 700 gives -200, which
                        ' becomes Cr.
                        If optype = "Dr" And cnt1 = 1 Then
                            clbalanc = Math.Abs(opening) + Val(row("debit").ToString) - Val(row("credit").ToString)
                            If clbalanc < 0 Then
                                optype = "Cr"
                            Else
                                optype = "Dr"
                            End If
                        ElseIf optype = "Cr" And cnt1 = 1 Then
                            clbalanc = Math.Abs(opening) + Val(row("credit").ToString) - Val(row("debit").ToString)
                            If clbalanc < 0 Then
                                optype = "Dr"
                            Else
                                optype = "Cr"
                            End If
                        Else
                            ' Later months carry clbalanc forward on its current side. An optype
                            ' other than Dr or Cr also lands here and is handled on the credit
                            ' side.
                            If optype = "Dr" Then
                                clbalanc = Math.Abs(clbalanc) + Val(row("debit").ToString) - Val(row("credit").ToString)
                                If clbalanc < 0 Then
                                    optype = "Cr"
                                Else
                                    optype = "Dr"
                                End If
                            Else
                                clbalanc = Math.Abs(clbalanc) + Val(row("credit").ToString) - Val(row("debit").ToString)
                                If clbalanc < 0 Then
                                    optype = "Dr"
                                Else
                                    optype = "Cr"
                                End If
                            End If
                        End If
                        ' Matches the grouped month and year against the String cells of chartDt.
                        ' Query rows outside the period match nothing. Months with no vouchers
                        ' keep 0, so the balance is not carried into them.
                        For Each crow In chartDt.Select("mth='" & row("mth") & "' and yar='" & row("yr") & "'", "yar,mth")
                            ' Amounts are divided by 100000 before charting. For example, a debit
                            ' of 250000 is stored as 2.5.
                            crow("cashD") = IIf(row("debit") > 0, row("debit") / 100000, 0)
                            crow("cashC") = If(row("credit") > 0, row("credit") / 100000, 0)
                            ' clbalanc can be negative only in the month its side flips. Later
                            ' months restart from Math.Abs, so that flip month is the only one
                            ' that charts below zero.
                            crow("cashB") = IIf(clbalanc <> 0, clbalanc / 100000, 0)
                        Next
                        cnt1 = cnt1 + 1
                    Next
                End If
            End If
            '--------------------------------------------------------------------
            optype = String.Empty
            ' Every accumulator is reset, so the bank pass does not inherit the cash opening,
            ' balance, side or ids.
            opening = 0.0
            clbalanc = 0.0
            pcode = String.Empty
            pcodeValues.Clear()
            act = 1

            ' Ledger rows with ordno C1 or G1 go through the same opening, query and
            ' running-balance steps, but fill the bank columns.
            For Each row As DataRow In dtLedger.Select("ordno='C1' or ordno='G1'")
                pcode = pcode & "?,"
                pcodeValues.Add(row("id").ToString)
                If act = 1 Then
                    opening = row("opening")
                    optype = row("optype")
                Else
                    If optype = "Dr" And row("optype") = "Dr" Then
                        opening = Math.Abs(opening) + Val(row("opening").ToString)
                        optype = "Dr"
                    ElseIf optype = "Dr" And row("optype") = "Cr" Then
                        opening = Math.Abs(opening) - Val(row("opening").ToString)
                        If opening < 0 Then
                            optype = "Cr"
                        Else
                            optype = "Dr"
                        End If
                    ElseIf optype = "Cr" And row("optype") = "Cr" Then
                        opening = Math.Abs(opening) + Val(row("opening").ToString)
                        optype = "Cr"
                    ElseIf optype = "Cr" And row("optype") = "Dr" Then
                        opening = Math.Abs(opening) - Val(row("opening").ToString)
                        If opening < 0 Then
                            optype = "Dr"
                        Else
                            optype = "Cr"
                        End If
                    End If
                End If
                act = act + 1
            Next
            If pcode.Length > 0 Then
                pcode = Mid(pcode, 1, Len(pcode) - 1)
                cmd = New OleDbCommand
                cmd.Connection = cnt
                cmd.CommandText = "Select sum(debit) as debit,sum(credit) as credit,month(E_date) as mth,year(e_date) as yr from vouchers where pcode in(" & pcode & ") AND e_Date>=? AND e_Date<=?  AND no5<>1 group by year(e_date),month(E_date)"
                For Each pcodeValue As String In pcodeValues
                    cmd.Parameters.AddWithValue("@pcode", pcodeValue)
                Next
                cmd.Parameters.AddWithValue("@fd", financialyearfrom)
                cmd.Parameters.AddWithValue("@td", financialyearto)
                da = New OleDbDataAdapter(cmd)
                Dim dt As New DataTable
                da.Fill(dt)
                If dt.Rows.Count > 0 Then
                    Dim cnt1 As Integer = 1
                    For Each row As DataRow In dt.Rows
                        If optype = "Dr" And cnt1 = 1 Then
                            clbalanc = Math.Abs(opening) + Val(row("debit").ToString) - Val(row("credit").ToString)
                            If clbalanc < 0 Then
                                optype = "Cr"
                            Else
                                optype = "Dr"
                            End If
                        ElseIf optype = "Cr" And cnt1 = 1 Then
                            clbalanc = Math.Abs(opening) + Val(row("credit").ToString) - Val(row("debit").ToString)
                            If clbalanc < 0 Then
                                optype = "Dr"
                            Else
                                optype = "Cr"
                            End If
                        Else
                            If optype = "Dr" Then
                                clbalanc = Math.Abs(clbalanc) + Val(row("debit").ToString) - Val(row("credit").ToString)
                                If clbalanc < 0 Then
                                    optype = "Cr"
                                Else
                                    optype = "Dr"
                                End If
                            Else
                                clbalanc = Math.Abs(clbalanc) + Val(row("credit").ToString) - Val(row("debit").ToString)
                                If clbalanc < 0 Then
                                    optype = "Dr"
                                Else
                                    optype = "Cr"
                                End If
                            End If
                        End If
                        ' The bank totals and balance are scaled by 100000 in the same way as the
                        ' cash columns.
                        For Each crow In chartDt.Select("mth='" & row("mth") & "' and yar='" & row("yr") & "'", "yar,mth")
                            crow("bankD") = IIf(row("debit") > 0, row("debit") / 100000, 0)
                            crow("bankC") = If(row("credit") > 0, row("credit") / 100000, 0)
                            crow("bankB") = IIf(clbalanc <> 0, clbalanc / 100000, 0)
                        Next
                        cnt1 = cnt1 + 1
                    Next
                End If
            End If
            '--------------------------------------------------------------------
            Dim epcode As String = String.Empty
            pcodeValues.Clear()
            ' Support rows whose sgcode starts with J6 supply scode values for the sale column. No
            ' opening balance is involved here.
            For Each row As DataRow In dtSupportAll.Select("substring(sgcode,1,2)='J6'")
                epcode = epcode & "?,"
                pcodeValues.Add(row("scode").ToString)
            Next
            If epcode.Length > 0 Then
                ' Removes the trailing comma from the placeholder list, as in the cash and bank
                ' passes.
                epcode = Mid(epcode, 1, (Val(Len(epcode)) - 1))
                cmd = New OleDbCommand
                cmd.Connection = cnt
                ' monthly is credit minus debit per month. This query has no date placeholders, so
                ' it groups every year. Only months present in chartDt receive a value.
                cmd.CommandText = "Select sum(debit) as debit,sum(credit) as credit,month(e_date) as mth,year(e_date)as yr,sum(credit-debit) as monthly from vouchers where pcode in (" & Trim(epcode) & ") and no5<>1 group by month(e_date),year(e_date) order by year(e_date),month(e_date)"
                For Each pcodeValue As String In pcodeValues
                    cmd.Parameters.AddWithValue("@pcode", pcodeValue)
                Next

                da = New OleDbDataAdapter(cmd)
                Dim dt As New DataTable
                da.Fill(dt)
                If dt.Rows.Count > 0 Then
                    For Each row As DataRow In dt.Rows
                        For Each crow In chartDt.Select("mth='" & row("mth") & "' and yar='" & row("yr") & "'", "yar,mth")
                            ' Only a positive monthly total is charted. For example, credit 300000
                            ' and debit 50000 give 250000, stored as 2.5, while a net debit month
                            ' stays 0.
                            crow("sale") = If(row("monthly") > 0, row("monthly") / 100000, 0)
                        Next
                    Next
                End If
            End If
            '------------------------
            epcode = String.Empty
            pcodeValues.Clear()
            ' Support rows whose sgcode starts with J5 feed the purc column. Here monthly is debit
            ' minus credit, the opposite of the sale pass.
            For Each row As DataRow In dtSupportAll.Select("substring(sgcode,1,2)='J5'")
                epcode = epcode & "?,"
                pcodeValues.Add(row("scode").ToString)
            Next
            If epcode.Length > 0 Then
                epcode = Mid(epcode, 1, (Val(Len(epcode)) - 1))
                cmd = New OleDbCommand
                cmd.Connection = cnt
                cmd.CommandText = "Select sum(debit) as debit,sum(credit) as credit,month(e_date) as mth,year(e_date)as yr,sum(debit-credit) as monthly from vouchers where pcode in (" & Trim(epcode) & ")  AND no5<>1 group by month(e_date),year(e_date) order by year(e_date),month(e_date)"
                For Each pcodeValue As String In pcodeValues
                    cmd.Parameters.AddWithValue("@pcode", pcodeValue)
                Next

                da = New OleDbDataAdapter(cmd)
                Dim dt As New DataTable
                da.Fill(dt)
                If dt.Rows.Count > 0 Then
                    For Each row As DataRow In dt.Rows
                        For Each crow In chartDt.Select("mth='" & row("mth") & "' and yar='" & row("yr") & "'", "yar,mth")
                            ' As with sale, only a positive net amount is written, scaled by
                            ' 100000.
                            crow("purc") = If(row("monthly") > 0, row("monthly") / 100000, 0)
                        Next
                    Next
                End If
            End If

            cnt.Close()
            End Using
        Catch ex As Exception
            ' The exception is kept for the completion handler. Rows already written stay in
            ' chartDt but are not drawn, because the handler returns early.
            chartError = ex
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the series and axis settings of all three charts. Design_Graph calls it before
    ''' adding points, because the series are looked up by these names.
    ''' </summary>
    Public Sub Position_Graph()

        Chart1.Titles.Item(0).Text = "Cash Status In Laks"
        ' Clearing the series removes their earlier points, so each call starts from empty series
        ' and point indexes begin at 0.
        Chart1.Series.Clear()
        Chart1.Legends.Clear()
        Chart1.Series.Clear()
        ' Labels are turned vertical and placed on every point, which keeps each month visible on
        ' the X axis.
        Chart1.ChartAreas.Item(0).AxisX.LabelStyle.Angle = -90
        Chart1.ChartAreas.Item(0).AxisX.LabelStyle.Interval = 1
        Chart1.ChartAreas.Item(0).AxisX.MajorGrid.LineWidth = 0
        Dim lnWdh As Integer = 2
        ' Border width follows the month count: 12 rows or fewer give 2, 13 to 24 give 1, and more
        ' than 24 give 0. This setting applies only to Chart1 and Chart2.
        If chartDt.Rows.Count > 24 Then
            lnWdh = 0
        ElseIf chartDt.Rows.Count > 12 Then
            lnWdh = 1
        End If
        Chart1.ChartAreas.Item(0).BackColor = Chart1.BackColor
        Chart1.Series.Add("cashD")
        Chart1.Series.Add("cashC")
        Chart1.Series.Add("cashB")

        ' The X values are treated as strings. The labels come from each point's AxisLabel, set in
        ' Design_Graph.
        Chart1.Series("cashB").XValueType = DataVisualization.Charting.ChartValueType.String
        Chart1.Series("cashD").BorderWidth = lnWdh
        Chart1.Series("cashD").BorderColor = Color.White
        ' The custom PointWidth attribute is set to 0.5 on each series.
        Chart1.Series("cashD")("PointWidth") = 0.5
        Chart1.Series("cashC").BorderWidth = lnWdh
        Chart1.Series("cashC").BorderColor = Color.White
        Chart1.Series("cashC")("PointWidth") = 0.5
        Chart1.Series("cashB").BorderWidth = lnWdh
        Chart1.Series("cashB").BorderColor = Color.White

        Chart1.Series("cashB")("PointWidth") = 0.5

        Chart2.Titles.Item(0).Text = "Bank Status In Laks"
        Chart2.Series.Clear()
        Chart2.Legends.Clear()
        Chart2.Series.Clear()
        Chart2.ChartAreas.Item(0).AxisX.LabelStyle.Angle = -90
        Chart2.ChartAreas.Item(0).AxisX.LabelStyle.Interval = 1
        Chart2.ChartAreas.Item(0).AxisX.MajorGrid.LineWidth = 0
        Chart2.ChartAreas.Item(0).BackColor = Chart2.BackColor
        Chart2.Series.Add("bankD")
        Chart2.Series.Add("bankC")
        Chart2.Series.Add("bankB")
        Chart2.Series("bankB").XValueType = DataVisualization.Charting.ChartValueType.String
        Chart2.Series("bankD").BorderWidth = lnWdh
        Chart2.Series("bankD").BorderColor = Color.White
        Chart2.Series("bankD")("PointWidth") = 0.5
        Chart2.Series("bankC").BorderWidth = lnWdh
        Chart2.Series("bankC").BorderColor = Color.White
        Chart2.Series("bankC")("PointWidth") = 0.5
        Chart2.Series("bankB").BorderWidth = lnWdh
        Chart2.Series("bankB").BorderColor = Color.White

        Chart2.Series("bankB")("PointWidth") = 0.5

        Chart3.Titles.Item(0).Text = "Sale and Purchase Status In Laks"
        Chart3.Series.Clear()
        Chart3.Legends.Clear()
        Chart3.Series.Clear()
        Chart3.ChartAreas.Item(0).AxisX.LabelStyle.Interval = 1
        Chart3.ChartAreas.Item(0).AxisX.MajorGrid.Enabled = False
        Chart3.ChartAreas.Item(0).BackColor = Chart3.BackColor
        Chart3.Series.Add("sale")
        Chart3.Series.Add("purc")
        Chart3.Series("sale").XValueType = DataVisualization.Charting.ChartValueType.String
        ' Chart3 is set to Column explicitly and uses a fixed border width of 2. Chart1 and Chart2
        ' keep their default chart type.
        Chart3.Series("sale").ChartType = DataVisualization.Charting.SeriesChartType.Column
        Chart3.Series("sale").BorderWidth = 2
        Chart3.Series("sale").BorderColor = Color.White
        Chart3.Series("sale")("PointWidth") = 0.5
        Chart3.Series("purc").ChartType = DataVisualization.Charting.SeriesChartType.Column
        Chart3.Series("purc").BorderWidth = 2
        Chart3.Series("purc").BorderColor = Color.White

        Chart3.Series("purc")("PointWidth") = 0.5


        ' The axes of Chart3 are recalculated after its series are replaced.
        Chart3.ChartAreas.Item(0).RecalculateAxesScale()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after loading. It turns each chartDt row into one point per series and
    ''' raises each Y axis maximum to the largest value seen. Any exception ends drawing without a
    ''' message.
    ''' </summary>
    Public Sub Design_Graph()
        Try
            ' Must run first so the named series exist and start empty. Points(cnt - 1) below
            ' depends on that.
            Position_Graph()
            Dim monthLabel As String = String.Empty
            Dim cnt As Integer = 1
            Chart1.ResumeLayout()
            ' cnt is the 1-based X value. Because exactly one point is added per row, Points(cnt -
            ' 1) is the point just added.
            For Each row As DataRow In chartDt.Rows
                ' MonthName converts the String mth, and Mid keeps its first three characters as
                ' the label.
                monthLabel = Mid(MonthName(row("mth")), 1, 3)
                ' Val parses the String cell, and the value is rounded to 2 places. For example,
                ' "2.345678" plots as 2.35.
                Chart1.Series("cashD").Points.AddXY(cnt, Math.Round(Val(row("cashD")), 2))
                Chart1.Series("cashC").Points.AddXY(cnt, Math.Round(Val(row("cashC")), 2))

                Chart1.Series("cashB").Points.AddXY(cnt, Math.Round(Val(row("cashB")), 2))
                ' Only the first series of each chart gets the month label.
                Chart1.Series("cashD").Points(cnt - 1).AxisLabel = monthLabel
                Chart1.Series("cashD").Points(cnt - 1).Color = Color.FromArgb(255, 91, 91)
                Chart1.Series("cashC").Points(cnt - 1).Color = Color.FromArgb(247, 198, 4)
                Chart1.Series("cashB").Points(cnt - 1).Color = Color.FromArgb(45, 156, 219)
                ' The first row sets the maximum, and later rows and series can only raise it, so
                ' it ends at the largest unrounded value. The String cells rely on late-bound
                ' conversion to Double here.
                If cnt = 1 Then
                    Chart1.ChartAreas(0).AxisY.Maximum = row("cashD")
                ElseIf Chart1.ChartAreas(0).AxisY.Maximum < row("cashD") Then
                    Chart1.ChartAreas(0).AxisY.Maximum = row("cashD")
                End If
                If Chart1.ChartAreas(0).AxisY.Maximum < row("cashC") Then Chart1.ChartAreas(0).AxisY.Maximum = row("cashC")
                If Chart1.ChartAreas(0).AxisY.Maximum < row("cashB") Then Chart1.ChartAreas(0).AxisY.Maximum = row("cashB")
                Chart2.Series("bankD").Points.AddXY(cnt, Math.Round(Val(row("bankD")), 2))
                Chart2.Series("bankC").Points.AddXY(cnt, Math.Round(Val(row("bankC")), 2))

                Chart2.Series("bankB").Points.AddXY(cnt, Math.Round(Val(row("bankB")), 2))
                Chart2.Series("bankD").Points(cnt - 1).AxisLabel = monthLabel
                Chart2.Series("bankD").Points(cnt - 1).Color = Color.FromArgb(74, 181, 142)
                Chart2.Series("bankC").Points(cnt - 1).Color = Color.FromArgb(255, 207, 0)
                Chart2.Series("bankB").Points(cnt - 1).Color = Color.FromArgb(0, 149, 255)
                If cnt = 1 Then
                    Chart2.ChartAreas(0).AxisY.Maximum = row("bankD")
                ElseIf Chart2.ChartAreas(0).AxisY.Maximum < row("bankD") Then
                    Chart2.ChartAreas(0).AxisY.Maximum = row("bankD")
                End If
                If Chart2.ChartAreas(0).AxisY.Maximum < row("bankC") Then Chart2.ChartAreas(0).AxisY.Maximum = row("bankC")
                If Chart2.ChartAreas(0).AxisY.Maximum < row("bankB") Then Chart2.ChartAreas(0).AxisY.Maximum = row("bankB")
                Chart3.Series("sale").Points.AddXY(cnt, Math.Round(Val(row("sale")), 2))

                Chart3.Series("purc").Points.AddXY(cnt, Math.Round(Val(row("purc")), 2))
                Chart3.Series("sale").Points(cnt - 1).AxisLabel = monthLabel
                Chart3.Series("sale").Points(cnt - 1).Color = Color.FromArgb(0, 149, 255)
                Chart3.Series("purc").Points(cnt - 1).Color = Color.FromArgb(0, 224, 150)
                If cnt = 1 Then
                    Chart3.ChartAreas(0).AxisY.Maximum = row("sale")
                ElseIf Chart3.ChartAreas(0).AxisY.Maximum < row("sale") Then
                    Chart3.ChartAreas(0).AxisY.Maximum = row("sale")
                End If
                If Chart3.ChartAreas(0).AxisY.Maximum < row("purc") Then Chart3.ChartAreas(0).AxisY.Maximum = row("purc")
                cnt = cnt + 1
            Next

            ' Legends were already cleared in Position_Graph. These lines also hide each series
            ' from any legend.
            Chart1.Series("cashD").IsVisibleInLegend = False
            Chart1.Series("cashC").IsVisibleInLegend = False
            Chart1.Series("cashB").IsVisibleInLegend = False
            Chart2.Series("bankD").IsVisibleInLegend = False
            Chart2.Series("bankC").IsVisibleInLegend = False
            Chart2.Series("bankB").IsVisibleInLegend = False
            Chart3.Series("sale").IsVisibleInLegend = False
            Chart3.Series("purc").IsVisibleInLegend = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. GetData_Graph reads data only and does not touch the charts.
    ''' </summary>
    Public Sub BgwDesigns_DoWork(sender As Object, e As DoWorkEventArgs)
        GetData_Graph()
    End Sub

    ''' <summary>
    ''' Raised after DoWork ends, which keeps drawing after loading. It runs on the UI thread when
    ''' the worker was started there, as it is from Load.
    ''' </summary>
    Private Sub BgwDesigns_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        ' On a loading error, the message is shown and the charts are left as they were.
        If chartError IsNot Nothing Then
            MessageBox.Show(chartError.Message)
            Return
        End If
        Design_Graph()
    End Sub


End Class
