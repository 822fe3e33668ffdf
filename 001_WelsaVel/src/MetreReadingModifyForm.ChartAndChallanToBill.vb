' Adds print-format selection, a monthly cash/credit chart, date-box validation and challan row
' collection to the reading modify form. The format lookup and the chart both depend on
' modMDIStype(mTFind) and meChallan, so their results change with the list type and with whether
' challans or bills are shown. Each date box follows the same steps: a strict dd-MM-yyyy parse, a
' pass through a Check_ helper, a rewrite of the text, and then dateValidated is set in the
' matching Validated handler. The menu buttons share handlers for highlight colours and for
' closing the menu with Escape.
Imports System.ComponentModel

Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the DEFAULT mdoc row for the current list type and stores its name, type and
    ''' details in the format fields. It then opens either the format list or the format designer,
    ''' or else the ONLYFORSOFT form. Nothing happens unless currentuserID is 1.
    ''' </summary>
    Public Sub Format_Direct_Call()
        If currentuserID = 1 Then
            Dim mSno As Integer = 0
            ' Bills map the type letters to odd sno values from 1 to 15, and challans map them to
            ' even values from 2 to 16. Challans also accept L, D, V and X, which map to 17, 18,
            ' 20 and 21. An unmatched letter leaves mSno at 0.
            If Not meChallan Then
                If modMDIStype(mTFind) = "S" Then
                    mSno = 1
                ElseIf modMDIStype(mTFind) = "P" Then
                    mSno = 3
                ElseIf modMDIStype(mTFind) = "R" Then
                    mSno = 5
                ElseIf modMDIStype(mTFind) = "B" Then
                    mSno = 7
                ElseIf modMDIStype(mTFind) = "W" Then
                    mSno = 9
                ElseIf modMDIStype(mTFind) = "Q" Then
                    mSno = 11
                ElseIf modMDIStype(mTFind) = "O" Then
                    mSno = 13
                ElseIf modMDIStype(mTFind) = "C" Then
                    mSno = 15
                End If
            Else
                If modMDIStype(mTFind) = "S" Then
                    mSno = 2
                ElseIf modMDIStype(mTFind) = "P" Then
                    mSno = 4
                ElseIf modMDIStype(mTFind) = "R" Then
                    mSno = 6
                ElseIf modMDIStype(mTFind) = "B" Then
                    mSno = 8
                ElseIf modMDIStype(mTFind) = "W" Then
                    mSno = 10
                ElseIf modMDIStype(mTFind) = "Q" Then
                    mSno = 12
                ElseIf modMDIStype(mTFind) = "O" Then
                    mSno = 14
                ElseIf modMDIStype(mTFind) = "C" Then
                    mSno = 16
                ElseIf modMDIStype(mTFind) = "L" Then
                    mSno = 17
                ElseIf modMDIStype(mTFind) = "D" Then
                    mSno = 18
                ElseIf modMDIStype(mTFind) = "V" Then
                    mSno = 20
                ElseIf modMDIStype(mTFind) = "X" Then
                    mSno = 21
                End If
            End If

            Dim cn As New OleDb.OleDbConnection
            cn.ConnectionString = CompanyModule.connectionString
            cn.Open()

            ' Fetches at most the one DEFAULT row for that sno. When no row matches, fType, fName,
            ' FormatName, formatTyp and FormatDetail keep their earlier values.
            Dim Str As String = "select * from mdoc where frmtype='DEFAULT' and sno = ? order by sno"
            Dim oDA = New OleDb.OleDbDataAdapter(Str, cn)
            oDA.SelectCommand.Parameters.AddWithValue("?", mSno)
            Dim oDs As New DataSet
            oDA.Fill(oDs, "mdoc")
            cn.Close()
            If oDs.Tables("mdoc").Rows.Count > 0 Then
                fType = oDs.Tables("mdoc").Rows(0).Item("misc2").ToString
                fName = oDs.Tables("mdoc").Rows(0).Item("frmname").ToString
                FormatName = fName
                formatTyp = fType
                FormatDetail = oDs.Tables("mdoc").Rows(0).Item("details").ToString
            End If
            ' The format path runs only when currentuserNAMEformatPASS equals the user name
            ' followed by "Pass". Both branches disable this form while another form is on screen.
            If currentuserNAMEformatPASS = currentuserNAME & "Pass" Then
                If Setting.PrintFormatAsk = "Y" Then
                    FormatListForm.meLoadAs = Name
                    FormatListForm.Show()
                    FormatListForm.DGV.Focus()
                Else
                    ' Closing and then showing ShadowForm resets the overlay before the designer
                    ' is aligned over it. The designer gets the caller, the challan flag, the
                    ' heading, the type and the date range before DirectCall, so it has the whole
                    ' context when it runs.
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
    ''' <summary>
    ''' Draws one Cash and one Credit point per year-month on Chart1. The ALL list totals the rows
    ''' already loaded in myDt. Any other type queries mdis, filtered by that type. Any exception is
    ''' shown in a message box.
    ''' </summary>
    Public Sub DesignChart()

        Try
            If myDt.Rows.Count > 0 Then
                ' Drops the last four characters of the heading and adds " GRAPH". For example,
                ' "SALES LIST" becomes "SALES" and then "SALES GRAPH". A heading shorter than four
                ' characters makes Mid throw, which lands in the Catch.
                tabGraph.Text = Trim(Mid(modifyTranHeading(mTFind), 1, Len(modifyTranHeading(mTFind)) - 4)) & " " & "GRAPH"
                Chart1.Series.Clear()
                Chart1.Legends.Clear()
                If modMDIStype(mTFind) = "ALL" Then

                    ' Challans are grouped by chdate and bills by date. Each group sums the cash
                    ' column as cash and the final column as credit, ordered by year and then
                    ' month.
                    Dim edf As String = If(meChallan, "chdate", "date")
                    Dim dFiltered = From p In myDt
                                Let year = p.Field(Of Date)(edf).Year
                                Let month = p.Field(Of Date)(edf).Month
                                Group p By YearMonth = New With {Key year, Key month}
                                    Into g = Group
                                    Order By YearMonth.year, YearMonth.month
                                    Select New With {.mth = YearMonth.month, .yr = YearMonth.year, .cash = g.Sum(Function(p) p.Field(Of Double)("cash")), .credit = g.Sum(Function(p) p.Field(Of Double)("final"))}

                    If myDt.Rows.Count > 0 Then
                        Chart1.Legends.Add("Legend1")

                        Chart1.ChartAreas(0).AxisX.Title = "MONTH"
                        Chart1.ChartAreas(0).AxisY.Title = "VALUE"

                        Chart1.Series.Add("Cash")
                        Chart1.Series.Add("Credit")
                        ' X values are running sequence numbers rather than month numbers, so
                        ' months with no rows leave no gap. The month label is put on the Credit
                        ' point at index dc - 1. The third group, for example, gets X = 3 and
                        ' index 2.
                        Dim dc As Integer = 1


                        For Each row2 In dFiltered

                            ' Takes the first three letters of the month name, so month 3 gives
                            ' "Mar". Values above 12 are brought back by subtracting 12 before
                            ' MonthName is called.
                            Dim str As String = Mid(MonthName(IIf(Val(row2.mth) > 12, Val(row2.mth) - 12, row2.mth)), 1, 3)
                            Chart1.Series("Cash").Points.AddXY(dc, row2.cash)
                            Chart1.Series("Credit").Points.AddXY(dc, row2.credit)
                            Chart1.Series("Credit").Points(dc - 1).AxisLabel = str
                            dc += 1
                        Next
                        tabGraph.Focus()
                    End If

                Else

                    Dim cn As New OleDb.OleDbConnection
                    cn.ConnectionString = CompanyModule.connectionString
                    cn.Open()

                    Dim qstr As String = String.Empty
                    If Not meChallan Then
                        ' Only rows with a non-empty vcn (bills) or challan (challans) count.
                        ' There is no ORDER BY, so the points follow the order in which the rows
                        ' come back.
                        qstr = "Select sum(cash) as cash,sum(final) as credit,month(date) as mth,year(date) as yr from mdis where mdis.vcn <> '' and mdis.type=? group by year(date),month(date) "
                    Else
                        qstr = "Select sum(cash) as cash,sum(final) as credit,month(chdate) as mth,year(chdate) as yr from mdis where mdis.challan <> '' and mdis.type=? group by year(chdate),month(chdate) "
                    End If
                    Dim oDA = New OleDb.OleDbDataAdapter(qstr, cn)
                    ' OleDb binds ? placeholders by position, so this single value fills the one
                    ' type filter. The type is trimmed before it is bound.
                    oDA.SelectCommand.Parameters.AddWithValue("?", Trim(modMDIStype(mTFind)))
                    Dim OdS As New DataSet
                    oDA.Fill(OdS, "mdis")
                    cn.Close()

                    If OdS.Tables("mdis").Rows.Count > 0 Then
                        Chart1.Legends.Add("Legend1")

                        Chart1.ChartAreas(0).AxisX.Title = "MONTH"
                        Chart1.ChartAreas(0).AxisY.Title = "VALUE"

                        Chart1.Series.Add("Cash")
                        Chart1.Series.Add("Credit")
                        Dim dc As Integer = 1
                        For Each row2 As DataRow In OdS.Tables("mdis").Rows

                            Dim str As String = Mid(MonthName(IIf(Val(row2("mth")) > 12, Val(row2("mth")) - 12, row2("mth"))), 1, 3)
                            Chart1.Series("Cash").Points.AddXY(dc, row2("cash"))
                            Chart1.Series("Credit").Points.AddXY(dc, row2("credit"))
                            Chart1.Series("Credit").Points(dc - 1).AxisLabel = str
                            dc += 1

                        Next
                        tabGraph.Focus()
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The text "2D" turns 3D off, and any other text turns it on. Focus then goes back to the
    ''' grid.
    ''' </summary>
    Private Sub cmbGraphStyle_TextChanged(sender As Object, e As EventArgs) Handles cmbGraphStyle.TextChanged
        If cmbGraphStyle.Text = "2D" Then
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            DGV.Focus()
        Else
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = True
            DGV.Focus()
        End If

    End Sub
    ''' <summary>
    ''' The graph style combo is visible only while the graph tab is active.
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
    ''' Escape hides the menu and its shadow panel, turns the search panel and the grid back on, and
    ''' returns focus to the grid.
    ''' </summary>
    Private Sub btnMenu_KeyDown(sender As Object, e As KeyEventArgs) Handles btnPrintLabel.KeyDown, btnSaveSoft.KeyDown, btnEmailSoft.KeyDown, btnSaveCSV.KeyDown, btnEmailCSV.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelMenu.Visible = False
            panelShadow.Visible = False
            panelSearch.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The sender is used late-bound, so any control in the Handles list gets the green highlight
    ''' when it gains focus.
    ''' </summary>
    Private Sub btnMenu_Enter(sender As Object, e As EventArgs) Handles btnPrintLabel.Enter, btnSaveSoft.Enter, btnEmailSoft.Enter, btnSaveCSV.Enter, btnEmailCSV.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Green
    End Sub
    Private Sub btnMenu_Leave(sender As Object, e As EventArgs) Handles btnPrintLabel.Leave, btnSaveSoft.Leave, btnEmailSoft.Leave, btnSaveCSV.Leave, btnEmailCSV.Leave
        sender.ForeColor = Color.Navy
        sender.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Only the dd-MM-yyyy form is accepted. A failed parse cancels validation, so focus stays in
    ''' the box. A valid date goes through Check_DateFromValidated and is written back in the same
    ''' format.
    ''' </summary>
    Private Sub txtFiltDateFrom_Validating(sender As Object, e As CancelEventArgs) Handles txtFiltDateFrom.Validating
        Dim vDate As Date
        If Not Date.TryParseExact(txtFiltDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, vDate) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtFiltDateFrom.Focus()
        Else
            vDate = Check_DateFromValidated(vDate)
            txtFiltDateFrom.Text = Format(vDate, "dd-MM-yyyy")
            ' Keeps the range in order. Entering 15-04-2024 as the start while the end is
            ' 10-04-2024 moves the end to 15-04-2024.
            If Convert.ToDateTime(txtFiltDateFrom.Text, DateCulture) > Convert.ToDateTime(txtFiltDateTo.Text, DateCulture) Then txtFiltDateTo.Text = txtFiltDateFrom.Text
        End If
    End Sub
    ''' <summary>
    ''' Set only after Validating has passed without cancelling.
    ''' </summary>
    Private Sub txtFiltDateFrom_Validated(sender As Object, e As EventArgs) Handles txtFiltDateFrom.Validated
        dateValidated = True
    End Sub

    Private Sub txtFiltDateTo_Validating(sender As Object, e As CancelEventArgs) Handles txtFiltDateTo.Validating
        Dim vDate As Date
        If Not Date.TryParseExact(txtFiltDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, vDate) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtFiltDateTo.Focus()
        Else
            ' The start date is passed in so that Check_DateToValidated can judge the end date
            ' against it.
            vDate = Check_DateToValidated(vDate, Convert.ToDateTime(txtFiltDateFrom.Text, DateCulture))
            txtFiltDateTo.Text = Format(vDate, "dd-MM-yyyy")
        End If
    End Sub
    Private Sub txtFiltDateTo_Validated(sender As Object, e As EventArgs) Handles txtFiltDateTo.Validated
        dateValidated = True
    End Sub

    Private Sub txtDateFrom_Validated1(sender As Object, e As EventArgs) Handles txtDateFrom.Validated
        dateValidated = True
    End Sub
    Private Sub txtDateFrom_Validating1(sender As Object, e As CancelEventArgs) Handles txtDateFrom.Validating
        Dim vDate As Date
        If Not Date.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, vDate) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateFrom.Focus()
        Else
            vDate = Check_DateFromValidated(vDate)
            txtDateFrom.Text = Format(vDate, "dd-MM-yyyy")
            Try
                ' The Try swallows a conversion failure, such as an empty or unparseable end date.
                ' The start date has already been rewritten by then.
                If Convert.ToDateTime(txtDateFrom.Text, DateCulture) > Convert.ToDateTime(txtDateTo.Text, DateCulture) Then txtDateTo.Text = txtDateFrom.Text
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub txtDateTo_Validated1(sender As Object, e As EventArgs) Handles txtDateTo.Validated
        dateValidated = True
    End Sub

    Private Sub txtDateTo_Validating1(sender As Object, e As CancelEventArgs) Handles txtDateTo.Validating
        Dim vDate As Date
        If Not Date.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, vDate) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateTo.Focus()
        Else
            ' Judged against txtDateFrom. A start value that cannot be converted throws here.
            vDate = Check_DateToValidated(vDate, Convert.ToDateTime(txtDateFrom.Text, DateCulture))
            txtDateTo.Text = Format(vDate, "dd-MM-yyyy")
        End If
    End Sub
    ''' <summary>
    ''' Builds a table of the ticked grid rows. Each row holds codep, challan and the grid's type
    ''' cell, stored as ltype. countChallan is reset to 0 and then counts the rows added, so it
    ''' always matches the table's row count.
    ''' </summary>
    Private Function Get_dt_for_ChallanToBill() As DataTable
        Dim dtChallan As New DataTable
        dtChallan.Columns.Add("codep")
        dtChallan.Columns.Add("challan")
        dtChallan.Columns.Add("ltype")
        countChallan = 0
        For Each dgvr As DataGridViewRow In DGV.Rows
            ' The late-bound comparison treats an empty check cell as unticked, so such rows are
            ' skipped.
            If dgvr.Cells("check").Value = True Then
                dtChallan.Rows.Add()
                With dtChallan.Rows(dtChallan.Rows.Count - 1)
                    .Item("codep") = dgvr.Cells("codep").Value
                    .Item("challan") = dgvr.Cells("challan").Value
                    .Item("ltype") = dgvr.Cells("type").Value
                End With
                countChallan += 1
            End If
        Next
        Return dtChallan
    End Function

    ''' <summary>
    ''' Hides the menu and shadow panels, then hands control back to the grid.
    ''' </summary>
    Private Sub btnSaveCSV_Click(sender As Object, e As EventArgs) Handles btnSaveCSV.Click
        Me.Enabled = False
        panelMenu.Visible = False
        panelShadow.Visible = False
        Me.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub

End Class
