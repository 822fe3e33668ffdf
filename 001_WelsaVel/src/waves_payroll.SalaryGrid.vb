' Builds and drives the salary grid on the payroll form. create_Salary_Grid sizes DGV_SALARY
' between the title label and the footer panel and then adds one of two column layouts, daily or
' hourly, chosen by Setting.PayrolCalc. The cell-click handler depends on the names that builder
' gives the columns ("BTN", "eNAME", "empId" or "ECODE"): it fills the employee salary form from
' empSalMst and opens it over a shadow form. The other helpers fill the shared tables dt_Hld_Data
' and dt_emp_attend through OleDb or lock the weekly-off combo, and all the queries build their
' SQL in the shared field s.
Imports System.Data.OleDb
Imports System.Data
Imports System
Imports Microsoft

Partial Public Class waves_payroll
    Inherits System.Windows.Forms.Form

    '================= DGV SALARY CREATION =================
    '=======================================================
    Sub create_Salary_Grid()

        ' The grid sits 10 px below the title label and stops 10 px above the footer panel, so the
        ' footer must already be placed. For example, a title height of 30 gives Top 40, and a
        ' footer Top of 500 then gives Height 500 - 40 - 10 = 450. Left 10 with Width minus 20
        ' leaves 10 px on each side.
        DGV_SALARY.Top = (lblTitle.Height) + 10
        DGV_SALARY.Left = 10
        DGV_SALARY.Width = Me.Width - 20
        DGV_SALARY.Height = (panelSalFooter.Top) - (DGV_SALARY.Top) - 10

        ' The Catch is empty, so if any column call throws, the grid keeps only the columns added
        ' before the failure and no message is shown.
        Try

            ' Only "D" or "d" selects the daily layout. Any other value, including an empty one,
            ' falls through to the hourly layout, and the click handler tests the value the same
            ' way.
            If Setting.PayrolCalc = "D" Or Setting.PayrolCalc = "d" Then

                ' In this layout the two hidden id columns come before the button, while the
                ' hourly layout puts the button first. Code must therefore reach these columns by
                ' name and not by index.
                DGV_SALARY.Columns.Add("ECODE", "")
                DGV_SALARY.Columns("ECODE").Visible = False
                DGV_SALARY.Columns.Add("empId", "")
                DGV_SALARY.Columns("empId").Visible = False

                ' The button column gets no header or cell text here. Clicks on it are recognised
                ' in DGV_SALARY_CellClick by the name "BTN", so that name must not change.
                Dim btnCol As New DataGridViewButtonColumn
                btnCol.Name = "BTN"
                DGV_SALARY.Columns.Add(btnCol)
                DGV_SALARY.Columns("BTN").Width = 80

                DGV_SALARY.Columns.Add("eNAME", "Emp.Name")
                DGV_SALARY.Columns("eNAME").Width = 150
                DGV_SALARY.Columns("eNAME").ReadOnly = True
                ' Freezing a column in a DataGridView also freezes every column to its left. eNAME
                ' therefore pins the button and the hidden id columns, and the chain of frozen
                ' columns through DWRK keeps everything up to Days Worked in view during
                ' horizontal scrolling.
                DGV_SALARY.Columns("eNAME").Frozen = True

                DGV_SALARY.Columns.Add("rem1", "Rem")
                DGV_SALARY.Columns("rem1").Width = 100
                DGV_SALARY.Columns("rem1").ReadOnly = True
                DGV_SALARY.Columns("rem1").Frozen = True

                DGV_SALARY.Columns.Add("TOTDAY", "Total Days")
                DGV_SALARY.Columns("TOTDAY").Width = 60
                DGV_SALARY.Columns("TOTDAY").Frozen = True
                DGV_SALARY.Columns("TOTDAY").ReadOnly = True

                DGV_SALARY.Columns.Add("OFF", "Weekly Off")
                DGV_SALARY.Columns("OFF").Width = 70
                DGV_SALARY.Columns("OFF").Frozen = True
                DGV_SALARY.Columns("OFF").ReadOnly = True

                DGV_SALARY.Columns.Add("HLD", "Holidays")
                DGV_SALARY.Columns("HLD").Width = 80
                DGV_SALARY.Columns("HLD").Frozen = True
                DGV_SALARY.Columns("HLD").ReadOnly = True

                DGV_SALARY.Columns.Add("WDAY", "Working Days")
                DGV_SALARY.Columns("WDAY").Width = 80
                DGV_SALARY.Columns("WDAY").Frozen = True
                DGV_SALARY.Columns("WDAY").ReadOnly = True

                DGV_SALARY.Columns.Add("DWRK", "Days Worked")
                DGV_SALARY.Columns("DWRK").Width = 70
                DGV_SALARY.Columns("DWRK").Frozen = True
                DGV_SALARY.Columns("DWRK").ReadOnly = True

                ' CL, EL, HD, Late and LWP have no ReadOnly flag, so the user can type leave
                ' counts into them. The computed day columns before them are read-only.
                DGV_SALARY.Columns.Add("CL", "CL")
                DGV_SALARY.Columns("CL").Width = 30

                DGV_SALARY.Columns.Add("EL", "EL")
                DGV_SALARY.Columns("EL").Width = 30

                DGV_SALARY.Columns.Add("HD", "HD")
                DGV_SALARY.Columns("HD").Width = 30

                DGV_SALARY.Columns.Add("Late", "Late")
                DGV_SALARY.Columns("Late").Width = 50

                DGV_SALARY.Columns.Add("LWP", "Leave Without Pay")
                DGV_SALARY.Columns("LWP").Width = 80

                ' The fixed, gross and net salary columns are read-only. The deduction, ESI,
                ' advance, TDS, security, incentive and extra amounts stay editable. All money
                ' columns are right-aligned so the digits line up.
                DGV_SALARY.Columns.Add("fSAL", "Fixed Salary")
                DGV_SALARY.Columns("fSAL").Width = 110
                DGV_SALARY.Columns("fSAL").ReadOnly = True
                DGV_SALARY.Columns("fSAL").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                DGV_SALARY.Columns.Add("GSAL", "Gross Salary")
                DGV_SALARY.Columns("GSAL").Width = 110
                DGV_SALARY.Columns("GSAL").ReadOnly = True
                DGV_SALARY.Columns("GSAL").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("DED", "Deduction")
                DGV_SALARY.Columns("DED").Width = 120
                DGV_SALARY.Columns("DED").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("ESI", "ESI")
                DGV_SALARY.Columns("ESI").Width = 120
                DGV_SALARY.Columns("ESI").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("ADV", "Advances")
                DGV_SALARY.Columns("ADV").Width = 120
                DGV_SALARY.Columns("ADV").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                DGV_SALARY.Columns.Add("TDS", "T.D.S.")
                DGV_SALARY.Columns("TDS").Width = 120
                DGV_SALARY.Columns("TDS").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("SCT", "Security")
                DGV_SALARY.Columns("SCT").Width = 120
                DGV_SALARY.Columns("SCT").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                DGV_SALARY.Columns.Add("INCEN", "Incentives")
                DGV_SALARY.Columns("INCEN").Width = 120
                DGV_SALARY.Columns("INCEN").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("EXTRA", "Extra")
                DGV_SALARY.Columns("EXTRA").Width = 60
                DGV_SALARY.Columns("EXTRA").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' Net Salary gets no explicit width, so it keeps the grid's default column width.
                DGV_SALARY.Columns.Add("SAL", "Net. Salary")
                DGV_SALARY.Columns("SAL").ReadOnly = True
                DGV_SALARY.Columns("SAL").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_Payroll_Design(DGV_SALARY, Me.BackColor, Color.Blue, Color.Blue, Color.White, "Courier New", 10)
                ' This runs after the design call, so the headers end up visible whatever that
                ' call set.
                DGV_SALARY.ColumnHeadersVisible = True

                ' In this branch the hidden voucher column is added after the styling call, while
                ' the hourly branch adds it before.
                DGV_SALARY.Columns.Add("voucher", "")
                DGV_SALARY.Columns("voucher").Visible = False

            Else


                ' The hourly layout adds only ECODE as a hidden id column and has no empId. The
                ' click handler checks for empId and falls back to ECODE when it is missing.
                Dim btnCol As New DataGridViewButtonColumn
                btnCol.Name = "BTN"
                DGV_SALARY.Columns.Add(btnCol)
                DGV_SALARY.Columns("BTN").Width = 80

                DGV_SALARY.Columns.Add("ECODE", "")
                DGV_SALARY.Columns("ECODE").Visible = False

                DGV_SALARY.Columns.Add("eNAME", "Emp.Name")
                DGV_SALARY.Columns("eNAME").Width = 150
                DGV_SALARY.Columns("eNAME").ReadOnly = True
                DGV_SALARY.Columns("eNAME").Frozen = True

                DGV_SALARY.Columns.Add("rem1", "Rem")
                DGV_SALARY.Columns("rem1").Width = 100
                DGV_SALARY.Columns("rem1").ReadOnly = True
                DGV_SALARY.Columns("rem1").Frozen = True

                DGV_SALARY.Columns.Add("TOTDAY", "Total Days")
                DGV_SALARY.Columns("TOTDAY").Width = 100
                DGV_SALARY.Columns("TOTDAY").Frozen = True
                DGV_SALARY.Columns("TOTDAY").ReadOnly = True
                DGV_SALARY.Columns("TOTDAY").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


                DGV_SALARY.Columns.Add("OFF", "Weekly Off")
                DGV_SALARY.Columns("OFF").Width = 100
                DGV_SALARY.Columns("OFF").Frozen = True
                DGV_SALARY.Columns("OFF").ReadOnly = True
                DGV_SALARY.Columns("OFF").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                DGV_SALARY.Columns.Add("HLD", "Holidays")
                DGV_SALARY.Columns("HLD").Width = 100
                DGV_SALARY.Columns("HLD").Frozen = True
                DGV_SALARY.Columns("HLD").ReadOnly = True
                DGV_SALARY.Columns("HLD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                DGV_SALARY.Columns.Add("WDAY", "Working Days")
                DGV_SALARY.Columns("WDAY").Width = 100
                DGV_SALARY.Columns("WDAY").Frozen = True
                DGV_SALARY.Columns("WDAY").ReadOnly = True
                DGV_SALARY.Columns("WDAY").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' This reuses the DWRK name for hours worked, so code that reads DWRK gets hours
                ' in this layout and days in the daily one.
                DGV_SALARY.Columns.Add("DWRK", "Hour Worked")
                DGV_SALARY.Columns("DWRK").Width = 70
                DGV_SALARY.Columns("DWRK").Frozen = True
                DGV_SALARY.Columns("DWRK").ReadOnly = True
                DGV_SALARY.Columns("DWRK").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


                ' SALPH exists only in this layout, and the CL, EL, HD, Late and LWP columns are
                ' absent here. Code that looks columns up by those names must allow for the active
                ' layout.
                DGV_SALARY.Columns.Add("SALPH", "Salary/Hr")
                DGV_SALARY.Columns("SALPH").Width = 140
                DGV_SALARY.Columns("SALPH").ReadOnly = True
                DGV_SALARY.Columns("SALPH").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


                DGV_SALARY.Columns.Add("fSAL", "Fixed Salary")
                DGV_SALARY.Columns("fSAL").Width = 110
                DGV_SALARY.Columns("fSAL").ReadOnly = True
                DGV_SALARY.Columns("fSAL").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                DGV_SALARY.Columns.Add("GSAL", "Gross Salary")
                DGV_SALARY.Columns("GSAL").Width = 110
                DGV_SALARY.Columns("GSAL").ReadOnly = True
                DGV_SALARY.Columns("GSAL").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("DED", "Deduction")
                DGV_SALARY.Columns("DED").Width = 120
                DGV_SALARY.Columns("DED").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("ESI", "ESI")
                DGV_SALARY.Columns("ESI").Width = 120
                DGV_SALARY.Columns("ESI").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("ADV", "Advances")
                DGV_SALARY.Columns("ADV").Width = 120
                DGV_SALARY.Columns("ADV").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("TDS", "T.D.S.")
                DGV_SALARY.Columns("TDS").Width = 120
                DGV_SALARY.Columns("TDS").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("SCT", "Security")
                DGV_SALARY.Columns("SCT").Width = 120
                DGV_SALARY.Columns("SCT").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                DGV_SALARY.Columns.Add("INCEN", "Incentives")
                DGV_SALARY.Columns("INCEN").Width = 120
                DGV_SALARY.Columns("INCEN").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("EXTRA", "Extra")
                DGV_SALARY.Columns("EXTRA").Width = 60
                DGV_SALARY.Columns("EXTRA").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("SAL", "Net. Salary")
                DGV_SALARY.Columns("SAL").ReadOnly = True
                DGV_SALARY.Columns("SAL").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("voucher", "")
                DGV_SALARY.Columns("voucher").Visible = False

                DGV_Payroll_Design(DGV_SALARY, Me.BackColor, Color.Blue, Color.Blue, Color.White, "Courier New", 10)
                DGV_SALARY.ColumnHeadersVisible = True

            End If


        Catch ex As Exception

        End Try

    End Sub


    '==================================================================================================
    '========================================  Insertion of Salary Data ===============================
    '==================================================================================================

    Sub set_salary_data()

        Try
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()

            s = "insert into employee_salary values(@CODE,@NAME,@YEAR,@MONTH,@TOTDAY,@OFF,@HOLIDAY,@DAYWRK,@CL,@EL,@HD,@LWP,@ADV,@LOAN,@COMM,@CONVE,@MOB,@OTH,@SAL,@NXTSAL)"
            Dim cmd As New OleDbCommand(s, cn)
            cmd.Parameters.AddWithValue("@CODE", "")


            cn.Close()
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Maps a three-letter day code to the combo's item index: Sun is 0 through Sat at 6, and "Non"
    ''' is 7. The combo's items must be in that order. Every matched code disables the combo and
    ''' records the day in off_day. An unmatched value leaves both the combo and off_day unchanged.
    ''' </summary>
    Sub week_off(ByVal hld As String)

        Select Case hld
            Case "Sun"
                cmb_weekOff.Enabled = False
                cmb_weekOff.SelectedIndex = 0
                off_day = "Sun"
            Case "Mon"
                cmb_weekOff.Enabled = False
                cmb_weekOff.SelectedIndex = 1
                off_day = "Mon"
            Case "Tue"
                cmb_weekOff.Enabled = False
                cmb_weekOff.SelectedIndex = 2
                off_day = "Tue"
            Case "Wed"
                cmb_weekOff.Enabled = False
                cmb_weekOff.SelectedIndex = 3
                off_day = "Wed"
            Case "Thu"
                cmb_weekOff.Enabled = False
                cmb_weekOff.SelectedIndex = 4
                off_day = "Thu"
            Case "Fri"
                cmb_weekOff.Enabled = False
                cmb_weekOff.SelectedIndex = 5
                off_day = "Fri"
            Case "Sat"
                cmb_weekOff.Enabled = False
                cmb_weekOff.SelectedIndex = 6
                off_day = "Sat"
            Case "Non"
                cmb_weekOff.Enabled = False
                cmb_weekOff.SelectedIndex = 7
                off_day = "Non"
        End Select

    End Sub


    ''' <summary>
    ''' Unlike the other queries here, this one reads the calender table through
    ''' connectionStringLogin. Only rows with misc1 = 'hldy' are loaded.
    ''' </summary>
    Function get_Holiday_data()

        Try

            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionStringLogin
            cn.Open()

            ' The table is cleared after the connection opens. If Open throws, dt_Hld_Data keeps
            ' its earlier rows; otherwise it holds only this query's result.
            dt_Hld_Data.Clear()

            s = "select * from calender where misc1='hldy'"
            Dim cmd As New OleDbCommand(s, cn)
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(dt_Hld_Data)
            cn.Close()

        Catch ex As Exception

        End Try
    End Function

    Private Sub DGV_SALARY_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_SALARY.CellClick

        Try
            ' RowIndex is -1 for a click on the column header, so the check passes only for clicks
            ' on a data row's button cell.
            If DGV_SALARY.Columns(e.ColumnIndex).Name = "BTN" And e.RowIndex >= 0 Then
                employee_salary_data.txtName.Text = DGV_SALARY.Rows(e.RowIndex).Cells("eNAME").Value
                ' The hourly layout has no empId column; its ECODE holds the ledger id.
                Dim idCol As String = If(DGV_SALARY.Columns.Contains("empId"), "empId", "ECODE")
                employee_salary_data.myEmpId = DGV_SALARY.Item(idCol, DGV_SALARY.CurrentRow.Index).Value

                'Getting the employee details
                Dim dt As New DataTable
                Dim cn As OleDbConnection
                Dim cmd As OleDbCommand
                ' This inner Try swallows any database failure, and the salary form still opens
                ' with the name and id already set.
                Try

                    cn = New OleDbConnection
                    cn.ConnectionString = connectionString
                    cn.Open()

                    ' OleDb binds "?" markers by position, so the "@a" name is not used for
                    ' matching. The one value supplied is the id read from the same column chosen
                    ' for myEmpId.
                    s = "select * from empSalMst where empId=?"
                    cmd = New OleDbCommand(s, cn)
                    cmd.Parameters.AddWithValue("@a", DGV_SALARY.Rows(e.RowIndex).Cells(idCol).Value)
                    cmd.ExecuteNonQuery()
                    Dim da = New OleDbDataAdapter(cmd)
                    dt = New DataTable
                    da.Fill(dt)
                    cn.Close()

                    ' When no empSalMst row exists, all fields except the name and id keep
                    ' whatever they held from the previous click.
                    If dt.Rows.Count = 0 Then

                    Else

                        ' Both check-in and check-out times are copied only when chkinTime is not
                        ' null.
                        If Not IsDBNull(dt.Rows(0).Item("chkinTime")) Then
                            employee_salary_data.dtp_chkIn.Text = dt.Rows(0).Item("chkInTime")
                            employee_salary_data.dtp_chkout.Text = dt.Rows(0).Item("chkOutTime")
                        End If
                        ' These read empSalMst columns 1 to 5 by position, so the table's column
                        ' order matters. Appending String.Empty turns DBNull into "", which Val
                        ' reads as 0. Format "00" pads single digits, so 5 becomes "05" and 0 becomes
                        ' "00"; the salary keeps two decimals, so 15000.5 shows "15000.50".
                        employee_salary_data.txtCl.Text = Format(Val(dt.Rows(0).Item(1) & String.Empty), "00")
                        employee_salary_data.txtPl.Text = Format(Val(dt.Rows(0).Item(2) & String.Empty), "00")
                        employee_salary_data.txtUnL.Text = Format(Val(dt.Rows(0).Item(3) & String.Empty), "00")
                        employee_salary_data.txtHD.Text = Format(Val(dt.Rows(0).Item(4) & String.Empty), "00")
                        employee_salary_data.txtSalary.Text = Format(Val(dt.Rows(0).Item(5) & String.Empty), "0.00")
                        ' Appending String.Empty turns a DBNull in these three into "".
                        employee_salary_data.txtDepart.Text = dt.Rows(0).Item("dept") & String.Empty
                        employee_salary_data.txtDesig.Text = dt.Rows(0).Item("desig") & String.Empty
                        employee_salary_data.txtClCls.Text = dt.Rows(0).Item("empclcls") & String.Empty

                    End If

                Catch ex As Exception

                End Try


                ' This matches the grid builder, which treats any value other than D or d as
                ' hourly.
                If Setting.PayrolCalc <> "D" And Setting.PayrolCalc <> "d" Then
                    ' The per-hour label is only turned on here. This method never hides it.
                    employee_salary_data.lbl_per_hr.Visible = True
                End If


                ' The payroll form is disabled before the pop-up appears, so the grid cannot be
                ' clicked again until something else re-enables it. The shadow form is closed and
                ' then shown again on each click, and employee_salary_data is aligned to it.
                Me.Enabled = False
                ReportShadowForm.Close()
                ReportShadowForm.Show()
                ReportShadowForm.ShadoAlign(employee_salary_data)
                ' Focus is set last, after the forms are shown, so the cursor lands in the
                ' designation box.
                employee_salary_data.txtDesig.Focus()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles btnSalPrintSheet.Click
        ' Passes "view" as the mode to the salary-sheet report.
        report_SalaeySheet("view")
    End Sub

    Private Sub Button3_Click_1(sender As System.Object, e As System.EventArgs) Handles btnSalPrintSlip.Click
        ' Passes "view" as the mode to the salary-slip report.
        report_SalaeySlip("view")
    End Sub

    ''' <summary>
    ''' Loads only the deduction, incentive and extra amounts for one employee code. The code is
    ''' bound positionally to the single "?" marker.
    ''' </summary>
    Function get_attend_data(ByVal empcode As String)

        Try

            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()

            s = "select salDeduct,salIncen,salExtra from empAttend  where empCode=?"
            Dim cmd As New OleDbCommand(s, cn)
            cmd.Parameters.AddWithValue("@code", empcode)
            Dim da As New OleDbDataAdapter(cmd)
            ' Nothing here clears dt_emp_attend before Fill, so each call adds to what the table
            ' already holds. Clearing it is up to the caller.
            da.Fill(dt_emp_attend)
            cn.Close()

        Catch ex As Exception

        End Try
    End Function
End Class
