' Builds an analysis view of one ledger party. Load first sizes the form and builds the grid. It
' then fills header labels from the in-memory ledger and support tables and charts monthly debit
' and credit totals from the vouchers table. Unless the party's balance method is "O", it also
' lists pending bills with overdue days and totals. AlignMe reads myPartyBalMethod as the caller
' set it, before Load_PartyDetail overwrites it from the ledger row. Pressing Escape or Enter in
' the graph style box re-enables the calling form and closes this one.
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting

Public Class PartyHistoryForm
    Dim myColor As New Colors

    ''' <summary>
    ''' Calling form: it is re-enabled on close, and its Name decides the height rule in AlignMe.
    ''' </summary>
    Public meLoadFrom As Form
    Public meLoadAs As String
    ''' <summary>
    ''' Control that gets focus on close when myHeightIs is not "Auto".
    ''' </summary>
    Public meFocusTo
    ''' <summary>
    ''' "Auto" sizes the form around the transaction form header and makes closing reload that
    ''' form's ledger detail; any other value uses the full main height.
    ''' </summary>
    Public myHeightIs As String
    ''' <summary>
    ''' Ledger id used for the row lookup and as the query parameter for vouchers and pendings.
    ''' </summary>
    Public myPartyCode As String
    ''' <summary>
    ''' A value of "O" collapses the outstanding panel and skips the pending bill list.
    ''' </summary>
    Public myPartyBalMethod As String
    ''' <summary>
    ''' Rows read from pendings for this party, kept after the outstanding grid is filled.
    ''' </summary>
    Dim MyOutDt As DataTable
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()

    End Sub

    ''' <summary>
    ''' Layout must come first: DesignOutStanding writes into grid columns that AlignMe creates.
    ''' </summary>
    Private Sub PartyHistoryForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        AlignMe()
        Load_PartyDetail()
        DesignChart()

        If myPartyBalMethod <> "O" Then

            DesignOutStanding()
        End If

    End Sub

    Sub AlignMe()
        Load_Color_From_ColorMenu(ColorMenu.Window2)
        myColor.colorMybaseBack = ColorFormBack
        myColor.colorMybaseLabelFore = ColorLableFore
        myColor.colorMybaseTextFore = ColorTextFore
        myColor.colorMybaseSelectedBack = ColorSelectedBack
        myColor.colorMybaseSelectedFore = ColorSelectedFore
        myColor.ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        Me.Width = mainwidth
        ' Example: with "Auto" from the transaction form, mainheight 700, header 120 and title 30,
        ' Height becomes 550 and Top becomes 150, so the form sits just under the header.
        If myHeightIs = "Auto" Then
            If meLoadFrom.Name = "transactionform" Then
                Me.Height = mainheight - (newTranForm(TFindex).panelHeader.Height + lblTitle.Height)
            Else
                Me.Height = mainheight2 - 100
            End If
        Else
            Me.Height = mainheight
        End If
        Me.Left = 0
        ' Bottom-aligns the form against mainheight whatever height was chosen.
        Me.Top = mainheight - Me.Height
        Me.BackColor = myColor.colorMybaseBack

        panelMain.Top = lblTitle.Height
        panelMain.Left = 0
        panelMain.Width = Me.Width
        panelMain.Height = Me.Height - panelMain.Top
        panelMain.BackColor = Me.BackColor

        panelOut.Left = 0
        panelOut.Top = 0
        panelOut.Height = tabGraph.Height
        ' Zero width makes panelRight start at 0 and take the full form width.
        If myPartyBalMethod = "O" Then
            panelOut.Width = 0
        End If
        panelOut.BackColor = Me.BackColor
        panelOutHeader.BackColor = Me.BackColor

        panelRight.Left = panelOut.Width
        panelRight.Top = 0
        panelRight.Width = Me.Width - panelRight.Left
        panelRight.Height = tabGraph.Height
        panelRight.BackColor = Me.BackColor


        Chart1.Width = panelRight.Width
        ' The chart takes the lower half of the form height, anchored to the bottom of panelRight.
        Chart1.Height = Me.Height / 2
        Chart1.Left = 0
        Chart1.Top = panelRight.Height - Chart1.Height

        cmbGraphStyle.Text = "2D"
        FormatDataGridView(DGV, StyleGrid.Bold, myColor.colorMybaseBack, "Arial", Color.Blue, myColor.colorMybaseBack, Color.Blue, 0)
        ' Alternating rows are the form background darkened by 10 on each channel.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))
        ' All columns are hidden first; only no, Date, balance and over are shown again below. The
        ' other columns exist so cells can be set by name.
        DGV.Columns.Clear()
        DGV.Columns.Add("codep", "Pcode")
        DGV.Columns.Add("no", "no")
        DGV.Columns.Add("Date", "Date")
        DGV.Columns.Add("Name", "name")
        DGV.Columns.Add("final", "Debit")
        DGV.Columns.Add("receive", "Credit")
        DGV.Columns.Add("balance", "")
        DGV.Columns.Add("Voucher", "")
        DGV.Columns.Add("sVoucher", "")

        DGV.Columns.Add("dueday", "")
        DGV.Columns.Add("over", "")
        DGV.Columns.Add("duedate", "")
        DGV.Columns.Add("remark", "")
        DGV.Columns.Add("Add1", "")
        DGV.Columns.Add("Add2", "")
        DGV.Columns.Add("City", "")
        DGV.Columns.Add("Contact", "")
        DGV.Columns.Add("Phone", "")
        DGV.Columns.Add("Tin", "")
        DGV.Columns.Add("ceby", "")
        DGV.Columns.Add("cedt", "")
        DGV.Columns.Add("cmby", "")
        DGV.Columns.Add("cmbdt", "")
        DGV.Columns.Add("LedType", "")
        For i = 0 To (DGV.Columns.Count - 1)
            DGV.Columns.Item(i).Visible = False
        Next


        DGV.Width = panelOut.Width - 10
        DGV.Height = panelOut.Height - panelOutHeader.Height
        DGV.Left = 5


        ' Column widths follow the header labels so the grid lines up under panelOutHeader.
        DGV.Columns("no").Width = lblHed1.Width
        DGV.Columns("no").Visible = True
        DGV.Columns("no").DisplayIndex = 0
        DGV.Columns("no").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        DGV.Columns("Date").Width = lblHed2.Width
        DGV.Columns("Date").Visible = True
        DGV.Columns("Date").DisplayIndex = 1
        DGV.Columns("Date").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("Date").DefaultCellStyle.Format = Format("dd-MM-yy")


        DGV.Columns("balance").Width = lblHed3.Width
        DGV.Columns("balance").Visible = True
        DGV.Columns("balance").DisplayIndex = 2
        DGV.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("over").Width = lblHed4.Width
        DGV.Columns("over").Visible = True
        DGV.Columns("over").DisplayIndex = 3
        DGV.Columns("over").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    Private Sub cmbGraphStyle_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbGraphStyle.KeyDown
        ' Either key ends the form: the caller is re-enabled, then the Auto path reloads ledger
        ' detail and the other path restores focus.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Enter Then
            meLoadFrom.Enabled = True
            If myHeightIs = "Auto" Then
                newTranForm(TFindex).Get_LedgerDetail(myPartyCode)

            Else
                meFocusTo.focus()
            End If
            Me.Close()
            Exit Sub
        End If
        ' Arrow keys jump to the first tab instead of changing the combo value.
        If e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then
            TabControl1.SelectedIndex = 0
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Any text other than "2D" turns on 3D; the TextChanged handler below applies the same rule to
    ''' typed text.
    ''' </summary>
    Private Sub cmbGraphStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGraphStyle.SelectedIndexChanged
        If cmbGraphStyle.Text = "2D" Then
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
        Else
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = True
        End If
    End Sub


    Private Sub cmbGraphStyle_TextChanged(sender As Object, e As EventArgs) Handles cmbGraphStyle.TextChanged
        If cmbGraphStyle.Text = "2D" Then
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
        Else
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = True
        End If
    End Sub

    ''' <summary>
    ''' Every ledger row matching the id is applied in turn, so with duplicates the last one wins;
    ''' with no match, the labels keep their designer values.
    ''' </summary>
    Sub Load_PartyDetail()
        Dim mData As DataRow()
        mData = dtLedger.Select("id='" & myPartyCode & "'", "")
        For Each RO As DataRow In mData
            myPartyBalMethod = RO("ref")
            lblTitle.Text = "ANALYSIS of (" & RO("lname").ToString.Trim & ")"

            ' The three address parts are joined with four spaces, trimmed, then each four-space
            ' run becomes a comma. Example: "A", "", "C" gives "A" plus eight spaces plus "C",
            ' which becomes "A,,C".
            lblAdd.Text = Replace(Trim(RO("add") & "    " & RO("add1") & "    " & RO("add2")), "    ", ",")

            lblCity.Text = RO("city") & String.Empty
            lblLimit.Text = "Amount :" & RO("limit") & " Bills :" & RO("no1") & " Days :" & RO("no2")
            lblTpt.Text = RO("trans")
            lblRate.Text = RO("price")
            lblCreditDays.Text = RO("duedays")
            ' Mobile and phone are joined by a comma. If both are empty, "X ()" loses the "()" and
            ' leaves "X ".
            lblCont.Text = Replace(RO("confir") & " (" & Replace(Trim(RO("mobile") & "   " & RO("phone")), "   ", ",") & ")", "()", "")

            ' The area code is resolved to its name through dtSupportAll rows in group AREA. The
            ' label is cleared first, so an unmatched code shows nothing.
            If RO("area") & String.Empty <> String.Empty Then
                lblArea.Text = ""
                Dim mData2 As DataRow()
                mData2 = dtSupportAll.Select("code='" & RO("area") & "' and sgcode='AREA' ", "")
                For Each RO2 As DataRow In mData2
                    lblArea.Text = RO2("parnam")
                Next
            Else
                lblArea.Text = ""
            End If
            ' The route is resolved the same way, using group ROUTE.
            If RO("rout") & String.Empty <> String.Empty Then
                lblRout.Text = ""
                Dim mData2 As DataRow()
                mData2 = dtSupportAll.Select("code='" & RO("rout") & "' and sgcode='ROUTE' ", "")
                For Each RO2 As DataRow In mData2
                    lblRout.Text = RO2("parnam")
                Next
            Else
                lblRout.Text = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills a zeroed month template for the financial year from grouped voucher totals and plots
    ''' it as two series.
    ''' </summary>
    Sub DesignChart()
        Dim cn1 As New OleDbConnection
        Try
            Chart1.Series.Clear()
            Chart1.Legends.Clear()
            cn1.ConnectionString = connectionString
            cn1.Open()
            Dim cmd2 As New OleDbCommand()
            cmd2.Connection = cn1
            cmd2.CommandText = "Select sum(debit) as debit,sum(credit) as credit,month(E_date) as mth,year(E_date) as yar from vouchers where pcode=?  group by month(E_date),year(e_date)"
            ' OleDb binds ? placeholders by position, so the parameter name has no effect.
            cmd2.Parameters.AddWithValue("@pcode", myPartyCode)
            Dim da2 As New OleDbDataAdapter(cmd2)
            Dim ds2 As New DataSet
            da2.Fill(ds2, "mdis")
            cn1.Close()
            Dim dt2 As New DataTable
            dt2.Columns.Add("mth")
            dt2.Columns.Add("yar")
            dt2.Columns.Add("debit")
            dt2.Columns.Add("credit")
            ' The loop runs dlines+1 times. Example: April to March gives DateDiff 11 and so 12
            ' rows; ff goes 4..12, then wraps to 1 and increments yy. The variable j only counts.
            Dim dlines As Integer = DateDiff(DateInterval.Month, financialyearfrom, financialyearto)
            Dim ff As Integer = Month(financialyearfrom)
            Dim yy As Integer = Year(financialyearfrom)
            For j = Month(financialyearfrom) To dlines + Month(financialyearfrom)
                dt2.Rows.Add()
                With dt2.Rows(dt2.Rows.Count - 1)
                    If ff = 13 Then
                        ff = 1
                        yy += 1
                    End If

                    .Item("mth") = ff
                    .Item("yar") = yy
                    .Item("debit") = 0
                    .Item("credit") = 0
                End With
                ff += 1
            Next
            ' dt2 columns are untyped strings, so month and year are matched as quoted text.
            ' Months with no vouchers keep 0; query months outside the year match nothing.
            For Each ro2 As DataRow In ds2.Tables("mdis").Rows
                Dim xro() As DataRow = dt2.Select("mth='" & ro2.Item("mth") & "' and yar='" & ro2.Item("yar") & "'")
                For Each r3 In xro
                    r3.Item("debit") = ro2.Item("debit")
                    r3.Item("credit") = ro2.Item("credit")
                Next
            Next

            With Chart1
                .ChartAreas(0).BackColor = Me.BackColor
                ' With no voucher rows, the chart is left empty after the Clear calls above.
                If ds2.Tables("mdis").Rows.Count > 0 Then
                    .ChartAreas(0).AxisX.Title = "MONTH"
                    .ChartAreas(0).AxisY.Title = "VALUE"
                    .ChartAreas(0).AxisX.LabelStyle.Angle = -90
                    .ChartAreas(0).AxisX.LabelStyle.Interval = 1
                    .ChartAreas(0).AxisX.MajorGrid.LineWidth = 0
                    .Series.Add("Debit")
                    .Series.Add("Credit")

                    ' X values are 1-based, while point indexes are ii-1.
                    Dim ii As Integer = 1
                    For Each ro2 As DataRow In dt2.Rows
                        ' The axis label is the first three letters of the month name.
                        Dim mName As String = Mid(MonthName(ro2.Item("mth")), 1, 3)

                        .Series(0).Points.AddXY(ii, ro2.Item("debit"))
                        .Series(1).Points.AddXY(ii, ro2.Item("Credit"))

                        .Series(0).Points(ii - 1).AxisLabel = mName
                        .Series(0).Points(ii - 1).Color = Color.Red
                        .Series(0).Points(ii - 1).MarkerColor = Color.Red
                        .Series(1).Points(ii - 1).Color = Color.Blue
                        .Series(1).Points(ii - 1).MarkerColor = Color.Blue
                        ii += 1
                    Next

                    ' The series entries are hidden from the legend and replaced by custom items
                    ' in the same red and blue.
                    Chart1.Series("Debit").IsVisibleInLegend = False
                    Chart1.Series("Credit").IsVisibleInLegend = False
                    Chart1.Legends.Clear()
                    Chart1.Legends.Add("Legend1")
                    Chart1.Legends("Legend1").CustomItems.Add(Color.Red, "DEBIT")
                    Chart1.Legends("Legend1").CustomItems.Add(Color.Blue, "CREDIT")
                    tabGraph.Focus()

                End If

            End With



        Catch ex As Exception
            ' On any failure, the connection is closed and the full exception text is shown; chart
            ' parts already added stay.
            cn1.Close()
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Lists this party's nonzero pending bills, oldest date first with ties broken by VCN, and
    ''' totals them into the summary labels.
    ''' </summary>
    Sub DesignOutStanding()
        Dim cn1 As New OleDbConnection
        Try
            cn1.ConnectionString = connectionString
            cn1.Open()
            Dim cmd2 As New OleDbCommand()
            cmd2.Connection = cn1
            Dim dSql As String = String.Empty
            dSql = "select P.* from pendings as P where p.balance<>0 "


            dSql += " and P.ord=? "
            ' A Nothing party code is sent as an empty string.
            cmd2.Parameters.AddWithValue("@ord", If(myPartyCode, String.Empty))

            dSql += " ORDER BY year(P.ddate),month(P.ddate),day(P.ddate),VCN"


            cmd2.CommandText = dSql
            Dim da2 As New OleDbDataAdapter(cmd2)
            MyOutDt = New DataTable
            da2.Fill(MyOutDt)
            cn1.Close()

            Dim mTotal As Double = 0
            Dim mCount As Double = 0
            For Each ro As DataRow In MyOutDt.Rows
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("no").Value = ro.Item("vcn")
                    .Cells("Date").Value = Format(Convert.ToDateTime(ro.Item("dDate")), "dd-MM-yy")
                    ' The grid shows the absolute balance with Setting.Deci decimals. Example:
                    ' Deci 2 and -150.5 give "150.50".
                    .Cells("balance").Value = Format(Math.Abs(ro.Item("balance")), "0." & New String("0", Setting.Deci))
                    ' Days from the due date to today: positive is overdue, negative is not yet
                    ' due.
                    .Cells("over").Value = DateDiff(DateInterval.Day, ro.Item("duedate"), Today.Date)
                    .Cells("Voucher").Value = ro.Item("voucher")
                    .Cells("sVoucher").Value = ro.Item("svoucher")
                End With
                ' The total sums signed balances, so opposite-sign bills offset each other even
                ' though the grid shows absolute values.
                mTotal += ro.Item("balance")
                mCount += 1
            Next

            lblCount.Text = mCount & " Bills"
            lblPending.Text = Format(mTotal, "0." & New String("0", Setting.Deci))
            ' The PDC figure is fixed at zero, so the net balance equals the pending total.
            lblPdc.Text = "0.00"
            lblNetBalance.Text = Format(mTotal, "0." & New String("0", Setting.Deci))

            ' The grid is display-only.
            DGV.Enabled = False

        Catch ex As Exception
            cn1.Close()
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
