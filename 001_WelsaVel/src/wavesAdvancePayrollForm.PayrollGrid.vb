' Builds the monthly attendance sheet in DGV_PAYROLL for the chosen month, year and department,
' and fills form-level tables for other members of the form to use. Employee rows and their saved
' day marks come from the main connection, while holidays come from the CALENDER table on the
' login connection. Fixed columns and one column per day are laid out first, because every later
' step finds day j at grid column index j+4. In "D" payroll mode the stored marks are copied in
' and tallied into the summary columns. In any other mode each day is looked up in empTime
' instead, and the grid is left disabled either way.
Imports System.Data.OleDb
Partial Public Class wavesAdvancePayrollForm
    Inherits Form

    ''' <summary>
    ''' Every failure in this method ends in a message box and leaves the grid partly built.
    ''' Failures in the row-filling phase are caught by the inner Try, so the connection close and
    ''' grid finishing steps after it still run.
    ''' </summary>
    Public Sub Create_Payroll_Grid()
        Dim cn As OleDbConnection = New OleDbConnection
        Try


            cn.ConnectionString = connectionString
            cn.Open()
            ' cmb_mnth.SelectedIndex is used as the month number, so index 1 must be January. An
            ' index of 0 makes DaysInMonth throw, and the outer Catch reports it.
            no_ofDay = DateTime.DaysInMonth(cmb_year.Text, cmb_mnth.SelectedIndex)
            Dim cmd As OleDbCommand
            Dim cmd_pad As OleDbCommand
            Dim da As OleDbDataAdapter
            Dim da_pad As OleDbDataAdapter
            Dim dt_pad As New DataTable
            Dim dt_date As New DataTable

            DGV_PAYROLL.Enabled = True
            ' For a single department, the RIGHT join to empSalMst on d.dept limits the rows to
            ' employees listed in that department, with the month and year filter kept inside the
            ' empAttend join condition.
            If cmbDept.Text <> "ALL" Then
                s = "select l.lname,l.id, e.*,L.scode from (ledgername as l left join empAttend as e ON (e.empCode=l.id and e.empMonth=? and e.empYear=?)) RIGHT join empSalMst as d on (d.empId=l.id and d.dept=?) where l.ordno='D32' "

                If comptype = "SCHOOL" Then
                    s = s & " and l.group='GENERAL' "
                End If

            Else
                ' With "ALL", every ledger with ordno 'D32' is listed. Employees with no
                ' attendance for the month still appear, with empty empAttend columns, because of
                ' the left join.
                s = "select l.lname,l.id, e.*,L.scode from ledgername as l left join empAttend as e ON (e.empCode=l.id and e.empMonth=? and e.empYear=?) where l.ordno='D32' "

                If comptype = "SCHOOL" Then
                    s = s & " and l.group='GENERAL' "
                End If

            End If
            ' scode is sorted numerically so that code 10 follows code 9. The server path uses
            ' CAST and the other path uses the Access VAL function.
            If DataFrom = "server" Then
                s = s & " order by cast(l.scode as int),L.lname "
            Else
                s = s & " order by val(l.scode),L.lname "
            End If

            Dim da1 As OleDbDataAdapter
            dt_attend.Clear()
            ' OleDb parameters are positional, so they must be added in the same order as the ?
            ' marks: month, year, then department only when the third marker is in the SQL. The
            ' month is bound as the combo's text, not its index.
            cmd = New OleDbCommand(s, cn)
            cmd.Parameters.AddWithValue("?", cmb_mnth.Text)
            cmd.Parameters.AddWithValue("?", cmb_year.Text)
            If cmbDept.Text <> "ALL" Then
                cmd.Parameters.AddWithValue("?", cmbDept.Text)
            End If
            da = New OleDbDataAdapter(cmd)
            dt_attend = New DataTable
            da.Fill(dt_attend)

            'hldy----------------------------------------
            Dim cnLogin As OleDbConnection
            cnLogin = New OleDbConnection
            cnLogin.ConnectionString = connectionStringLogin
            cnLogin.Open()
            ' Returns one row per holiday day number in the month, in date order. The holiday
            ' matching in the day-column loop depends on that ascending order.
            s = "select day(apDate) as dt from CALENDER where misc1='hldy' and month(apDate)=? and year(apDate)=? group by day(apDate),apdate order by APdate "
            cmd = New OleDbCommand(s, cnLogin)
            ' Here the month is bound as the combo index, unlike the attendance query, which binds
            ' the month text.
            cmd.Parameters.AddWithValue("a", Val(cmb_mnth.SelectedIndex))
            cmd.Parameters.AddWithValue("b", Val(cmb_year.Text))
            da1 = New OleDbDataAdapter(cmd)
            da1.Fill(dt_date)
            cnLogin.Close()

            '=================EMPSALMST DATAXTABLE

            s = "select * from empSalMst "
            ' These three tables are assigned to form-level fields, so they are replaced on every
            ' call. The grouped version sums eValue per eno, ehead and etype.
            cmd = New OleDbCommand(s, cn)
            Dim da_empsalmst = New OleDbDataAdapter(cmd)
            dtEmpSalMst = New DataTable
            da_empsalmst.Fill(dtEmpSalMst)

            '=================SALTEMPLATE DATAXTABLE

            s = "select * from salTemplate "
            cmd = New OleDbCommand(s, cn)
            Dim da_saltemplate = New OleDbDataAdapter(cmd)
            dtSalTemplate = New DataTable
            da_saltemplate.Fill(dtSalTemplate)

            s = "select eno,ehead,ETYPE,sum(eValue) as eValue from salTemplate group by eno,ehead,etype order by eno"
            cmd = New OleDbCommand(s, cn)
            Dim da_saltemplateGrp = New OleDbDataAdapter(cmd)
            dtSalTemplateGrp = New DataTable
            da_saltemplateGrp.Fill(dtSalTemplateGrp)


            '=====================END=======================

            lblTitle.Left = 0
            lblTitle.Width = Me.Width
            Dim i, j As Integer
            Dim dd As String
            Dim monthday As Integer

            ' Same value as no_ofDay. It sets how many Day columns are made and how many are read
            ' back per row.
            monthday = DateTime.DaysInMonth(cmb_year.Text, cmb_mnth.SelectedIndex)
            DGV_PAYROLL.Left = 10
            DGV_PAYROLL.Top = panelAttHeader.Top + panelAttHeader.Height + 10
            DGV_PAYROLL.Width = Me.Width - 20
            DGV_PAYROLL.Height = panelAttFooter.Top - DGV_PAYROLL.Top - 20

            ' The rows go first: Mono's Columns.Clear moves the current cell through rows it has
            ' already dropped (another month chosen on a loaded sheet).
            DGV_PAYROLL.Rows.Clear()
            DGV_PAYROLL.Columns.Clear()
            DGV_PAYROLL.ColumnHeadersDefaultCellStyle.ForeColor = Color.Blue

            ' The five columns chk, ECODE, eNAME, empId and cmb sit at indices 0 to 4. This fixed
            ' count is why day j is addressed as Columns(j + 4), so adding or removing a column
            ' here shifts every day lookup.
            Dim chk As New DataGridViewCheckBoxColumn
            chk.Name = "chk"
            DGV_PAYROLL.Columns.Add(chk)
            DGV_PAYROLL.Columns("chk").Width = 30

            DGV_PAYROLL.Columns.Add("ECODE", "Emp.Code")
            DGV_PAYROLL.Columns("ECODE").Width = 90
            DGV_PAYROLL.Columns("ECODE").Frozen = True
            DGV_PAYROLL.Columns("ECODE").ReadOnly = True

            DGV_PAYROLL.Columns.Add("eNAME", "Emp.Name")
            DGV_PAYROLL.Columns("eNAME").Width = 120
            DGV_PAYROLL.Columns("eNAME").Frozen = True
            DGV_PAYROLL.Columns("eNAME").ReadOnly = True
            DGV_PAYROLL.Columns.Add("empId", "")
            DGV_PAYROLL.Columns("empId").Visible = False

            ' The list offers mark codes to choose from. The tally below only recognises some of
            ' these codes, plus marks such as A, B, C, R and "+" that come from stored data.
            Dim cmb As New DataGridViewComboBoxColumn
            cmb.Name = "cmb"
            cmb.HeaderText = "Auto Choice"
            cmb.Items.Add("A-Absent")
            cmb.Items.Add("P-Present")
            cmb.Items.Add("O-Office_Late")
            cmb.Items.Add("*-Late")
            cmb.Items.Add("H-Half Day")
            cmb.Items.Add("L-Leave")
            cmb.Items.Add("CL-Casual Leave")
            cmb.Items.Add("HL-Half Casual Leave")
            cmb.Items.Add("WO-Work out of Office")
            cmb.Items.Add("HD-Half Day CL")
            cmb.Items.Add("OD-On duty")
            cmb.Items.Add("B-Blank")
            cmb.FlatStyle = FlatStyle.Flat
            cmb.Frozen = True
            DGV_PAYROLL.Columns.Add(cmb)


            Dim slno As Integer
            DGV_Payroll_Design(DGV_PAYROLL, Me.BackColor, Color.Blue, Color.Blue, Color.White, "Courier New", 10)
            DGV_PAYROLL.ColumnHeadersVisible = True
            ' VB sizes the array with an upper bound of Count, so there is one extra element left
            ' at 0 after the holidays. This keeps hild(slno) in range even after every holiday has
            ' been matched. For example, holidays 5 and 26 give {5, 26, 0}.
            Dim hild(dt_date.Rows.Count) As Integer
            slno = 0

            For j = 0 To dt_date.Rows.Count - 1
                hild(j) = dt_date.Rows(j)("dt")

            Next
            ' Day columns are named "Day1".."DayN" and their headers read like "7 Sun". The
            ' per-row code compares these headers to spot off days and Sundays.
            For i = 1 To monthday
                Try
                    Dim monthdate As New DateTime(cmb_year.Text, cmb_mnth.SelectedIndex, i)
                    dd = monthdate.DayOfWeek.ToString
                    dd = dd.Substring(0, 3)
                    Dim dt = New DataGridViewTextBoxColumn()
                    dt.MaxInputLength = 5
                    dt.Name = "Day" & i
                    dt.HeaderText = i & " " & dd
                    DGV_PAYROLL.Columns.Add(dt)
                    DGV_PAYROLL.Columns("Day" & i).Width = 70
                    ' The first two header characters give the day number ("5 " parses as 5). Only
                    ' the next unmatched holiday is compared, and slno moves on after a match.
                    ' With hild {5, 26, 0}, day 5 turns maroon with the header "HLD", and then day
                    ' 26 does the same.
                    If CDbl(DGV_PAYROLL.Columns("Day" & i).HeaderText.Substring(0, 2)) = hild(slno) Then
                        DGV_PAYROLL.Columns("Day" & i).DefaultCellStyle.BackColor = Color.Maroon
                        DGV_PAYROLL.Columns("Day" & i).HeaderCell.Value = "HLD"
                        slno += 1
                    End If


                Catch ex As Exception

                    ' If a date cannot be built, a narrow read-only "---" placeholder takes that
                    ' column's place so that later column indices still line up.
                    DGV_PAYROLL.Columns.Add("---", "-")
                    DGV_PAYROLL.Columns("---").ReadOnly = True
                    DGV_PAYROLL.Columns("---").Width = 30

                End Try

            Next

            'Columns Adding
            DGV_PAYROLL.Columns.Add("P", "P")
            DGV_PAYROLL.Columns("P").Width = 30
            DGV_PAYROLL.Columns("P").ReadOnly = True

            DGV_PAYROLL.Columns.Add("RPH", "RPH")
            DGV_PAYROLL.Columns("RPH").Width = 40
            DGV_PAYROLL.Columns("RPH").ReadOnly = True

            DGV_PAYROLL.Columns.Add("CL", "CL")
            DGV_PAYROLL.Columns("CL").Width = 30
            DGV_PAYROLL.Columns.Add("SL", "SL")
            DGV_PAYROLL.Columns("SL").Width = 30

            DGV_PAYROLL.Columns.Add("PL", "PL")
            DGV_PAYROLL.Columns("PL").Width = 30

            DGV_PAYROLL.Columns.Add("AL", "AL")
            DGV_PAYROLL.Columns("AL").Width = 30

            DGV_PAYROLL.Columns.Add("NS", "NS")
            DGV_PAYROLL.Columns("NS").Width = 30

            DGV_PAYROLL.Columns.Add("OTH", "OT H")
            DGV_PAYROLL.Columns("OTH").Width = 45

            DGV_PAYROLL.Columns.Add("OD", "OD")
            DGV_PAYROLL.Columns("OD").Width = 30

            DGV_PAYROLL.Columns.Add("TOTP", "Total P")
            DGV_PAYROLL.Columns("TOTP").Width = 60
            DGV_PAYROLL.Columns("TOTP").ReadOnly = True

            DGV_PAYROLL.Columns.Add("WDAY", "Working Days")
            DGV_PAYROLL.Columns("WDAY").Width = 80
            DGV_PAYROLL.Columns("WDAY").ReadOnly = True
            DGV_PAYROLL.Columns.Add("TOTALDAYS", "TOTAL DAYS")
            DGV_PAYROLL.Columns("TOTALDAYS").Width = 70
            DGV_PAYROLL.Columns("TOTALDAYS").ReadOnly = True
            ' pfapply is a hidden column that is set to an empty string for every row in "D" mode.
            DGV_PAYROLL.Columns.Add("pfapply", "pfapply")
            DGV_PAYROLL.Columns("pfapply").Visible = False


            Try
                DGV_PAYROLL.Rows.Clear()

                ' "D"/"d" mode shows the marks stored in empAttend. Any other setting builds the
                ' sheet from per-day empTime records in the Else branch.
                If setting.PayrolCalc = "D" Or setting.PayrolCalc = "d" Then
                    For i = 0 To dt_attend.Rows.Count - 1
                        DGV_PAYROLL.Rows.Add()

                        DGV_PAYROLL.Rows(i).Cells("ECODE").Value = dt_attend.Rows(i)("scode")
                        DGV_PAYROLL.Rows(i).Cells("eNAME").Value = dt_attend.Rows(i)(0)
                        DGV_PAYROLL.Rows(i).Cells("empId").Value = dt_attend.Rows(i)(1)
                        DGV_PAYROLL.Rows(i).Cells("pfapply").Value = ""
                        off_day = String.Empty
                        ' off_day takes the first three letters of empHoliday (for example "SUN")
                        ' from the last matching salary-master row. It stays empty when the
                        ' employee has no row there.
                        Dim drs() As DataRow = dtEmpSalMst.Select("empid='" & dt_attend.Rows(i)(1) & "'")

                        For Each dr In drs

                            off_day = Mid(dr("empHoliday"), 1, 3)
                        Next


                        For j = 1 To monthday
                            Try

                                ' Every cell starts as an empty string rather than Nothing. The
                                ' tally loop calls Value.ToString on each day cell and counts an
                                ' empty cell as absent.
                                DGV_PAYROLL.Rows(i).Cells("chk").Value = True
                                DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = String.Empty
                                ' A column whose header was set to "HLD" gets "HLD" as its
                                ' starting value, which a stored mark for that day then replaces.
                                If DGV_PAYROLL.Columns(j + 4).HeaderText = "-" Then
                                    DGV_PAYROLL.Rows(i).Cells("---").Value = "-"
                                ElseIf DGV_PAYROLL.Columns(j + 4).HeaderText = "HLD" Then
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "HLD"
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.ForeColor = Color.White

                                End If
                                ' dt_attend is read at the same j+4 offset as the grid, so the
                                ' query's e.* must place the day-1 mark at result column 5. A
                                ' non-blank stored mark always takes priority over the rest-day
                                ' default.
                                If Trim(dt_attend.Rows(i)(j + 4) & String.Empty) <> "" Then
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = dt_attend.Rows(i)(j + 4)


                                ElseIf UCase(DGV_PAYROLL.Columns(j + 4).HeaderText) = j & " " & UCase(off_day) Then
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "R"

                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.Orange
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.ForeColor = Color.Black
                                ElseIf dt_attend.Rows(i)(j + 4).ToString.ToUpper = "L" Then
                                    DGV_PAYROLL.Rows(i).Cells("chk").Value = True
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = dt_attend.Rows(i)(j + 4).ToString.ToUpper
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.Red
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.ForeColor = Color.Black
                                ElseIf dt_attend.Rows(i)(j + 4).ToString = "*" Then
                                    DGV_PAYROLL.Rows(i).Cells("chk").Value = True
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = dt_attend.Rows(i)(j + 4).ToString.ToUpper
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.LightSkyBlue


                                End If
                                ' Sunday colouring is applied after the other branches, so it
                                ' overrides the orange rest-day style on a Sunday off day. Columns
                                ' renamed "HLD" never match this test.
                                If UCase(DGV_PAYROLL.Columns(j + 4).HeaderText) = j & " SUN" Then ' Sunday
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.DarkCyan
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.ForeColor = Color.Yellow
                                End If
                            Catch ex As Exception

                            End Try

                        Next

                    Next
                    Dim daysinmonth As Double
                    Dim absent As Double
                    Dim cl, sl, pl, al, rph, ns As Double
                    Dim halfday As Double
                    Dim present As Double
                    Dim casualHalf As Double
                    Dim onduty As Double
                    Dim lateday As Double, oth As Double
                    daysinmonth = monthday
                    ' A second pass over the filled grid counts the marks for each employee, with
                    ' every counter reset per row. A cell matches at most one branch, except that
                    ' any mark containing "C" also adds to NS.
                    For i = 0 To DGV_PAYROLL.Rows.Count - 1

                        absent = 0
                        rph = 0
                        present = 0
                        cl = 0
                        halfday = 0
                        casualHalf = 0
                        sl = 0
                        pl = 0
                        al = 0
                        ns = 0
                        oth = 0
                        onduty = 0
                        lateday = 0
                        For j = 1 To daysinmonth

                            ' For example, "C" counts in NS and also as present through the branch
                            ' below.
                            If InStr(DGV_PAYROLL.Rows(i).Cells("Day" & j).Value, "C") > 0 Then
                                ns = ns + 1

                            End If
                            ' A blank day counts as absent. The absent total is not written to any
                            ' column.
                            If DGV_PAYROLL.Rows(i).Cells("Day" & j).Value.ToString = "" Then
                                absent = absent + 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "A" Or DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "B" Or DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "C" Then

                                present = present + 1

                            ElseIf InStr(DGV_PAYROLL.Rows(i).Cells("Day" & j).Value, "+") > 0 Then
                                ' Each "+" in the mark adds 8 overtime hours on top of one present
                                ' day. For example, "A++" gives present 1 and OTH 16.
                                present = present + 1
                                Dim tmpSt As Integer = 0
                                For k = 1 To Trim(DGV_PAYROLL.Rows(i).Cells("Day" & j).Value).Length
                                    If Mid(DGV_PAYROLL.Rows(i).Cells("Day" & j).Value, k, 1) = "+" Then tmpSt = tmpSt + 1
                                Next
                                oth += (tmpSt * 8)

                            ElseIf Mid(DGV_PAYROLL.Rows(i).Cells("Day" & j).Value, 1, 1) = "R" Then

                                ' A rest day in the middle of the month is paid (RPH) only when
                                ' the day before or the day after is non-blank. A rest day on the
                                ' first or last day of the month is always paid. For example, "R"
                                ' on day 7 with days 6 and 8 both empty adds nothing.
                                If j > 1 And j < daysinmonth Then

                                    If DGV_PAYROLL.Rows(i).Cells("Day" & j - 1).Value <> "" Or DGV_PAYROLL.Rows(i).Cells("Day" & j + 1).Value <> "" Then
                                        rph = rph + 1
                                    End If
                                Else
                                    rph = rph + 1
                                End If

                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "CL" Then
                                ' The "CL" mark fills the CL column through this counter. The
                                ' counter named cl counts "L" marks and is not shown in the grid.
                                casualHalf = casualHalf + 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "SL" Then
                                sl = sl + 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "PL" Then
                                pl = pl + 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "AL" Then
                                al = al + 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "OD" Then
                                onduty = onduty + 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "*" Then
                                lateday = lateday + 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "L" Then
                                cl = cl + 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "H" Then
                                halfday = halfday + 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "HLD" Then
                                ' Holidays count as paid rest days, the same as a qualifying "R".
                                rph = rph + 1
                            End If

                        Next
                        Dim resultHDay As New DataTable
                        DGV_PAYROLL.Rows(i).Cells("P").Value = present
                        DGV_PAYROLL.Rows(i).Cells("RPH").Value = rph
                        DGV_PAYROLL.Rows(i).Cells("CL").Value = casualHalf
                        DGV_PAYROLL.Rows(i).Cells("SL").Value = sl
                        DGV_PAYROLL.Rows(i).Cells("PL").Value = pl
                        DGV_PAYROLL.Rows(i).Cells("AL").Value = al
                        DGV_PAYROLL.Rows(i).Cells("NS").Value = ns
                        DGV_PAYROLL.Rows(i).Cells("OTH").Value = oth
                        DGV_PAYROLL.Rows(i).Cells("OD").Value = onduty
                        ' TOTP counts the paid days. For example, in a 30-day month with 20
                        ' present, 4 paid rests, 1 holiday and 2 "CL", TOTP is 20 + 5 + 2 = 27.
                        DGV_PAYROLL.Rows(i).Cells("TOTP").Value = present + rph + casualHalf + sl + pl
                        ' WDAY subtracts only present days and paid rest days. In the same
                        ' example, 30 − 5 − 20 gives 5, and the CL, SL, PL and other marks are not
                        ' subtracted.
                        DGV_PAYROLL.Rows(i).Cells("WDAY").Value = daysinmonth - rph - present
                        DGV_PAYROLL.Rows(i).Cells("TOTALDAYS").Value = daysinmonth

                    Next i

                Else
                    lbl_absnt_col.Visible = False
                    lbl_absnt.Visible = False
                    lbl_col.Visible = False
                    ' The Auto Choice column is narrowed to the grid's minimum width in this mode, not
                    ' removed, so day columns keep their j+4 position.
                    DGV_PAYROLL.Columns("cmb").Width = DGV_PAYROLL.Columns("cmb").MinimumWidth
                    DGV_PAYROLL.Columns("cmb").ReadOnly = True

                    ' In this mode ECODE shows the ledger id instead of scode, and empId and
                    ' pfapply are left unset.
                    For i = 0 To dt_attend.Rows.Count - 1
                        DGV_PAYROLL.Rows.Add()
                        ' empTime is queried once per employee per day, so a month of 30 days for
                        ' 50 employees runs 1,500 queries on the open connection.
                        DGV_PAYROLL.Rows(i).Cells("ECODE").Value = dt_attend.Rows(i)(1)
                        DGV_PAYROLL.Rows(i).Cells("eNAME").Value = dt_attend.Rows(i)(0)
                        off_day = String.Empty
                        Dim drs() As DataRow = dtEmpSalMst.Select("empid='" & dt_attend.Rows(i)(1) & "'")
                        For Each dr In drs
                            off_day = Mid(dr("empHoliday"), 1, 3)
                        Next

                        For j = 1 To monthday

                            dt_pad.Clear()
                            ' A "day-month-year" string is converted to Date by VB's implicit
                            ' conversion, which follows the current culture's date order.
                            Dim att_dte As Date = j & "-" & cmb_mnth.SelectedIndex & "-" & cmb_year.Text
                            s = "select * from empTime where empID=? and attDate=?"
                            cmd_pad = New OleDbCommand(s, cn)
                            cmd_pad.Parameters.AddWithValue("?", dt_attend.Rows(i)(1))
                            cmd_pad.Parameters.AddWithValue("?", att_dte)
                            da_pad = New OleDbDataAdapter(cmd_pad)
                            da_pad.Fill(dt_pad)
                            ' An off day is shown as "OFF" here, not "R", so rest-day rules only
                            ' apply in "D" mode.
                            If UCase(DGV_PAYROLL.Columns("Day" & j).HeaderText) = j & " " & UCase(off_day) Then
                                DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.Orange
                                DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "OFF"
                                DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.ForeColor = Color.Black
                            End If
                            If dt_date.Rows.Count <> 0 Then

                                ' hild's trailing 0 never matches, because j starts at 1. Holiday
                                ' cells become read-only, but an empTime record can still write a
                                ' value into them.
                                If Array.IndexOf(hild, j) >= 0 Then
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.Maroon
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).ReadOnly = True
                                End If
                            End If

                            ' The fifth column of the first empTime row for the day becomes the
                            ' cell text, replacing any "OFF", and the cell turns pink.
                            If dt_pad.Rows.Count <> 0 Then
                                DGV_PAYROLL.Rows(i).Cells("chk").Value = True
                                DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = dt_pad.Rows(0)(4).ToString
                                DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.LightPink

                            End If

                        Next
                    Next
                End If


            Catch ex As Exception
                Dim dsafsad As Exception
                dsafsad = ex
                MsgBox(dsafsad.ToString)


            End Try


            cn.Close()
            ' Under Mono the first cell (chk) is in edit mode from the first row's add and would
            ' write back its unticked edit value when the edit ends: it is dropped here.
            DGV_PAYROLL.CancelEdit()
            DGV_PAYROLL.ScrollBars = ScrollBars.Both
            ' The finished grid is disabled. It was enabled at the start of the method so that it
            ' could be rebuilt.
            DGV_PAYROLL.Enabled = False

        Catch ex As Exception
            ' Errors raised before the row phase land here, and the main connection is closed. The
            ' login connection is not closed on this path.
            Dim dsafsad As Exception
            dsafsad = ex
            MsgBox(dsafsad.ToString)
            cn.Close()

        End Try

    End Sub

End Class
