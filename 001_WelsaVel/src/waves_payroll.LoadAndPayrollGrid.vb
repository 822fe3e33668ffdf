' Sets up an attendance and payroll form and loads the month's data behind its grid. On load, the
' form and its panels are sized from the globals mainwidth and mainheight2. The department list is
' filled from empsalmst, and the month and year selectors are set to today. Create_Payroll_Grid
' then reads the department, month and year selectors to fill dt_attend with ledger rows joined to
' that month's attendance, and dt_hld with that month's holiday days. It returns True only when
' both queries succeed.
Partial Public Class waves_payroll
    Inherits System.Windows.Forms.Form


    Private Sub waves_payroll_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1

        ' Fills cmbDept before layout, so the department filter that Create_Payroll_Grid reads
        ' already has a selection.
        Get_DepartMent()

        panelMain.Left = 0
        panelMain.Top = lblTitle.Height - 1
        panelMain.Width = Me.Width
        panelMain.Height = Me.Height - panelMain.Top + 1

        ' Places the tab control 26 pixels above panelMain's top, so its tab strip falls outside
        ' the panel. The extra width and height let the page area still cover the panel.
        TabControl1.Top = -26
        TabControl1.Left = -5
        TabControl1.Width = panelMain.Width + 10
        TabControl1.Height = panelMain.Height + 30


        panelAttHeader.Left = 0
        panelAttHeader.Width = Me.Width
        panelAttHeader.Top = 0

        ' Centres horizontally, e.g. form width 1366 and panel width 400 give (1366 - 400) / 2 =
        ' 483.
        panelAttLabel.Left = (Me.Width - panelAttLabel.Width) / 2
        panelAttLabel.Top = 0

        panelAttFooter.Left = 0
        panelAttFooter.Width = Me.Width
        panelAttFooter.Top = TabPage1.Height - panelAttFooter.Height

        panelButton.Left = (Me.Width - panelButton.Width) / 2

        panelSalFooter.Left = 0
        panelSalFooter.Width = Me.Width
        panelSalFooter.Top = TabPage1.Height - panelSalFooter.Height

        panelSalaryButton.Left = (Me.Width - panelSalaryButton.Width) / 2

        panelImportDayWise.Left = (Me.Width - panelImportDayWise.Width) / 2
        panelImportDayWise.Top = (Me.Height - panelImportDayWise.Height) / 2
        panelImportDayWise.Visible = False
        panelShadow.Visible = False

        Dim dt As New DataTable

        Try

            ' Only the title depends on the calculation mode ("D" or "d" means day-wise). Both
            ' branches count days in the current month.
            If Setting.PayrolCalc = "D" Or Setting.PayrolCalc = "d" Then
                lblTitle.Text = "ATTENDENCE SHEET-Day Wise"
                no_ofDay = DateTime.DaysInMonth(Now.Year, CInt(DateTime.Now.ToString("MM")))
            Else
                lblTitle.Text = "ATTENDENCE SHEET-Hour Wise"
                no_ofDay = DateTime.DaysInMonth(Now.Year, CInt(DateTime.Now.ToString("MM")))
            End If

            ' Uses the month number as the index, e.g. 3 for March. Create_Payroll_Grid later
            ' reads this index back as the month number.
            cmb_mnth.SelectedIndex = Now.Month
            cmb_year.Text = Now.Year

        Catch ex As Exception

        End Try


        GetImportFormat()


    End Sub

    ''' <summary>
    ''' Lists each department once, sorted, after a leading "ALL" entry. If the query fails, the
    ''' error is shown and only "ALL" remains.
    ''' </summary>
    Private Sub Get_DepartMent()
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        Dim dt As New DataTable
        Try
            cn.Open()
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "select dept from empsalmst group by dept order by dept"

            Dim da As New OleDb.OleDbDataAdapter(cmd)

            da.Fill(dt)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cn.Close()
        End Try

        cmbDept.Items.Clear()
        cmbDept.Items.Add("ALL")

        For Each row As DataRow In dt.Rows
            cmbDept.Items.Add(row("dept"))
        Next

        cmbDept.SelectedIndex = 0
    End Sub


    Public Function Create_Payroll_Grid() As Boolean
        Create_Payroll_Grid = False
        Dim gridcn As OleDb.OleDbConnection = Nothing
        Dim cn As OleDb.OleDbConnection = Nothing
        Try
            gridcn = New OleDb.OleDbConnection
            gridcn.ConnectionString = connectionString
            gridcn.Open()
            ' Day count comes from the year text and the month index, e.g. "2024" with index 2
            ' gives 29.
            no_ofDay = DateTime.DaysInMonth(cmb_year.Text, cmb_mnth.SelectedIndex)

            Dim empt As New DataTable
            DGV_PAYROLL.Enabled = True
            Dim cmdadp As New OleDb.OleDbCommand
            cmdadp.Connection = gridcn

            ' OleDb binds "?" placeholders by position, so parameters must be added in order:
            ' month, year, department when one is chosen, then the id lists.
            If Not cmbDept.Text = "ALL" Then
                cmdadp.CommandText = "select l.lname,l.id, e.*,L.scode,l.payrol,L.bankn,l.bankacc,l.bankifsc,l.bankb from (ledgername as l left join empAttend as e ON (e.empCode=l.id and e.empMonth=? and e.empYear=?)) RIGHT join empSalMst as d on (d.empId=l.id and d.dept=?) where l.ordno='D32' "
            Else
                cmdadp.CommandText = "select l.lname,l.id, e.*,L.scode,l.payrol,L.bankn,l.bankacc,l.bankifsc,l.bankb from ledgername as l left join empAttend as e ON (e.empCode=l.id and e.empMonth=? and e.empYear=?) where l.ordno='D32' "
            End If


            ' empMonth is matched against the month combo's displayed text. The holiday query
            ' below uses its index instead.
            cmdadp.Parameters.AddWithValue("@df", cmb_mnth.Text)
            cmdadp.Parameters.AddWithValue("@dt", cmb_year.Text)
            If Not cmbDept.Text = "ALL" Then
                cmdadp.Parameters.AddWithValue("@dept", cmbDept.Text)
            End If


            ' Each comma-separated entry contributes the text between its first two single quotes
            ' as an id. For example, "'17','42'" becomes "l.id=? or l.id=? " with 17 and 42.
            If MyCityList.Length > 0 Then
                Dim Strarr() As String = Split(MyCityList, ",")
                Dim stremp As String = String.Empty

                For j = 0 To Strarr.Length - 1
                    If j = 0 Then
                        stremp = stremp & "l.id=? "
                    Else
                        stremp = stremp & "or l.id=? "
                    End If
                    cmdadp.Parameters.AddWithValue("@a" & j, Split(Strarr(j), "'")(1))
                Next
                cmdadp.CommandText = cmdadp.CommandText + " And (" + stremp + ")"
            End If

            ' Builds the same id filter from MyAreaList. When both lists are set, a row must
            ' satisfy both filters.
            If MyAreaList.Length > 0 Then
                Dim Strarr() As String = Split(MyAreaList, ",")
                Dim stremp As String = String.Empty

                For j = 0 To Strarr.Length - 1
                    If j = 0 Then
                        stremp = stremp & "l.id=? "
                    Else
                        stremp = stremp & "or l.id=? "
                    End If
                    cmdadp.Parameters.AddWithValue("@a" & j, Split(Strarr(j), "'")(1))
                Next
                cmdadp.CommandText = cmdadp.CommandText + " And (" + stremp + ")"
            End If


            ' For SCHOOL companies, only ledgers in the GENERAL group are loaded.
            If comptype = "SCHOOL" Then
                cmdadp.CommandText = cmdadp.CommandText + " And l.group='GENERAL' "
            End If


            cmdadp.CommandText = cmdadp.CommandText + " order by l.lname "

            ' The old table is cleared and then replaced by a new one, which the adapter fills.
            dt_attend.Clear()

            Dim da1 As New OleDb.OleDbDataAdapter(cmdadp)
            dt_attend = New DataTable
            da1.Fill(dt_attend)
            gridcn.Close()


            'Reading Calender Holydays
            cn = New OleDb.OleDbConnection
            ' Holidays live in the CALENDER table reached through the login connection string, not
            ' the payroll database.
            cn.ConnectionString = connectionStringLogin
            cn.Open()

            ' Returns day-of-month numbers for dates marked 'hldy', e.g. 15 for the 15th, in date
            ' order.
            s = "select day(apDate) as dt from CALENDER where misc1='hldy' and month(apDate)=? and year(apDate)=? group by day(apDate),apdate order by APdate "
            cmdadp = New OleDb.OleDbCommand(s, cn)
            cmdadp.Parameters.AddWithValue("a", Val(cmb_mnth.SelectedIndex))
            cmdadp.Parameters.AddWithValue("b", Val(cmb_year.Text))

            Dim da As New OleDb.OleDbDataAdapter(cmdadp)
            ' Unlike dt_attend, dt_hld keeps the same table object and is only cleared and
            ' refilled.
            dt_hld.Clear()
            da.Fill(dt_hld)

            cn.Close()


            Return True

        Catch ex As Exception
            ' Any failure in either query is shown here, and the function keeps its initial False
            ' result.
            MsgBox(ex.ToString())
        Finally
            ' Disposes whichever connections were created, on success or failure.
            If gridcn IsNot Nothing Then gridcn.Dispose()
            If cn IsNot Nothing Then cn.Dispose()
        End Try

    End Function


End Class
