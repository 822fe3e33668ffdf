' Prints payroll slips from the DGV_SALARY grid and runs a day-wise attendance import panel.
' Print_SalarySlip handles each printed page and keeps its place between pages in current_row and
' current_page. It draws up to four slips per page and resets both counters to 1 after the last
' page. GetImportFormat loads impFormatDt and builds the comma-separated txtFormatString, which
' btnImport_Click checks before opening the import panel and txtFormat_KeyPress passes on. The
' panel closes through either the import handler or the cancel handler, and both re-enable the
' header and footer panels that btnImport_Click disabled.
Partial Public Class wavesAdvancePayrollForm
    Inherits System.Windows.Forms.Form

#Region "PRINTING"

    Private Sub Print_SalarySlip(sender As Object, e As Printing.PrintPageEventArgs)
        Try

            Dim fnt As New Font("Courier New", 10)
            Dim fnt1 As New Font("Courier New", 8)
            Dim i As Integer
            ' x1 is used as the top of each slip's border rectangle, so it is a vertical position.
            ' Like the y values here, it holds the position for the first slip and grows by 288
            ' for each slip drawn.
            Dim x1 As Integer = 20
            Dim y1 As Integer = 70
            Dim x2 As Integer = 20
            Dim y2 As Integer = 97
            Dim y3 As Integer = 20
            ' x7 also serves as a y coordinate, for the first horizontal rule under the slip
            ' header.
            Dim x7 As Integer = 120
            Dim y7 As Integer = 160
            Dim x9, y9 As Integer
            x9 = 125
            y9 = 125
            Dim x8, y8 As Integer
            x8 = 20
            y8 = 170
            Dim y10 As Integer
            y10 = 145
            Dim y20 As Integer
            y20 = 200
            Dim y18 As Integer
            y18 = 287
            Dim x12, y12 As Integer
            x12 = 20
            y12 = 247
            Dim y22594 As Integer
            y22594 = 45

            ' current_row counts from 1 while grid rows count from 0, so the loop starts at index
            ' current_row - 1 and carries on from where the previous page stopped.
            For i = current_row - 1 To DGV_SALARY.Rows.Count - 1

                Dim pen1 As New Pen(Color.Black)
                pen1.DashStyle = Drawing.Drawing2D.DashStyle.Custom
                ' This assignment replaces the Custom style set just above, so the cut line is
                ' drawn dashed.
                pen1.DashStyle = Drawing.Drawing2D.DashStyle.Dash

                ' Each slip box is 787 wide and 248 tall. With the 288 step per slip, this leaves
                ' 40 units between boxes.
                Dim rect As New Rectangle(20, x1, 787, 248)

                e.Graphics.DrawRectangle(Pens.Black, rect)
                e.Graphics.DrawString(compname, New Font("Courier New", 16, FontStyle.Bold), Brushes.Black, 330, y3)
                e.Graphics.DrawString(companyadd, New Font("Courier New", 10, FontStyle.Bold), Brushes.Black, 300, y22594)
                e.Graphics.DrawString("Pay Slip For the Month : " & cmb_mnth.SelectedItem & ", " & cmb_year.SelectedItem, fnt, Brushes.Black, 20, y1)
                e.Graphics.DrawString("Emp. Code :", fnt, Brushes.Black, x2, y2)
                e.Graphics.DrawString("Emp. Name :", fnt, Brushes.Black, 220, y2)
                e.Graphics.DrawLine(Pens.Black, 20, x7, 807, x7)
                e.Graphics.DrawLine(Pens.Black, 20, y7, 807, y7)
                e.Graphics.DrawLine(Pens.Black, 20, y20, 807, y20)
                ' The dashed cut line is drawn in two pieces, 20 to 390 and 462 to 807. "CUT HERE"
                ' is written in the gap, 10 units above the line.
                e.Graphics.DrawLine(pen1, 20, y18, 390, y18)
                e.Graphics.DrawLine(pen1, 462, y18, 807, y18)
                e.Graphics.DrawString("CUT HERE", New Font("Courier New", 10, FontStyle.Italic), Brushes.Black, 390, y18 - 10)
                ' A PayrolCalc of "D" in either case selects the day-based layout, with columns
                ' for CL, EL, HD and Late. Any other value selects the hour-based layout, with
                ' hours worked and salary per hour. The employee name is drawn at x 500 in the day
                ' layout and at x 300 in the hour layout.
                If setupmodule.Setting.PayrolCalc = "D" Or setupmodule.Setting.PayrolCalc = "d" Then
                    e.Graphics.DrawString("Total", fnt, Brushes.Black, x9 - 105, y9)
                    e.Graphics.DrawString("Days", fnt, Brushes.Black, x8, y10)
                    e.Graphics.DrawString("Days", fnt, Brushes.Black, x9 - 5, y9)
                    e.Graphics.DrawString("Work", fnt, Brushes.Black, x9 - 5, y10)

                    e.Graphics.DrawString("Weekly Off", fnt, Brushes.Black, x8 + 170, y9)
                    e.Graphics.DrawString("Holidays", fnt, Brushes.Black, x8 + 275, y9)
                    e.Graphics.DrawString("Total Leaves", fnt, Brushes.Black, x8 + 365, y9)
                    e.Graphics.DrawString("CL", fnt, Brushes.Black, x8 + 365, y10)
                    e.Graphics.DrawString("EL", fnt, Brushes.Black, x8 + 390, y10)
                    e.Graphics.DrawString("HD", fnt, Brushes.Black, x8 + 415, y10)
                    e.Graphics.DrawString("Late", fnt, Brushes.Black, x8 + 440, y10)
                    e.Graphics.DrawString("Grs.Sal", fnt, Brushes.Black, x8 + 485, y9)
                    e.Graphics.DrawString("Dedct.", fnt, Brushes.Black, x8 + 565, y9)
                    e.Graphics.DrawString("Intn.", fnt, Brushes.Black, x8 + 625, y9)
                    e.Graphics.DrawString("Ext.", fnt, Brushes.Black, x8 + 680, y9)
                    e.Graphics.DrawString("Net.Sal", fnt, Brushes.Black, x8 + 725, y9)

                    e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("ECODE").Value, fnt, Brushes.Black, x2 + 130, y2)
                    e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("eNAME").Value, fnt, Brushes.Black, x2 + 480, y2)

                    e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("WDAY").Value, fnt, Brushes.Black, x8, y8)
                    e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("DWRK").Value, fnt, Brushes.Black, x8 + 100, y8)
                    e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("OFF").Value, fnt, Brushes.Black, x8 + 205, y8)
                    e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("HLD").Value, fnt, Brushes.Black, x8 + 310, y8)

                    e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("CL").Value, fnt, Brushes.Black, x8 + 370, y8)
                    e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("EL").Value, fnt, Brushes.Black, x8 + 395, y8)
                    e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("HD").Value, fnt, Brushes.Black, x8 + 420, y8)
                    e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("Late").Value, fnt, Brushes.Black, x8 + 445, y8)


                Else
                    e.Graphics.DrawString("Tot. Wrkng Days", fnt, Brushes.Black, x9 - 105, y9)
                    e.Graphics.DrawString("Weekly Off", fnt, Brushes.Black, x8 + 150, y9)
                    e.Graphics.DrawString("Holidays", fnt, Brushes.Black, x8 + 255, y9)
                    e.Graphics.DrawString("Hr.Wrked", fnt, Brushes.Black, x8 + 335, y9)
                    e.Graphics.DrawString("Sal./Hr", fnt, Brushes.Black, x8 + 415, y9)
                    e.Graphics.DrawString("Grs.Sal", fnt, Brushes.Black, x8 + 495, y9)
                    e.Graphics.DrawString("Dedct.", fnt, Brushes.Black, x8 + 565, y9)
                    e.Graphics.DrawString("Intn.", fnt, Brushes.Black, x8 + 625, y9)
                    e.Graphics.DrawString("Ext.", fnt, Brushes.Black, x8 + 680, y9)
                    e.Graphics.DrawString("Net.Sal", fnt, Brushes.Black, x8 + 725, y9)

                    e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("ECODE").Value, fnt, Brushes.Black, x2 + 130, y2)
                    e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("eNAME").Value, fnt, Brushes.Black, x2 + 280, y2)

                    e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("WDAY").Value, fnt, Brushes.Black, x8 + 70, y8)
                    e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("OFF").Value, fnt, Brushes.Black, x8 + 200, y8)
                    e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("HLD").Value, fnt, Brushes.Black, x8 + 290, y8)
                    e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("DWRK").Value, fnt, Brushes.Black, x8 + 350, y8)

                    e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("SALPH").Value, fnt, Brushes.Black, x8 + 420, y8)

                End If


                ' Gross, deduction, incentive, extra and net columns are printed in both layouts,
                ' and the net value gets a "/-" suffix.
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("GSAL").Value, fnt, Brushes.Black, x8 + 505, y8)
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("DED").Value, fnt, Brushes.Black, x8 + 570, y8)
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("INCEN").Value, fnt, Brushes.Black, x8 + 630, y8)
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("EXTRA").Value, fnt, Brushes.Black, x8 + 685, y8)
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("SAL").Value & "/-", fnt, Brushes.Black, x8 + 730, y8)


                e.Graphics.DrawString("Authorized Signatory", New Font("Courier New", 12, FontStyle.Bold), Brushes.Black, x12 + 10, y12)
                e.Graphics.DrawString("Employee's Signature", New Font("Courier New", 12, FontStyle.Bold), Brushes.Black, x12 + 560, y12)


                ' Every vertical position moves down 288 so the next slip lands below this one.
                ' For the second slip, the box top moves from 70 to 358 and the code/name row from
                ' 97 to 385.
                x1 = x1 + 288
                y3 = y3 + 288
                x7 = x7 + 288
                y7 = y7 + 288
                y9 = y9 + 288
                y8 = y8 + 288
                y12 = y12 + 288
                y22594 = y22594 + 288
                y2 = y2 + 288
                y18 = y18 + 288
                y1 = y1 + 288
                y20 = y20 + 288
                y10 = y10 + 288
                ' The test uses current_row before it is incremented, so a page ends after any row
                ' whose 1-based number is a multiple of 4. Starting at 1, rows 1 to 4 are drawn
                ' and current_row becomes 5, so the next page starts at grid index 4. If the grid
                ' runs out first, the loop just ends.
                If current_row Mod 4 = 0 Then
                    current_row += 1
                    Exit For
                Else
                    current_row += 1
                End If
            Next

            ' Whether more pages follow depends on tot_page, not on whether grid rows remain.
            ' After the last page both counters go back to 1, so a later print starts from the
            ' first row.
            If current_page = tot_page Then
                e.HasMorePages = False
                current_page = 1
                current_row = 1


            Else
                current_page += 1
                e.HasMorePages = True


            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

    Private Sub GetImportFormat()
        Dim con As New OleDb.OleDbConnection
        Try

            con.ConnectionString = connectionString
            con.Open()
            Dim cmd As New OleDb.OleDbCommand
            cmd = New OleDb.OleDbCommand
            cmd.Connection = con

            ' Only rows tagged PAYIMP are read as payroll import formats.
            cmd.CommandText = "select * from imMst where ufor='PAYIMP' "

            impFormatDt = New DataTable
            Dim da As OleDb.OleDbDataAdapter
            da = New OleDb.OleDbDataAdapter(cmd)
            da.Fill(impFormatDt)
            con.Close()
            txtFormatString = String.Empty
            For Each item As DataRow In impFormatDt.Rows
                ' A row whose mf3 is "YES" sets txtFormat. If several rows are marked, the last
                ' one read wins.
                If item.Item("mf3") = "YES" Then txtFormat.Text = item.Item("fname")
                txtFormatString &= item.Item("fname") & ","
            Next
            ' This drops the trailing comma: names A and B give "A,B," and then "A,B". With no
            ' rows the string stays empty, and btnImport_Click then shows a message instead of the
            ' panel.
            If txtFormatString.Length > 0 Then txtFormatString = Mid(txtFormatString, 1, Len(txtFormatString) - 1)
        Catch ex As Exception
        Finally
            ' Closing again here covers the case where Fill throws before the earlier Close.
            ' Closing a connection that is already closed has no effect.
            con.Close()
        End Try
    End Sub

    Private Sub txtFormat_Enter(sender As Object, e As EventArgs) Handles txtFormat.Enter, txtLMin.Enter, txtHMin.Enter
        ' sender is typed as Object, so these property sets are late-bound. The three import text
        ' boxes share this handler and the Leave handler below.
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub

    Private Sub txtFormat_Leave(sender As Object, e As EventArgs) Handles txtFormat.Leave, txtLMin.Leave, txtHMin.Leave
        sender.BackColor = Color.WhiteSmoke : sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtFormat_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFormat.KeyDown, txtHMin.KeyDown, txtLMin.KeyDown
        ' Escape acts like the cancel button. Enter and Up send Tab and Shift+Tab to move focus
        ' forward and back through the panel.
        If e.KeyCode = Keys.Escape Then
            btnImportDayWiseCancel_Click(btnImportDayWiseCancel, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub txtFormat_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFormat.KeyPress
        ' Passes the character code and the comma-separated format list. That list holds names
        ' only after GetImportFormat has run.
        setupmodule.ChangeTextForAll(Me, Asc(e.KeyChar), sender, txtFormatString)
    End Sub

    Private Sub btnImportDayWise_KeyDown(sender As Object, e As KeyEventArgs) Handles btnImportDayWise.KeyDown, btnImportDayWiseCancel.KeyDown
        If e.KeyCode = Keys.Escape Then btnImportDayWiseCancel_Click(btnImportDayWiseCancel, New System.EventArgs)
    End Sub

    Private Sub btnImportDayWise_Click(sender As Object, e As EventArgs) Handles btnImportDayWise.Click
        ' The form is disabled while Import_DayWise runs, which blocks other input until it
        ' returns. The steps after it match btnImportDayWiseCancel_Click, so both ways out leave
        ' the form in the same state.
        Me.Enabled = False
        Import_DayWise()
        Me.Enabled = True
        panelImportDayWise.Visible = False
        panelShadow.Visible = False
        panelAttHeader.Enabled = True
        panelAttFooter.Enabled = True
        btnAttSubmit.Focus()

    End Sub

    Private Sub btnImportDayWiseCancel_Click(sender As Object, e As EventArgs) Handles btnImportDayWiseCancel.Click
        panelImportDayWise.Visible = False
        panelShadow.Visible = False
        panelAttHeader.Enabled = True
        panelAttFooter.Enabled = True
        btnAttSubmit.Focus()
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click

        ' An empty txtFormatString means no PAYIMP format rows were loaded.
        If txtFormatString.Length > 0 Then
            ShadowForm1.Close()
            ShadowForm1.Show()
            IndexUpdateForm.meLoadAs = "import"
            ShadowForm1.ShadoAlign(IndexUpdateForm)
            ' The header and footer stay disabled until the import or cancel handler re-enables
            ' them.
            panelAttFooter.Enabled = False
            panelAttHeader.Enabled = False
            Shadow("importDay")
            txtFormat.Focus()

            ' ShadowForm1 and IndexUpdateForm are closed again in this same handler, and the form
            ' is re-enabled before it returns.
            IndexUpdateForm.Close() : ShadowForm1.Close() : Me.Enabled = True

        Else
            MsgBox("Please Purchase Biomatric Reader Import Facility." & vbNewLine & "Call 555-0100")
            btnAttEdit.Focus()
        End If
    End Sub

    Private Sub Variable_List_ImportDaysWise()
        ' A fresh dictionary on each call lets this run again without Add failing on duplicate
        ' keys. All three keys start with empty values.
        arr = New Dictionary(Of String, String)
        arr.Add("PY_EMPCODE", "")
        arr.Add("PY_TIMEIN", "")
        arr.Add("PY_TIMEOUT", "")
    End Sub


End Class
