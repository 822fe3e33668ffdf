' Backs the attendance grid on the payroll form: choosing a month, year or department reloads the
' grid, a confirmed weekly off marks matching day columns, and in hour mode clicking a day cell
' opens a time panel beside it. The panel is filled from the empTime row for that employee and
' date, and submitting either inserts that row or updates it, writing the worked time into the
' cell. Ticking the first column writes a YES/NO flag to ledgername. Each database method opens
' its own OleDb connection in a Using block, while the SQL text in s and the values off_day,
' no_ofDay and flag are form-level state shared with other code. Day columns start at index 4, so
' day number = column index - 3.
Imports System.Data.OleDb
Partial Public Class waves_payroll
    Inherits System.Windows.Forms.Form

    Private Sub btnTimeSubmit_Click(sender As Object, e As EventArgs) Handles btnTimeSubmit.Click
        ' Both pickers are read through their Text, so the duration depends on how that text
        ' converts back to a Date.
        Dim c1 As Date = dtp_chkIn.Text
        Dim c2 As Date = dtp_chkout.Text
        Try
            Using cn As New OleDbConnection
            cn.ConnectionString = CompanyModule.connectionString
            cn.Open()
            Dim row As Integer
            Dim colIndex As Integer = DGV_PAYROLL.CurrentCell.ColumnIndex
            ' The first two header characters hold the day number (header "12 Sun" gives "12");
            ' cmb_mnth.SelectedIndex goes straight to MonthName, so the combo index must equal the
            ' month number.
            Dim empDate As Date = CDate(DGV_PAYROLL.Columns(colIndex).HeaderText.Substring(0, 2) & "-" & MonthName(cmb_mnth.SelectedIndex) & "-" & cmb_year.Text)
            row = DGV_PAYROLL.CurrentRow.Index
            Dim dt As New DataTable
            ' get_Payroll_Hour_Data returns an empty table on any error, so a failed lookup also
            ' leads into the insert branch.
            dt = get_Payroll_Hour_Data(DGV_PAYROLL.Rows(row).Cells("ECODE").Value, empDate)
            If dt.Rows.Count = 0 Then
                ' A TimeSpan prints as "hh:mm:ss". For 08:30:00 the hours "08" are below 9, so
                ' characters 1-4 give "8.30". For 10:15:00 the first five characters give "10.15".
                ' The part after the dot is minutes, not a decimal fraction of an hour.
                If CDbl((c2 - c1).ToString().Substring(0, 2)) < 9 Then
                    DGV_PAYROLL.CurrentCell.Value = CStr((c2 - c1).ToString().Substring(1, 4).Replace(":", "."))
                Else
                    DGV_PAYROLL.CurrentCell.Value = CStr((c2 - c1).ToString().Substring(0, 5).Replace(":", "."))
                End If
                ' s is not declared here, so it is the shared SQL text also overwritten by
                ' get_Payroll_Hour_Data. OleDb binds parameters by position, so the AddWithValue
                ' order below must match the table's column order.
                s = " insert into empTIME values(@ID,@NAME,@INTIME,@OUTIME,@TOTHR,@DATE,@HLD)"
                Dim ins As New OleDbCommand(s, cn)
                ins.Parameters.AddWithValue("@ID", DGV_PAYROLL.Rows(row).Cells("ECODE").Value)
                ins.Parameters.AddWithValue("@NAME", DGV_PAYROLL.Rows(row).Cells("eNAME").Value)
                ins.Parameters.AddWithValue("@INTIME", dtp_chkIn.Text)
                ins.Parameters.AddWithValue("@OUTIME", dtp_chkout.Text)
                ins.Parameters.AddWithValue("@TOTHR", DGV_PAYROLL.CurrentCell.Value)
                ins.Parameters.AddWithValue("@DATE", empDate)
                ' Only the first three characters of the weekly-off text are stored. Text shorter
                ' than three characters throws and ends in the month/year message.
                ins.Parameters.AddWithValue("@HLD", cmb_weekOff.Text.Substring(0, 3))
                ins.ExecuteNonQuery()
            Else
                row = DGV_PAYROLL.CurrentCell.RowIndex
                If CDbl((c2 - c1).ToString().Substring(0, 2)) < 9 Then
                    DGV_PAYROLL.CurrentCell.Value = CStr((c2 - c1).ToString().Substring(1, 4).Replace(":", "."))
                Else
                    DGV_PAYROLL.CurrentCell.Value = CStr((c2 - c1).ToString().Substring(0, 5).Replace(":", "."))
                End If
                ' The named and "?" markers are all positional: five placeholders, filled by the
                ' five parameters in the order they are added.
                s = "update empTime set chkInTime=@INTIME,chkOutTime=@OUTIME,totHour=@TOTH where empID=? and  attDate=?"
                Dim upd As New OleDbCommand(s, cn)
                upd.Parameters.AddWithValue("@INTIME", dtp_chkIn.Text)
                upd.Parameters.AddWithValue("@OUTIME", dtp_chkout.Text)
                upd.Parameters.AddWithValue("@TOTH", DGV_PAYROLL.CurrentCell.Value)
                upd.Parameters.AddWithValue("@ID", DGV_PAYROLL.Rows(row).Cells("ECODE").Value)
                upd.Parameters.AddWithValue("?", empDate)
                upd.ExecuteNonQuery()
            End If
            cn.Close()
            End Using
            panelTime.Visible = False
            panelShadow.Visible = False
        Catch ex As OleDbException
            MessageBox.Show(ex.Message, "Incorrect Time", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            ' Any other failure shows this month/year message. The time panel stays open because
            ' the hide steps are skipped.
            MessageBox.Show("Please select the month or year", "Incorrect Time", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns every empTime row for one employee code and date. Errors are swallowed, so callers
    ''' cannot tell "no row" from "query failed".
    ''' </summary>
    Function get_Payroll_Hour_Data(code As Integer, empDate As Date) As DataTable
        Dim dt_empTime As New DataTable

        Try
            Using cn As New OleDbConnection
            cn.ConnectionString = CompanyModule.connectionString
            cn.Open()
            s = "select * from empTime where empID=? and attDate=?"
            Dim da As New OleDbCommand(s, cn)
            da.Parameters.AddWithValue("?", code)
            da.Parameters.AddWithValue("?", empDate)
            Dim ida_empTime As New OleDbDataAdapter(da)
            ida_empTime.Fill(dt_empTime)
            cn.Close()
            End Using
        Catch ex As Exception
        End Try
        Return dt_empTime
    End Function
    ''' <summary>
    ''' Closes the time panel and its shadow without saving anything.
    ''' </summary>
    Private Sub Label15_Click(sender As Object, e As EventArgs) Handles Label15.Click
        panelTime.Visible = False
        panelShadow.Visible = False
    End Sub
    ''' <summary>
    ''' One handler serves the three filter combos. Escape runs the exit button's click, and Space
    ''' opens the drop-down of whichever combo sent the key, found by its Name through late binding.
    ''' </summary>
    Private Sub cmb_mnth_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_mnth.KeyDown, cmb_weekOff.KeyDown, cmb_year.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnAttExit_Click(btnAttExit, New EventArgs)
            Exit Sub
        End If
        If e.KeyCode = Keys.Space Then
            If sender.Name = "cmb_mnth" Then
                cmb_mnth.DroppedDown = True
                Exit Sub
            End If
            If sender.Name = "cmb_weekOff" Then
                cmb_weekOff.DroppedDown = True
                Exit Sub
            End If
            If sender.Name = "cmb_year" Then
                cmb_year.DroppedDown = True
            End If

        End If
    End Sub
    Private Sub cmb_year_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_year.SelectedIndexChanged, cmb_mnth.SelectedIndexChanged, cmbDept.SelectedIndexChanged
        ' A reload needs both month and year text. A department change alone does not reload until
        ' both are filled.
        If cmb_mnth.Text.Trim.Length > 0 And cmb_year.Text.Trim.Length > 0 Then
            Load_DGV_Payroll()
        End If
    End Sub
    Private Sub cmb_weekOff_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_weekOff.SelectedIndexChanged
        Dim col As Integer

        ' The Enabled and empty-text guards stop the confirmation from appearing while the combo
        ' is disabled or cleared.
        If cmb_weekOff.Enabled = False Then Exit Sub
        If cmb_weekOff.Text.ToString.Length = 0 Then Exit Sub

        If MessageBox.Show(cmb_weekOff.Text & " is your weekly Off. Are You Sure ? ", "Weekly Off Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' off_day keeps the three-letter prefix of the chosen day. The loop compares it
            ' against headers built as "<day> <prefix>", so with "Sun" the header "7 Sun" matches
            ' and every row's Day7 becomes an orange "OFF" cell.
            Me.off_day = cmb_weekOff.SelectedItem.ToString.Substring(0, 3)
            For row = 0 To DGV_PAYROLL.Rows.Count - 1
                For col = 1 To no_ofDay
                    DGV_PAYROLL.Rows(row).Cells("Day" & CStr(col)).ReadOnly = False
                    If DGV_PAYROLL.Columns("Day" & CStr(col)).HeaderText = CStr(col) & " " & off_day Then
                        DGV_PAYROLL.Rows(row).Cells("Day" & CStr(col)).Style.BackColor = Color.Orange
                        DGV_PAYROLL.Rows(row).Cells("Day" & CStr(col)).Value = "OFF"
                    Else
                        ' Cells that held "OFF" from an earlier weekly off are blanked, so
                        ' changing the off day moves the marks instead of adding to them.
                        If DGV_PAYROLL.Rows(row).Cells("Day" & CStr(col)).Value & String.Empty = "OFF" Then
                            DGV_PAYROLL.Rows(row).Cells("Day" & CStr(col)).Value = ""
                        End If
                        DGV_PAYROLL.Rows(row).Cells("Day" & CStr(col)).ReadOnly = False
                        DGV_PAYROLL.Rows(row).Cells("Day" & CStr(col)).Style.BackColor = Color.White
                    End If
                Next
            Next
        Else
            ' Setting SelectedIndex raises this handler again, and item 7's text then decides
            ' whether the empty-text guard exits.
            cmb_weekOff.SelectedIndex = 7
        End If
    End Sub
    ''' <summary>
    ''' Applies one look to a grid and locks it down: single-cell selection, no added, deleted,
    ''' resized or reordered rows and columns, hidden headers, and editing as soon as a cell is
    ''' entered.
    ''' </summary>
    Sub DGV_Payroll_Design(ByVal dgv As DataGridView, ByVal backColor As System.Drawing.Color, ByVal foreColor As System.Drawing.Color, ByVal selBackColor As System.Drawing.Color, ByVal selForeColor As System.Drawing.Color, ByVal fnt As String, ByVal fsize As Integer)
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
    Private Sub DGV_PAYROLL_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_PAYROLL.CellClick
        Try
            If DGV_PAYROLL.CurrentCell.ColumnIndex = 0 Then
                ' The ledger gets the opposite of the value the check cell holds when this runs,
                ' so a True cell writes "NO".
                If DGV_PAYROLL.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True Then
                    UpdateLedger(DGV_PAYROLL.Rows(e.RowIndex).Cells("empId").Value, "NO")
                Else
                    UpdateLedger(DGV_PAYROLL.Rows(e.RowIndex).Cells("empId").Value, "YES")
                End If
            End If
            ' The time panel opens only when the payroll calculation setting is "H" in either
            ' case.
            If Setting.PayrolCalc = "H" Or Setting.PayrolCalc = "h" Then
                Dim x As Integer = 0
                Dim container1, container2 As Integer
                Dim y As Integer = DGV_PAYROLL.ColumnHeadersHeight + DGV_PAYROLL.Top
                ' x adds the widths of columns 0 through (current column - first displayed column
                ' + 4), each less 1. For column 6 with column 0 first shown, that is 11 columns,
                ' which places the panel to the right of the cell. It is clamped to 20 pixels
                ' short of the form's right edge.
                For container1 = 0 To DGV_PAYROLL.CurrentCell.ColumnIndex - DGV_PAYROLL.FirstDisplayedScrollingColumnIndex + 4
                    x = x + DGV_PAYROLL.Columns(container1).Width - 1
                    If Me.Width - panelTime.Width < x Then
                        x = Me.Width - panelTime.Width - 20
                    End If
                Next
                ' y starts below the grid's header and adds one height per row from 0 to the
                ' visible offset of the current row, so row 2 with row 0 first shown adds three
                ' heights and puts the panel just under that row.
                For container2 = 0 To DGV_PAYROLL.CurrentRow.Index - DGV_PAYROLL.FirstDisplayedScrollingRowIndex
                    y = y + DGV_PAYROLL.Rows(container2).Height
                Next
                ' Orange (weekly off), maroon and light pink cells never open the panel. Columns
                ' below 4 are not day columns.
                If DGV_PAYROLL.CurrentCell.Style.BackColor <> Color.Orange And DGV_PAYROLL.CurrentCell.Style.BackColor <> Color.Maroon And DGV_PAYROLL.CurrentCell.Style.BackColor <> Color.LightPink Then
                    If DGV_PAYROLL.CurrentCell.ColumnIndex >= 4 Then
                        panelTime.Location = New Point(x, y)
                        panelTime.Enabled = True
                        Shadow("time")
                        lbl_date.Text = CStr(DGV_PAYROLL.CurrentCell.ColumnIndex - 3) & "-" & MonthName(cmb_mnth.SelectedIndex) & "-" & cmb_year.Text
                        Get_TimeData(e.RowIndex, e.ColumnIndex)
                        dtp_chkIn.Focus()
                    End If
                End If
            End If
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Uses the same placement as the single click but skips the payroll-mode check, pads the day
    ''' to two digits and disables submit, so the panel only shows the stored times.
    ''' </summary>
    Private Sub DGV_PAYROLL_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_PAYROLL.CellDoubleClick
        Try
            Dim x As Integer = 0
            Dim container1, container2 As Integer
            Dim y As Integer = DGV_PAYROLL.ColumnHeadersHeight + DGV_PAYROLL.Top
            For container1 = 0 To DGV_PAYROLL.CurrentCell.ColumnIndex - DGV_PAYROLL.FirstDisplayedScrollingColumnIndex + 4
                x = x + DGV_PAYROLL.Columns(container1).Width - 1
                If Me.Width - panelTime.Width < x Then
                    x = Me.Width - panelTime.Width - 20
                End If
            Next
            For container2 = 0 To DGV_PAYROLL.CurrentRow.Index - DGV_PAYROLL.FirstDisplayedScrollingRowIndex
                y = y + DGV_PAYROLL.Rows(container2).Height
            Next
            If DGV_PAYROLL.CurrentCell.Style.BackColor <> Color.Orange And DGV_PAYROLL.CurrentCell.Style.BackColor <> Color.Maroon And DGV_PAYROLL.CurrentCell.Style.BackColor <> Color.LightPink Then
                If DGV_PAYROLL.CurrentCell.ColumnIndex >= 4 Then
                    panelTime.Location = New Point(x, y)
                    panelTime.Enabled = True
                    Shadow("time")
                    lbl_date.Text = Format(DGV_PAYROLL.CurrentCell.ColumnIndex - 3, "00") & "-" & MonthName(cmb_mnth.SelectedIndex) & "-" & cmb_year.Text
                    Get_TimeData(e.RowIndex, e.ColumnIndex)
                    dtp_chkIn.Focus()
                    btnTimeSubmit.Enabled = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads stored check-in and check-out text into the pickers. With no matching row, the pickers
    ''' keep their previous values. It has no Try, so errors surface in the callers' handlers.
    ''' </summary>
    Private Sub Get_TimeData(RowIndex As Integer, colIndex As Integer)
        Using cn As New OleDbConnection
        cn.ConnectionString = CompanyModule.connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "select * from empTime where empId=? and attDate=?"
        cmd.Parameters.AddWithValue("@e", DGV_PAYROLL.Item("empId", RowIndex).Value & String.Empty)
        ' Column index 6 gives day "03", which is combined with the month name and year text into
        ' the date matched against attDate.
        cmd.Parameters.AddWithValue("@a", Convert.ToDateTime((Format(colIndex - 3, "00") & "-" & MonthName(cmb_mnth.SelectedIndex) & "-" & cmb_year.Text)))
        Dim da As New DataTable
        Dim ad As New OleDbDataAdapter(cmd)
        ad.Fill(da)
        cn.Close()
        If da.Rows.Count > 0 Then
            dtp_chkIn.Text = da.Rows(0)("chkInTime")
            dtp_chkout.Text = da.Rows(0)("chkOutTime")
        End If
        End Using
    End Sub
    Private Sub DGV_PAYROLL_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGV_PAYROLL.EditingControlShowing
        Try
            ' Only the column named "cmb" gets the hook. Its editing ComboBox is reused between
            ' edits, so the handler is removed before it is added to keep exactly one
            ' subscription.
            If Me.DGV_PAYROLL.Columns(Me.DGV_PAYROLL.CurrentCell.ColumnIndex).Name = "cmb" Then
                Dim combo As ComboBox = DirectCast(e.Control, ComboBox)
                If combo IsNot Nothing Then
                    RemoveHandler combo.SelectedIndexChanged, AddressOf cmbDefa_TextChanged
                    AddHandler combo.SelectedIndexChanged, AddressOf cmbDefa_TextChanged
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the chosen item's text before the first "-" (so "P - Present" gives "P") into every
    ''' day cell of the current row, except cells holding "OFF" or "HLD".
    ''' </summary>
    Private Sub cmbDefa_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        For c = 1 To no_ofDay
            If Trim(DGV_PAYROLL.Rows(DGV_PAYROLL.CurrentRow.Index).Cells("Day" & CStr(c)).Value & String.Empty) <> "OFF" And Trim(DGV_PAYROLL.Rows(DGV_PAYROLL.CurrentRow.Index).Cells("Day" & CStr(c)).Value & String.Empty) <> "HLD" Then
                DGV_PAYROLL.Rows(DGV_PAYROLL.CurrentRow.Index).Cells("Day" & CStr(c)).Value = Trim(Split(sender.tEXT & String.Empty, "-")(0))
            End If
        Next
    End Sub
    Private Sub DGV_PAYROLL_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles DGV_PAYROLL.KeyDown
        If e.KeyCode = Keys.Escape Then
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
            ' An empty check cell compares equal to False, so the first Space on it ticks it.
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
            ' Multiply ticks every row and Divide clears every row.
            Dim c As Integer
            For c = 0 To DGV_PAYROLL.Rows.Count - 1
                DGV_PAYROLL.Item("chk", c).Value = True
            Next

        ElseIf e.KeyCode = Keys.Divide Then
            Dim c As Integer
            For c = 0 To DGV_PAYROLL.Rows.Count - 1
                DGV_PAYROLL.Item("chk", c).Value = False
            Next
        End If

    End Sub

    Private Sub DGV_PAYROLL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV_PAYROLL.KeyPress
        ' While flag is set, the next typed character replaces the current cell's value and is
        ' swallowed. flag is then cleared, so only one key is captured.
        If flag Then
            DGV_PAYROLL.CurrentCell.Value = Convert.ToString(e.KeyChar)
            e.Handled = True
            flag = False
        End If
    End Sub


    ''' <summary>
    ''' Writes "YES" or "NO" to ledgername.payrol. Errors are shown to the user, as the grid and
    ''' database can then disagree.
    ''' </summary>
    Private Sub UpdateLedger(id As String, chk As String)
        Try
            Using cn As New OleDbConnection
            cn.ConnectionString = CompanyModule.connectionString
            cn.Open()
            Dim cmd As New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "update ledgername set payrol=? where id=? "
            cmd.Parameters.AddWithValue("@payrol", chk)
            ' Appending String.Empty turns a missing id into an empty string before binding.
            cmd.Parameters.AddWithValue("@id", id & String.Empty)
            cmd.ExecuteNonQuery()
            cn.Close()
            End Using
        Catch ex As Exception
            MessageBox.Show("The payroll setting could not be saved." & vbCrLf & ex.Message, "Payroll", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Buttons turn blue on white while they hold focus, and the Leave handler below swaps the
    ''' colors back. sender is used late-bound for both properties.
    ''' </summary>
    Private Sub btnAttExit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAttExit.Enter, btnImport.Enter, btnImportDayWise.Enter, btnAttSubmit.Enter, btnAttGen.Enter, btnAttEdit.Enter, btnImportDayWiseCancel.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White

    End Sub

    Private Sub btnAttExit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAttExit.Leave, btnImport.Leave, btnImportDayWise.Leave, btnAttSubmit.Leave, btnAttGen.Leave, btnAttEdit.Leave, btnImportDayWiseCancel.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
End Class
