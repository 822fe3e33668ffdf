' Saves the payroll form's grids to the empAttend table through OleDb, for the month and year
' chosen in the two combo boxes. Submitting attendance takes one of two paths, chosen by the
' PayrolCalc setting. With "D" in either case, each employee's row for the month is deleted and
' rewritten from the attendance grid, and day cell colours are read as blank or OFF marks.
' Otherwise blank rows are seeded only when the month has none, and the week-off column is updated
' when off_day differs from old_hld. The salary button updates the deduction, incentive and
' voucher columns from the salary grid, and both handlers finish by awaiting GetGridWithData to
' reload. Every command binds its parameters by position, so the order in which they are added
' must follow the placeholders.
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class waves_payroll
    Inherits System.Windows.Forms.Form

    Private Async Sub Btn_Submit_Click(sender As Object, e As EventArgs) Handles btnAttSubmit.Click
        Dim cmd As OleDbCommand = New OleDbCommand
        Dim da As OleDbDataAdapter = New OleDbDataAdapter
        Dim dt As DataTable = New DataTable
        ' DaysInMonth throws for a month index outside 1 to 12, and this runs before the Try, so
        ' an index of 0 leaves the click unhandled; an index of 2 in a leap year gives 29.
        Dim total As Integer = DateTime.DaysInMonth(CInt(cmb_year.Text), cmb_mnth.SelectedIndex)

        Dim con As OleDbConnection = New OleDbConnection()
        con.ConnectionString = connectionString
        ' The connection opens outside the Try, so an open failure is not caught here. Once it is
        ' open, the Finally closes it, and because the Awaits sit inside the Try it stays open
        ' until the grid reload finishes.
        con.Open()
        Try
        ' Only the letter D, upper or lower case, selects the rewrite path; any other value takes
        ' the seed-and-update path below.
        If setupmodule.Setting.PayrolCalc = "D" Or setupmodule.Setting.PayrolCalc = "d" Then
            panelTime.Visible = False
            Try
                For I As Integer = 0 To DGV_PAYROLL.Rows.Count - 1
                    ' s is a class-level field reused for every SQL text in this form. The row is
                    ' deleted before the insert with no transaction around them, so if the insert
                    ' fails this employee is left with no row for the month and the remaining grid
                    ' rows are skipped.
                    s = "DELETE from empAttend where empMonth=? and empYear=? and empCode=?"
                    cmd = New OleDbCommand(s, con)
                    ' OleDb matches parameters by position, not by name, so these three must
                    ' follow the placeholder order: month, year, code.
                    cmd.Parameters.AddWithValue("@mth", cmb_mnth.SelectedItem)
                    cmd.Parameters.AddWithValue("@yr", cmb_year.SelectedItem)
                    cmd.Parameters.AddWithValue("@code", DGV_PAYROLL.Rows(I).Cells("empId").Value)
                    cmd.ExecuteNonQuery()


                    ' Builds 46 placeholders: three keys, Day1 to Day31, then twelve more columns.
                    ' The parameters added below must match that count and order exactly.
                    s = "insert into empAttend(empCode,empYear,empMonth"
                    For X As Integer = 1 To 31
                        s &= ",Day" & X
                    Next
                    s &= ",weekOff,salDeduct,cl,esi,adv,tds,sct,salIncen,salExtra,voucher,empId,rem1) values(?,?,?"
                    For X As Integer = 1 To 31
                        s &= ",?"
                    Next
                    s &= ",?,?,?,?,?,?,?,?,?,?,?,?)"
                    cmd = New OleDbCommand(s, con)
                    cmd.Parameters.AddWithValue("@code", DGV_PAYROLL.Rows(I).Cells("empId").Value)
                    cmd.Parameters.AddWithValue("@YEAR", cmb_year.SelectedItem)
                    cmd.Parameters.AddWithValue("@MONTH", MonthName(cmb_mnth.SelectedIndex))
                    For J As Integer = 1 To 31
                        Try
                            ' The cell colour carries the day's mark. Maroon stores an empty
                            ' string, orange stores OFF, and any other colour stores the cell
                            ' text, with a null value becoming an empty string.
                            If DGV_PAYROLL.Rows(I).Cells("Day" & J).Style.BackColor = Color.Maroon Then
                                cmd.Parameters.AddWithValue("DAY" & J, "")
                            ElseIf DGV_PAYROLL.Rows(I).Cells("Day" & J).Style.BackColor = Color.Orange Then
                                cmd.Parameters.AddWithValue("DAY" & J, "OFF")
                            Else
                                cmd.Parameters.AddWithValue("DAY" & J, DGV_PAYROLL.Rows(I).Cells("Day" & J).Value & String.Empty)
                            End If

                        Catch ex As Exception
                            ' Any error reading the cell, such as a grid without that DayN column,
                            ' still adds an empty value, so the positional count stays at 46.
                            cmd.Parameters.AddWithValue("DAY" & J, "")
                        End Try
                    Next
                    cmd.Parameters.AddWithValue("@OFF", off_day)
                    ' Val reads only the leading numeric part of the text: an empty or null cell
                    ' gives 0, and "12.5kg" gives 12.5.
                    cmd.Parameters.AddWithValue("@DED", Val(DGV_PAYROLL.Rows(I).Cells("salDeduct").Value & String.Empty))
                    cmd.Parameters.AddWithValue("@CL", Val(DGV_PAYROLL.Rows(I).Cells("CL").Value & String.Empty))
                    cmd.Parameters.AddWithValue("@ESI", Val(DGV_PAYROLL.Rows(I).Cells("ESI").Value & String.Empty))
                    cmd.Parameters.AddWithValue("@ADV", Val(DGV_PAYROLL.Rows(I).Cells("ADV").Value & String.Empty))
                    cmd.Parameters.AddWithValue("@TDS", Val(DGV_PAYROLL.Rows(I).Cells("TDS").Value & String.Empty))
                    cmd.Parameters.AddWithValue("@SCT", Val(DGV_PAYROLL.Rows(I).Cells("SCT").Value & String.Empty))
                    cmd.Parameters.AddWithValue("@INCEN", Val(DGV_PAYROLL.Rows(I).Cells("salIncen").Value & String.Empty))
                    cmd.Parameters.AddWithValue("@EXTRA", Val(DGV_PAYROLL.Rows(I).Cells("salExtra").Value & String.Empty))
                    ' Voucher goes in as the raw cell value, unlike the Val-converted amounts
                    ' above.
                    cmd.Parameters.AddWithValue("@voucher", DGV_PAYROLL.Rows(I).Cells("voucher").Value)
                    cmd.Parameters.AddWithValue("@empId", DGV_PAYROLL.Rows(I).Cells("ECODE").Value)
                    cmd.Parameters.AddWithValue("@rem1", DGV_PAYROLL.Rows(I).Cells("rem1").Value & String.Empty)
                    cmd.ExecuteNonQuery()
                Next

                MessageBox.Show("Attendence Update Successfully", "Successfully Done", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The reload runs only when every row succeeded. Any failure in this branch is
                ' caught by the inner handler, so the outer Catch never sees it.
                Await GetGridWithData()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Else
            panelTime.Visible = False
            ' Loads every row already stored for the chosen month and year; the code only checks
            ' whether any rows exist.
            s = "select * from empAttend where empMonth=? and empYear=?"
            cmd = New OleDbCommand(s, con)
            cmd.Parameters.AddWithValue("?", cmb_mnth.SelectedItem)
            cmd.Parameters.AddWithValue("?", cmb_year.SelectedItem)
            da = New OleDbDataAdapter(cmd)
            da.Fill(dt)

            For I As Integer = 0 To DGV_PAYROLL.Rows.Count - 1
                ' Blank rows are seeded only when the month has no rows at all; if even one
                ' employee already has a row, nothing is inserted for the others.
                If dt.Rows.Count = 0 Then
                    If dt.Rows.Count <> DGV_PAYROLL.Rows.Count Then
                        ' The values fill the listed columns in order, so the parameter order
                        ' must match the column list.
                        s = "insert into empAttend(empCode,empYear,empMonth,Day1,Day2,Day3,Day4,Day5,Day6,Day7,Day8,Day9,Day10,Day11,Day12,Day13,Day14,Day15,Day16,Day17,Day18,Day19,Day20,Day21,Day22,Day23,Day24,Day25,Day26,Day27,Day28,Day29,Day30,Day31,weekOff,salDeduct,salIncen,salExtra,empId) values(@CODE,@YEAR,@MONTH,@DAY1,@DAY2,@DAY3,@DAY4,@DAY5,@DAY6,@DAY7,@DAY8,@DAY9,@DAY10,@DAY11,@DAY12,@DAY13,@DAY14,@DAY15,@DAY16,@DAY17,@DAY18,@DAY19,@DAY20,@DAY21,@DAY22,@DAY23,@DAY24,@DAY25,@DAY26,@DAY27,@DAY28,@DAY29,@DAY30,@DAY31,@OFF,@DED,@INCEN,@EXTRA,@empId)"
                        cmd = New OleDbCommand(s, con)
                        cmd.Parameters.AddWithValue("@CODE", DGV_PAYROLL.Rows(I).Cells("empId").Value)
                        cmd.Parameters.AddWithValue("@YEAR", cmb_year.SelectedItem)
                        cmd.Parameters.AddWithValue("@MONTH", MonthName(cmb_mnth.SelectedIndex))
                        For J As Integer = 1 To 31
                            cmd.Parameters.AddWithValue("DAY" & J, "")
                        Next
                        ' New rows start with the current off_day, zero deduction, incentive and
                        ' extra, and empty day marks.
                        cmd.Parameters.AddWithValue("@OFF", off_day)
                        cmd.Parameters.AddWithValue("@DED", "0")
                        cmd.Parameters.AddWithValue("@INCEN", "0")
                        cmd.Parameters.AddWithValue("@EXTRA", "0")
                        cmd.Parameters.AddWithValue("@empId", DGV_PAYROLL.Rows(I).Cells("ECODE").Value)
                        cmd.ExecuteNonQuery()
                    End If
                End If
            Next

            Try
                For I As Integer = 0 To DGV_PAYROLL.Rows.Count - 1
                    ' The week-off column is rewritten only when off_day differs from old_hld;
                    ' otherwise this loop changes nothing.
                    If off_day <> old_hld Then
                        ' This filters on the employee, year and month, so only the chosen
                        ' month's row changes.
                        s = "update empAttend set weekOff=@OFF where empCode=? and empYear=? and empMonth=?"
                        cmd = New OleDbCommand(s, con)
                        ' Takes the first three letters, for example "Sunday" gives "Sun". Shorter
                        ' text throws, the remaining rows are skipped, and the error is shown
                        ' instead of the success message.
                        cmd.Parameters.AddWithValue("@OFF", cmb_weekOff.Text.Substring(0, 3))
                        cmd.Parameters.AddWithValue("?", DGV_PAYROLL.Rows(I).Cells("empId").Value)
                        cmd.Parameters.AddWithValue("@YEAR", cmb_year.SelectedItem)
                        cmd.Parameters.AddWithValue("@MONTH", MonthName(cmb_mnth.SelectedIndex))
                        cmd.ExecuteNonQuery()
                    End If
                Next
            Catch ex As Exception
                ' Rethrows to the outer Catch, which shows the error, while the Finally still
                ' closes the connection.
                Throw

            End Try
            MessageBox.Show("Attendence Update Successfully", "Successfully Done", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Await GetGridWithData()
        End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            con.Close()
        End Try
        ' These lines run after both success and failure, locking the grid and re-enabling the
        ' month and year selection.
        DGV_PAYROLL.Enabled = False
        cmb_mnth.Enabled = True
        cmb_year.Enabled = True
    End Sub

    ''' <summary>
    ''' Writes each DGV_SALARY row's deductions, incentives and voucher into that employee's row for
    ''' the chosen month and year. Each command runs on its own, so a failure leaves earlier rows
    ''' updated, skips the rest and shows the error.
    ''' </summary>
    Private Async Sub btnSalUpdate_Click(sender As Object, e As EventArgs) Handles btnSalUpdate.Click
        Try
            Dim con As OleDbConnection = New OleDbConnection()
            con.ConnectionString = connectionString
            con.Open()
            Dim cmd As OleDbCommand
            For I As Integer = 0 To DGV_SALARY.Rows.Count - 1
                ' Eight SET values are followed by three WHERE keys, all bound by position, so the
                ' parameter names play no part in matching.
                s = "update empAttend set salDeduct=@DED,esi=@esi,adv=@adv,tds=@tds,sct=@sct,salIncen=@INCEN,salExtra=@EXTRA,voucher=@voucher where empCode=? and empYear=? and empMonth=? "
                cmd = New OleDbCommand(s, con)
                ' Every amount, voucher included, goes through Val, so blank cells store 0.
                cmd.Parameters.AddWithValue("@DED", Val(DGV_SALARY.Rows(I).Cells("DED").Value & String.Empty))
                cmd.Parameters.AddWithValue("@esi", Val(DGV_SALARY.Rows(I).Cells("esi").Value & String.Empty))
                cmd.Parameters.AddWithValue("@adv", Val(DGV_SALARY.Rows(I).Cells("adv").Value & String.Empty))
                cmd.Parameters.AddWithValue("@tds", Val(DGV_SALARY.Rows(I).Cells("tds").Value & String.Empty))
                cmd.Parameters.AddWithValue("@sct", Val(DGV_SALARY.Rows(I).Cells("sct").Value & String.Empty))
                cmd.Parameters.AddWithValue("@INCEN", Val(DGV_SALARY.Rows(I).Cells("INCEN").Value & String.Empty))
                cmd.Parameters.AddWithValue("@EXTRA", Val(DGV_SALARY.Rows(I).Cells("EXTRA").Value & String.Empty))
                cmd.Parameters.AddWithValue("@voucer", Val(DGV_SALARY.Rows(I).Cells("voucher").Value & String.Empty))
                ' The employee code is sent as text, and a null cell becomes an empty string.
                cmd.Parameters.AddWithValue("@code", DGV_SALARY.Rows(I).Cells("empId").Value & String.Empty)
                cmd.Parameters.AddWithValue("@YEAR", cmb_year.SelectedItem)
                ' MonthName gives the full month name for the index, for example 3 gives March
                ' under an English culture, so stored empMonth values must use that same form to
                ' match.
                cmd.Parameters.AddWithValue("@MONTH", MonthName(cmb_mnth.SelectedIndex))
                cmd.ExecuteNonQuery()
            Next
            con.Close()
            MessageBox.Show("Data Update Successfully", "Data Inserted", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Await GetGridWithData()
            ' Calls the generate handler directly, with Nothing for both sender and event
            ' arguments, only after the awaited reload has finished.
            btnAttGen_Click(Nothing, Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub
End Class
