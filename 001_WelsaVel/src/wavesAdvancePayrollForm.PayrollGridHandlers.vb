' Handles user actions on the form's two payroll grids: opening the salary editor from DGV_SALARY,
' and entering daily check-in and check-out times in DGV_PAYROLL. A click or double-click on a day
' cell places panelTime over that cell and pre-fills its pickers through Get_TimeData.
' btnTimeSubmit_Click then inserts or updates the empTime row and writes the worked hours back
' into the cell. The month and year combos drive Load_DGV_Payroll, which needs a month index above
' 0 and a numeric year before it calls Create_Payroll_Grid. Queries share the form-level
' connectionString and the command-text variable s, and most failures end in empty Catch blocks.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports System.Net.Http.Headers
Imports System.Web.Script.Serialization
Imports System.Net.Http
Imports TaxProEInvoice.API
Imports TaxProEWB.API
Imports WelsaVel.AI
Imports CyvaVio
Partial Public Class wavesAdvancePayrollForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the clicked employee's name and id into the employee_salary_data editor, fills its
    ''' leave, salary and post fields from the first empSalMst row, then shows that editor. A
    ''' database failure in the inner Try leaves the fields as they were, but the editor still
    ''' opens.
    ''' </summary>
    Private Sub DGV_SALARY_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_SALARY.CellClick
        Try
            ' Header clicks have RowIndex -1, so only clicks on a data row in the BTN column open
            ' the editor.
            If DGV_SALARY.Columns(e.ColumnIndex).Name = "BTN" And e.RowIndex >= 0 Then
                employee_salary_data.txtName.Text = CStr(DGV_SALARY.Rows(e.RowIndex).Cells("eNAME").Value)
                ' The hourly layout has no empId column; its ECODE holds the ledger id.
                Dim idCol As String = If(DGV_SALARY.Columns.Contains("empId"), "empId", "ECODE")
                employee_salary_data.myEmpId = DGV_SALARY.Item(idCol, DGV_SALARY.CurrentRow.Index).Value
                Dim dt_sal As New DataTable
                Try

                    Dim cn As New OleDbConnection With {.ConnectionString = connectionString}
                    cn.Open()
                    s = "select * from empSalMst where empId=?"
                    Dim cmd As New OleDbCommand(s, cn)
                    cmd.Parameters.AddWithValue("@a", DGV_SALARY.Rows(e.RowIndex).Cells(idCol).Value)
                    Dim da As New OleDbDataAdapter(cmd)
                    dt_sal = New DataTable
                    da.Fill(dt_sal)
                    cn.Close()
                    If dt_sal.Rows.Count <> 0 Then
                        If Not IsDBNull(dt_sal.Rows(0).Item("chkinTime")) Then
                            employee_salary_data.dtp_chkIn.Text = dt_sal.Rows(0).Item("chkInTime")
                            employee_salary_data.dtp_chkout.Text = dt_sal.Rows(0).Item("chkOutTime")
                        End If
                        ' Columns 1 to 5 are read by position, so the column order of empSalMst
                        ' matters here. Val of an empty string is 0, so a null shows as "00", and
                        ' 12500.5 in column 5 shows as 12500.50.
                        employee_salary_data.txtCl.Text = Format(Val(dt_sal.Rows(0).Item(1) & String.Empty), "00")
                        employee_salary_data.txtPl.Text = Format(Val(dt_sal.Rows(0).Item(2) & String.Empty), "00")
                        employee_salary_data.txtUnL.Text = Format(Val(dt_sal.Rows(0).Item(3) & String.Empty), "00")
                        employee_salary_data.txtHD.Text = Format(Val(dt_sal.Rows(0).Item(4) & String.Empty), "00")
                        employee_salary_data.txtSalary.Text = Format(Val(dt_sal.Rows(0).Item(5) & String.Empty), "0.00")
                        ' Appending String.Empty turns a DBNull in these three into "".
                        employee_salary_data.txtDepart.Text = dt_sal.Rows(0).Item("dept") & String.Empty
                        employee_salary_data.txtDesig.Text = dt_sal.Rows(0).Item("desig") & String.Empty
                        employee_salary_data.txtClCls.Text = dt_sal.Rows(0).Item("empclcls") & String.Empty

                    End If
                Catch ex As Exception
                End Try

                ' This matches the grid builder, which treats any value other than D or d as
                ' hourly.
                If Setting.PayrolCalc <> "D" And Setting.PayrolCalc <> "d" Then
                    employee_salary_data.lbl_per_hr.Visible = True
                End If

                ' Disabling this form keeps both grids from taking input while the salary editor
                ' is open.
                Me.Enabled = False
                ReportShadowForm.Close()
                ReportShadowForm.Show()
                ReportShadowForm.ShadoAlign(employee_salary_data)

                employee_salary_data.txtDesig.Focus()

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles btnSalPrintSheet.Click

    End Sub

    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles btnSalPrintSlip.Click

    End Sub
    ''' <summary>
    ''' Loads salDeduct, salIncen and salExtra for one employee into the shared dt_emp_attend table.
    ''' Callers read that table; the return value carries no data.
    ''' </summary>
    Function get_attend_data(empcode As String)

        Try
            Dim cn As New OleDbConnection With {.ConnectionString = connectionString}
            cn.Open()
            s = "select salDeduct,salIncen,salExtra from empAttend  where empCode=?"
            Dim cmd As New OleDbCommand(s, cn)
            ' A Nothing code is sent as an empty string, so the query then matches only rows with
            ' an empty empCode.
            cmd.Parameters.AddWithValue("?", If(empcode, String.Empty))
            Dim da As New OleDbDataAdapter(cmd)
            ' Fill adds to dt_emp_attend, so rows from earlier calls stay in it unless the table
            ' is cleared first.
            da.Fill(dt_emp_attend)
            cn.Close()

        Catch ex As Exception

        End Try
        Return vbNull
    End Function
    ''' <summary>
    ''' Saves the picker times for the selected day cell in DGV_PAYROLL. It inserts an empTime row
    ''' when none exists for that employee and date, and otherwise updates it. In both cases the
    ''' worked hours are written into the cell as h.mm text.
    ''' </summary>
    Private Sub btnTimeSubmit_Click(sender As Object, e As EventArgs) Handles btnTimeSubmit.Click

        Dim chkin As DateTime = dtp_chkIn.Text
        Dim chkOut As DateTime = dtp_chkout.Text
        ' Any failure in this block other than a database error, including a date that will not
        ' parse, shows the month-or-year message; every failure leaves the panel open.
        Dim cn As New OleDbConnection With {.ConnectionString = connectionString}
        Try
            cn.Open()
            Dim row As Integer
            Dim coln As Integer = DGV_PAYROLL.CurrentCell.ColumnIndex
            ' The first two characters of the column header are the day. A header starting "07"
            ' with month index 3 gives "07-March-" plus the year. Month index 0 makes MonthName
            ' throw, which lands in the month-or-year message.
            Dim monthdate As DateTime = DGV_PAYROLL.Columns(coln).HeaderText.Substring(0, 2) + "-" + MonthName(cmb_mnth.SelectedIndex, False) + "-" + cmb_year.Text
            row = DGV_PAYROLL.CurrentRow.Index
            Dim dtEmpTime As New DataTable
            dtEmpTime = get_Payroll_Hour_Data(DGV_PAYROLL.Rows(row).Cells("ECODE").Value, monthdate)
            If dtEmpTime.Rows.Count = 0 Then
                ' TimeSpan text is hh:mm:ss. For 08:30:00 the leading "08" is below 9, so
                ' characters 1 to 4 give "8:30" and the cell shows 8.30. For 09:15:00 the first
                ' five characters give 09.15.
                If CDbl((chkOut - chkin).ToString.Substring(0, 2)) < 9 Then
                    DGV_PAYROLL.CurrentCell.Value = (chkOut - chkin).ToString.Substring(1, 4).Replace(":", ".")
                Else
                    DGV_PAYROLL.CurrentCell.Value = (chkOut - chkin).ToString.Substring(0, 5).Replace(":", ".")
                End If

                ' OleDb binds parameters by position, not by name, so the seven values must follow
                ' the column order of empTIME.
                s = " insert into empTIME values(@ID,@NAME,@INTIME,@OUTIME,@TOTHR,@DATE,@HLD)"
                Dim cmd As New OleDbCommand(s, cn)
                cmd.Parameters.AddWithValue("@ID", DGV_PAYROLL.Rows(row).Cells("ECODE").Value)
                cmd.Parameters.AddWithValue("@NAME", DGV_PAYROLL.Rows(row).Cells("eNAME").Value)
                cmd.Parameters.AddWithValue("@INTIME", dtp_chkIn.Text)
                cmd.Parameters.AddWithValue("@OUTIME", dtp_chkout.Text)
                cmd.Parameters.AddWithValue("@TOTHR", DGV_PAYROLL.CurrentCell.Value)
                cmd.Parameters.AddWithValue("@DATE", monthdate)
                cmd.Parameters.AddWithValue("@HLD", "SUN")
                cmd.ExecuteNonQuery()
            Else
                row = DGV_PAYROLL.CurrentCell.RowIndex
                If CDbl((chkOut - chkin).ToString.Substring(0, 2)) < 9 Then
                    DGV_PAYROLL.CurrentCell.Value = (chkOut - chkin).ToString.Substring(1, 4).Replace(":", ".")
                Else
                    DGV_PAYROLL.CurrentCell.Value = (chkOut - chkin).ToString.Substring(0, 5).Replace(":", ".")
                End If
                ' Both the named and the ? placeholders are filled in the order they are added, so
                ' the five AddWithValue calls must stay in the placeholder order of this
                ' statement.
                s = "update empTime set chkInTime=@INTIME,chkOutTime=@OUTIME,totHour=@TOTH where empID=? and  attDate=?"
                Dim cmd As New OleDbCommand(s, cn)
                cmd.Parameters.AddWithValue("@INTIME", dtp_chkIn.Text)
                cmd.Parameters.AddWithValue("@OUTIME", dtp_chkout.Text)
                cmd.Parameters.AddWithValue("@TOTH", DGV_PAYROLL.CurrentCell.Value)
                cmd.Parameters.AddWithValue("?", DGV_PAYROLL.Rows(row).Cells("ECODE").Value)
                cmd.Parameters.AddWithValue("?", monthdate)
                cmd.ExecuteNonQuery()
            End If

            cn.Close()
            ' The panels close only after a successful save; either error message leaves them open
            ' for a retry.
            panelTime.Visible = False
            panelShadow.Visible = False
        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Incorrect Time", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show("Please select the month or year", "Incorrect Time", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Returns the empTime rows for one employee and date. Any failure, including the open or the
    ''' query, gives an empty table, so btnTimeSubmit_Click then takes the insert path.
    ''' </summary>
    Function get_Payroll_Hour_Data(ByVal code As Integer, ByVal empDate As DateTime) As DataTable
        Dim dt_Hour As New DataTable
        Try
            Dim cn As New OleDbConnection With {.ConnectionString = connectionString}
            cn.Open()
            s = "select * from empTime where empID=? and attDate=?"
            Dim cmd As New OleDbCommand(s, cn)
            cmd.Parameters.AddWithValue("?", code)
            cmd.Parameters.AddWithValue("?", empDate)
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(dt_Hour)
            cn.Close()
        Catch ex As Exception

        End Try
        Return dt_Hour
    End Function
    ''' <summary>
    ''' Closes the time panel and its shadow without saving anything.
    ''' </summary>
    Private Sub Label15_Click(sender As Object, e As EventArgs) Handles Label15.Click
        panelTime.Visible = False
        panelShadow.Visible = False
    End Sub

    ''' <summary>
    ''' Escape on either combo runs the attendance exit handler, and Space opens the list of the
    ''' combo that raised the event.
    ''' </summary>
    Private Sub cmb_mnth_KeyDown(sender As Object, e As KeyEventArgs
                                ) Handles cmb_year.KeyDown, cmb_mnth.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnAttExit_Click(btnAttExit, New EventArgs)
        ElseIf e.KeyCode = Keys.Space Then
            If sender.Name = "cmb_mnth" Then
                cmb_mnth.DroppedDown = True
            ElseIf Not sender.Name = "cmb_weekOff" Then
                If sender.Name = "cmb_year" Then
                    cmb_year.DroppedDown = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A change to the year, month or department reloads the grid only when both month and year
    ''' have text.
    ''' </summary>
    Private Sub cmb_year_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_year.SelectedIndexChanged, cmb_mnth.SelectedIndexChanged, cmbDept.SelectedIndexChanged
        If cmb_mnth.Text.Trim.Length > 0 And cmb_year.Text.Trim.Length > 0 Then
            Load_DGV_Payroll()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the payroll grid for the chosen month and year. A year that CInt cannot convert
    ''' throws and is swallowed, so no grid is built.
    ''' </summary>
    Private Sub Load_DGV_Payroll()

        Try

            Dim year As Integer = CInt(cmb_year.Text)
            Dim month As Integer = cmb_mnth.SelectedIndex
            ' Index 0 is treated like no selection, which matches MonthName(SelectedIndex)
            ' elsewhere mapping index 1 to January.
            If cmb_mnth.SelectedIndex = -1 Or cmb_mnth.SelectedIndex = 0 Then
                MessageBox.Show("Please Select the month", "Month Required", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
                ' Clearing the year raises SelectedIndexChanged again, but the empty year fails
                ' the both-filled check, so no second reload or message follows.
                cmb_year.SelectedIndex = -1
            Else
                Create_Payroll_Grid()
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Applies one colour and font scheme to a grid and locks its layout. Headers are hidden, and
    ''' users cannot add, delete, resize or reorder rows or columns. EditOnEnter opens a cell for
    ''' editing as soon as it is selected.
    ''' </summary>
    Sub DGV_Payroll_Design(ByVal dgv As DataGridView, ByVal backColor As Color, ByVal foreColor As Color, ByVal selBackColor As Color, ByVal selForeColor As Color, ByVal fnt As String, ByVal fsize As Integer)
        dgv.BackgroundColor = backColor
        dgv.DefaultCellStyle.BackColor = backColor
        dgv.DefaultCellStyle.ForeColor = foreColor
        dgv.DefaultCellStyle.Font = New Font(fnt, fsize)
        dgv.SelectionMode = DataGridViewSelectionMode.CellSelect
        dgv.AllowUserToAddRows = False
        dgv.AllowUserToDeleteRows = False
        dgv.AllowUserToResizeRows = False
        dgv.AllowUserToResizeColumns = False
        dgv.AllowUserToOrderColumns = False
        dgv.ColumnHeadersVisible = False
        dgv.RowHeadersVisible = False
        dgv.BorderStyle = BorderStyle.None
        dgv.EditMode = DataGridViewEditMode.EditOnEnter
        dgv.BorderStyle = BorderStyle.None
    End Sub

    ''' <summary>
    ''' In hourly mode ("H" or "h"), a click on a day cell opens the time-entry panel beside it and
    ''' loads any stored times for that day.
    ''' </summary>
    Private Sub DGV_PAYROLL_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_PAYROLL.CellClick
        Try
            If Setting.PayrolCalc = "H" Or Setting.PayrolCalc = "h" Then

                Dim Width_tot As Integer = 0
                Dim i As Integer

                ' Sums column widths from column 0 through the visible offset plus 4, less 1 pixel
                ' each. If the sum would push the panel past the form's right edge, it is cut back
                ' to the form width minus the panel width minus 20.
                For i = 0 To DGV_PAYROLL.CurrentCell.ColumnIndex - DGV_PAYROLL.FirstDisplayedScrollingColumnIndex + 4
                    Width_tot = Width_tot + DGV_PAYROLL.Columns(i).Width - 1

                    If Me.Width - panelTime.Width < Width_tot Then
                        Width_tot = Me.Width - panelTime.Width - 20
                    End If

                Next

                ' Vertical position is the grid top plus the header height plus the heights of
                ' rows up to the current row's visible offset.
                Dim Height_tot As Integer = DGV_PAYROLL.ColumnHeadersHeight + DGV_PAYROLL.Top

                For i = 0 To DGV_PAYROLL.CurrentRow.Index - DGV_PAYROLL.FirstDisplayedScrollingRowIndex
                    Height_tot = Height_tot + DGV_PAYROLL.Rows(i).Height
                Next

                ' Cells coloured Orange, Maroon or LightPink do not open the panel.
                If Not (DGV_PAYROLL.CurrentCell.Style.BackColor = Color.Orange Or DGV_PAYROLL.CurrentCell.Style.BackColor = Color.Maroon Or DGV_PAYROLL.CurrentCell.Style.BackColor = Color.LightPink) Then
                    If DGV_PAYROLL.CurrentCell.ColumnIndex >= 4 Then
                        panelTime.Location = New Point(Width_tot, Height_tot)
                        panelTime.Enabled = True
                        Shadow("time")
                        ' Day columns start at index 4, so the day number is the column index
                        ' minus 3: column 4 is day 1. This label has no zero padding, unlike the
                        ' one in the double-click handler.
                        lbl_date.Text = DGV_PAYROLL.CurrentCell.ColumnIndex - 3 & "-" & MonthName(cmb_mnth.SelectedIndex, False) & "-" & cmb_year.Text
                        Get_TimeData(e.RowIndex, e.ColumnIndex)
                        dtp_chkIn.Focus()
                    End If

                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works like the click handler, but runs in any calculation mode, pads the day to two digits
    ''' and disables Submit, so the panel shows stored times without saving them.
    ''' </summary>
    Private Sub DGV_PAYROLL_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_PAYROLL.CellDoubleClick
        Try
            Dim Width_tot As Integer = 0
            Dim i As Integer

            For i = 0 To DGV_PAYROLL.CurrentCell.ColumnIndex - DGV_PAYROLL.FirstDisplayedScrollingColumnIndex + 4
                Width_tot = Width_tot + DGV_PAYROLL.Columns(i).Width - 1

                If Me.Width - panelTime.Width < Width_tot Then
                    Width_tot = Me.Width - panelTime.Width - 20
                End If

            Next

            Dim Height_tot As Integer = DGV_PAYROLL.ColumnHeadersHeight + DGV_PAYROLL.Top

            For i = 0 To DGV_PAYROLL.CurrentRow.Index - DGV_PAYROLL.FirstDisplayedScrollingRowIndex
                Height_tot = Height_tot + DGV_PAYROLL.Rows(i).Height
            Next

            If Not (DGV_PAYROLL.CurrentCell.Style.BackColor = Color.Orange Or DGV_PAYROLL.CurrentCell.Style.BackColor = Color.Maroon Or DGV_PAYROLL.CurrentCell.Style.BackColor = Color.LightPink) Then
                If DGV_PAYROLL.CurrentCell.ColumnIndex >= 4 Then
                    panelTime.Location = New Point(Width_tot, Height_tot)
                    panelTime.Enabled = True
                    Shadow("time")
                    lbl_date.Text = Format(DGV_PAYROLL.CurrentCell.ColumnIndex - 3, "00") & "-" & MonthName(cmb_mnth.SelectedIndex, False) & "-" & cmb_year.Text
                    Get_TimeData(e.RowIndex, e.ColumnIndex)
                    dtp_chkIn.Focus()
                    btnTimeSubmit.Enabled = False
                End If

            End If

        Catch ex As Exception
        End Try


    End Sub
    ''' <summary>
    ''' Fills the check-in and check-out pickers from the empTime row for the grid row's empId and
    ''' the day given by the column. Open, parse or query errors go to the calling handler's Try,
    ''' which swallows them.
    ''' </summary>
    Private Sub Get_TimeData(RowIndex As Integer, colIndex As Integer)
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim dt As New DataTable
        Try
            Dim cmd As New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "select * from empTime where empId=? and attDate=?"
            cmd.Parameters.AddWithValue("?", DGV_PAYROLL.Item("empId", RowIndex).Value & String.Empty)
            ' The date text is the day (column index minus 3, zero-padded), the month name and the
            ' year. Column 7 gives day 04, and Convert.ToDateTime parses it with the current
            ' culture.
            cmd.Parameters.AddWithValue("@a", Convert.ToDateTime(Format(colIndex - 3, "00") & "-" & MonthName(cmb_mnth.SelectedIndex, False) & "-" & cmb_year.Text))
            Dim da As New OleDbDataAdapter(cmd)

            da.Fill(dt)
        Finally
            cn.Close()
        End Try
        ' When no row is found the pickers keep their previous values.
        If dt.Rows.Count > 0 Then
            dtp_chkIn.Text = dt.Rows(0).Item("chkInTime")
            dtp_chkout.Text = dt.Rows(0).Item("chkOutTime")
        End If

    End Sub

    ''' <summary>
    ''' For the cmb column, hooks the editing ComboBox's SelectedIndexChanged to
    ''' cmbDefa_TextChanged.
    ''' </summary>
    Private Sub DGV_PAYROLL_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DGV_PAYROLL.EditingControlShowing
        Try
            If DGV_PAYROLL.Columns(DGV_PAYROLL.CurrentCell.ColumnIndex).Name = "cmb" Then
                Dim cmb As ComboBox = e.Control
                If Not cmb Is Nothing Then
                    ' The grid reuses its editing control, so removing the handler before adding
                    ' it stops a second subscription that would run the fill twice.
                    RemoveHandler cmb.SelectedIndexChanged, AddressOf cmbDefa_TextChanged
                    AddHandler cmb.SelectedIndexChanged, AddressOf cmbDefa_TextChanged
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the chosen combo code into every day cell of the current row, from Day1 to
    ''' Day(no_ofDay), except cells holding OFF or HLD.
    ''' </summary>
    Private Sub cmbDefa_TextChanged(sender As Object, e As EventArgs)
        For i As Integer = 1 To no_ofDay
            If Not Trim(DGV_PAYROLL.Rows(DGV_PAYROLL.CurrentRow.Index).Cells("Day" & i).Value & String.Empty) = "OFF" And Not Trim(DGV_PAYROLL.Rows(DGV_PAYROLL.CurrentRow.Index).Cells("Day" & i).Value & String.Empty) = "HLD" Then

                ' Only the trimmed text before the first hyphen is stored, so a choice reading "P
                ' - Present" writes "P".
                DGV_PAYROLL.Rows(DGV_PAYROLL.CurrentRow.Index).Cells("Day" & i).Value = Trim(Split(sender.tEXT & String.Empty, "-")(0))
            End If
        Next

    End Sub
    ''' <summary>
    ''' Keyboard shortcuts for the chk column. Plus ticks and Minus unticks the current row, and
    ''' Space toggles it; each of these then moves to the next row's chk cell unless on the last
    ''' row. Multiply ticks every row and Divide unticks every row.
    ''' </summary>
    Private Sub DGV_PAYROLL_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_PAYROLL.KeyDown

        If e.KeyCode = Keys.Escape Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Add Then
            DGV_PAYROLL.Item("CHK", DGV_PAYROLL.CurrentRow.Index).Value = True
            If DGV_PAYROLL.Rows.Count - 1 > DGV_PAYROLL.CurrentRow.Index Then
                DGV_PAYROLL.CurrentCell = DGV_PAYROLL.Rows(DGV_PAYROLL.CurrentRow.Index + 1).Cells("chk")

                DGV_PAYROLL.Select()
            End If
        ElseIf e.KeyCode = Keys.Subtract Then
            DGV_PAYROLL.Item("chk", DGV_PAYROLL.CurrentRow.Index).Value = False
            If DGV_PAYROLL.Rows.Count - 1 > DGV_PAYROLL.CurrentRow.Index Then
                DGV_PAYROLL.CurrentCell = DGV_PAYROLL.Rows(DGV_PAYROLL.CurrentRow.Index + 1).Cells("chk")
                DGV_PAYROLL.Select()
            End If
        ElseIf e.KeyCode = Keys.Space Then
            ' An empty cell compares equal to False here, so Space on a never-set cell ticks it.
            If DGV_PAYROLL.Item("chk", DGV_PAYROLL.CurrentRow.Index).Value = False Then
                DGV_PAYROLL.Item("chk", DGV_PAYROLL.CurrentRow.Index).Value = True
            Else
                DGV_PAYROLL.Item("chk", DGV_PAYROLL.CurrentRow.Index).Value = False
            End If
            If DGV_PAYROLL.Rows.Count - 1 > DGV_PAYROLL.CurrentRow.Index Then
                DGV_PAYROLL.CurrentCell = DGV_PAYROLL.Rows(DGV_PAYROLL.CurrentRow.Index + 1).Cells("chk")
                DGV_PAYROLL.Select()
            End If
        ElseIf e.KeyCode = Keys.Multiply Then
            For i As Integer = 0 To DGV_PAYROLL.Rows.Count - 1
                DGV_PAYROLL.Item("chk", i).Value = True
            Next
        ElseIf e.KeyCode = Keys.Divide Then
            For i As Integer = 0 To DGV_PAYROLL.Rows.Count - 1
                DGV_PAYROLL.Item("chk", i).Value = False
            Next
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' When the shared flag is set, the next typed character replaces the current cell's value and
    ''' the flag is cleared, so this happens only once for each time the flag is set.
    ''' </summary>
    Private Sub DGV_PAYROLL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV_PAYROLL.KeyPress
        If flag = True Then
            DGV_PAYROLL.CurrentCell.Value = Convert.ToString(e.KeyChar)
            e.Handled = True
            flag = False
        End If

    End Sub

    ''' <summary>
    ''' The focused attendance or import button is shown white on blue.
    ''' </summary>
    Private Sub btnAttExit_Enter(sender As Object, e As EventArgs
                                 ) Handles btnAttExit.Enter, btnAttSubmit.Enter, btnAttGen.Enter, btnAttEdit.Enter, btnImport.Enter, btnImportDayWise.Enter, btnImportDayWiseCancel.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Leaving a button restores it to blue on white.
    ''' </summary>
    Private Sub btnAttExit_Leave(sender As Object, e As EventArgs
                                 ) Handles btnAttExit.Leave, btnAttSubmit.Leave, btnAttGen.Leave, btnAttEdit.Leave, btnImport.Leave, btnImportDayWise.Leave, btnImportDayWiseCancel.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

End Class
