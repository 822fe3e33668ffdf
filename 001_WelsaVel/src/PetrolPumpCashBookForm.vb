''' <summary>
''' The petrol pump's day book (Daily Working > Day Book): for each day of the period the sale bills
''' are summed as cash and credit bills (a bill's total stands in mdis.cash or mdis.final), with the
''' parts of them taken by the two cards, the pump card and cheque shown beside. With
''' sale series on, MultiSeriesForm picks the series first and calls Do_Report with mySeries set.
''' </summary>
Public Class PetrolPumpCashBookForm
    ''' <summary>
    ''' Nothing or an empty string means no series filter; otherwise its length sets how many
    ''' leading characters of m.vcn are compared with it.
    ''' </summary>
    Public myReportFor As String
    Public myReportType As String
    Public mySeries As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub PetrolPumpCashBookForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        Me.Left = 0
        Me.Top = 0
        Panel2.Top = lblTitle.Height
        Panel2.Width = Me.Width
        ' The grid fills the space under Panel2, leaving a 5-unit margin at the bottom of the
        ' form.
        DGV.Top = Panel2.Top + Panel2.Height
        DGV.Width = Me.Width
        DGV.Height = Me.Height - DGV.Top - 5
        ' Both dates start as today, in the dd-MM-yyyy form that the key handler and Do_Report
        ' parse exactly.
        txtDateFrom.Text = Format(Today, "dd-MM-yyyy")
        txtDateTo.Text = Format(Today, "dd-MM-yyyy")
        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Black, Color.White, 4)
        DGV.Columns.Clear()
        ' Each pair is a column name and its header; Do_Report addresses cells by these names, so
        ' "card" and "total" must keep matching the keys it writes.
        For Each col() As String In {New String() {"edate", "Date"}, New String() {"bills", "Bills"}, New String() {"cash", "Cash"},
                                     New String() {"credit", "Credit"}, New String() {"card", "Card"}, New String() {"pumpcard", "Pump Card"},
                                     New String() {"cheque", "Cheque"}, New String() {"total", "Total"}}
            DGV.Columns.Add(col(0), col(1))
            DGV.Columns(col(0)).Width = IIf(col(0) = "edate", 150, 140)
            If col(0) <> "edate" Then DGV.Columns(col(0)).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
        DGV.ColumnHeadersVisible = True
    End Sub

    Private Sub txtDate_Enter(sender As Object, e As EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtDate_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown, txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' This stops the Enter keystroke from reaching the text box after it has been handled
            ' here.
            e.SuppressKeyPress = True
            Dim d As Date
            ' An invalid date leaves focus in the same box, so the report cannot start from it.
            If Not Date.TryParseExact(sender.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then
                MsgBox("Invalid Date", MsgBoxStyle.Critical)
                Return
            End If
            ' Enter in the From box only moves on to the To box; Enter in the To box starts the
            ' report.
            If sender Is txtDateFrom Then
                txtDateTo.Focus()
            ElseIf Setting.Series_Sale = "Y" Then
                ' The series picker comes back through Do_Report, or to txtDateFrom on Escape.
                Me.Enabled = False
                ShadowForm3.Close()
                ShadowForm3.Show()
                MultiSeriesForm.meLoadAs = Me.Name
                MultiSeriesForm.meLoadFrom = Me.Name
                MultiSeriesForm.meCallTo = Me
                MultiSeriesForm.meFocusTo = txtDateFrom
                ShadowForm3.ShadoAlign(MultiSeriesForm)
                MultiSeriesForm.DGV.Focus()
            Else
                ' Clearing mySeries stops a series picked on an earlier run from filtering this
                ' one.
                mySeries = ""
                Do_Report()
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        ' Escape in the grid returns to date entry instead of closing the form.
        If e.KeyCode = Keys.Escape Then txtDateFrom.Focus()
    End Sub

    ''' <summary>
    ''' Fills the grid with one row a day: the sale bills of the period (not cancelled, of
    ''' mySeries when one is set) summed by mode of payment, and a total row at the end.
    ''' </summary>
    Public Sub Do_Report()
        ' The series path disables the form before showing the picker, so it is re-enabled here.
        Me.Enabled = True
        ' ParseExact throws if either box does not hold a dd-MM-yyyy date.
        Dim dateFrom As Date = Date.ParseExact(txtDateFrom.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture)
        Dim dateTo As Date = Date.ParseExact(txtDateTo.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture)
        ' OleDb binds ? markers by position, so the parameters below must be added in this order:
        ' type, from date, to date, then series.
        Dim sql As String = "select m.[date] as edate,count(m.voucher) as bills,sum(m.cash) as cash,sum(m.final) as credit," &
            "sum(m.amtcard1) as card1,sum(m.amtcard2) as card2,sum(m.amtpumpcard) as pumpcard,sum(m.amtcheque) as cheque " &
            "from mdis m where m.type=? and m.account='Y' and m.canc<>'Y' and m.[date]>=? and m.[date]<=? "
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            ' SQL Server takes SUBSTRING and Access takes MID. Only the length is joined into the
            ' text, and the series itself goes as a parameter; for example, "AB" gives
            ' substring(m.vcn,1,2)=?.
            If Module1.DataFrom = "server" Then
                sql &= " and substring(m.vcn,1," & Len(mySeries) & ")=? "
            Else
                sql &= " and mid(m.vcn,1," & Len(mySeries) & ")=? "
            End If
        End If
        sql &= "group by m.[date] order by m.[date]"
        Dim dt As New DataTable
        Using cn As New OleDb.OleDbConnection(CompanyModule.connectionString)
            Dim cmd As New OleDb.OleDbCommand(sql, cn)
            cmd.Parameters.AddWithValue("@type", "S")
            cmd.Parameters.AddWithValue("@df", dateFrom)
            cmd.Parameters.AddWithValue("@dt", dateTo)
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then cmd.Parameters.AddWithValue("@series", mySeries)
            Dim da As New OleDb.OleDbDataAdapter(cmd)
            da.Fill(dt)
        End Using

        lblTitle.Text = "DAY BOOK FROM " & txtDateFrom.Text & " TO " & txtDateTo.Text & IIf(mySeries & "" <> "", " (" & mySeries & ")", "")
        DGV.Rows.Clear()
        ' Dim totals(6) makes seven slots, indices 0 to 6; the last one, totals(cols.Length),
        ' holds the grand total.
        Dim cols() As String = {"bills", "cash", "credit", "card", "pumpcard", "cheque"}
        Dim totals(cols.Length) As Double
        For Each dr As DataRow In dt.Rows
            Dim r As Integer = DGV.Rows.Add()
            DGV("edate", r).Value = Format(Convert.ToDateTime(dr("edate")), "dd-MM-yyyy")
            Dim dayTotal As Double = 0
            For c As Integer = 0 To cols.Length - 1
                ' The card column is card1 plus card2. Appending "" lets Val turn a null sum into
                ' 0.
                Dim v As Double = If(cols(c) = "card", Val(dr("card1") & "") + Val(dr("card2") & ""), Val(dr(cols(c)) & ""))
                totals(c) += v
                ' Only cash and credit go into the day total, so a bill paid by card is not
                ' counted twice. For example, cash 500, credit 200 and card 100 give 700.
                If cols(c) = "cash" Or cols(c) = "credit" Then dayTotal += v
                ' Bills, at index 0, is a count shown without decimals; every money column gets
                ' two decimals.
                DGV(cols(c), r).Value = IIf(c = 0, v.ToString, Format(v, "0.00"))
            Next
            totals(cols.Length) += dayTotal
            DGV("total", r).Value = Format(dayTotal, "0.00")
        Next
        ' The red total row is added only when at least one day was returned, so an empty period
        ' leaves the grid empty.
        If dt.Rows.Count > 0 Then
            Dim r As Integer = DGV.Rows.Add()
            DGV("edate", r).Value = "TOTAL"
            For c As Integer = 0 To cols.Length - 1
                DGV(cols(c), r).Value = IIf(c = 0, totals(c).ToString, Format(totals(c), "0.00"))
            Next
            DGV("total", r).Value = Format(totals(cols.Length), "0.00")
            DGV.Rows(r).DefaultCellStyle.ForeColor = Color.Red
        End If
        DGV.Focus()
    End Sub
End Class
