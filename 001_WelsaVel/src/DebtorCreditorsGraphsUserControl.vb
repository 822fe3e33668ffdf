' Builds two monthly column charts for the financial year, one for debtors and one for creditors,
' with amounts shown in lakhs. On load, a background worker runs GetData_Graph, which fills
' chartDt with one zeroed row per month and then writes each month's debit, credit and running
' balance from the vouchers table. When the worker finishes, the completion handler on the UI
' thread either shows the stored error or calls Design_Graph. Design_Graph resets both charts
' through Position_Graph, then plots one point per chartDt row. chartDt and chartError are the
' only state shared between the worker and the UI thread.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting

Public Class DebtorCreditorsGraphsUserControl

    ''' <summary>
    ''' Holds one row per month of the financial year. Each column holds text, because
    ''' Columns.Add(name) creates String columns. It is replaced by a new table at the start of
    ''' every GetData_Graph call.
    ''' </summary>
    Dim chartDt As New DataTable
    ''' <summary>
    ''' Set by GetData_Graph when loading fails, so the completion handler skips drawing.
    ''' </summary>
    Private chartError As Exception
    ''' <summary>
    ''' The data loading runs on a worker thread. The completion event is raised back on the thread
    ''' that started the worker, and that is where the chart controls are changed.
    ''' </summary>
    Private Sub DebtorCreditorsGraphsUserControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim bgwx As New BackgroundWorker
        AddHandler bgwx.DoWork, AddressOf BgwDesigns_DoWork
        AddHandler bgwx.RunWorkerCompleted, AddressOf BgwDesigns_RunWorkerCompleted
        bgwx.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and never touches controls. Any exception is caught and stored in
    ''' chartError, so RunWorkerCompleted always sees a normal finish and checks chartError instead.
    ''' </summary>
    Sub GetData_Graph()
        chartError = Nothing
        Try
            Dim opn As Double = 0
            ' For example, if financialyearfrom is in month 4 and financialyearto is 11 months
            ' later, noMn is 11. The loop then runs I = 4 to 15, which gives twelve rows.
            Dim noMn As Integer = DateDiff(DateInterval.Month, financialyearfrom, financialyearto)
            chartDt = New DataTable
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

            Dim mnth As Integer = Month(financialyearfrom), yer As Integer = Year(financialyearfrom)
            For I = Month(financialyearfrom) To noMn + Month(financialyearfrom)
                chartDt.Rows.Add()
                With chartDt.Rows(chartDt.Rows.Count - 1)
                    ' mnth runs past 12 because the loop counter is not used for the month. At 13
                    ' it wraps to 1 and the year advances, so rows stay in calendar order across
                    ' the year boundary.
                    If mnth = 13 Then
                        mnth = 1
                        yer = yer + 1
                    End If
                    .Item("mth") = mnth
                    .Item("yar") = yer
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

                mnth = mnth + 1
            Next

            Using oNewCnn As New OleDb.OleDbConnection
            oNewCnn.ConnectionString = connectionString
            oNewCnn.Open()
            Dim old_slma As New OleDb.OleDbCommand
            Dim drr As OleDb.OleDbDataReader
            Dim da As New OleDb.OleDbDataAdapter
            Dim Sr As String = String.Empty
            Dim tot As Double = 0
            Dim fldn As String = String.Empty
            Dim IDD As String = String.Empty
            Dim idList As New List(Of String)
            opn = 0
            ' Debtor ledgers are the ledger rows whose ordno starts with C6. Their openings are
            ' summed with debit as positive: a "Cr" opening subtracts and any other optype adds.
            Dim dro() As DataRow = dtLedger.Select("substring(ordno,1,2)='C6'")
            For Each drd As DataRow In dro
                If drd.Item("optype") = "Cr" Then
                    opn -= Val(drd.Item("opening"))
                Else
                    opn += Val(drd.Item("opening"))
                End If
                ' One "?" placeholder is added per ledger id. OleDb parameters are bound by
                ' position, so idList must be added to the command in this same order.
                IDD = IDD & "?,"
                idList.Add(drd.Item("id").ToString())
            Next
            ' With no matching ledgers there are no placeholders, so the query is skipped and the
            ' debtor columns stay zero.
            If IDD.Length > 0 Then
                ' Removes the trailing comma, so "?,?," becomes "?,?".
                IDD = Mid(IDD, 1, Val(Len(IDD)) - 1)
                old_slma = New OleDb.OleDbCommand
                old_slma.Connection = oNewCnn
                ' Vouchers with no5 equal to 1 are left out. Rows come back grouped and ordered by
                ' year and then month, and the running balance below depends on that order.
                old_slma.CommandText = "Select sum(debit) as debit,sum(credit) as credit,month(e_date) as mth,year(e_date)as yr,sum(credit-debit) as monthly from vouchers where pcode in (" & Trim(IDD) & ")  AND no5<>1 group by month(e_date),year(e_date) order by year(e_date),month(e_date)"
                For Each idv As String In idList
                    old_slma.Parameters.AddWithValue("?", idv)
                Next
                da = New OleDb.OleDbDataAdapter(old_slma)
                Dim dt As New DataTable()
                da.Fill(dt)
                If dt.Rows.Count > 0 Then
                    tot = opn
                    For Each drd As DataRow In dt.Rows
                        ' The running balance starts from the openings and adds each month's debit
                        ' minus credit. For example, with an opening of 200000, debit 150000 and
                        ' credit 50000, tot becomes 300000. The row then gets debD 1.5, debC 0.5
                        ' and debB 3.
                        tot = tot + Val(drd.Item("debit")) - Val(drd.Item("credit"))
                        ' The filter compares quoted text because the columns are strings. A
                        ' voucher month outside the chart range matches no row and is not drawn,
                        ' but its amounts are still added to tot. Months with no vouchers keep the
                        ' zeros set earlier.
                        Dim Mdth() As DataRow = chartDt.Select("mth='" & drd.Item("mth") & "' and yar='" & drd.Item("yr") & "'", "yar,mth")
                        For Each drw As DataRow In Mdth
                            drw.Item("debD") = If(drd.Item("debit") > 0, drd.Item("debit") / 100000, 0)
                            drw.Item("debC") = If(drd.Item("credit") > 0, drd.Item("credit") / 100000, 0)
                            drw.Item("debB") = If(tot <> 0, (tot / 100000), 0)
                        Next

                    Next
                End If
            End If
            ' The working lists and the opening are reset so the creditor pass does not inherit
            ' the debtor ledger ids.
            IDD = String.Empty
            idList.Clear()
            opn = 0
            ' Creditor ledgers use the D31 prefix, and the signs are mirrored: a "Dr" opening
            ' subtracts and the balance below grows with credit minus debit, so the balance is
            ' positive when credit exceeds debit.
            Dim dro1() As DataRow = dtLedger.Select("substring(ordno,1,3)='D31' ")
            For Each drd As DataRow In dro1
                If drd.Item("optype") = "Dr" Then
                    opn -= Val(drd.Item("opening"))
                Else
                    opn += Val(drd.Item("opening"))
                End If
                IDD = IDD & "?,"
                idList.Add(drd.Item("id").ToString())
            Next

            If IDD.Length > 0 Then
                IDD = Mid(IDD, 1, Val(Len(IDD)) - 1)
                old_slma = New OleDb.OleDbCommand
                old_slma.Connection = oNewCnn
                old_slma.CommandText = "Select sum(debit) as debit,sum(credit) as credit,month(e_date) as mth,year(e_date)as yr,sum(credit-debit) as monthly from vouchers where pcode in (" & Trim(IDD) & ") AND no5<>1  group by month(e_date),year(e_date) order by year(e_date),month(e_date)"
                For Each idv As String In idList
                    old_slma.Parameters.AddWithValue("?", idv)
                Next
                da = New OleDb.OleDbDataAdapter(old_slma)
                Dim dt As New DataTable()
                da.Fill(dt)
                If dt.Rows.Count > 0 Then
                    tot = opn
                    For Each drd As DataRow In dt.Rows
                        ' For example, with an opening of 0, credit 80000 and debit 30000, tot is
                        ' 50000 and creB is 0.5.
                        tot = tot + Val(drd.Item("credit")) - Val(drd.Item("debit"))
                        Dim Mdth() As DataRow = chartDt.Select("mth='" & drd.Item("mth") & "' and yar='" & drd.Item("yr") & "'", "yar,mth")
                        For Each drw As DataRow In Mdth
                            drw.Item("creD") = If(drd.Item("debit") > 0, drd.Item("debit") / 100000, 0)
                            drw.Item("creC") = If(drd.Item("credit") > 0, drd.Item("credit") / 100000, 0)
                            drw.Item("creB") = If(tot <> 0, (tot / 100000), 0)
                        Next
                    Next
                End If
            End If
            oNewCnn.Close()
            End Using
        Catch ex As Exception
            chartError = ex

        End Try
        

    End Sub
    ''' <summary>
    ''' Must run before any points are added, because it clears every series and legend on both
    ''' charts and recreates the three series per chart that Design_Graph looks up by name. Each
    ''' chart is expected to already have one title and one chart area.
    ''' </summary>
    Sub Position_Graph()
        chartDebtors.Titles(0).Text = "Debtors Status In Laks"
        chartDebtors.Series.Clear()
        chartDebtors.Legends.Clear()
        chartDebtors.Series.Clear()
        ' An interval of 1 makes every month's axis label show instead of letting the chart thin
        ' the labels out.
        chartDebtors.ChartAreas(0).AxisX.LabelStyle.Interval = 1
        chartDebtors.ChartAreas(0).BackColor = chartDebtors.BackColor
        chartDebtors.Series.Add("debD")

        chartDebtors.Series.Add("debC")
        chartDebtors.Series.Add("debB")
        chartDebtors.Series("debB").XValueType = DataVisualization.Charting.ChartValueType.String
        chartDebtors.Series("debD").BorderWidth = 2
        chartDebtors.Series("debD").BorderColor = Color.White
        ' PointWidth is a custom property of the charting library. At 0.5, each column takes half
        ' of its slot.
        chartDebtors.Series("debD")("PointWidth") = 0.5
        chartDebtors.Series("debC").BorderWidth = 2
        chartDebtors.Series("debC").BorderColor = Color.White
        chartDebtors.Series("debC")("PointWidth") = 0.5
        chartDebtors.Series("debB").BorderWidth = 2
        chartDebtors.Series("debB").BorderColor = Color.White
        chartDebtors.Series("debB")("PointWidth") = 0.5

        ChartCreditors.Titles(0).Text = "Creditors Status In Laks"
        ChartCreditors.Series.Clear()
        ChartCreditors.Legends.Clear()
        ChartCreditors.Series.Clear()
        ChartCreditors.ChartAreas(0).AxisX.LabelStyle.Interval = 1
        ChartCreditors.ChartAreas(0).BackColor = ChartCreditors.BackColor
        ChartCreditors.Series.Add("creD")
        ChartCreditors.Series.Add("creC")
        ChartCreditors.Series.Add("creB")
        ChartCreditors.Series("creB").XValueType = DataVisualization.Charting.ChartValueType.String
        ChartCreditors.Series("creD").BorderWidth = 2
        ChartCreditors.Series("creD").BorderColor = Color.White
        ChartCreditors.Series("creD")("PointWidth") = 0.5
        ChartCreditors.Series("creC").BorderWidth = 2
        ChartCreditors.Series("creC").BorderColor = Color.White
        ChartCreditors.Series("creC")("PointWidth") = 0.5
        ChartCreditors.Series("creB").BorderWidth = 2
        ChartCreditors.Series("creB").BorderColor = Color.White
        ChartCreditors.Series("creB")("PointWidth") = 0.5
    End Sub
    ''' <summary>
    ''' X values are the positions 1 to n in chartDt row order. The month abbreviation is attached
    ''' only to the first series' points as an axis label. Any exception while drawing is caught and
    ''' ignored, which leaves the charts partly drawn.
    ''' </summary>
    Sub Design_Graph()
        Try
            Position_Graph()
            Dim monthnm As String = String.Empty
            Dim incddl As Integer = 1
            For Each DROW As DataRow In chartDt.Rows
                ' Takes the first three letters of the month name, for example "Apr" for month 4.
                monthnm = Mid(MonthName(DROW.Item("mth")), 1, 3)
                chartDebtors.Series("debD").Points.AddXY(incddl, Math.Round(Val(DROW.Item("debD")), 2))
                chartDebtors.Series("debC").Points.AddXY(incddl, Math.Round(Val(DROW.Item("debC")), 2))
                chartDebtors.Series("debB").Points.AddXY(incddl, Math.Round(Val(DROW.Item("debB")), 2))

                ' incddl - 1 is the index of the point just added, because each series gains
                ' exactly one point per row.
                chartDebtors.Series("debD").Points(incddl - 1).AxisLabel = monthnm
                chartDebtors.Series("debD").Points(incddl - 1).Color = Color.FromArgb(255, 91, 91)
                chartDebtors.Series("debC").Points(incddl - 1).Color = Color.FromArgb(247, 198, 4)
                chartDebtors.Series("debB").Points(incddl - 1).Color = Color.FromArgb(45, 156, 219)

                ' The first row sets the Y maximum from its debD value, and later comparisons only
                ' raise it. The result is the largest debD, debC or debB value across all rows.
                ' For example, with row values (1.5, 0.5, 3) and then (2, 1, 4), the maximum ends
                ' at 4. The cells are strings, and they are compared as numbers through VB's
                ' implicit conversion.
                If incddl = 1 Then
                    chartDebtors.ChartAreas(0).AxisY.Maximum = DROW.Item("debD")
                ElseIf chartDebtors.ChartAreas(0).AxisY.Maximum < DROW.Item("debD") Then
                    chartDebtors.ChartAreas(0).AxisY.Maximum = DROW.Item("debD")
                End If
                If chartDebtors.ChartAreas(0).AxisY.Maximum < DROW.Item("debC") Then chartDebtors.ChartAreas(0).AxisY.Maximum = DROW.Item("debC")
                If chartDebtors.ChartAreas(0).AxisY.Maximum < DROW.Item("debB") Then chartDebtors.ChartAreas(0).AxisY.Maximum = DROW.Item("debB")


                ChartCreditors.Series("creD").Points.AddXY(incddl, Math.Round(Val(DROW.Item("creD")), 2))
                ChartCreditors.Series("creC").Points.AddXY(incddl, Math.Round(Val(DROW.Item("creC")), 2))
                ChartCreditors.Series("creB").Points.AddXY(incddl, Math.Round(Val(DROW.Item("creB")), 2))

                ChartCreditors.Series("creD").Points(incddl - 1).AxisLabel = monthnm
                ChartCreditors.Series("creD").Points(incddl - 1).Color = Color.FromArgb(74, 181, 142)
                ChartCreditors.Series("creC").Points(incddl - 1).Color = Color.FromArgb(255, 207, 0)
                ChartCreditors.Series("creB").Points(incddl - 1).Color = Color.FromArgb(0, 149, 255)
                ' Same rule as the debtors chart, applied to creD, creC and creB on the creditors
                ' chart.
                If incddl = 1 Then
                    ChartCreditors.ChartAreas(0).AxisY.Maximum = DROW.Item("creD")
                ElseIf ChartCreditors.ChartAreas(0).AxisY.Maximum < DROW.Item("creD") Then
                    ChartCreditors.ChartAreas(0).AxisY.Maximum = DROW.Item("creD")
                End If
                If ChartCreditors.ChartAreas(0).AxisY.Maximum < DROW.Item("creC") Then ChartCreditors.ChartAreas(0).AxisY.Maximum = DROW.Item("creC")
                If ChartCreditors.ChartAreas(0).AxisY.Maximum < DROW.Item("creB") Then ChartCreditors.ChartAreas(0).AxisY.Maximum = DROW.Item("creB")
                incddl = incddl + 1
            Next
            ' The legends were already cleared in Position_Graph. These lines also keep the series
            ' out of any legend added later.
            chartDebtors.Series("debD").IsVisibleInLegend = False
            chartDebtors.Series("debC").IsVisibleInLegend = False
            chartDebtors.Series("debB").IsVisibleInLegend = False

            ChartCreditors.Series("creD").IsVisibleInLegend = False
            ChartCreditors.Series("creC").IsVisibleInLegend = False
            ChartCreditors.Series("creB").IsVisibleInLegend = False
        Catch ex As Exception

        End Try
        

    End Sub

    ''' <summary>
    ''' Public, but it is only wired up as the DoWork handler in the Load event.
    ''' </summary>
    Public Sub BgwDesigns_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        GetData_Graph()

    End Sub
    Private Sub BgwDesigns_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        ' A stored exception means chartDt may be only partly filled, so its message is shown and
        ' the charts are not drawn.
        If chartError IsNot Nothing Then
            MessageBox.Show(chartError.Message)
            Return
        End If
        Design_Graph()
    End Sub
End Class
