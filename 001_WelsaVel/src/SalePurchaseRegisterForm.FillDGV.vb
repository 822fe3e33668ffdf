' Builds the monthly view of the sale, purchase or tax register. FillDGV first calls
' Align_DGV_Main to reset the grid and lay out the header and total labels. It then looks up the
' register's ledger codes and sums their vouchers by year and month. Each month becomes a grid row
' with a running balance, and the same table then drives the debit and credit chart. FillDGV also
' sets meAsDaily, which fill_Group reads to choose between a date-range filter and a
' month-and-year filter.
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid of the monthly and daily views: hidden typ, mth and yr, then month (or date),
    ''' debit, credit, the month's (or day's) net and the running balance, each as wide as its
    ''' header label; the labels are laid out from the right edge.
    ''' </summary>
    Public Sub Align_DGV_Main()
        ' The grid is unbound before its columns are rebuilt because Rows.Add, used by FillDGV, is
        ' not allowed on a data-bound DataGridView.
        DGV.DataSource = Nothing
        DGV.Columns.Clear()
        For Each l As Label In {lblMonth, lblDebit, lblCredit, lblMonthly, lblBalance}
            l.Visible = True
        Next
        panelMonth.Visible = True : panelDebit.Visible = True : panelCredit.Visible = True : panelMonthly.Visible = True
        lblDebit.Width = 180 : lblCredit.Width = 180 : lblMonthly.Width = 200 : lblBalance.Width = 220
        ' The labels are placed right to left. For example, a form width of 1000 puts balance at
        ' 770, monthly at 570, credit at 390 and debit at 210, which leaves the month label 200
        ' wide from 10.
        lblBalance.Left = Me.Width - lblBalance.Width - 10
        lblMonthly.Left = lblBalance.Left - lblMonthly.Width
        lblCredit.Left = lblMonthly.Left - lblCredit.Width
        lblDebit.Left = lblCredit.Left - lblDebit.Width
        lblMonth.Left = 10
        lblMonth.Width = lblDebit.Left - lblMonth.Left
        lblMonth.Text = "MONTH" : lblDebit.Text = "DEBIT" : lblCredit.Text = "CREDIT" : lblMonthly.Text = "MONTHLY" : lblBalance.Text = "BALANCE"
        lblTotDebit.Left = lblDebit.Left : lblTotDebit.Width = lblDebit.Width
        lblTotCredit.Left = lblCredit.Left : lblTotCredit.Width = lblCredit.Width
        lblTotMonth.Left = lblMonthly.Left : lblTotMonth.Width = lblMonthly.Width
        panelMonth.Left = lblDebit.Left + 10
        panelDebit.Left = lblCredit.Left + 10
        panelCredit.Left = lblMonthly.Left + 10
        panelMonthly.Left = lblBalance.Left + 10

        DGV.RowTemplate.Height = 28
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, colorMybaseBack, "Courier New", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 6)
        ' Alternate rows are 10 lower on each colour channel than the base colour, so 240 becomes
        ' 230.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        ' typ, mth and yr carry each row's kind and period without being displayed.
        For Each c As String In {"typ", "mth", "yr"}
            DGV.Columns.Add(c, c)
            DGV.Columns(c).Visible = False
        Next
        Dim d As Integer = 0
        For Each c As KeyValuePair(Of String, Label) In {New KeyValuePair(Of String, Label)("month", lblMonth), New KeyValuePair(Of String, Label)("debit", lblDebit),
                                                         New KeyValuePair(Of String, Label)("credit", lblCredit), New KeyValuePair(Of String, Label)("monthly", lblMonthly),
                                                         New KeyValuePair(Of String, Label)("balance", lblBalance)}
            DGV.Columns.Add(c.Key, c.Key)
            ' DisplayIndex follows the order of the pairs, and each column is 2 wider than its
            ' header label. Only the first column, month, is left-aligned.
            DGV.Columns(c.Key).DisplayIndex = d
            DGV.Columns(c.Key).Width = c.Value.Width + 2
            DGV.Columns(c.Key).DefaultCellStyle.Alignment = IIf(d = 0, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.MiddleRight)
            d += 1
        Next
    End Sub

    ''' <summary>
    ''' The monthly view of the register (meLoadAs sale, purchase or tax): the debit and credit of
    ''' the register's ledgers (J6 sale, J5 purchase, D1 tax accounts) month by month, each
    ''' month's net (credit - debit, Cr when above 0) and the running balance, with the chart.
    ''' </summary>
    Public Sub FillDGV()
        ' fill_Group checks this flag. When it is False, fill_Group filters vouchers by myMonth
        ' and myYear instead of by the date range.
        meAsDaily = False
        myDgvIndex = 0
        myDGV_At(0) = "monthly"
        ' dt is declared outside the Try block so the chart block can still read it. If the query
        ' never ran, dt is empty and no series is drawn.
        Dim dt As New DataTable
        Try
            Align_DGV_Main()
            Dim codes As String = String.Empty
            If meLoadAs = "sale" Then
                codes = "select scode from supportall where " & SubstringCmd & "(sgcode,1,2)='J6'"
            ElseIf meLoadAs = "purchase" Then
                codes = "select scode from supportall where " & SubstringCmd & "(sgcode,1,2)='J5'"
            ElseIf meLoadAs = "tax" Then
                ' Tax codes come from tcode, and the alias scode lets the parameter loop read
                ' every register the same way.
                codes = "select tcode as scode from supportall where " & SubstringCmd & "(tgcode,1,2)='D1'"
            End If
            Using cn As New OleDbConnection(connectionString)
                cn.Open()
                Dim lcodes As New DataTable
                ' An unrecognised meLoadAs leaves codes empty, so lcodes stays empty and the
                ' not-found path below runs.
                If codes.Length > 0 Then
                    Dim da As New OleDbDataAdapter(codes, cn)
                    da.Fill(lcodes)
                End If
                If lcodes.Rows.Count = 0 Then
                    MsgBox(StrConv(meLoadAs, VbStrConv.ProperCase) & " Not found")
                    ' Exit Sub leaves the whole method, so the chart block is skipped as well. The
                    ' Using block still disposes the connection.
                    Me.Close()
                    mainform.Enabled = True
                    mainform.Buttons.Button0.Focus()
                    Exit Sub
                End If
                Dim cmd As New OleDbCommand With {.Connection = cn}
                Dim marks As New List(Of String)
                ' One ? mark is added per code, and the parameters are added in the same order
                ' because OLE DB binds by position. For example, three codes give "in (?,?,?)".
                For Each r As DataRow In lcodes.Rows
                    marks.Add("?")
                    cmd.Parameters.AddWithValue("?", r("scode"))
                Next
                ' Rows come back in date order, which the running balance below depends on.
                cmd.CommandText = "Select sum(debit) as debit,sum(credit) as credit,year(e_date) as yr,month(e_date) as mth,sum(credit-debit) as monthly from vouchers where pcode in (" &
                    String.Join(",", marks) & ") group by year(e_date),month(e_date) order by year(e_date),month(e_date)"
                Dim adp As New OleDbDataAdapter(cmd)
                adp.Fill(dt)
            End Using
            ' Setting.Deci sets the number of decimal places. For example, 2 gives "0.00".
            Dim fmt As String = "0." & New String("0"c, Setting.Deci)
            Dim debit, credit, balance As Double
            For Each r As DataRow In dt.Rows
                ' Appending "" turns a DBNull into an empty string, which Val reads as 0.
                Dim dr As Double = Val(r("debit") & ""), cr As Double = Val(r("credit") & ""), net As Double = Val(r("monthly") & "")
                ' balance adds each month's net in turn. For example, nets of +500 and -800 show
                ' balances of "500.00 Cr" and then "300.00 Dr".
                balance += net : debit += dr : credit += cr
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("typ").Value = "monthly"
                    .Cells("mth").Value = CInt(r("mth"))
                    .Cells("yr").Value = CInt(r("yr"))
                    .Cells("month").Value = MonthName(CInt(r("mth"))) & " " & r("yr")
                    .Cells("debit").Value = IIf(dr > 0, Format(dr, fmt), "- ")
                    .Cells("credit").Value = IIf(cr > 0, Format(cr, fmt), "- ")
                    ' Only a value above zero is marked Cr, so a net of exactly 0 shows as "0.00
                    ' Dr".
                    .Cells("monthly").Value = Format(Math.Abs(net), fmt) & IIf(net > 0, " Cr", " Dr")
                    .Cells("balance").Value = Format(Math.Abs(balance), fmt) & IIf(balance > 0, " Cr", " Dr")
                End With
            Next
            lblTotDebit.Text = IIf(debit > 0, Format(debit, fmt), "- ")
            lblTotCredit.Text = IIf(credit > 0, Format(credit, fmt), "- ")
            lblTotMonth.Text = Format(balance, fmt) & IIf(balance > 0, " Cr", " Dr")
            DGV.Focus()
        Catch ex As Exception
            ' Errors here are shown in a message box but do not stop the chart block.
            MsgBox(ex.ToString)
        End Try
        Try
            Chart1.BackColor = colorMybaseBack
            ' Series are cleared on every call so that repeated loads do not add up.
            Chart1.Series.Clear()
            Chart1.ChartAreas.Item(0).BackColor = colorMybaseBack
            If dt.Rows.Count > 0 Then
                Chart1.Series.Add("Debit").XValueType = ChartValueType.String
                Chart1.Series.Add("Credit").XValueType = ChartValueType.String
                For Each r As DataRow In dt.Rows
                    ' The X label is the short month name with no year, so January of two
                    ' different years both appear as the same label.
                    Dim x As String = MonthName(CInt(r("mth")), True)
                    ' AddXY returns the index of the new point, and that index is used to colour
                    ' the point red. Credit points are coloured blue.
                    Chart1.Series("Debit").Points(Chart1.Series("Debit").Points.AddXY(x, Val(r("debit") & ""))).Color = Color.Red
                    Chart1.Series("Credit").Points(Chart1.Series("Credit").Points.AddXY(x, Val(r("credit") & ""))).Color = Color.Blue
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
