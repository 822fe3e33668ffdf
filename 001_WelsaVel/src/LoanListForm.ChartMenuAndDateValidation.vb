' Handles the print-format launch, the monthly cash/credit chart, the menu and tab handlers, the
' date-filter validation and the collection of ticked challan rows for LoanListForm.
' Format_Direct_Call turns the current type code, read through modMDIStype(mTFind), and the
' meChallan flag into an mdoc serial number, loads that format, then opens a format list, the
' format designer or ONLYFORSOFTform. DesignChart plots one point per year-month, summing from
' myDt for type "ALL" and from the mdis table for any other type. The date handlers keep each
' from/to pair in dd-MM-yyyy form and keep the from-date no later than the to-date; on success
' they set dateValidated.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

	Public Sub Format_Direct_Call()
        ' The whole routine runs only when currentuserID is 1; for any other user the call does
        ' nothing.
        If Module1.currentuserID = 1 Then

            ' sn stays 0 when the type code matches no branch below, so the lookup then asks mdoc
            ' for sno 0.
            Dim sn As Integer = 0
            ' Non-challan codes map to odd numbers 1 to 15 and challan codes to even numbers 2 to
            ' 16. L, D, V and X exist only on the challan side (17, 18, 20, 21), so in non-challan
            ' mode they leave sn at 0. Example: type "R" gives 5 without challan and 6 with it.
            If meChallan = False Then
                If modMDIStype(transactionmodule.mTFind) = "S" Then
                    sn = 1
                ElseIf modMDIStype(mTFind) = "P" Then
                    sn = 3
                ElseIf modMDIStype(mTFind) = "R" Then
                    sn = 5
                ElseIf modMDIStype(mTFind) = "B" Then
                    sn = 7
                ElseIf modMDIStype(mTFind) = "W" Then
                    sn = 9
                ElseIf modMDIStype(mTFind) = "Q" Then
                    sn = 11
                ElseIf modMDIStype(mTFind) = "O" Then
                    sn = 13
                ElseIf modMDIStype(mTFind) = "C" Then
                    sn = 15
                End If
            Else
                If modMDIStype(mTFind) = "S" Then
                    sn = 2
                ElseIf modMDIStype(transactionmodule.mTFind) = "P" Then
                    sn = 4
                ElseIf modMDIStype(transactionmodule.mTFind) = "R" Then
                    sn = 6
                ElseIf modMDIStype(transactionmodule.mTFind) = "B" Then
                    sn = 8
                ElseIf modMDIStype(transactionmodule.mTFind) = "W" Then
                    sn = 10
                ElseIf modMDIStype(transactionmodule.mTFind) = "Q" Then
                    sn = 12
                ElseIf modMDIStype(transactionmodule.mTFind) = "O" Then
                    sn = 14
                ElseIf modMDIStype(transactionmodule.mTFind) = "C" Then
                    sn = 16
                ElseIf modMDIStype(transactionmodule.mTFind) = "L" Then
                    sn = 17
                ElseIf modMDIStype(transactionmodule.mTFind) = "D" Then
                    sn = 18
                ElseIf modMDIStype(transactionmodule.mTFind) = "V" Then
                    sn = 20
                ElseIf modMDIStype(transactionmodule.mTFind) = "X" Then
                    sn = 21
                End If
            End If

            Dim Conn As OleDbConnection = New OleDbConnection
            Conn.ConnectionString = CompanyModule.connectionString
            Conn.Open()
            ' OleDb placeholders are positional, so the "?" name given to AddWithValue has no
            ' effect; only the order of parameters matters.
            Dim fSql As String = "select * from mdoc where frmtype='DEFAULT' and sno = ? order by sno"
            Dim fda As OleDbDataAdapter = New OleDbDataAdapter(fSql, Conn)
            fda.SelectCommand.Parameters.AddWithValue("?", sn)
            Dim fDS As DataSet = New DataSet
            fda.Fill(fDS, "mdoc")
            Conn.Close()
            ' Only the first matching row is read. When no row matches, fType, fName, FormatName,
            ' formatTyp and FormatDetail keep whatever values they held before.
            If fDS.Tables("mdoc").Rows.Count > 0 Then
                fType = fDS.Tables("mdoc").Rows(0).Item("misc2").ToString
                fName = fDS.Tables("mdoc").Rows(0).Item("frmname").ToString
                FormatName = fName
                formatTyp = fType
                FormatDetail = fDS.Tables("mdoc").Rows(0).Item("details").ToString
            End If
            ' The stored pass string must equal the user name followed by "Pass". Otherwise
            ' ONLYFORSOFTform is opened instead, with "list" as its load mode.
            If currentuserNAMEformatPASS = currentuserNAME & "Pass" Then
                ' With PrintFormatAsk "Y" the user picks from FormatListForm. Otherwise
                ' CREATEFORMATform gets the calling form, challan flag, heading, type and date
                ' range, and DirectCall runs at once.
                If Setting.PrintFormatAsk = "Y" Then
                    FormatListForm.meLoadAs = Me.Name
                    FormatListForm.Show()
                    FormatListForm.DGV.Focus()
                Else
                    ' ShadowForm is closed before it is shown, so it is opened again on each call
                    ' before the target form is aligned to it.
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
                ' Both branches leave this form disabled, and nothing in this routine enables it
                ' again.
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
            ' With an empty myDt nothing changes, and any earlier series stay on the chart.
            If myDt.Rows.Count > 0 Then
                ' Drops the last four characters of the heading and adds " GRAPH". Example: "SALES
                ' LIST" gives Mid(…,1,6) = "SALES ", trimmed to "SALES", then "SALES GRAPH". A
                ' heading shorter than four characters gives Mid a negative length, and the Catch
                ' below handles that.
                tabGraph.Text = Trim(Mid(modifyTranHeading(mTFind), 1, Len(modifyTranHeading(mTFind)) - 4)) & " GRAPH"
                ' Series and legends are cleared first because adding a series whose name already
                ' exists throws, and DesignChart may run more than once.
                Chart1.Series.Clear()
                Chart1.Legends.Clear()
                Dim xVal As String
                ' For "ALL" the rows are grouped in memory by the year and month of chdate
                ' (challan mode) or date, ordered by year then month, with sums of cash and final.
                ' Field(Of Double) and Field(Of DateTime) throw on a DBNull cell.
                If modMDIStype(mTFind) = "ALL" Then
                    Dim dateField As String = If(meChallan, "chdate", "date")
                    Dim Query = From p In myDt
                                Let year = p.Field(Of DateTime)(dateField).Year
                                Let month = p.Field(Of DateTime)(dateField).Month
                                Group p By YearMonth = New With {year, month}
                                Into g = Group
                                Order By YearMonth.year, YearMonth.month
                                Select mth = YearMonth.month, yr = YearMonth.year,
                                    cash = g.Sum(Function(p) p.Field(Of Double)("cash")),
                                    credit = g.Sum(Function(p) p.Field(Of Double)("final"))

                    If myDt.Rows.Count > 0 Then
                        Chart1.Legends.Add("Legend1")
                        Chart1.ChartAreas(0).AxisX.Title = "MONTH"
                        Chart1.ChartAreas(0).AxisY.Title = "VALUE"
                        Chart1.Series.Add("Cash")
                        Chart1.Series.Add("Credit")

                        ' x is a running point number starting at 1, not the month. Point index
                        ' x-1 is therefore the point just added, and its axis label carries the
                        ' three-letter month name, e.g. month 3 gives "Mar".
                        Dim x As Integer = 1
                        For Each item In Query
                            xVal = Mid(MonthName(IIf(Val(item.mth) > 12, Val(item.mth) - 12, item.mth)), 1, 3)
                            Chart1.Series("Cash").Points.AddXY(x, item.cash)
                            Chart1.Series("Credit").Points.AddXY(x, item.credit)
                            ' Labels are set only on the Credit points. Both series share the same
                            ' x values, so the axis shows each label under both bars.
                            Chart1.Series("Credit").Points(x - 1).AxisLabel = xVal
                            x = x + 1
                        Next
                        tabGraph.Focus()
                    End If
                Else
                    ' For one type, the database does the grouping instead. Bill mode counts only
                    ' rows with a non-empty vcn, and challan mode only rows with a non-empty
                    ' challan, grouped on date or chdate to match.
                    Dim Conn As OleDbConnection = New OleDbConnection
                    Conn.ConnectionString = CompanyModule.connectionString
                    Conn.Open()
                    Dim fSql As String = String.Empty
                    If meChallan = False Then
                        ' The query has no ORDER BY, so points follow the row order the provider
                        ' returns.
                        fSql = "Select sum(cash) as cash,sum(final) as credit,month(date) as mth,year(date) as yr from mdis where mdis.vcn <> '' and mdis.type=? group by year(date),month(date) "
                    Else
                        fSql = "Select sum(cash) as cash,sum(final) as credit,month(chdate) as mth,year(chdate) as yr from mdis where mdis.challan <> '' and mdis.type=? group by year(chdate),month(chdate) "
                    End If
                    Dim Fda As OleDbDataAdapter = New OleDbDataAdapter(fSql, Conn)
                    ' The type code is trimmed before binding, so padded codes still match
                    ' mdis.type.
                    Fda.SelectCommand.Parameters.AddWithValue("?", Trim(modMDIStype(mTFind)))
                    Dim FDS As DataSet = New DataSet
                    Fda.Fill(FDS, "mdis")
                    Conn.Close()

                    If FDS.Tables("mdis").Rows.Count > 0 Then
                        Chart1.Legends.Add("Legend1")
                        Chart1.ChartAreas(0).AxisX.Title = "MONTH"
                        Chart1.ChartAreas(0).AxisY.Title = "VALUE"
                        Chart1.Series.Add("Cash")
                        Chart1.Series.Add("Credit")

                        Dim x As Integer = 1
                        For Each fRow As DataRow In FDS.Tables("mdis").Rows
                            xVal = Mid(MonthName(IIf(Val(fRow("mth")) > 12, Val(fRow("mth")) - 12, fRow("mth"))), 1, 3)
                            ' The y value is passed as a one-element object array, the params form
                            ' AddXY takes for several y values.
                            Chart1.Series("Cash").Points.AddXY(x, New Object() {fRow("cash")})
                            Chart1.Series("Credit").Points.AddXY(x, New Object() {fRow("credit")})
                            Chart1.Series("Credit").Points(x - 1).AxisLabel = xVal
                            x = x + 1
                        Next
                        tabGraph.Focus()
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure is shown as a message box, and the chart may be left partly built.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub cmbGraphStyle_TextChanged(sender As Object, e As EventArgs) Handles cmbGraphStyle.TextChanged
        ' Any text other than exactly "2D" turns on the 3D style.
        If cmbGraphStyle.Text = "2D" Then
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            DGV.Focus()
        Else
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The graph-style combo is visible only while the graph tab is active; tabGraph_Enter below
    ''' shows it again.
    ''' </summary>
    Private Sub tabParty_Enter(sender As Object, e As EventArgs) Handles tabParty.Enter
        DGV.Focus()
        cmbGraphStyle.Visible = False
    End Sub

    Private Sub tabGraph_Enter(sender As Object, e As EventArgs) Handles tabGraph.Enter
        DGV.Focus()
        cmbGraphStyle.Visible = True
    End Sub

    ''' <summary>
    ''' Escape from any menu button closes the menu and its shadow and gives control back to the
    ''' search panel and grid.
    ''' </summary>
    Private Sub btnMenu_KeyDown(sender As Object, e As KeyEventArgs) Handles btnEmailSoft.KeyDown, btnSaveSoft.KeyDown, btnPrintLabel.KeyDown, btnEmailCSV.KeyDown, btnSaveCSV.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelMenu.Visible = False
            panelShadow.Visible = False
            panelSearch.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' sender is typed Object, so these colour changes depend on late binding.
    ''' </summary>
    Private Sub btnMenu_Enter(sender As Object, e As EventArgs) Handles btnEmailSoft.Enter, btnSaveSoft.Enter, btnPrintLabel.Enter, btnEmailCSV.Enter, btnSaveCSV.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Green
    End Sub

    Private Sub btnMenu_Leave(sender As Object, e As EventArgs) Handles btnEmailSoft.Leave, btnSaveSoft.Leave, btnPrintLabel.Leave, btnEmailCSV.Leave, btnSaveCSV.Leave
        sender.ForeColor = Color.Navy
        sender.BackColor = Color.White
    End Sub

    Private Sub txtFiltDateFrom_Validating(sender As Object, e As CancelEventArgs) Handles txtFiltDateFrom.Validating
        Dim dateVal As Date
        ' Only the exact dd-MM-yyyy pattern is accepted. Passing Nothing as the provider means the
        ' current culture is used for parsing.
        Dim validDate As Boolean = Date.TryParseExact(txtFiltDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dateVal)

        ' Cancelling the event keeps focus in the box until a parseable date is typed.
        If Not validDate Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtFiltDateFrom.Focus()
            Exit Sub
        Else
            ' The date passes through Check_DateFromValidated and is written back in the same
            ' format, so the box always holds the adjusted value.
            dateVal = transactionmodule.Check_DateFromValidated(dateVal)
            txtFiltDateFrom.Text = Format(dateVal, "dd-MM-yyyy")
            ' Keeps the range ordered. If the from-date is the 15th and the to-date the 10th of
            ' the same month, the to-date becomes the 15th. Here an unparseable to-date text
            ' throws out of the handler, while the txtDateFrom version below catches that case.
            If Convert.ToDateTime(txtFiltDateFrom.Text, DateCulture) > Convert.ToDateTime(txtFiltDateTo.Text, DateCulture) Then
                txtFiltDateTo.Text = txtFiltDateFrom.Text
            End If
        End If
    End Sub

    Private Sub txtFiltDateFrom_Validated(sender As Object, e As EventArgs) Handles txtFiltDateFrom.Validated
        ' The flag is only ever set to True in this code; none of these handlers clears it.
        dateValidated = True
    End Sub

    Private Sub txtFiltDateTo_Validating(sender As Object, e As CancelEventArgs) Handles txtFiltDateTo.Validating
        Dim dateVal As Date

        Dim validDate As Boolean = Date.TryParseExact(txtFiltDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dateVal)
        If Not validDate Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtFiltDateTo.Focus()
            Exit Sub
        Else
            ' The to-date check also receives the parsed from-date, so the from box must hold a
            ' parseable date at this point.
            dateVal = transactionmodule.Check_DateToValidated(dateVal, Convert.ToDateTime(txtFiltDateFrom.Text, DateCulture))
            txtFiltDateTo.Text = Format(dateVal, "dd-MM-yyyy")
        End If

    End Sub

    Private Sub txtFiltDateTo_Validated(sender As Object, e As EventArgs) Handles txtFiltDateTo.Validated
        dateValidated = True
    End Sub

    Private Sub txtDateFrom_Validated1(sender As Object, e As EventArgs) Handles txtDateFrom.Validated
        dateValidated = True
    End Sub

    Private Sub txtDateFrom_Validating1(sender As Object, e As CancelEventArgs) Handles txtDateFrom.Validating
        Dim dateVal As Date
        Dim validDate As Boolean = Date.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dateVal)

        If Not validDate Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateFrom.Focus()
            Exit Sub
        Else
            dateVal = transactionmodule.Check_DateFromValidated(dateVal)
            txtDateFrom.Text = Format(dateVal, "dd-MM-yyyy")

            ' Any conversion failure, such as an empty to-date box, is ignored and the to-date is
            ' left unchanged.
            Try
                If Convert.ToDateTime(txtDateFrom.Text, DateCulture) > Convert.ToDateTime(txtDateTo.Text, DateCulture) Then
                    txtDateTo.Text = txtDateFrom.Text
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub


    Private Sub txtDateTo_Validated1(sender As Object, e As EventArgs) Handles txtDateTo.Validated
        dateValidated = True
    End Sub

    Private Sub txtDateTo_Validating1(sender As Object, e As CancelEventArgs) Handles txtDateTo.Validating
        Dim dateVal As Date

        Dim validDate As Boolean = Date.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dateVal)
        If Not validDate Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateTo.Focus()
            Exit Sub
        Else
            ' Same rules as the filter to-date: the from-date text is converted with DateCulture
            ' before the check.
            dateVal = transactionmodule.Check_DateToValidated(dateVal, Convert.ToDateTime(txtDateFrom.Text, DateCulture))
            txtDateTo.Text = Format(dateVal, "dd-MM-yyyy")
        End If

    End Sub

    ''' <summary>
    ''' Builds one row per ticked grid row, copying codep, challan and the grid's type column, which
    ''' is stored as ltype. countChallan is reset first and ends equal to the returned table's row
    ''' count.
    ''' </summary>
    Private Function Get_dt_for_ChallanToBill() As DataTable
        Dim dtC As New DataTable
        dtC.Columns.Add("codep")
        dtC.Columns.Add("challan")
        dtC.Columns.Add("ltype")
        countChallan = 0
        For Each R As DataGridViewRow In DGV.Rows
            If R.Cells("check").Value = True Then
                dtC.Rows.Add()
                Dim cR As DataRow = dtC.Rows(dtC.Rows.Count - 1)
                cR("codep") = R.Cells("codep").Value
                cR("challan") = R.Cells("challan").Value
                cR("ltype") = R.Cells("type").Value
                countChallan += 1
            End If
        Next
        Return dtC
    End Function

    Private Sub btnSaveCSV_Click(sender As Object, e As EventArgs) Handles btnSaveCSV.Click
        ' The form is disabled and enabled again at once; the net effect is to close the menu and
        ' return focus to the grid.
        Me.Enabled = False
        panelMenu.Visible = False
        panelShadow.Visible = False
        Me.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub
End Class
