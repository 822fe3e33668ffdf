' Runs the attendance and salary screen of this form against the empAttend table through OleDb.
' Editing unlocks the payroll grid and freezes the month and year choice. Submitting writes one
' attendance row per grid employee, either day-wise or as blank placeholder rows. Salary
' adjustments from the salary grid are written back before both grids are rebuilt. The salary
' sheet and slip reports share the page fields current_page, current_row, tot_page and the fonts,
' so a report_ method must reset them before its PrintPage handler runs.
Imports System.Data.OleDb

Partial Public Class wavesAdvancePayrollForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Locks the month and year combos so the period stays fixed while the payroll grid is
    ''' editable; Btn_Submit_Click reverses both settings when it finishes.
    ''' </summary>
    Private Sub btnAttEdit_Click(sender As Object, e As EventArgs) Handles btnAttEdit.Click
        Try
            cmb_mnth.Enabled = False
            cmb_year.Enabled = False
            DGV_PAYROLL.Enabled = True
            Dim xx As Integer = DateTime.DaysInMonth(cmb_year.Text, cmb_mnth.SelectedIndex)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the form disabled behind the wait dialog for the whole write, then re-enables it at
    ''' the end. Day-wise mode replaces each employee's row for the period, while the other mode
    ''' only seeds missing rows and adjusts weekOff.
    ''' </summary>
    Private Sub Btn_Submit_Click(sender As Object, e As EventArgs) Handles btnAttSubmit.Click
        Me.Enabled = False
        WaitShadow.Close()
        pleasewaitform.lblMsg1.Text = "Updating Attendance"
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        Me.Refresh()


        Dim con As OleDbConnection
        Dim cmd As New OleDbCommand
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        Dim chk_mth_dy As Integer
        Try
            ' DaysInMonth throws when the selected index is outside 1 to 12 or the year text is
            ' not a valid year. The catch then reports the error, undoes the wait dialog and exits
            ' before any connection is opened.
            chk_mth_dy = DateTime.DaysInMonth(cmb_year.Text, cmb_mnth.SelectedIndex)
        Catch ex As Exception
            MsgBox(ex.ToString)
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
            Exit Sub
        End Try

        con = New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()

        ' Both "D" and "d" select the day-wise path, so the setting's case does not matter here.
        If setupmodule.Setting.PayrolCalc = "D" Or setupmodule.Setting.PayrolCalc = "d" Then

            panelTime.Visible = False
            Try
                For i As Integer = 0 To DGV_PAYROLL.Rows.Count - 1
                    ' Deleting first makes the insert below replace the employee's row for the
                    ' period rather than adding a duplicate.
                    s = "DELETE from empAttend where empMonth=? and empYear=? and empCode=?"
                    cmd = New OleDbCommand(s, con)
                    cmd.Parameters.AddWithValue("@mth", cmb_mnth.SelectedItem)
                    cmd.Parameters.AddWithValue("@yr", cmb_year.SelectedItem)
                    cmd.Parameters.AddWithValue("@code", DGV_PAYROLL.Rows(i).Cells("empId").Value)
                    cmd.ExecuteNonQuery()


                    ' Builds the column list and the placeholder list in loops. Each comes to 3 +
                    ' 31 + 11 = 45 entries, and OleDb binds the 45 values in the order they are
                    ' added below.
                    s = "insert into empAttend(empCode,empYear,empMonth"


                    For d = 1 To 31
                        s = s & ",Day" & d
                    Next
                    s = s & ",weekOff,salDeduct,cl,esi,adv,tds,sct,salIncen,salExtra,voucher,empId) values(?,?,?"
                    For d = 1 To 31
                        s = s & ",?"
                    Next
                    s = s & ",?,?,?,?,?,?,?,?,?,?,?)"

                    cmd = New OleDbCommand(s, con)
                    cmd.Parameters.AddWithValue("@code", DGV_PAYROLL.Rows(i).Cells("empId").Value)
                    cmd.Parameters.AddWithValue("@YEAR", cmb_year.SelectedItem)
                    ' The stored month is the full month name for the selected index, for example
                    ' index 3 gives "March".
                    cmd.Parameters.AddWithValue("@MONTH", MonthName(cmb_mnth.SelectedIndex, False))

                    Dim count As Integer = 1
                    While count <= 31
                        Try
                            ' Concatenating String.Empty turns a Nothing cell into "". If the grid
                            ' has no column for that day, the cell lookup throws and the catch
                            ' still binds "", so all 31 day slots are always filled.
                            cmd.Parameters.AddWithValue("DAY" & count, DGV_PAYROLL.Rows(i).Cells("Day" & count).Value & String.Empty)
                        Catch ex As Exception
                            cmd.Parameters.AddWithValue("DAY" & count, "")
                        End Try

                        count += 1
                    End While

                    ' The rewritten row gets "SUN" as its week off, and every amount column is
                    ' reset to zero.
                    cmd.Parameters.AddWithValue("@OFF", "SUN")
                    cmd.Parameters.AddWithValue("@DED", 0)
                    cmd.Parameters.AddWithValue("@CL", 0)
                    cmd.Parameters.AddWithValue("@ESI", 0)
                    cmd.Parameters.AddWithValue("@ADV", 0)
                    cmd.Parameters.AddWithValue("@TDS", 0)
                    cmd.Parameters.AddWithValue("@SCT", 0)
                    cmd.Parameters.AddWithValue("@INCEN", 0)
                    cmd.Parameters.AddWithValue("@EXTRA", 0)
                    cmd.Parameters.AddWithValue("@voucher", 0)
                    ' The empCode column takes the grid's empId cell, and the empId column takes
                    ' its ECODE cell.
                    cmd.Parameters.AddWithValue("@empId", DGV_PAYROLL.Rows(i).Cells("ECODE").Value)

                    cmd.ExecuteNonQuery()
                Next
                MessageBox.Show("Attendence Update Successfully", "Successfully Done", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' Rebuilds the payroll grid from the rows just written.
                Create_Payroll_Grid()

            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

        Else

            panelTime.Visible = False
            Try

                ' Reads the rows already stored for the period once, before the loop, and dt is
                ' not refilled afterwards.
                s = "select * from empAttend where empMonth=? and empYear=?"
                cmd = New OleDbCommand(s, con)

                cmd.Parameters.AddWithValue("?", cmb_mnth.SelectedItem)
                cmd.Parameters.AddWithValue("?", cmb_year.SelectedItem)
                Dim da1 As New OleDbDataAdapter(cmd)
                da1.Fill(dt)

                For i As Integer = 0 To DGV_PAYROLL.Rows.Count - 1

                    ' The test holds only when the period had no rows at the time of the select.
                    ' In that case every grid row gets a blank row, and on a later submit nothing
                    ' is inserted.
                    If dt.Rows.Count = 0 AndAlso dt.Rows.Count <> DGV_PAYROLL.Rows.Count Then
                        ' The column list names the 39 columns, and the values bind by position in
                        ' that order.
                        s = "insert into empAttend(empCode,empYear,empMonth,Day1,Day2,Day3,Day4,Day5,Day6,Day7,Day8,Day9,Day10,Day11,Day12,Day13,Day14,Day15,Day16,Day17,Day18,Day19,Day20,Day21,Day22,Day23,Day24,Day25,Day26,Day27,Day28,Day29,Day30,Day31,weekOff,salDeduct,salIncen,salExtra,empId) values(@CODE,@YEAR,@MONTH,@DAY1,@DAY2,@DAY3,@DAY4,@DAY5,@DAY6,@DAY7,@DAY8,@DAY9,@DAY10,@DAY11,@DAY12,@DAY13,@DAY14,@DAY15,@DAY16,@DAY17,@DAY18,@DAY19,@DAY20,@DAY21,@DAY22,@DAY23,@DAY24,@DAY25,@DAY26,@DAY27,@DAY28,@DAY29,@DAY30,@DAY31,@OFF,@DED,@INCEN,@EXTRA,@empId)"
                        cmd = New OleDbCommand(s, con)
                        cmd.Parameters.AddWithValue("@CODE", DGV_PAYROLL.Rows(i).Cells("empId").Value)
                        cmd.Parameters.AddWithValue("@YEAR", cmb_year.SelectedItem)
                        cmd.Parameters.AddWithValue("@MONTH", MonthName(cmb_mnth.SelectedIndex, False))
                        Dim count As Integer = 1
                        While count <= 31
                            cmd.Parameters.AddWithValue("DAY" & count, "")
                            count += 1
                        End While
                        ' The week off is taken from off_day, and the three amounts are stored as
                        ' the string "0".
                        cmd.Parameters.AddWithValue("@OFF", off_day)
                        cmd.Parameters.AddWithValue("@DED", "0")
                        cmd.Parameters.AddWithValue("@INCEN", "0")
                        cmd.Parameters.AddWithValue("@EXTRA", "0")
                        cmd.Parameters.AddWithValue("@empId", DGV_PAYROLL.Rows(i).Cells("ECODE").Value)
                        cmd.ExecuteNonQuery()
                    End If


                Next
                ' An error in either loop is shown, and the success message below follows only a
                ' clean run.

                For i As Integer = 0 To DGV_PAYROLL.Rows.Count - 1
                    ' The filter is on empCode, year and month, so this sets weekOff to "SUN" for
                    ' the selected period only.
                    If off_day <> old_hld Then
                        ' off_day and old_hld do not change inside this loop, so either every grid
                        ' row is updated or none is.
                        s = "update empAttend set weekOff=@OFF where empCode=? and empYear=? and empMonth=?"
                        cmd = New OleDbCommand(s, con)
                        cmd.Parameters.AddWithValue("@OFF", "SUN")
                        cmd.Parameters.AddWithValue("?", DGV_PAYROLL.Rows(i).Cells("empId").Value)
                        cmd.Parameters.AddWithValue("?", cmb_year.SelectedItem)
                        cmd.Parameters.AddWithValue("?", MonthName(cmb_mnth.SelectedIndex, False))
                        cmd.ExecuteNonQuery()
                    End If
                Next
                MessageBox.Show("Attendence Update Successfully", "Successfully Done", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Create_Payroll_Grid()

            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

        End If
        ' Puts the grid and combos back into the state they had before btnAttEdit_Click, whether
        ' or not the write succeeded.
        con.Close()

        DGV_PAYROLL.Enabled = False
        cmb_mnth.Enabled = True
        cmb_year.Enabled = True


        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Closes this form and hands control back to the main form, re-enabling it and focusing its
    ''' first button.
    ''' </summary>
    Private Sub btnAttExit_Click(sender As Object, e As EventArgs) Handles btnAttExit.Click
        Me.Close()
        Call loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    ''' <summary>
    ''' Pressing Escape on any of the four attendance buttons behaves like clicking Exit.
    ''' </summary>
    Private Sub btnAttGen_KeyDown(sender As Object, e As KeyEventArgs) Handles btnAttGen.KeyDown, btnAttEdit.KeyDown, btnAttExit.KeyDown, btnAttSubmit.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnAttExit_Click(btnAttExit, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Writes each salary grid row's six adjustment amounts into the employee's empAttend row for
    ''' the selected period. It then reloads the payroll grid and reruns attendance generation so
    ''' the figures reflect the new amounts.
    ''' </summary>
    Private Sub btnSalUpdate_Click(sender As Object, e As EventArgs) Handles btnSalUpdate.Click

        Try
            Dim con As OleDbConnection
            Dim cmd As OleDbCommand

            con = New OleDbConnection
            con.ConnectionString = connectionString
            con.Open()

            For i As Integer = 0 To DGV_SALARY.Rows.Count - 1

                ' The six values are bound in the same order as the SET list, followed by code,
                ' year and month for the WHERE clause.
                s = "update empAttend set salIncen=?,cr=?,pffpf=?,salDeduct=?,tds=?,voucher=? where empCode=? and empYear=? and empMonth=? "
                cmd = New OleDbCommand(s, con)

                ' Val of cell & String.Empty gives 0 for an empty or Nothing cell and reads only
                ' the leading number, so "12abc" becomes 12.
                cmd.Parameters.AddWithValue("@INCEN", Val(DGV_SALARY.Rows(i).Cells("OthersAdd").Value & String.Empty))
                cmd.Parameters.AddWithValue("@cr", Val(DGV_SALARY.Rows(i).Cells("cr").Value & String.Empty))
                cmd.Parameters.AddWithValue("@pffpf", Val(DGV_SALARY.Rows(i).Cells("pffpf").Value & String.Empty))
                cmd.Parameters.AddWithValue("@DED", Val(DGV_SALARY.Rows(i).Cells("OthersLess").Value & String.Empty))
                cmd.Parameters.AddWithValue("@tds", Val(DGV_SALARY.Rows(i).Cells("tds").Value & String.Empty))
                cmd.Parameters.AddWithValue("@voucer", Val(DGV_SALARY.Rows(i).Cells("voucher").Value & String.Empty))
                ' The month is matched by full name, the same form the insert paths store.
                cmd.Parameters.AddWithValue("@code", DGV_SALARY.Rows(i).Cells("empId").Value & String.Empty)
                cmd.Parameters.AddWithValue("@YEAR", cmb_year.SelectedItem)
                cmd.Parameters.AddWithValue("@MONTH", MonthName(cmb_mnth.SelectedIndex, False))
                cmd.ExecuteNonQuery()

            Next
            con.Close()
            MessageBox.Show("Data Update Successfully", "Data Inserted", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Create_Payroll_Grid()
            btnAttGen_Click(Nothing, Nothing)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnCreateVoucehr_Click(sender As Object, e As EventArgs) Handles btnCreateVoucehr.Click
    End Sub

    ''' <summary>
    ''' Sizes panelShadow to the target panel and places it 15 pixels right and down. Bringing the
    ''' target to the front leaves the shadow showing only along its bottom and right edges. Any
    ''' other tp value changes nothing.
    ''' </summary>
    Private Sub Shadow(tp As String)

        If tp = "time" Then
            panelShadow.Width = panelTime.Width
            panelShadow.Height = panelTime.Height
            panelShadow.Left = panelTime.Left + 15
            panelShadow.Top = panelTime.Top + 15
            panelShadow.Visible = True
            panelTime.Visible = True
            panelTime.BringToFront()

        ElseIf tp = "importDay" Then
            panelShadow.Width = panelImportDayWise.Width
            panelShadow.Height = panelImportDayWise.Height
            panelShadow.Left = panelImportDayWise.Left + 15
            panelShadow.Top = panelImportDayWise.Top + 15
            panelShadow.Visible = True
            panelImportDayWise.Visible = True
            panelImportDayWise.BringToFront()

        End If
    End Sub

    ''' <summary>
    ''' Prepares a landscape salary sheet of 22 rows per page and either previews or prints it. It
    ''' resets the paging fields that Print_SalarySheet advances, so a second run starts from the
    ''' first row again.
    ''' </summary>
    Private Sub report_SalaeySheet(pp As String)

        Dim prnSE As New Printing.PrintDocument
        AddHandler prnSE.PrintPage, AddressOf Me.Print_SalarySheet
        current_page = 1
        current_row = 1
        tot_page = 0.0
        fnt = New Drawing.Font("Courier New", 10)
        fnt_small = New Drawing.Font("Courier New ", 8)

        ' Rounds the page count up. For example, 45 rows gives Int(45/22) = 2, and since 45 > 44
        ' the count becomes 3; 44 rows stays at 2.
        tot_page = Int(DGV_SALARY.Rows.Count / 22.0)
        If DGV_SALARY.Rows.Count > tot_page * 22 Then
            tot_page += 1
        End If
        If DGV_SALARY.Rows.Count > 0 Then
            ' The preview form receives the page count and the control to refocus, and it drives
            ' the PrintPage calls itself. This form stays disabled until the preview returns.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = tot_page
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = btnSalPrintSheet
                prnSE.DefaultPageSettings.Landscape = True
                PrintPriviewForm.PrintPreviewControl1.Document = prnSE
            ElseIf pp = "print" Then
                prnSE.DefaultPageSettings.Landscape = True
                prnSE.DocumentName = "WAVES-ItemDiscSummary"
                prnSE.Print()
            ElseIf pp = "email" Then
            End If
        Else
            ' With no rows no document is produced, and the form is re-enabled here instead.
            MsgBox("No record found")
            Me.Enabled = True
            btnSalPrintSheet.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Draws one page per call, resuming at the row index current_row - 1 left by the previous
    ''' page. Only an uppercase "D" selects the day-wise column layout here.
    ''' </summary>
    Private Sub Print_SalarySheet(sender As Object, e As Printing.PrintPageEventArgs)
        Dim xStr As New Drawing.StringFormat
        e.Graphics.DrawString("Salary Sheet", New Drawing.Font("Courier New", 28), Brushes.Black, 450, 20, xStr)


        Dim r1 As New Rectangle(10, 100, 1145, 50)
        e.Graphics.DrawRectangle(Pens.Black, r1)

        e.Graphics.DrawString("Name", fnt, Brushes.Black, 20, 110)
        e.Graphics.DrawString("Total Days", fnt, Brushes.Black, 160, 110)
        e.Graphics.DrawString("Weekly Off", fnt, Brushes.Black, 260, 110)
        e.Graphics.DrawString("Holiday", fnt, Brushes.Black, 360, 110)
        e.Graphics.DrawString("Working Day", fnt, Brushes.Black, 450, 110)

        If setupmodule.Setting.PayrolCalc = "D" Then

            e.Graphics.DrawString("Days Worked", fnt, Brushes.Black, 575, 110)
            e.Graphics.DrawString("Total Leaves", fnt, Brushes.Black, 690, 110)
            e.Graphics.DrawString("CL", fnt, Brushes.Black, 690, 130)
            e.Graphics.DrawString("EL", fnt, Brushes.Black, 715, 130)
            e.Graphics.DrawString("HD", fnt, Brushes.Black, 740, 130)
            e.Graphics.DrawString("Late", fnt, Brushes.Black, 765, 130)
            e.Graphics.DrawString("Grs.Sal.", fnt, Brushes.Black, 810, 110)
            e.Graphics.DrawString("Dedct.", fnt, Brushes.Black, 890, 110)
            e.Graphics.DrawString("Inten.", fnt, Brushes.Black, 950, 110)
            e.Graphics.DrawString("Extra", fnt, Brushes.Black, 1015, 110)
            e.Graphics.DrawString("Net.Sal", fnt, Brushes.Black, 1080, 110)
        Else
            e.Graphics.DrawString("Hour Worked", fnt, Brushes.Black, 575, 110)
            e.Graphics.DrawString("Gross Salary", fnt, Brushes.Black, 700, 110)
            e.Graphics.DrawString("Dedection", fnt, Brushes.Black, 820, 110)
            e.Graphics.DrawString("Inten.", fnt, Brushes.Black, 920, 110)
            e.Graphics.DrawString("Extra", fnt, Brushes.Black, 1000, 110)
            e.Graphics.DrawString("Net Salary", fnt, Brushes.Black, 1060, 110)
        End If


        ' Each row's text starts at TopY, and its separator line sits 25 pixels lower at FTopY.
        ' Both move down 30 pixels per row, so the first row is at 180 and its line at 205.
        Dim i As Integer, TopY As Integer = 180, FTopY As Integer = 205
        e.Graphics.DrawString("For the Month :" & cmb_mnth.SelectedItem & ", " & cmb_year.SelectedItem, fnt, Brushes.Black, 10, 80)
        For i = current_row - 1 To DGV_SALARY.Rows.Count - 1

            e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("eNAME").Value, fnt, Brushes.Black, 20, TopY)
            e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("TOTDAY").Value, fnt, Brushes.Black, 190, TopY)
            e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("OFF").Value, fnt, Brushes.Black, 290, TopY)
            e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("HLD").Value, fnt, Brushes.Black, 390, TopY)
            e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("WDAY").Value, fnt, Brushes.Black, 490, TopY)
            e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("DWRK").Value, fnt, Brushes.Black, 600, TopY)

            If setupmodule.Setting.PayrolCalc = "D" Then
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("CL").Value, fnt, Brushes.Black, 690, TopY)
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("EL").Value, fnt, Brushes.Black, 715, TopY)
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("HD").Value, fnt, Brushes.Black, 740, TopY)
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("Late").Value, fnt, Brushes.Black, 765, TopY)
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("GSAL").Value, fnt, Brushes.Black, 840, TopY)
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("DED").Value, fnt, Brushes.Black, 910, TopY)
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("INCEN").Value, fnt, Brushes.Black, 970, TopY)
            Else
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("GSAL").Value, fnt, Brushes.Black, 725, TopY)
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("DED").Value, fnt, Brushes.Black, 850, TopY)
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("INCEN").Value, fnt, Brushes.Black, 940, TopY)
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("EXTRA").Value, fnt, Brushes.Black, 1035, TopY)
            End If

            ' Right-aligns the net salary so its text ends at x = 1145. For example, a string 60
            ' pixels wide is drawn at 995 + (150 - 60) = 1085.
            Dim a As String = DGV_SALARY.Rows(i).Cells("SAL").Value
            Dim siz As New SizeF(e.Graphics.MeasureString(DGV_SALARY.Rows(i).Cells("SAL").Value, fnt))
            e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("SAL").Value, fnt, Brushes.Black, 995 + (150 - Convert.ToInt32(siz.Width)), TopY)


            e.Graphics.DrawLine(Pens.Black, 10, FTopY, 1150, FTopY)
            TopY += 30
            FTopY += 30



            ' current_row counts from 1, so the page breaks right after its 22nd row. The counter
            ' is still advanced, which makes the next page start at index 22.
            If current_row Mod 22 = 0 Then
                current_row += 1
                Exit For
            Else
                current_row += 1
            End If
        Next i

        ' On the last page the counters go back to 1, so a later print of the same document, such
        ' as printing after a preview, starts from the first row.
        If current_page = tot_page Then
            e.HasMorePages = False
            current_page = 1
            current_row = 1
        Else
            current_page += 1
            e.HasMorePages = True
        End If



    End Sub

    ''' <summary>
    ''' Sets up the salary slip report the same way as the sheet, but with four rows per page and
    ''' Print_SalarySlip as the page handler.
    ''' </summary>
    Private Sub report_SalaeySlip(pp As String)

        Dim prnSE As New Printing.PrintDocument
        AddHandler prnSE.PrintPage, AddressOf Me.Print_SalarySlip
        current_page = 1
        current_row = 1
        tot_page = 0.0
        fnt = New Drawing.Font("Courier New", 10)
        fnt_small = New Drawing.Font("Courier New ", 8)

        ' Rounds up in fours. For example, 9 rows gives Int(2.25) = 2, and since 9 > 8 the count
        ' becomes 3 pages.
        tot_page = Int(DGV_SALARY.Rows.Count / 4.0)
        If DGV_SALARY.Rows.Count > tot_page * 4 Then
            tot_page += 1
        End If
        If DGV_SALARY.Rows.Count > 0 Then
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = tot_page
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = btnSalPrintSheet
                PrintPriviewForm.PrintPreviewControl1.Document = prnSE
            ElseIf pp = "print" Then
                prnSE.DefaultPageSettings.Landscape = True
                prnSE.DocumentName = "WAVES-ItemDiscSummary"
                prnSE.Print()
            ElseIf pp = "email" Then
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True
            btnSalPrintSheet.Focus()
        End If

    End Sub

End Class
