' Builds a salary sheet in DGV_SALARY from the attendance grid DGV_PAYROLL for the month and year
' picked in cmb_mnth and cmb_year, while the form is disabled and a wait display is shown. When
' Setting.PayrolCalc is "D" or "d", each checked employee's day codes are counted, pay heads from
' dtSalTemplate are either prorated by paid days or evaluated as NCalc formulas, and gross, PF and
' net pay are then summed, with adjustments from dt_attend and the PF flag from dtEmpSalMst.
' Otherwise each day's cell colour decides how it counts, worked hours are read per day from
' empTime over one OleDb connection, and the hourly rate from empSalMst plus the empAttend
' adjustments give gross and final pay. Both paths rebuild the grid through create_Salary_Grid and
' report exceptions in a message box, and then the wait display is closed and the form re-enabled.
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class wavesAdvancePayrollForm
    Inherits System.Windows.Forms.Form

 
    ''' <summary>
    ''' The whole sheet is built on the UI thread in one call. Each path catches its own exceptions,
    ''' so the closing steps at the end run after either path.
    ''' </summary>
    Public Sub btnAttGen_Click(sender As Object, e As EventArgs) Handles btnAttGen.Click

        ' Disabling the form blocks further clicks while the loops run; the last line of the
        ' handler enables it again.
        Me.Enabled = False

        ' The wait display is reopened and given its message, and Refresh is called on each
        ' window, so it paints before the long loop stops the UI thread from painting.
        WaitShadow.Close()
        WaitShadow.Show()
        pleasewaitform.lblMsg1.Text = "Generating Salary"
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        WaitShadow.Refresh()

        Me.Refresh()
        lblTitle.Text = "SALARY SHEET-Day Wise"
        Dim cmd As New System.Data.OleDb.OleDbCommand
        Dim adapA As New System.Data.OleDb.OleDbDataAdapter
        ' Switches to the second tab so the sheet being built is the one in view.
        TabControl1.SelectedIndex = 1
        ' Both cases of "D" choose the day-code path; any other value, including an empty one,
        ' takes the hourly path in the Else branch.
        If Setting.PayrolCalc = "D" Or Setting.PayrolCalc = "d" Then

            ' The columns are dropped and rebuilt by create_Salary_Grid, so every column name used
            ' below must be one that create_Salary_Grid creates.
            DGV_SALARY.Columns.Clear()
            Try
                Dim i As Double, j As Double
                Dim p, w, h, hlday, othrhrs, clocked As Double
                Dim ccl, csl, cpl, cal, cot, cod, cns As Double
                Dim noclock As Double

                ' The month number is cmb_mnth.SelectedIndex itself, so index 2 in a leap year
                ' gives 29 days. An index of 0 or a non-numeric year throws here, and the Catch
                ' shows the message before any row is built.
                Dim noOfDays As Double = Date.DaysInMonth(cmb_year.Text, cmb_mnth.SelectedIndex)

                DGV_SALARY.Rows.Clear()
                create_Salary_Grid()

                ' Every counter is reset for each payroll row, so totals never carry over from one
                ' employee to the next.
                For i = 0 To DGV_PAYROLL.Rows.Count - 1
                    p = 0 : w = 0
                    h = 0 : hlday = 0 : othrhrs = 0 : clocked = 0
                    noclock = 0 : cod = 0 : cns = 0
                    ccl = 0 : csl = 0 : cpl = 0 : cal = 0

                    ' Only checked rows add a salary row, so after a skipped row DGV_SALARY row
                    ' numbers no longer match DGV_PAYROLL row numbers.
                    If DGV_PAYROLL.Rows(i).Cells("chk").Value = True Then

                        For j = 1 To noOfDays
                            ' This test sits outside the ElseIf chain, so any code containing C is
                            ' also counted below. For example, "C" adds to cns and p, and "CL"
                            ' adds to cns and ccl.
                            If InStr(DGV_PAYROLL.Rows(i).Cells("Day" & j).Value, "C") > 0 Then
                                cns += 1
                            End If
                            ' An empty day adds only to clocked and to none of the paid counts.
                            If DGV_PAYROLL.Rows(i).Cells("Day" & j).Value.ToString = "" Then
                                clocked += 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "A" Or DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "B" Or DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "C" Then
                                ' Only exact codes A, B and C count as a plain present day; longer
                                ' codes fall through to the tests below.
                                p += 1
                            ElseIf InStr(DGV_PAYROLL.Rows(i).Cells("Day" & j).Value, "+") > 0 Then
                                ' A code with plus signs is one present day plus 8 overtime hours
                                ' per plus. For example, "A++" adds 1 to p and 16 to othrhrs.
                                p += 1
                                Dim cnt = 0
                                For k = 1 To Len(Trim(DGV_PAYROLL.Rows(i).Cells("Day" & j).Value))
                                    If Mid(DGV_PAYROLL.Rows(i).Cells("Day" & j).Value, k, 1) = "+" Then cnt += 1
                                Next
                                othrhrs += cnt * 8
                            ElseIf Mid(DGV_PAYROLL.Rows(i).Cells("Day" & j).Value, 1, 1) = "R" Then
                                ' A rest code inside the month counts only when the day before or
                                ' the day after is not empty. On day 10, an R with days 9 and 11
                                ' both empty adds nothing. On the first and last day an R always
                                ' counts.
                                If j > 1 And j < noOfDays Then
                                    If DGV_PAYROLL.Rows(i).Cells("Day" & j - 1).Value <> "" Or DGV_PAYROLL.Rows(i).Cells("Day" & j + 1).Value <> "" Then w += 1

                                Else
                                    w += 1
                                End If
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "CL" Then
                                ' CL, SL and PL each count as paid days in TOTP and in the
                                ' prorating below. AL and OD are only counted and shown.
                                ccl += 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "SL" Then
                                csl += 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "PL" Then
                                cpl += 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "AL" Then
                                cal += 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "OD" Then
                                cod += 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "*" Then
                                noclock += 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "L" Then
                                hlday += 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "H" Then
                                h += 1
                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "HLD" Then
                                ' HLD is counted in w with rest days, so it is paid and appears
                                ' under RPH.
                                w += 1
                            End If
                        Next

                        Dim join_date As Date
                        Dim dt_emp As New DataTable
                        ' emp_name is a field outside this method and holds the last processed
                        ' name after the loop.
                        emp_name = DGV_PAYROLL.Rows(i).Cells("eNAME").Value
                        ' The new row is always the last one, so Rows.Count - 1 addresses it for
                        ' the rest of this employee's steps.
                        DGV_SALARY.Rows.Add()

                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("ECODE").Value = DGV_PAYROLL.Rows(i).Cells("ECODE").Value
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("empId").Value = DGV_PAYROLL.Rows(i).Cells("empId").Value
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("eNAME").Value = DGV_PAYROLL.Rows(i).Cells("eNAME").Value
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("P").Value = p
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("RPH").Value = w
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("CL").Value = ccl
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("SL").Value = csl
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("PL").Value = cpl
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("AL").Value = cal
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("NS").Value = cns
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("OTH").Value = othrhrs
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("OD").Value = cod
                        ' TOTP is the paid-day count also used to prorate heads. For example, p =
                        ' 20, w = 4 and ccl = 1 give 25.
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("TOTP").Value = p + w + ccl + csl + cpl
                        ' WDAY is the month minus rest and present days, so leave days stay in it.
                        ' For example, 31 - 4 - 20 gives 7.
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("WDAY").Value = noOfDays - w - p
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("TOTALDAYS").Value = noOfDays
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("voucher").Value = 0

                        ' When several attendance rows share the id, the last one's values remain.
                        ' With none, these cells stay empty and Val reads them as 0 in the totals
                        ' below.
                        Dim dr() As DataRow = dt_attend.Select("id='" & DGV_PAYROLL.Rows(i).Cells("empId").Value & "' ")
                        For Each r As DataRow In dr
                            DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("OthersAdd").Value = r("salIncen")
                            DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("cr").Value = r("cr")
                            DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("OthersLess").Value = r("salDeduct")
                            DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("tds").Value = r("tds")
                        Next
                        Dim sql As String = ""
                        ' Each template row ties a pay head, by its etype, to a rate column named
                        ' etype and a value column named etype followed by V.
                        Dim dr1() As DataRow = dtSalTemplate.Select("codep='" & DGV_PAYROLL.Rows(i).Cells("empId").Value & "'")

                        For Each r As DataRow In dr1
                            ' Every column is compared with the template row, and the first
                            ' matching case of the ElseIf chain fills that cell.
                            For k = 0 To DGV_SALARY.Columns.Count - 1
                                If DGV_SALARY.Columns(DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells(k).ColumnIndex).Name = r("etype") Then
                                    DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells(k).Value = r("eValue")
                                ElseIf (DGV_SALARY.Columns(DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells(k).ColumnIndex).Name = (r("etype") & "V") And (Trim(r("eFormula") & String.Empty).Length = 0)) Then
                                    ' With no formula, the value is the monthly rate divided by
                                    ' the days in the month, times the paid days, to 2 decimals.
                                    ' For example, 15000 / 30 * 25 gives 12500.
                                    DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells(k).Value = Math.Round((r("eValue") / noOfDays) * (p + w + ccl + csl + cpl), 2)

                                ElseIf DGV_SALARY.Columns(DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells(k).ColumnIndex).Name = (r("etype") & "V") And (UCase(Mid(r("eFormula"), 1, 2)) <> "IF" And Val(r("eValue") & String.Empty) > 0) And r("ehead") <> "TOTAL" Then
                                    ' Both branches prorate in the same way as a head with no
                                    ' formula, so the formula text is not evaluated in this case.
                                    If (Mid(Trim(r("eFormula") & String.Empty), 1, 1) = "@") Or Trim(r("eHead") & String.Empty) = "BASIC" Then
                                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells(k).Value = Math.Round((r("eValue") / noOfDays) * (p + w + ccl + csl + cpl), 2)
                                    Else
                                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells(k).Value = Math.Round((r("eValue") / noOfDays) * (p + w + ccl + csl + cpl), 2)
                                    End If
                                ElseIf (DGV_SALARY.Columns(DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells(k).ColumnIndex).Name = (r("etype") & "V") And (UCase(Mid(r("eFormula"), 1, 2)) = "IF" Or Val(r("eValue") & String.Empty) = 0) And (r("eHead") & String.Empty) <> "TOTAL") Then
                                    ' Formulas starting with IF, and heads with a zero or empty
                                    ' rate, are evaluated by NCalc after the attendance figures
                                    ' are substituted into them.
                                    Dim crVal As Double = 0
                                    Dim formulaStr As String
                                    Dim addFrmula As Integer
                                    formulaStr = String.Empty
                                    formulaStr = r("eFormula")
                                    ' Longer tokens are replaced before the single letters D and
                                    ' A, which would otherwise break TOTALP, WOPAY and AL. D and A
                                    ' take whatever columns D and A hold now, so a head whose
                                    ' template row comes later is still empty.
                                    formulaStr = Replace(formulaStr, "TOTALP", DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("P").Value)
                                    formulaStr = Replace(formulaStr, "WOPAY", DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("WDAY").Value)
                                    formulaStr = Replace(formulaStr, "OT", DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("OTH").Value)
                                    formulaStr = Replace(formulaStr, "NS", DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("NS").Value)
                                    formulaStr = Replace(formulaStr, "AL", DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("AL").Value)
                                    formulaStr = Replace(formulaStr, "D", DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("D").Value)
                                    formulaStr = Replace(formulaStr, "A", DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("A").Value)
                                    ' After uppercasing, IF becomes NCalc's lowercase if, @
                                    ' becomes Round and $ becomes Ceiling. For example,
                                    ' "@(TOTALP*100)" with P = 25 becomes "Round(25*100)".
                                    formulaStr = Replace(UCase(formulaStr), "IF", "if")
                                    formulaStr = Replace(formulaStr, "@", "Round")
                                    formulaStr = Replace(formulaStr, "$", "Ceiling")
                                    addFrmula = InStr(r("eFormula"), "OT*")
                                    Dim ncalcFormula As New NCalc.Expression(formulaStr)
                                    ' A formula that fails to parse or evaluate leaves crVal at 0,
                                    ' so the cell shows 0 and no message appears.
                                    Try
                                        crVal = ncalcFormula.Evaluate()
                                    Catch ex As Exception
                                    End Try

                                    DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells(k).Value = crVal
                                ElseIf (DGV_SALARY.Columns(DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells(k).ColumnIndex).Name = (r("etype") & "V") And r("eHead") = "TOTAL") Then
                                    ' A TOTAL head combines the computed AV, BV and CV values, so
                                    ' it is correct only if those heads' template rows came
                                    ' earlier in dr1.
                                    Dim crVal As Double = 0
                                    Dim formulaStr As String
                                    formulaStr = String.Empty
                                    formulaStr = r("eFormula")
                                    formulaStr = Replace(formulaStr, "A", DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("AV").Value)
                                    formulaStr = Replace(formulaStr, "B", DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("BV").Value)   'Basic Value
                                    formulaStr = Replace(formulaStr, "C", DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("CV").Value)
                                    formulaStr = Replace(UCase(formulaStr), "IF", "if")

                                    formulaStr = Replace(formulaStr, "@", "Round")
                                    formulaStr = Replace(formulaStr, "$", "Ceiling")

                                    Dim addFrmula As Integer
                                    addFrmula = InStr(r("eFormula"), "OT*")
                                    Dim ncalcFormula As New NCalc.Expression(formulaStr)
                                    Try
                                        crVal = ncalcFormula.Evaluate()
                                    Catch ex As Exception
                                    End Try

                                    DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells(k).Value = crVal
                                End If
                            Next
                        Next

                        'Toal Earning
                        Dim rowIndex = DGV_SALARY.Rows.Count - 1
                        ' Gross adds the DV to KV value columns plus OthersAdd and cr; AV, BV and
                        ' CV are not part of it. Val turns empty cells into 0.
                        DGV_SALARY.Rows(rowIndex).Cells("gross").Value = Val(DGV_SALARY.Rows(rowIndex).Cells("dv").Value & String.Empty) + Val(DGV_SALARY.Rows(rowIndex).Cells("ev").Value & String.Empty) + Val(DGV_SALARY.Rows(rowIndex).Cells("fv").Value & String.Empty) + Val(DGV_SALARY.Rows(rowIndex).Cells("gv").Value & String.Empty) + Val(DGV_SALARY.Rows(rowIndex).Cells("hv").Value & String.Empty) + Val(DGV_SALARY.Rows(rowIndex).Cells("Iv").Value & String.Empty) + Val(DGV_SALARY.Rows(rowIndex).Cells("Jv").Value & String.Empty) + Val(DGV_SALARY.Rows(rowIndex).Cells("kv").Value & String.Empty) + Val(DGV_SALARY.Rows(rowIndex).Cells("OthersAdd").Value & String.Empty) + Val(DGV_SALARY.Rows(rowIndex).Cells("cr").Value & String.Empty)

                        ' The PF cells are zeroed first, so employees without a YES pfreq row show
                        ' 0 instead of an empty cell.
                        DGV_SALARY.Rows(rowIndex).Cells("pffpf").Value = 0 '12% PF employer
                        DGV_SALARY.Rows(rowIndex).Cells("pension").Value = 0
                        DGV_SALARY.Rows(rowIndex).Cells("pfcompany").Value = 0 '3.67% PF employer contribution 
                        Dim dr5() As DataRow = dtEmpSalMst.Select("empid='" & DGV_PAYROLL.Rows(i).Cells("empId").Value & "' ")
                        For K = 0 To dr5.Length - 1
                            If dr5(K)("pfreq") = "YES" Then
                                ' PF is 12% of DV, and pension is 8.33% of DV capped at 1250, with
                                ' the remainder in pfcompany. For example, DV = 10000 gives 1200,
                                ' 833 and 367, and DV = 20000 gives 2400, 1250 (capped) and 1150.
                                DGV_SALARY.Rows(rowIndex).Cells("pffpf").Value = Math.Round((((Val(DGV_SALARY.Rows(rowIndex).Cells("dv").Value & String.Empty)) * 12 / 100)), 0)
                                DGV_SALARY.Rows(rowIndex).Cells("pension").Value = If(Math.Round((Val(DGV_SALARY.Rows(rowIndex).Cells("dv").Value & String.Empty) * 0.0833), 0) > 1250, 1250, Math.Round((Val(DGV_SALARY.Rows(rowIndex).Cells("dv").Value & String.Empty) * 0.0833), 0))
                                DGV_SALARY.Rows(rowIndex).Cells("pfcompany").Value = Math.Round(Val(DGV_SALARY.Rows(rowIndex).Cells("pffpf").Value & String.Empty) - Val(DGV_SALARY.Rows(rowIndex).Cells("pension").Value & String.Empty)) '3.67% PF employer contribution , pffpf
                            End If
                        Next
                        ' Only the employee PF, OthersLess and tds are deducted; pension and
                        ' pfcompany are shown but not subtracted.
                        DGV_SALARY.Rows(rowIndex).Cells("totalLess").Value = (Val(DGV_SALARY.Rows(rowIndex).Cells("pffpf").Value & String.Empty) + Val(DGV_SALARY.Rows(rowIndex).Cells("OthersLess").Value & String.Empty) + Val(DGV_SALARY.Rows(rowIndex).Cells("tds").Value & String.Empty))
                        ' Net pay is rounded to a whole number.
                        DGV_SALARY.Rows(rowIndex).Cells("netpay").Value = Math.Round(Val(DGV_SALARY.Rows(rowIndex).Cells("gross").Value & String.Empty) - Val(DGV_SALARY.Rows(rowIndex).Cells("totalLess").Value & String.Empty))

                    End If
                Next
                ' The grid scrolls sideways and follows the form's width, since the generated
                ' columns are wider than the form.
                DGV_SALARY.ScrollBars = ScrollBars.Horizontal
                DGV_SALARY.Width = Me.Width - 50
            Catch ex As Exception
                ' An exception stops the remaining employees, but rows already added stay in the
                ' grid.
                MsgBox(ex.Message)
            End Try
        Else

            ' In the hourly path, a day's kind comes from the back colour of its cell instead of
            ' its code text.
            Try
                DGV_SALARY.Columns.Clear()
                Dim i As Integer, j As Integer
                Dim p As Integer, w As Integer, h As Integer
                Dim Days As Integer, grossSal As Integer
                Dim noOfDays = Date.DaysInMonth(cmb_year.Text, cmb_mnth.SelectedIndex)
                Dim sal As Double, emp_sal As Double, presentDaysWork As Double, Partialdays As Double, clocked As Double

                DGV_SALARY.Rows.Clear()
                create_Salary_Grid()
                ' One connection serves every query for all employees, and Using closes it even
                ' when an exception leaves the block.
                Using cn As New OleDb.OleDbConnection
                cn.ConnectionString = CompanyModule.connectionString
                cn.Open()
                For i = 0 To DGV_PAYROLL.Rows.Count - 1
                    p = 0 : w = 0
                    h = 0 : clocked = 0
                    Days = 0 : emp_sal = 0
                    grossSal = 0
                    Partialdays = 0
                    presentDaysWork = 0
                    Dim dt_emp As New DataTable
                    emp_name = DGV_PAYROLL.Rows(i).Cells("eNAME").Value
                    ' dt_emp_attend is a shared table emptied for each payroll row.
                    dt_emp_attend.Clear()
                    If DGV_PAYROLL.Rows(i).Cells("chk").Value = True Then
                        For j = 1 To noOfDays

                            Dim dt_day_time As New DataTable
                            ' One query runs per day for each checked employee. OleDb binds ?
                            ' parameters by position, so the AddWithValue calls must stay in the
                            ' order name, then date.
                            s = "select totHour from empTime where empName=? and attDate=?"
                            cmd = New System.Data.OleDb.OleDbCommand(s, cn)
                            cmd.Parameters.AddWithValue("?", DGV_PAYROLL.Rows(i).Cells("eNAME").Value)
                            ' The date is built from its year, month and day parts, so the
                            ' current culture does not affect it.
                            cmd.Parameters.AddWithValue("?", New DateTime(CInt(cmb_year.Text), cmb_mnth.SelectedIndex, j))
                            adapA = New System.Data.OleDb.OleDbDataAdapter(cmd)
                            adapA.Fill(dt_day_time)

                            ' Orange marks a weekly off, Maroon a holiday and LightPink a day paid
                            ' by hours; any other colour counts one present day in p.
                            If DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.Orange Then                'weekly off
                                w += 1

                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.Maroon Then             'holiday
                                h += 1

                            ElseIf DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.LightPink Then
                                ' Hours are stored as hours.minutes, so whole hours go to
                                ' Partialdays and the minutes part to clocked, with 0.6 (60
                                ' minutes) carried as one hour. For example, 7.45 then 6.30 give
                                ' 13 and 0.75, and the carry turns that into 14 and 0.15. A
                                ' LightPink day with no empTime row throws at Rows(0), and the
                                ' Catch stops the whole sheet.
                                Partialdays += Convert.ToDouble(Int(Convert.ToDecimal(Val(dt_day_time.Rows(0).Item(0)))))
                                clocked += Val(dt_day_time.Rows(0).Item(0)) - Convert.ToDouble(Int(Convert.ToDecimal(Val(dt_day_time.Rows(0).Item(0)))))
                                If clocked > 0 Then
                                    If Convert.ToDouble(clocked.ToString.Substring(0, 3)) >= 0.6 Then
                                        Partialdays += 1
                                        clocked = clocked - 0.6
                                    End If
                                End If
                                ' DWRK shows the running hours.minutes total; the paid amount is
                                ' worked out from the two parts separately.
                                presentDaysWork = Partialdays + clocked
                            Else
                                p += 1
                            End If

                        Next
                        ' Working days are the days in the month less the weekly offs.
                        Days = noOfDays - w

                        dt_emp_Data.Clear()
                        ' The hourly rate is column 5 of the first empSalMst row for the name, or
                        ' 0 when there is none. Convert.ToInt32 rounds a fractional rate to the
                        ' nearest whole number.
                        s = "select * from empSalMst where empName=?"
                        cmd = New System.Data.OleDb.OleDbCommand(s, cn)
                        cmd.Parameters.AddWithValue("?", DGV_PAYROLL.Rows(i).Cells("eNAME").Value)
                        Dim adapP1 = New System.Data.OleDb.OleDbDataAdapter(cmd)
                        adapP1.Fill(dt_emp_Data)

                        If dt_emp_Data.Rows.Count = 0 Then
                            emp_sal = 0
                        Else
                            emp_sal = Convert.ToInt32(dt_emp_Data.Rows(0).Item(5))
                        End If

                        ' Only LightPink hours are paid here, and the minutes part of the
                        ' hours.minutes figure is turned into a fraction of an hour first. For
                        ' example, 11.15 gives 11.25 * 100 = 1125.
                        grossSal = CInt((Partialdays + clocked / 0.6) * emp_sal)

                        Dim dt_salAdj As New DataTable
                        ' The adjustments are read by position in the order salDeduct, salIncen,
                        ' salExtra, so changing the select list changes their meaning. A missing
                        ' empAttend row throws at Rows(0).
                        s = "Select salDeduct,salIncen,salExtra from empAttend where  empCode=?"
                        cmd = New System.Data.OleDb.OleDbCommand(s, cn)
                        cmd.Parameters.AddWithValue("?", DGV_PAYROLL.Rows(i).Cells("ECODE").Value)
                        Dim adapP = New System.Data.OleDb.OleDbDataAdapter(cmd)
                        adapP.Fill(dt_salAdj)
                        ' For example, gross 1125, deduction 100, incentive 50 and extra 0 give
                        ' 1075.
                        sal = grossSal - dt_salAdj.Rows(0).Item(0) + dt_salAdj.Rows(0).Item(1) + dt_salAdj.Rows(0).Item(2)
                        DGV_SALARY.Rows.Add()

                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("BTN").Value = "Salary"
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("ECODE").Value = DGV_PAYROLL.Rows(i).Cells("ECODE").Value
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("eNAME").Value = emp_name
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("TOTDAY").Value = noOfDays
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("OFF").Value = w
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("HLD").Value = h
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("WDAY").Value = Days
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("DWRK").Value = presentDaysWork
                        ' The displayed DED, INCEN and EXTRA come from dt_attend by payroll row
                        ' number and column position 37 to 39, not from dt_salAdj, so they match
                        ' only if dt_attend rows follow DGV_PAYROLL order.
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("DED").Value = dt_attend.Rows(i).Item(37)
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("INCEN").Value = dt_attend.Rows(i).Item(38)
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("EXTRA").Value = dt_attend.Rows(i).Item(39)

                        ' SALPH is display text with the hourly rate followed by "/Hr".
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("SALPH").Value = emp_sal & "/Hr"
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("GSAL").Value = grossSal
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("SAL").Value = sal

                        ' The voucher value is copied from the payroll grid, while the day-code
                        ' path always writes 0.
                        DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1).Cells("voucher").Value = DGV_PAYROLL.Rows(i).Cells("voucher").Value

                    End If
                Next
                End Using
            Catch ex As Exception
                ' The message is shown, and the steps below still close the wait display and
                ' enable the form again.
                MsgBox(ex.Message)
            End Try
        End If

        ' Closes both wait windows and re-enables the form after either path finishes or catches
        ' an exception.
        WaitShadow.Close()
        pleasewaitform.Close()
        Me.Enabled = True
    End Sub
End Class
