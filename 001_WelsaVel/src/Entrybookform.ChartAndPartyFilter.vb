' Draws a month-by-month debit and credit chart for the entry book and runs the keys and colours
' of the filter panel's text boxes. DesignChart picks one of three query shapes from meLoadAs,
' binds the date range and fills a DataSet. It then lays the months out with April in slot 1 and
' March in slot 12. The five filter boxes share one set of enter, leave, key and keypress
' handlers. Enter on a box whose value is not "All" opens a multiselect picker and disables this
' form, while PageDown, or Enter in certain cases, reloads the list through loadlistOf_entrybooks
' and closes the panel.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Drawing.Bitmap

Partial Friend Class Entrybookform
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The chart is cleared first, so when the query returns no rows the chart is left with no
    ''' series and no legend.
    ''' </summary>
    Public Sub DesignChart()
        Try
            Chart1.Series.Clear()
            Chart1.Legends.Clear()

            Dim subQuery As String
            subQuery = String.Empty

            ' In "ALL" mode the WHERE clause is a fixed list of book and Dr/Cr pairs, and only the
            ' two dates are bound.
            If meLoadAs = "ALL" Then

                subQuery = "Select sum(v.debit) as cash," &
                            "sum(v.credit) as credit," &
                            "month(v.E_date) as mth from vouchers as v" &
                            " where ((v.book = 'R' AND v.cd = 'Cr')" &
                            " OR (v.book = 'J' AND v.cd = 'Dr')" &
                            " OR (v.book = 'P' AND v.cd = 'Dr') " &
                            " OR (v.book = 'C' AND v.cd = 'Dr') " &
                            " OR (v.book = 'D' AND v.cd = 'Cr') " &
                            " OR (v.book = 'E' AND v.cd = 'Dr') " &
                            " OR (v.book = 'S' AND v.cd = 'Dr') " &
                            " OR (v.book = 'A' AND v.cd = 'Cr')" &
                            ") AND v.e_Date>=? AND v.e_Date<=? group by month(v.E_date)"

            ElseIf meLoadAs = "selected" Then

                ' In "selected" mode the text of myDrCr is placed into the WHERE clause as it
                ' stands, so it has to be a complete boolean expression.
                subQuery = "Select sum(v.debit) as cash," &
                            "sum(v.credit) as credit," &
                            "month(v.E_date) as mth " &
                            "from vouchers as v " &
                            "where (" & myDrCr & ") AND v.e_Date>=? AND v.e_Date<=? " &
                            "group by month(v.E_date)"


            Else

                ' Any other meLoadAs value is used as the book code, and myDrCr as the Dr/Cr side.
                subQuery = "Select sum(v.debit) as cash," &
                           "sum(v.credit) as credit," &
                           "month(v.E_date) as mth " &
                           "from vouchers as v " &
                           "where v.book = ? " &
                           "AND v.cd = ? " &
                           "AND v.e_Date>=? AND v.e_Date<=? group by month(v.E_date)"


            End If

            Dim conmis As New OleDbConnection
            conmis.ConnectionString = connectionString
            conmis.Open()

            Dim cmdmis As New OleDbCommand
            cmdmis.Connection = conmis
            cmdmis.CommandText = subQuery
            ' OleDb binds parameters by position, so they are added in the order the "?" marks
            ' appear: book, cd, then the from and to dates.
            If meLoadAs <> "ALL" AndAlso meLoadAs <> "selected" Then
                cmdmis.Parameters.AddWithValue("@book", If(meLoadAs, String.Empty))
                cmdmis.Parameters.AddWithValue("@cd", If(myDrCr, String.Empty))
            End If
            cmdmis.Parameters.AddWithValue("@fDate", myFromDate)
            cmdmis.Parameters.AddWithValue("@tDate", myToDate)

            Dim dtmis As New OleDbDataAdapter(cmdmis)

            Dim dsmis As New DataSet
            ' The Finally block closes the connection even when Fill throws; the outer Catch then
            ' shows the error.
            Try
                dtmis.Fill(dsmis, "mdis")
            Finally
                conmis.Close()
            End Try

            Chart1.ChartAreas(0).BackColor = colorMybaseBack
            Chart1.ForeColor = colorMybaseTextFore

            With Chart1.ChartAreas(0)
                .AxisX.Interval = 1
                .AxisX.Title = "Month"
                .AxisY.Title = "Units"
            End With

            Dim y As Boolean
            Dim j As Integer

            If dsmis.Tables("mdis").Rows.Count > 0 Then
                Chart1.Legends.Add("Legend1")
                Chart1.Legends("Legend1").BorderColor = Color.Black

                Chart1.Series.Add("Debit")
                Chart1.Series.Add("Credit")

                Chart1.Series(0).BackGradientStyle = DataVisualization.Charting.GradientStyle.TopBottom

                y = False
                ' Slot j shows month j+3 for j 1 to 9 and month j-9 for j 10 to 12. For example,
                ' j=1 matches mth 4 (Apr) and j=10 matches mth 1 (Jan).
                For j = 1 To 12
                    For Each rs As DataRow In dsmis.Tables("mdis").Rows
                        ' j+3 runs from 4 to 15, so this branch can only match months 4 to 12,
                        ' while the next branch, with j-9 running from -8 to 3, covers months 1 to
                        ' 3.
                        If rs("mth") = j + 3 And rs("mth") > 3 Then
                            Chart1.Series(0).Points.AddXY(j, rs("cash"))
                            Chart1.Series(1).Points.AddXY(j, rs("Credit"))
                            ' Only the debit series gets the axis label. Points(j-1) is valid
                            ' because each slot adds exactly one point to each series.
                            Chart1.Series(0).Points(j - 1).AxisLabel = Mid(MonthName(j + 3), 1, 3)
                            y = True
                            Exit For
                        ElseIf rs("mth") = j - 9 And rs("mth") < 4 Then
                            Chart1.Series(0).Points.AddXY(j, rs("cash"))
                            Chart1.Series(1).Points.AddXY(j, rs("Credit"))
                            Chart1.Series(0).Points(j - 1).AxisLabel = Mid(MonthName(j - 9), 1, 3)
                            y = True
                            Exit For
                        End If
                        ' y is reset after every row that does not match, so after the loop it is
                        ' True only if the Exit For above was taken.
                        y = False
                    Next
                    ' A missing month still gets zero points, which keeps point index j-1 in step
                    ' with slot j for the label colours below.
                    If y = False Then
                        Chart1.Series(0).Points.AddXY(j, 0)
                        Chart1.Series(1).Points.AddXY(j, 0)
                    End If

                    Chart1.Series(0).Points(j - 1).LabelBackColor = Color.Blue
                    Chart1.Series(0).Points(j - 1).LabelForeColor = Color.White

                    Chart1.Series(1).Points(j - 1).LabelBackColor = Color.Red
                    Chart1.Series(1).Points(j - 1).LabelForeColor = Color.White

                Next

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    Private Sub tabDetail_Enter(sender As Object, e As EventArgs)
        DGV.Focus()
        cmbGraphStyle.Visible = False
    End Sub

    Private Sub tabGraph_Enter(sender As Object, e As EventArgs)
        DGV.Focus()
        cmbGraphStyle.Visible = True
    End Sub

    ''' <summary>
    ''' Any text other than exactly "2D" turns the 3D view on.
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
    ''' sender is used late-bound, so the handler works for any of the five boxes.
    ''' </summary>
    Private Sub txtFilt_Enter(sender As Object, e As EventArgs) Handles TxtEntryBy.Enter, txtFiltCity.Enter, txtFiltParty.Enter, txtFiltRout.Enter, txtFiltArea.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub txtFiltParty_Leave(sender As Object, e As EventArgs) Handles TxtEntryBy.Leave, txtFiltCity.Leave, txtFiltParty.Leave, txtFiltRout.Leave, txtFiltArea.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = panelFilter.BackColor
    End Sub

    Private Sub txtFiltParty_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtEntryBy.KeyDown, txtFiltCity.KeyDown, txtFiltParty.KeyDown, txtFiltRout.KeyDown, txtFiltArea.KeyDown

        Select Case e.KeyCode
            Case Keys.Escape
                panelFilter.Visible = False
                panelPrintShadow.Visible = False
                panelFooter.Enabled = True
                panelHeader.Enabled = True
                DGV.Enabled = True
                DGV.Focus()

            Case Keys.Enter
                ' "All" means no filter, so no picker is opened.
                If sender.Text <> "All" Then
                    Select Case sender.Name
                        Case txtFiltParty.Name
                            real = "All"
                            ShadowForm.Close()
                            ShadowForm.Show()
                            ' Each party picker is a new ledgerform kept in the next slot of
                            ' newLedgerForm.
                            ledIndex = ledIndex + 1
                            newLedgerForm(ledIndex) = New ledgerform()
                            newLedgerForm(ledIndex).meLoadAs = "multiselect"
                            newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
                            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                            newLedgerForm(ledIndex).saveformload(Trim(real))
                            newLedgerForm(ledIndex).DGV.Focus()

                            ' This form is disabled while the picker form is open.
                            Me.Enabled = False

                        Case txtFiltCity.Name
                            ShadowForm3.Close()
                            ShadowForm3.Show()
                            StationForm.meLoadAs = "multiselect"
                            StationForm.meLoadFrom = Me.Name.ToString
                            ShadowForm3.ShadoAlign(StationForm)
                            StationForm.DGV.Focus()
                            Me.Enabled = False

                        Case txtFiltArea.Name
                            ShadowForm2.Close()
                            ShadowForm2.Show()
                            AreaListForm.meLoadAs = "multiselect"
                            AreaListForm.meLoadFrom = Me.Name.ToString
                            ShadowForm2.ShadoAlign(AreaListForm)
                            AreaListForm.DGV.Focus()
                            Me.Enabled = False

                        Case txtFiltRout.Name
                            ShadowForm2.Close()
                            ShadowForm2.Show()
                            RouteListForm.meLoadAs = "multiselect"
                            RouteListForm.meLoadFrom = Me.Name.ToString
                            ShadowForm2.ShadoAlign(RouteListForm)
                            RouteListForm.DGV.Focus()
                            Me.Enabled = False

                        ' The entry-by box has no picker, so Enter applies the filter straight
                        ' away.
                        Case TxtEntryBy.Name
                            loadlistOf_entrybooks()
                            panelFilter.Visible = False
                            panelPrintShadow.Visible = False
                            panelFooter.Enabled = True
                            panelHeader.Enabled = True
                            DGV.Enabled = True
                            DGV.Focus()

                    End Select

                Else
                    ' TabIndex 4 is treated as the last box: Enter on it applies the filters, and
                    ' on any other box Enter moves to the next field.
                    If sender.TabIndex = 4 Then
                        loadlistOf_entrybooks()
                        panelFilter.Visible = False
                        panelPrintShadow.Visible = False
                        panelFooter.Enabled = True
                        panelHeader.Enabled = True
                        DGV.Enabled = True
                        DGV.Focus()
                    Else
                        SendKeys.Send("{Tab}")
                    End If

                End If


            ' PageDown applies the filters from any box, whatever its value.
            Case Keys.PageDown
                loadlistOf_entrybooks()
                panelFilter.Visible = False
                panelPrintShadow.Visible = False
                panelFooter.Enabled = True
                panelHeader.Enabled = True
                DGV.Enabled = True
                DGV.Focus()

            Case Keys.Up
                ' Up moves back one field, except on the box with TabIndex 0.
                If sender.TabIndex <> 0 Then
                    SendKeys.Send("+{Tab}")
                End If

        End Select

    End Sub

    Private Sub txtFiltParty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtEntryBy.KeyPress, txtFiltCity.KeyPress, txtFiltParty.KeyPress, txtFiltRout.KeyPress, txtFiltArea.KeyPress
        If sender.Name = TxtEntryBy.Name Then
            ' The entry-by box cycles through the values in EntryByList, and the other boxes
            ' through "All" and "Selected".
            ChangeTextForAll(Me, Asc(e.KeyChar), sender, EntryByList)
        Else
            ChangeTextForAll(Me, Asc(e.KeyChar), sender, "All,Selected")
        End If
    End Sub


End Class
