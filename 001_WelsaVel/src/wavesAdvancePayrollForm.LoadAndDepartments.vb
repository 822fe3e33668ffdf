' Sets up the attendance form when it loads. It sizes the form from the shared main-window
' dimensions, fills the department combo, then positions the panels and tab control relative to
' the form's width and height. It then sets the title and day count from the payroll calculation
' setting, selects the current month and year, and finally calls GetImportFormat.
Imports WelsaVel.CompanyModule

Partial Class wavesAdvancePayrollForm
    Inherits System.Windows.Forms.Form

    Private Sub wavesAdvancePayrollForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1

        ' This runs outside the Try; Get_DepartMent reports its own database errors.
        Get_DepartMent()

        panelMain.Left = 0
        panelMain.Top = lblTitle.Height - 1
        panelMain.Width = Me.Width
        panelMain.Height = Me.Height - panelMain.Top + 1

        ' Negative offsets plus the extra 10 and 30 pixels push the tab strip and borders outside
        ' panelMain, so only the page content shows.
        TabControl1.Top = -26
        TabControl1.Left = -5
        TabControl1.Width = panelMain.Width + 10
        TabControl1.Height = panelMain.Height + 30
        panelAttHeader.Left = 0
        panelAttHeader.Width = Me.Width
        panelAttHeader.Top = 0

        ' Division gives a Double that rounds on assignment: width 1000 and panel 301 give 349.5,
        ' which becomes 350.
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
            ' Only "D" or "d" selects the day-wise title; any other value is hour-wise. Both
            ' branches compute the same day count.
            If setupmodule.Setting.PayrolCalc = "D" Or setupmodule.Setting.PayrolCalc = "d" Then
                lblTitle.Text = "ATTENDENCE SHEET-Day Wise"
                ' This is the current month's day count, e.g. 29 for February 2024.
                no_ofDay = DateTime.DaysInMonth(Now.Year, CInt(DateTime.Now.ToString("MM")))
            Else
                lblTitle.Text = "ATTENDENCE SHEET-Hour Wise"
                no_ofDay = DateTime.DaysInMonth(Now.Year, CInt(DateTime.Now.ToString("MM")))
            End If
            ' In March this selects index 3. If the list is shorter, the setter throws, the empty
            ' Catch swallows it, and the year is left unset.
            cmb_mnth.SelectedIndex = Now.Month
            cmb_year.Text = Now.Year
        Catch ex As Exception

        End Try

        GetImportFormat()

    End Sub

    Private Sub Get_DepartMent()
        'get department list to combo
        Dim oledbconnection As OleDb.OleDbConnection = New OleDb.OleDbConnection()
        oledbconnection.ConnectionString = CompanyModule.connectionString
        Dim dt As New DataTable
        Try
            oledbconnection.Open()
            Dim oledbcommand As OleDb.OleDbCommand = New OleDb.OleDbCommand()
            oledbcommand.Connection = oledbconnection
            ' Grouping returns each distinct department once, sorted.
            oledbcommand.CommandText = "select dept from empsalmst group by dept order by dept"
            Dim oleDbAdapter As OleDb.OleDbDataAdapter
            oleDbAdapter = New OleDb.OleDbDataAdapter(oledbcommand)
            oleDbAdapter.Fill(dt)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            oledbconnection.Close()
        End Try

        ' If the query failed, dt is empty and the combo holds only "ALL".
        cmbDept.Items.Clear()
        cmbDept.Items.Add("ALL")
        For Each dr As DataRow In dt.Rows
            cmbDept.Items.Add(dr("dept"))
        Next
        cmbDept.SelectedIndex = 0
    End Sub
End Class
