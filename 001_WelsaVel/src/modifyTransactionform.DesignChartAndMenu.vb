' Builds the transaction list form's print-format launch, its monthly Cash/Credit chart, and the
' handlers for the graph-style box, the pop-up menu buttons and the filter-date boxes.
' Format_Direct_Call turns the current type letter (modMDIStype(mTFind)) and meChallan into a sno,
' reads that DEFAULT format row from dtMdoc into the shared format fields, then opens a format
' form and disables this one. DesignChart fills one row per month of the financial year and plots
' it. The totals come from the in-memory myDt when the type is "ALL", and from a grouped query on
' mdis otherwise. The date handlers keep both filter boxes in dd-MM-yyyy form and set
' dateValidated once a box passes.
Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    Public Sub Format_Direct_Call()
        ' Only user ID 1 gets any action; for every other user the method returns without doing
        ' anything.
        If Module1.currentuserID = 1 Then
            ' msno becomes the sno of the DEFAULT format row. Non-challan types map to odd numbers
            ' 1 to 15, and challan types to 2 to 16 plus 17, 18, 20 and 21 for L, D, V and X. A
            ' letter that is not listed leaves msno at 0.
            Dim msno As Integer = 0
            If meChallan = False Then
                If modMDIStype(mTFind) = "S" Then
                    msno = 1
                ElseIf modMDIStype(mTFind) = "P" Then
                    msno = 3
                ElseIf modMDIStype(mTFind) = "R" Then
                    msno = 5
                ElseIf modMDIStype(mTFind) = "B" Then
                    msno = 7
                ElseIf modMDIStype(mTFind) = "W" Then
                    msno = 9
                ElseIf modMDIStype(mTFind) = "Q" Then
                    msno = 11
                ElseIf modMDIStype(mTFind) = "O" Then
                    msno = 13
                ElseIf modMDIStype(mTFind) = "C" Then
                    msno = 15
                End If
            Else
                If modMDIStype(mTFind) = "S" Then
                    msno = 2
                ElseIf modMDIStype(mTFind) = "P" Then
                    msno = 4
                ElseIf modMDIStype(mTFind) = "R" Then
                    msno = 6
                ElseIf modMDIStype(mTFind) = "B" Then
                    msno = 8
                ElseIf modMDIStype(mTFind) = "W" Then
                    msno = 10
                ElseIf modMDIStype(mTFind) = "Q" Then
                    msno = 12
                ElseIf modMDIStype(mTFind) = "O" Then
                    msno = 14
                ElseIf modMDIStype(mTFind) = "C" Then
                    msno = 16
                ElseIf modMDIStype(mTFind) = "L" Then
                    msno = 17
                ElseIf modMDIStype(mTFind) = "D" Then
                    msno = 18
                ElseIf modMDIStype(mTFind) = "V" Then
                    msno = 20
                ElseIf modMDIStype(mTFind) = "X" Then
                    msno = 21
                End If
            End If
            Dim frmtFind() As System.Data.DataRow
            ' If several rows match, the loop leaves the last one's values in the format fields.
            ' If none match, the fields keep whatever they held before.
            frmtFind = dtMdoc.Select("frmtype='DEFAULT' and sno=" & msno, "")
            For Each ro In frmtFind
                fType = ro.Item("misc2") & String.Empty
                fName = ro.Item("frmname") & String.Empty
                FormatName = fName
                formatTyp = fType
                FormatDetail = ro.Item("details") & String.Empty
            Next

            ' The user must have the derived pass value, the user name followed by "Pass", to
            ' reach the format screens. Otherwise ONLYFORSOFTform opens in "list" mode instead.
            If currentuserNAMEformatPASS = currentuserNAME & "Pass" Then
                ' With PrintFormatAsk set to "Y", the user picks from the format list. Otherwise
                ' CREATEFORMATform is loaded with this form's heading, type, challan flag and date
                ' range, then called directly with the default format name.
                If setupmodule.Setting.PrintFormatAsk = "Y" Then
                    FormatListForm.meLoadAs = Me.Name
                    FormatListForm.Show()
                    FormatListForm.DGV.Focus()
                Else
                    ' ShadowForm is closed and reshown so it sits fresh behind the form that
                    ' ShadoAlign positions.
                    ShadowForm.Close()
                    ShadowForm.Show()
                    CREATEFORMATform.meCallFrom = Me
                    CREATEFORMATform.modChal = meChallan
                    CREATEFORMATform.modHed = modifyTranHeading(mTFind)
                    CREATEFORMATform.modType = modMDIStype(mTFind)
                    CREATEFORMATform.modDateFrom = modDateFrom
                    CREATEFORMATform.modDateTo = modDateTo

                    ShadowForm.ShadoAlign(CREATEFORMATform)
                    CREATEFORMATform.lblName.Text = FormatName
                    CREATEFORMATform.DirectCall()
                End If
                ' This form stays disabled while the opened format form is active.
                Me.Enabled = False
            Else
                Me.Enabled = False
                ShadowForm.Close()
                ShadowForm.Show()
                ONLYFORSOFTform.meLoadFromForm = Me
                ONLYFORSOFTform.meLoadFor = "list"
                ShadowForm.ShadoAlign(ONLYFORSOFTform)
            End If
        End If
    End Sub
    Public Sub DesignChart()
        Try
            Dim dtMonths As DataTable = New DataTable()
            ' One row is made per month from financialyearfrom through financialyearto, which is
            ' monthDiff + 1 rows. For example, a start month of 4 with monthDiff 11 gives rows for
            ' months 4 to 12, then 1 to 3 with the year raised by one.
            Dim monthDiff As Integer = DateDiff(DateInterval.Month, financialyearfrom, financialyearto)
            dtMonths = New DataTable()
            ' These columns are untyped, so they hold text. That is why the later Select filters
            ' quote the month and year values.
            dtMonths.Columns.Add("mth")
            dtMonths.Columns.Add("yar")
            dtMonths.Columns.Add("cash")
            dtMonths.Columns.Add("credit")

            Dim smth As Integer = Month(financialyearfrom)
            Dim styr As Integer = Year(financialyearfrom)
            For i As Integer = Month(financialyearfrom) To monthDiff + Month(financialyearfrom)
                dtMonths.Rows.Add()
                With dtMonths.Rows(dtMonths.Rows.Count - 1)
                    ' smth wraps from 13 to 1 and the year is bumped, so every row stores a real
                    ' calendar month from 1 to 12.
                    If smth = 13 Then
                        smth = 1
                        styr += 1
                    End If
                    .Item("mth") = smth
                    .Item("yar") = styr
                    .Item("cash") = 0
                    .Item("credit") = 0
                End With
                smth += 1
            Next
            If myDt.Rows.Count > 0 Then
                Chart1.Series.Clear()
                Chart1.Legends.Clear()
                ' For "ALL", the totals are grouped from myDt by the year and month of chdate in
                ' challan mode or of date otherwise. Cash sums "cash" and Credit sums "final".
                If modMDIStype(mTFind) = "ALL" Then
                    Dim fsb As String = If(meChallan = True, "chdate", "date")
                    Dim result = From p In myDt Let year = DateAndTime.Year(p.Field(Of Date)(fsb)), month = DateAndTime.Month(p.Field(Of Date)(fsb)) Group p By YearMonth = New With {Key year, Key month} Into g = Group Order By YearMonth.year, YearMonth.month

                    Dim monthdata = From a In result Select mth = a.YearMonth.month, yr = a.YearMonth.year, cash = a.g.Sum(Function(p) p.Field(Of Double)("cash")), credit = a.g.Sum(Function(p) p.Field(Of Double)("final"))

                    If myDt.Rows.Count > 0 Then
                        For Each rw In monthdata
                            Dim mRows() As DataRow
                            ' Each group's totals land on the matching month row of the year.
                            ' Groups outside the financial-year rows find no match and are
                            ' dropped.
                            mRows = dtMonths.Select("mth='" & rw.mth & "' and yar='" & rw.yr & "'", "yar,mth")
                            For Each mRow In mRows
                                ' Totals are scaled by 1/100000, so 250000 plots as 2.5. A sum of
                                ' zero or less plots as 0.
                                mRow("cash") = If(rw.cash > 0, rw.cash / 100000, 0)
                                mRow("credit") = If(rw.credit > 0, rw.credit / 100000, 0)
                            Next
                        Next
                    End If
                    Chart1.Legends.Add("Legend1")
                    Chart1.ChartAreas(0).AxisX.Title = "MONTH"
                    Chart1.ChartAreas(0).AxisY.Title = "VALUE"
                    Chart1.Series.Add("Cash")
                    Chart1.Series.Add("Credit")
                    ' Points use a 1-based counter as X. Points(rCount - 1) is the zero-based
                    ' index of the point just added, so each Credit point carries the month's
                    ' three-letter name as its axis label.
                    Dim rCount As Integer = 1
                    For Each mthRow As DataRow In dtMonths.Rows
                        Dim sMthName As String = Mid(MonthName(IIf(Val(mthRow("mth")) > 12, Val(mthRow("mth")) - 12, mthRow("mth"))), 1, 3)
                        Chart1.Series("Cash").Points.AddXY(rCount, {mthRow("cash")})
                        Chart1.Series("Credit").Points.AddXY(rCount, {mthRow("credit")})
                        Chart1.Series("Credit").Points(rCount - 1).AxisLabel = sMthName
                        rCount += 1
                    Next
                Else
                    Dim csadp As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection
                    csadp.ConnectionString = connectionString
                    csadp.Open()
                    Dim cmd As System.Data.OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand
                    cmd.Connection = csadp
                    If meChallan = False Then
                        ' Non-challan mode filters and groups on date and keeps rows with a
                        ' non-empty vcn. Challan mode uses chdate and a non-empty challan instead.
                        cmd.CommandText = "Select sum(cash) as cash,sum(final) as credit,month(date) as mth,year(date) as yr from mdis where [date]>=? AND [date]<=? AND vcn <> '' and [type]=? group by year(date),month(date) "
                    Else
                        cmd.CommandText = "Select sum(cash) as cash,sum(final) as credit,month(chdate) as mth,year(chdate) as yr from mdis where [chdate]>=? AND [chdate]<=? AND challan <> '' and [type]=? group by year(chdate),month(chdate) "
                    End If

                    ' OleDb binds parameters by position, not by name, so these must be added in
                    ' the order of the three ? marks: from date, to date, type.
                    cmd.Parameters.AddWithValue("@fd", financialyearfrom)
                    cmd.Parameters.AddWithValue("@td", financialyearto)
                    cmd.Parameters.AddWithValue("@type", Trim(modMDIStype(mTFind)))

                    Dim da As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter(cmd)
                    Dim ds As DataSet = New DataSet
                    da.Fill(ds, "mdis")
                    csadp.Close()
                    ' The query's own year and month columns are matched to the month rows the
                    ' same way as the in-memory path. The same 1/100000 scaling and zero floor
                    ' apply.
                    If ds.Tables("mdis").Rows.Count > 0 Then
                        For Each r1 As DataRow In ds.Tables("mdis").Rows
                            Dim dtr() As DataRow
                            dtr = dtMonths.Select("mth='" & r1("mth") & "' and yar='" & r1("yr") & "'", "yar,mth")
                            For Each rx In dtr
                                rx("cash") = If(r1("cash") > 0, r1("cash") / 100000, 0)
                                rx("credit") = If(r1("credit") > 0, r1("credit") / 100000, 0)
                            Next
                        Next
                    End If
                    Chart1.Legends.Add("Legend1")
                    Chart1.ChartAreas(0).AxisX.Title = "MONTH"
                    Chart1.ChartAreas(0).AxisY.Title = "VALUE"
                    Chart1.Series.Add("Cash")
                    Chart1.Series.Add("Credit")
                    Dim rCount As Integer = 1
                    For Each mthRow As DataRow In dtMonths.Rows
                        Dim sMthName As String = Mid(MonthName(IIf(Val(mthRow("mth")) > 12, Val(mthRow("mth")) - 12, mthRow("mth"))), 1, 3)
                        Chart1.Series("Cash").Points.AddXY(rCount, {mthRow("cash")})
                        Chart1.Series("Credit").Points.AddXY(rCount, {mthRow("credit")})
                        Chart1.Series("Credit").Points(rCount - 1).AxisLabel = sMthName
                        rCount += 1
                    Next
                End If
            End If
        Catch ex As Exception
            ' Any failure while building the chart, including the database query, is shown as the
            ' full exception text, and the chart is left as far as it got.
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub cmbGraphStyle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGraphStyle.TextChanged
        ' Only the exact text "2D" turns off the 3D area style. Any other text turns it on. Focus
        ' then goes back to the grid either way.
        If cmbGraphStyle.Text = "2D" Then
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            DGV.Focus()
        Else
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = True
            DGV.Focus()
        End If
    End Sub
    Private Sub tabParty_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        DGV.Focus()
        ' The graph-style box is shown only while the graph tab is active.
        cmbGraphStyle.Visible = False
    End Sub
    Private Sub tabGraph_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        DGV.Focus()
        cmbGraphStyle.Visible = True
    End Sub
    Private Sub btnMenu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnSaveSoft.KeyDown, btnEmailSoft.KeyDown,
        btnSaveCSV.KeyDown, btnEmailCSV.KeyDown, btnPrintLabel.KeyDown, btnUploadEVSANO.KeyDown, btnUploadWovvTech.KeyDown
        ' Escape closes the pop-up menu and its shadow panel, then re-enables the search panel and
        ' grid so keyboard work resumes on DGV.
        If e.KeyCode = Keys.Escape Then
            panelMenu.Visible = False
            panelShadow.Visible = False
            panelSearch.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    Private Sub btnMenu_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveSoft.Enter, btnEmailSoft.Enter,
        btnSaveCSV.Enter, btnEmailCSV.Enter, btnPrintLabel.Enter, btnUploadEVSANO.Enter, btnUploadWovvTech.Enter
        ' sender is typed Object, so these colour assignments are resolved at run time on
        ' whichever menu button raised the event.
        sender.ForeColor = Color.White
        sender.BackColor = Color.Green
    End Sub
    Private Sub btnMenu_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveSoft.Leave, btnEmailSoft.Leave,
        btnSaveCSV.Leave, btnEmailCSV.Leave, btnPrintLabel.Leave, btnUploadEVSANO.Leave, btnUploadWovvTech.Leave
        sender.ForeColor = Color.Navy
        sender.BackColor = Color.White
    End Sub
    Private Sub txtFiltDateFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFiltDateFrom.Validating
        Dim dateValue As Date
        ' The text must match dd-MM-yyyy exactly. On failure e.Cancel keeps focus in the box until
        ' a valid date is entered.
        If Not Date.TryParseExact(txtFiltDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dateValue) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtFiltDateFrom.Focus()
        Else
            ' The parsed date is passed through Check_DateFromValidated, and the returned date is
            ' written back in the same format.
            dateValue = Check_DateFromValidated(dateValue)
            txtFiltDateFrom.Text = Format(dateValue, "dd-MM-yyyy")
            ' If the new From date is later than the To date, To is set equal to From so the range
            ' never runs backwards.
            If Convert.ToDateTime(txtFiltDateFrom.Text, Module1.DateCulture) > Convert.ToDateTime(txtFiltDateTo.Text, Module1.DateCulture) Then
                txtFiltDateTo.Text = txtFiltDateFrom.Text
            End If
        End If
    End Sub
    Private Sub txtFiltDateFrom_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltDateFrom.Validated
        ' Passing validation on either filter box, or on txtDateFrom, only sets dateValidated to
        ' True; none of these handlers sets it back to False.
        dateValidated = True
    End Sub
    Private Sub txtFiltDateTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFiltDateTo.Validating
        Dim dateValue As Date
        If Not Date.TryParseExact(txtFiltDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dateValue) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtFiltDateTo.Focus()
        Else
            ' The To date is checked against the current From date, so From must already hold a
            ' parseable date for this conversion to work.
            dateValue = Check_DateToValidated(dateValue, Convert.ToDateTime(txtFiltDateFrom.Text, Module1.DateCulture))
            txtFiltDateTo.Text = Format(dateValue, "dd-MM-yyyy")
        End If
    End Sub
    Private Sub txtFiltDateTo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltDateTo.Validated
        dateValidated = True
    End Sub
    Private Sub txtDateFrom_Validated1(sender As Object, e As EventArgs) Handles txtDateFrom.Validated
        dateValidated = True
    End Sub
End Class
