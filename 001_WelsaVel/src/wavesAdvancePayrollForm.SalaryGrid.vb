' Builds and supports the salary screen of the advance payroll form. create_Salary_Grid lays out
' DGV_SALARY in one of two column layouts, chosen by setupmodule.Setting.PayrolCalc: "D" or "d"
' gives a day-wise layout, and anything else gives an hour-wise layout. In the day-wise layout,
' some columns come from the rows of dtSalTemplateGrp, so that table must be filled before the
' call. get_Holiday_data refreshes the shared dt_Hld_Data table with holiday rows. The back button
' returns to the attendance tab and rebuilds the payroll grid there.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Drawing.Drawing2D

Partial Public Class wavesAdvancePayrollForm
    Inherits System.Windows.Forms.Form

    Public Sub create_Salary_Grid()
        ' The grid sits just below the title label and stops 10 pixels above the footer panel. For
        ' example, with a 40-pixel title and the footer at 500, Top is 50 and Height is 500 - 50 -
        ' 10 = 440.
        DGV_SALARY.Top = lblTitle.Height + 10
        DGV_SALARY.Left = 10
        DGV_SALARY.Width = Me.Width - 5
        DGV_SALARY.Height = panelSalFooter.Top - DGV_SALARY.Top - 10

        ' Any exception is caught and discarded. If a step fails, the grid keeps only the columns
        ' added before that step.
        Try
            ' Only an upper- or lower-case "D" selects the day-wise layout. Any other value,
            ' including an empty one, falls through to the hour-wise branch.
            If setupmodule.Setting.PayrolCalc = "D" Or setupmodule.Setting.PayrolCalc = "d" Then
                DGV_SALARY.Columns.Add("empId", "")
                DGV_SALARY.Columns("empId").Visible = False
                DGV_SALARY.Columns.Add("ECODE", "Emp.Code")
                DGV_SALARY.Columns("ECODE").Width = 70
                DGV_SALARY.Columns("ECODE").ReadOnly = True
                ' Setting Frozen on a DataGridView column also freezes every column to its left.
                ' The hidden empId column is therefore pinned with code, name and father name when
                ' the grid scrolls sideways.
                DGV_SALARY.Columns("ECODE").Frozen = True
                DGV_SALARY.Columns.Add("eNAME", "Emp.Name")
                DGV_SALARY.Columns("eNAME").Width = 150
                DGV_SALARY.Columns("eNAME").ReadOnly = True
                DGV_SALARY.Columns("eNAME").Frozen = True

                DGV_SALARY.Columns.Add("eFNAME", "Father Name")
                DGV_SALARY.Columns("eFNAME").Width = 150
                DGV_SALARY.Columns("eFNAME").ReadOnly = True
                DGV_SALARY.Columns("eFNAME").Frozen = True

                ' Only template heads with a positive eValue get a column here, sorted by eType.
                ' Each column takes its name from the row's etype and its header from ehead. These
                ' names come from data, so two rows with the same etype would try to add the same
                ' column name.
                Dim Row() As DataRow = dtSalTemplateGrp.Select("eValue>0", "eType")
                For Each dr As DataRow In Row

                    DGV_SALARY.Columns.Add(dr!etype, dr!ehead)
                    DGV_SALARY.Columns.Item(dr!etype).ReadOnly = True
                    DGV_SALARY.Columns.Item(dr!etype).Width = 70

                    DGV_SALARY.Columns.Item(dr!etype).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    DGV_SALARY.Columns.Item(dr!etype).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Next

                ' The attendance columns follow the template columns. P, RPH, Total P, Working
                ' Days and TOTAL DAYS are read-only. The leave and extra-time columns CL through
                ' OD stay editable by the user.
                DGV_SALARY.Columns.Add("P", "P")
                DGV_SALARY.Columns("P").Width = 30
                DGV_SALARY.Columns("P").ReadOnly = True

                DGV_SALARY.Columns.Add("RPH", "RPH")
                DGV_SALARY.Columns("RPH").Width = 40
                DGV_SALARY.Columns("RPH").ReadOnly = True

                DGV_SALARY.Columns.Add("CL", "CL")
                DGV_SALARY.Columns("CL").Width = 30

                DGV_SALARY.Columns.Add("SL", "SL")
                DGV_SALARY.Columns("SL").Width = 30

                DGV_SALARY.Columns.Add("PL", "PL")
                DGV_SALARY.Columns("PL").Width = 30

                DGV_SALARY.Columns.Add("AL", "AL")
                DGV_SALARY.Columns("AL").Width = 30

                DGV_SALARY.Columns.Add("NS", "NS")
                DGV_SALARY.Columns("NS").Width = 30

                DGV_SALARY.Columns.Add("OTH", "OT H")
                DGV_SALARY.Columns("OTH").Width = 45

                DGV_SALARY.Columns.Add("OD", "OD")
                DGV_SALARY.Columns("OD").Width = 30

                DGV_SALARY.Columns.Add("TOTP", "Total P")
                DGV_SALARY.Columns("TOTP").Width = 60
                DGV_SALARY.Columns("TOTP").ReadOnly = True

                DGV_SALARY.Columns.Add("WDAY", "Working Days")
                DGV_SALARY.Columns("WDAY").Width = 80
                DGV_SALARY.Columns("WDAY").ReadOnly = True

                DGV_SALARY.Columns.Add("TOTALDAYS", "TOTAL DAYS")
                DGV_SALARY.Columns("TOTALDAYS").Width = 70
                DGV_SALARY.Columns("TOTALDAYS").ReadOnly = True

                ' Here the filter only excludes eType 'L' and ignores eValue. A head can therefore
                ' get a value column even when it got no column in the first loop. For example, a
                ' row with eType "B" and eValue 0 produces "BV" here but no "B" column above.
                Dim Row1() As DataRow = dtSalTemplateGrp.Select("eType<>'L'", "eType")
                For Each dr As DataRow In Row1
                    ' Adding the "V" suffix keeps these value columns apart from the same-etype
                    ' columns added in the first loop, which use the bare etype as their name.
                    DGV_SALARY.Columns.Add(dr!etype & "V", dr!ehead)
                    DGV_SALARY.Columns.Item(dr!etype & "V").ReadOnly = True
                    DGV_SALARY.Columns.Item(dr!etype & "V").Width = 90

                    DGV_SALARY.Columns.Item(dr!etype & "V").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    DGV_SALARY.Columns.Item(dr!etype & "V").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Next

                ' OthersAdd and cr are editable additions. They are placed before the read-only
                ' Gross Total column.
                DGV_SALARY.Columns.Add("OthersAdd", "Others 1")
                DGV_SALARY.Columns("OthersAdd").Width = 90
                DGV_SALARY.Columns("OthersAdd").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                DGV_SALARY.Columns("OthersAdd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("cr", "CR")
                DGV_SALARY.Columns("cr").Width = 90
                DGV_SALARY.Columns("cr").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                DGV_SALARY.Columns("cr").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("gross", "Gross Total")
                DGV_SALARY.Columns("gross").ReadOnly = True
                DGV_SALARY.Columns("gross").Width = 90
                DGV_SALARY.Columns("gross").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                DGV_SALARY.Columns("gross").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("pffpf", "PF+FPF")
                DGV_SALARY.Columns("pffpf").ReadOnly = True
                DGV_SALARY.Columns("pffpf").Width = 90
                DGV_SALARY.Columns("pffpf").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                DGV_SALARY.Columns("pffpf").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                ' OthersLess has the same header text as OthersAdd ("Others 1"). The two columns
                ' can only be told apart by name and by position, on either side of Gross Total.
                DGV_SALARY.Columns.Add("OthersLess", "Others 1")
                DGV_SALARY.Columns("OthersLess").Width = 90
                DGV_SALARY.Columns("OthersLess").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                DGV_SALARY.Columns("OthersLess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                ' Income Tax is the only other editable deduction column. Total Deduction, Net
                ' Pay, Pension and the company PF column after it are read-only.
                DGV_SALARY.Columns.Add("tds", "Income Tax")
                DGV_SALARY.Columns("tds").Width = 90
                DGV_SALARY.Columns("tds").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                DGV_SALARY.Columns("tds").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("totalLess", "Total Duduction")
                DGV_SALARY.Columns("totalLess").ReadOnly = True
                DGV_SALARY.Columns("totalLess").Width = 90
                DGV_SALARY.Columns("totalLess").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                DGV_SALARY.Columns("totalLess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("netpay", "Net Pay Round")
                DGV_SALARY.Columns("netpay").ReadOnly = True
                DGV_SALARY.Columns("netpay").Width = 90
                DGV_SALARY.Columns("netpay").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                DGV_SALARY.Columns("netpay").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("pension", "Pension")
                DGV_SALARY.Columns("pension").ReadOnly = True
                DGV_SALARY.Columns("pension").Width = 90
                DGV_SALARY.Columns("pension").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                DGV_SALARY.Columns("pension").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                DGV_SALARY.Columns.Add("pfcompany", "PF Comp. Contribution")
                DGV_SALARY.Columns("pfcompany").ReadOnly = True
                DGV_SALARY.Columns("pfcompany").Width = 90
                DGV_SALARY.Columns("pfcompany").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                DGV_SALARY.Columns("pfcompany").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_Payroll_Design(DGV_SALARY, BackColor, Color.Blue, Color.Blue, Color.White, "Courier New", 10)

                DGV_SALARY.ColumnHeadersVisible = True
                ' The hidden voucher column is the last column in both layouts. In this branch it
                ' is added after the design call, while the hour-wise branch adds it before that
                ' call.
                DGV_SALARY.Columns.Add("voucher", "")
                DGV_SALARY.Columns("voucher").Visible = False
            Else
                ' The hour-wise layout starts with a button column named BTN. No header text or
                ' button caption is set here.
                Dim dgv_Btn As New DataGridViewButtonColumn
                dgv_Btn.Name = "BTN"
                DGV_SALARY.Columns.Add(dgv_Btn)
                DGV_SALARY.Columns("BTN").Width = 80

                ' In this layout ECODE is the hidden key column. The day-wise layout instead shows
                ' ECODE and hides a separate empId column.
                DGV_SALARY.Columns.Add("ECODE", "")
                DGV_SALARY.Columns("ECODE").Visible = False

                DGV_SALARY.Columns.Add("eNAME", "Emp.Name")
                DGV_SALARY.Columns("eNAME").Width = 150
                DGV_SALARY.Columns("eNAME").ReadOnly = True
                DGV_SALARY.Columns("eNAME").Frozen = True

                ' The frozen columns run through Hour Worked. Because freezing a column also
                ' freezes the columns to its left, BTN, ECODE and the name stay pinned with the
                ' day counts.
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

                DGV_SALARY.Columns.Add("DWRK", "Hour Worked")
                DGV_SALARY.Columns("DWRK").Width = 70
                DGV_SALARY.Columns("DWRK").Frozen = True
                DGV_SALARY.Columns("DWRK").ReadOnly = True
                DGV_SALARY.Columns("DWRK").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' Salary/Hr, Fixed Salary and Gross Salary are read-only. The deduction and
                ' addition columns from Deduction through Extra are left editable.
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

                ' Net. Salary is read-only and, unlike the other columns in this branch, gets no
                ' explicit width, so it keeps the grid's default.
                DGV_SALARY.Columns.Add("SAL", "Net. Salary")
                DGV_SALARY.Columns("SAL").ReadOnly = True
                DGV_SALARY.Columns("SAL").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV_SALARY.Columns.Add("voucher", "")
                DGV_SALARY.Columns("voucher").Visible = False


                DGV_Payroll_Design(DGV_SALARY, BackColor, Color.Blue, Color.Blue, Color.White, "Courier New", 10)
                DGV_SALARY.ColumnHeadersVisible = True
            End If
        Catch ex As Exception
        End Try

    End Sub
    Public Sub set_salary_data()
        Try


            Dim sqlConn As New OleDb.OleDbConnection
            sqlConn.ConnectionString = connectionString
            sqlConn.Open()
            s = "insert into employee_salary values(@CODE,@NAME,@YEAR,@MONTH,@TOTDAY,@OFF,@HOLIDAY,@DAYWRK,@CL,@EL,@HD,@LWP,@ADV,@LOAN,@COMM,@CONVE,@MOB,@OTH,@SAL,@NXTSAL)"
            Dim cmd As New OleDbCommand(s, sqlConn)
            cmd.Parameters.AddWithValue("@CODE", "")

            sqlConn.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Results go only into the form-level dt_Hld_Data table. The function assigns no return value,
    ''' so a caller receives Nothing.
    ''' </summary>
    Public Function get_Holiday_data()
        Try
            Dim sqlConn As New OleDb.OleDbConnection
            ' This reads through connectionStringLogin, not the connectionString used elsewhere in
            ' this file, so the calendar table is read through that second connection string.
            sqlConn.ConnectionString = connectionStringLogin
            sqlConn.Open()
            ' Clearing before the fill keeps repeated calls from adding duplicate holiday rows. If
            ' Open fails, this line is never reached and the earlier rows remain.
            dt_Hld_Data.Clear()

            ' Only calendar rows whose misc1 equals 'hldy' are loaded as holidays.
            s = "select * from calender where misc1='hldy'"
            Dim cmd As New OleDbCommand(s, sqlConn)
            Dim dtr As OleDbDataAdapter
            dtr = New OleDbDataAdapter(cmd)
            dtr.Fill(dt_Hld_Data)
            sqlConn.Close()

        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' Although named Button1_Click, this handler is wired to btnSalBack.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnSalBack.Click

        ' The title follows the same rule as create_Salary_Grid: "D" or "d" means day-wise, and
        ' any other value means hour-wise.
        If setupmodule.Setting.PayrolCalc = "D" Or setupmodule.Setting.PayrolCalc = "d" Then
            lblTitle.Text = "ATTENDENCE SHEET-Day Wise"
        Else
            lblTitle.Text = "ATTENDENCE SHEET-Hour Wise"
        End If

        ' Switching to the first tab happens before the payroll grid is rebuilt, so the attendance
        ' sheet is the visible tab when Create_Payroll_Grid runs.
        TabControl1.SelectedIndex = 0
        Create_Payroll_Grid()
        ' DGV_PAYROLL.Enabled is read after Create_Payroll_Grid returns. Whatever state that call
        ' leaves therefore decides whether focus goes to the grid or to btnAttGen.
        If Not DGV_PAYROLL.Enabled Then
            btnAttGen.Focus()
        Else
            DGV_PAYROLL.Focus()
        End If
    End Sub

End Class
