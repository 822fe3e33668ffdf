' Turns the month's attendance grid (DGV_PAYROLL) into a salary sheet grid (DGV_SALARY), and
' previews or prints that sheet. Setting.PayrolCalc picks the method: "D" or "d" counts each day's
' code and pays a share of the monthly salary, and any other value adds up logged hours from
' empTime and pays an hourly rate. Both methods read the rate from empSalMst column 5 and read
' figures from dt_attend by the same row index as DGV_PAYROLL, so the two must stay row-aligned.
' The sheet has to be generated before report_SalaeySheet runs, since the page count comes from
' DGV_SALARY's rows. The edit, exit and Escape-key handlers and Shadow manage the form's state and
' panels.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class waves_payroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens one connection for the whole run and closes it at the end. Each branch catches its own
    ''' exceptions, so the close still runs after a caught error. The month combo's SelectedIndex is
    ''' used directly as the month number, so it must be between 1 and 12.
    ''' </summary>
    Public Sub btnAttGen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttGen.Click
        lblTitle.Text = "SALARY SHEET-Day Wise"
        Dim cmd As New OleDbCommand
        Dim da As New OleDbDataAdapter
        TabControl1.SelectedIndex = 1
        Dim dbcon As New OleDbConnection
        dbcon.ConnectionString = connectionString
        dbcon.Open()
        ' Any other value, including an empty one, takes the hourly branch below.
        If Setting.PayrolCalc = "D" Or Setting.PayrolCalc = "d" Then
            DGV_SALARY.Columns.Clear()
            ' Any exception ends generation with its message, and rows already added stay on the
            ' grid.
            Try
                Dim salday, WORKDAY, [OF], LV, AB As Double
                Dim SALARY_DAY, HOLIDAY_DAY, P, late, Hd, CL, hl, WO, HalfDay, OD, DDAY As Double
                Dim fixSalary, ded, esi, adv, tds, sct, salIncen, salExtra As Double
                Dim tot_day As Double
                ' Kept as a Double because it bounds the day loop and divides the salary below.
                ' Example: year 2024 with index 2 gives 29.
                tot_day = DateTime.DaysInMonth(cmb_year.Text, cmb_mnth.SelectedIndex)
                DGV_SALARY.Rows.Clear()
                ' Rows are added only after this call, because every cell below is addressed by a
                ' column name such as "BTN" or "GSAL" that must already exist.
                create_Salary_Grid()

                ' The index also selects the row in dt_attend, so unchecked rows still advance
                ' both tables together.
                For i As Double = 0 To DGV_PAYROLL.Rows.Count - 1

                    salday = 0
                    SALARY_DAY = 0
                    [OF] = 0
                    HOLIDAY_DAY = 0
                    WORKDAY = 0
                    DDAY = 0
                    fixSalary = 0
                    ded = 0
                    esi = 0
                    adv = 0
                    tds = 0
                    sct = 0
                    salIncen = 0
                    salExtra = 0
                    AB = 0
                    P = 0
                    LV = 0
                    Hd = 0
                    CL = 0
                    hl = 0
                    WO = 0
                    HalfDay = 0
                    OD = 0
                    late = 0


                    ' Unchecked employees get no salary row.
                    If DGV_PAYROLL.Rows(i).Cells("chk").Value = True Then

                        ' Each "DayN" cell holds one code per day. A code not in this list adds to
                        ' no counter. An empty cell adds to SALARY_DAY, which the pay formula
                        ' below does not use.
                        For j As Double = 1 To tot_day
                            If DGV_PAYROLL.Rows(i).Cells("Day" & j).Value.ToString = "" Then
                                'JOINING DAY
                                SALARY_DAY += 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "OFF" Then
                                'OFF DAY'
                                [OF] += 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "HLD" Then
                                'HOLIDAY DAY'
                                HOLIDAY_DAY += 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "A" Then
                                'ABSENT'
                                AB += 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "P" Then
                                'PRESENT'
                                P += 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "*" Then
                                'Late'
                                late += 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "L" Then
                                'Leave'
                                LV += 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "H" Then
                                'PH'
                                Hd += 1

                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "CL" Then
                                'CL'
                                CL += 1

                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "HL" Then
                                'HL CL/2 + H/2'
                                hl += 1

                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "WO" Then
                                'Week Off'
                                WO += 1

                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "HD" Then
                                'Half Days'
                                HalfDay += 1

                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "OD" Then
                                'Outdoor Duty'
                                OD += 1

                            End If
                        Next
                        ' Example: 30 days with 4 OFF and 1 HLD give 25 working days.
                        WORKDAY = tot_day - HOLIDAY_DAY - [OF]
                        ' P, late, WO and OD each count as a full day, and H and HD count as half
                        ' a day. Example: P=20, late=2, H=2, HD=2, OD=1 gives 20+2+1+1+1 = 25.
                        DDAY = P + Hd / 2 + WO + HalfDay / 2 + OD + late

                        ' HD is also counted half here, so with its half in DDAY each half-day is
                        ' paid as a full day. Example: CL=1, HL=2, HD=2 gives 1+1+1 = 3.
                        CL = CL + hl / 2 + HalfDay / 2
                        Dim dt As New DataTable
                        emp_name = DGV_PAYROLL.Rows(i).Cells("eNAME").Value
                        ' Joining the value to String.Empty turns DBNull into "", which Val reads
                        ' as 0. A missing figure therefore counts as zero and raises no error.
                        ded = Val(dt_attend.Rows(i).Item("salDeduct") & String.Empty)
                        esi = Val(dt_attend.Rows(i).Item("esi") & String.Empty)
                        adv = Val(dt_attend.Rows(i).Item("adv") & String.Empty)
                        tds = Val(dt_attend.Rows(i).Item("tds") & String.Empty)
                        sct = Val(dt_attend.Rows(i).Item("sct") & String.Empty)
                        salIncen = Val(dt_attend.Rows(i).Item("salIncen") & String.Empty)
                        salExtra = Val(dt_attend.Rows(i).Item("salExtra") & String.Empty)

                        ' Lookup is by name, not by code. Only the first matching row is used, and
                        ' its sixth column (index 5) is read as the monthly salary.
                        s = "select * from empSalMst where empName=?"
                        cmd = New OleDbCommand(s, dbcon)
                        cmd.Parameters.AddWithValue("?", DGV_PAYROLL.Rows(i).Cells("eNAME").Value)

                        Dim da3 As New OleDbDataAdapter(cmd)
                        da3.Fill(dt)


                        ' An employee with no salary record still gets a sheet row, with every pay
                        ' figure equal to zero.
                        If dt.Rows.Count = 0 Then
                            salday = 0
                            fixSalary = 0
                        Else
                            salday = Val(dt.Rows(0).Item(5) & String.Empty)
                            fixSalary = salday
                            ' Pays the monthly salary in proportion to paid days (DDAY plus off
                            ' days, holidays and CL) and rounds to a whole amount, with halves
                            ' going to even. Example: 15000 over 31 days with 29.5 paid days gives
                            ' 14274.19, which becomes 14274.
                            salday = Math.Round(salday / tot_day * (DDAY + [OF] + HOLIDAY_DAY + CL), 0, MidpointRounding.ToEven)
                        End If
                        ' Each write below goes to the last row, which is the one just added.
                        DGV_SALARY.Rows.Add()
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("BTN").Value = "Salary"
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("ECODE").Value = DGV_PAYROLL.Rows(i).Cells("ECODE").Value
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("empId").Value = DGV_PAYROLL.Rows(i).Cells("empId").Value
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("eNAME").Value = DGV_PAYROLL.Rows(i).Cells("eNAME").Value
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("rem1").Value = DGV_PAYROLL.Rows(i).Cells("rem1").Value
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("TOTDAY").Value = tot_day
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("OFF").Value = [OF]
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("HLD").Value = HOLIDAY_DAY
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("WDAY").Value = WORKDAY
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("DWRK").Value = DDAY
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("Late").Value = late
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("fSAL").Value = fixSalary
                        ' GSAL gets the prorated amount before adjustments, because salday is
                        ' overwritten with the net figure on the next line.
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("GSAL").Value = salday
                        ' Example: gross 14274 minus 500 ESI and 1000 advance, plus 300 incentive,
                        ' gives a net of 13074.
                        salday = salday - ded - esi - adv - tds - sct + salIncen + salExtra
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("DED").Value = ded
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("ESI").Value = esi
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("ADV").Value = adv
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("TDS").Value = tds
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("SCT").Value = sct
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("INCEN").Value = salIncen
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("EXTRA").Value = salExtra
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("SAL").Value = salday
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("CL").Value = CL
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("HD").Value = Hd
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("voucher").Value = DGV_PAYROLL.Rows(i).Cells("voucher").Value
                    End If
                Next
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Else
            ' Hourly branch. A day's kind comes from its cell's back colour, not from its text.
            Try
                Dim day_month, WORKDAY_MONTH, OF_MONTH As Integer
                Dim absi_month, workingHr_month, gross_sal As Integer
                Dim salday_month, working_hr_month, sal_day_hr, tot_salday As Double

                DGV_SALARY.Columns.Clear()

                day_month = DateTime.DaysInMonth(cmb_year.Text, cmb_mnth.SelectedIndex)

                DGV_SALARY.Rows.Clear()
                create_Salary_Grid()

                For j As Integer = 0 To DGV_PAYROLL.Rows.Count - 1
                    WORKDAY_MONTH = 0
                    OF_MONTH = 0
                    salday_month = 0
                    working_hr_month = 0
                    absi_month = 0
                    workingHr_month = 0
                    tot_salday = 0
                    sal_day_hr = 0
                    gross_sal = 0


                    Dim dt_emp As New DataTable
                    emp_name = DGV_PAYROLL.Rows(j).Cells("eNAME").Value
                    ' Cleared for each row, so it holds nothing from a previous employee.
                    dt_emp_attend.Clear()

                    If DGV_PAYROLL.Rows(j).Cells("chk").Value = True Then

                        ' Queries empTime once for each calendar day, even for days whose colour
                        ' means the result is not read.
                        For i As Integer = 1 To day_month
                            Dim dt_AttTime As New DataTable
                            s = "select totHour from empTime where empName=? and attDate=?"
                            cmd = New OleDbCommand(s, dbcon)
                            cmd.Parameters.AddWithValue("?", DGV_PAYROLL.Rows(j).Cells("eNAME").Value)
                            ' The date is built from its year, month and day parts, so the
                            ' current culture does not affect it.
                            cmd.Parameters.AddWithValue("?", New DateTime(CInt(cmb_year.Text), cmb_mnth.SelectedIndex, i))
                            da = New OleDbDataAdapter(cmd)
                            da.Fill(dt_AttTime)
                            ' Orange counts as an off day and Maroon as a HLD-column day.
                            ' LightPink adds that day's hours. Any other colour, including the
                            ' White set by btnAttEdit_Click, counts as absent.
                            If Me.DGV_PAYROLL.Rows(j).Cells("Day" & i).Style.BackColor = Color.Orange Then
                                OF_MONTH += 1
                            ElseIf Me.DGV_PAYROLL.Rows(j).Cells("Day" & i).Style.BackColor = Color.Maroon Then
                                WORKDAY_MONTH += 1
                            ElseIf Me.DGV_PAYROLL.Rows(j).Cells("Day" & i).Style.BackColor = Color.LightPink Then
                                ' totHour is read as hours.minutes. The whole hours go into
                                ' working_hr_month, and the fraction builds up in sal_day_hr. A
                                ' LightPink day with no empTime row throws, which ends generation.
                                working_hr_month = working_hr_month + Convert.ToDouble(Int(Convert.ToDecimal(Val(dt_AttTime.Rows(0).Item(0)))))
                                sal_day_hr += Val(dt_AttTime.Rows(0).Item(0)) - Convert.ToDouble(Int(Convert.ToDecimal(Val(dt_AttTime.Rows(0).Item(0)))))
                                ' Once the built-up minutes reach 60 (0.6), one hour is carried.
                                ' Example: 0.45 + 0.30 = 0.75, whose first three characters "0.7"
                                ' are at least 0.6, so one hour is added and 0.15 is left. At most
                                ' one hour is carried per day.
                                If sal_day_hr > 0 Then
                                    Dim Point, d_Point As String
                                    d_Point = sal_day_hr.ToString
                                    Point = d_Point.Substring(0, 3)
                                    If Convert.ToDouble(Point) >= 0.6 Then
                                        working_hr_month = working_hr_month + 1
                                        sal_day_hr -= 0.6
                                    End If

                                End If
                                ' Shown as DWRK in hours.minutes form, not converted to decimal
                                ' hours.
                                tot_salday = working_hr_month + sal_day_hr
                            Else
                                absi_month = absi_month + 1
                            End If
                        Next

                        ' Shown as WDAY. Only Orange days are taken away from the month's days.
                        workingHr_month = day_month - OF_MONTH


                        dt_emp_Data.Clear()
                        s = "select * from empSalMst where empName=?"
                        cmd = New OleDbCommand(s, dbcon)
                        cmd.Parameters.AddWithValue("?", DGV_PAYROLL.Rows(j).Cells("eNAME").Value)
                        da = New OleDbDataAdapter(cmd)
                        da.Fill(dt_emp_Data)

                        If dt_emp_Data.Rows.Count = 0 Then
                            salday_month = 0
                        Else
                            ' Column 5 is read as an hourly rate here. Convert.ToInt32 rounds any
                            ' fraction to a whole number.
                            salday_month = Convert.ToInt32(dt_emp_Data.Rows(0).Item(5))
                        End If

                        ' tot_salday is hours.minutes, so the minutes part is turned into a
                        ' fraction of an hour first, and CInt rounds halves to even. For example,
                        ' 16.15 hours at a rate of 100 gives 16.25 * 100 = 1625.
                        gross_sal = CInt((working_hr_month + sal_day_hr / 0.6) * salday_month)
                        Dim dt_AttEmp As New DataTable
                        ' Looked up by employee code, and only the first row is used. An employee
                        ' with no empAttend row throws when it is read below.
                        s = "Select salDeduct,salIncen,salExtra from empAttend where  empCode=?"
                        cmd = New OleDbCommand(s, dbcon)
                        cmd.Parameters.AddWithValue("?", DGV_PAYROLL.Rows(j).Cells("ECODE").Value)
                        da = New OleDbDataAdapter(cmd)
                        da.Fill(dt_AttEmp)

                        ' Net pay is gross minus salDeduct, plus salIncen and salExtra, in that
                        ' column order. Example: 1625 - 100 + 50 + 0 = 1575.
                        Dim salac As Double = gross_sal - dt_AttEmp.Rows(0).Item(0) + dt_AttEmp(0)(1) + dt_AttEmp.Rows(0).Item(2)


                        DGV_SALARY.Rows.Add()
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("BTN").Value = "Salary"
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("ECODE").Value = DGV_PAYROLL.Rows(j).Cells("ECODE").Value
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("rem1").Value = DGV_PAYROLL.Rows(j).Cells("rem1").Value
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("eNAME").Value = emp_name
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("TOTDAY").Value = day_month
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("OFF").Value = OF_MONTH
                        ' In this mode the HLD column shows the count of Maroon days.
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("HLD").Value = WORKDAY_MONTH
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("WDAY").Value = workingHr_month  ' day_month - OF_MONTH
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("DWRK").Value = tot_salday
                        ' The deduction, incentive and extra shown here come from dt_attend by
                        ' column position at row j, while SAL above used the empAttend query.
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("DED").Value = dt_attend.Rows(j)(37)
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("INCEN").Value = dt_attend.Rows(j)(38)
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("EXTRA").Value = dt_attend.Rows(j)(39)
                        ' Shows the rate as text, such as "100/Hr".
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("SALPH").Value = salday_month & "/Hr"
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("GSAL").Value = gross_sal
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("SAL").Value = salac
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("voucher").Value = DGV_PAYROLL.Rows(j).Cells("voucher").Value
                    End If
                Next
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End If
        ' Any exception thrown before a branch's Try, such as a failed Open, skips this close.
        dbcon.Close()
    End Sub
    ''' <summary>
    ''' Fixes the month and year so the day columns keep matching the grid while it is edited.
    ''' Non-off day cells become editable.
    ''' </summary>
    Private Sub btnAttEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttEdit.Click
        Try
            cmb_mnth.Enabled = False
            cmb_year.Enabled = False
            cmb_weekOff.Enabled = True
            DGV_PAYROLL.Enabled = True

            Dim tot_days As Integer
            tot_days = DateTime.DaysInMonth(cmb_year.Text, cmb_mnth.SelectedIndex)
            For i As Integer = 0 To DGV_PAYROLL.Rows.Count - 1

                For j As Integer = 1 To tot_days

                    ' Reads the header at position j+3 while reading the cell by the name "Day" &
                    ' j, so that day's column must sit at index j+3. Columns headed "-" stay
                    ' locked.
                    If (DGV_PAYROLL.Columns.Item(j + 3).HeaderText <> "-") Then
                        ' Orange (off) cells stay locked. The others turn White, so the hourly
                        ' method counts them as absent until their colour is set again.
                        If DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor <> Color.Orange Then
                            DGV_PAYROLL.Rows(i).Cells("Day" & j).ReadOnly = False
                            DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.White
                            DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.ForeColor = Color.Blue
                        End If

                    End If

                Next
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Closes this form, then calls loadframe, then re-enables the main form and gives its first
    ''' button focus.
    ''' </summary>
    Private Sub btnAttExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttExit.Click
        Me.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
    Private Sub btnAttGen_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) _
        Handles btnAttGen.KeyDown, btnAttEdit.KeyDown, btnAttExit.KeyDown, btnAttSubmit.KeyDown
        ' Escape on any of the four buttons closes the form in the same way as the exit button.
        If e.KeyCode = Keys.Escape Then
            btnAttExit_Click(btnAttExit, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Sizes panelShadow to the chosen panel and places it 15 pixels right and 15 pixels down
    ''' behind that panel. Values other than "time" or "importDay" change nothing.
    ''' </summary>
    Private Sub Shadow(ByVal tp As String)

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
    ''' Sets up a PrintDocument whose pages are drawn by Print_SalarySheet. It resets the page and
    ''' row counters shared with that handler, then previews or prints according to pp.
    ''' </summary>
    Private Sub report_SalaeySheet(ByVal pp As String)

        Dim pd As New Printing.PrintDocument
        AddHandler pd.PrintPage, AddressOf Print_SalarySheet

        current_page = 1
        current_row = 1
        tot_page = 0

        ' Kept in shared fields, so they must be set before any page is drawn.
        fnt = New Font("Courier New", 10)
        fnt_small = New Font("Courier New ", 8)

        ' 22 rows per page, rounded up. Example: 45 rows gives Int(45/22) = 2, and since 45 > 44
        ' the count becomes 3.
        tot_page = Int(DGV_SALARY.Rows.Count / 22)
        If DGV_SALARY.Rows.Count > tot_page * 22 Then
            tot_page += 1
        End If
        If DGV_SALARY.Rows.Count > 0 Then
            ' Preview disables this form and gives the preview form a reference back to it, plus
            ' the button to focus afterwards.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = tot_page
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = btnSalPrintSheet

                pd.DefaultPageSettings.Landscape = True
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then

                ' Prints directly in landscape to the default printer settings.
                pd.DefaultPageSettings.Landscape = True
                pd.DocumentName = "WAVES-ItemDiscSummary"
                pd.Print()

            ElseIf pp = "email" Then

            End If
        Else
            ' With no rows, no document is shown or printed, and the form and button are made
            ' active again.
            MsgBox("No record found")
            Me.Enabled = True
            btnSalPrintSheet.Focus()
        End If


    End Sub
End Class
