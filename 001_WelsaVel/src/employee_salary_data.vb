''' <summary>
''' A child window of MainMdi for editing one employee's salary record: leave counts, half days,
''' salary, check-in and check-out times, department and designation. The eight text boxes share
''' handlers that swap their colours on focus, move focus with Enter and Up, and quit on Escape.
''' Pressing Space in an empty designation or department box disables this form and opens a
''' selection list of grouped empSalMst values, placed over a new shadow form. Save replaces the
''' empSalMst row for myEmpId (delete, then insert) inside one transaction, then calls
''' waves_payroll.btnAttGen_Click. Quitting closes the form and returns focus to waves_payroll.
''' </summary>
Public Class employee_salary_data
    ''' <summary>
    ''' The caller must set this before Save runs, because it is both the key of the delete and the
    ''' empId of the inserted row.
    ''' </summary>
    Public myEmpId As String
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    Private Sub txtCl_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Enter, txtCl.Enter, txtPl.Enter, txtUnL.Enter, txtHD.Enter, txtSalary.Enter, txtDesig.Enter, txtDepart.Enter
        ' sender is typed Object, so these colour properties are bound late at run time; the
        ' matching Leave handler puts the colours back.
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    Private Sub txtCl_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Leave, txtCl.Leave, txtPl.Leave, txtUnL.Leave, txtHD.Leave, txtSalary.Leave, txtDesig.Leave, txtDepart.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown, txtDepart.KeyDown, txtDesig.KeyDown, txtCl.KeyDown, txtPl.KeyDown, txtUnL.KeyDown, txtHD.KeyDown, txtSalary.KeyDown
        ' Escape goes through btnQuit_Click, so quitting by key closes the same forms as the
        ' button does.
        If e.KeyCode = Keys.Escape Then
            btnQuit_Click(btnQuit, New System.EventArgs())
        ElseIf e.KeyCode = Keys.Enter Then
            ' SendKeys moves focus by tab order, so Enter acts as Tab and Up acts as Shift+Tab.
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtDesig_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesig.KeyPress
        ' Space opens the list only while the box is empty or holds only spaces; in a box with
        ' text it is typed as usual.
        If Asc(e.KeyChar) = Keys.Space AndAlso txtDesig.Text.Trim.Length = 0 Then
            Me.Enabled = False
            ' sltIndex and IndexShadow both go up by one, so each opened list gets its own slot in
            ' the arrays and a shadow form of its own.
            sltIndex += 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "desig"
            newSelectionListForm(sltIndex).myTableName = "empSalMst"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtDesig
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT DESIGNATION"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            ' Marking the key as handled keeps the space out of the box.
            e.Handled = True
        End If
    End Sub
    Private Sub txtDepart_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDepart.KeyPress
        If Asc(e.KeyChar) = Keys.Space AndAlso txtDepart.Text.Trim.Length = 0 Then
            Me.Enabled = False
            sltIndex += 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            ' This is the same as the designation handler, except that the list reads the dept
            ' column and has its own title.
            newSelectionListForm(sltIndex).myFieldName = "dept"
            newSelectionListForm(sltIndex).myTableName = "empSalMst"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtDesig
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT DEPARTMENT"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True
        End If
    End Sub
    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.Close()
        ReportShadowForm.Close()
        waves_payroll.Enabled = True
        waves_payroll.Focus()
    End Sub
    Private Sub btnSave_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Enter, btnQuit.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    Private Sub btnSave_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Leave, btnQuit.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim tempDataTable As New DataTable
        Try
            Using con As New OleDb.OleDbConnection
            con.ConnectionString = connectionString
            con.Open()
            Dim tr As OleDb.OleDbTransaction = con.BeginTransaction()

            ' OleDb binds the ? markers by position, so the parameter names below are ignored and
            ' their order must match the column list.
            s = "delete from empSalMst where empId=?"
            Dim cmd As New OleDb.OleDbCommand(s, con, tr)
            cmd.Parameters.AddWithValue("?", myEmpId)
            cmd.ExecuteNonQuery()

            ' Every value is sent as the control's text, and the provider converts it to the
            ' column's type; if that conversion fails, the error lands in the Catch.
            s = "insert into empSalMst(empId,empName,empcl,emppl,empUnpd,empHd,empTotSal,chkInTime,chkOutTime,dept,desig,empClCls) values(?,?,?,?,?,?,?,?,?,?,?,?)"
            cmd = New OleDb.OleDbCommand(s, con, tr)
            cmd.Parameters.AddWithValue("@empId", myEmpId)
            cmd.Parameters.AddWithValue("@NAME", txtName.Text)
            cmd.Parameters.AddWithValue("@CL", txtCl.Text)
            cmd.Parameters.AddWithValue("@PL", txtPl.Text)
            cmd.Parameters.AddWithValue("@UNPD", txtUnL.Text)
            cmd.Parameters.AddWithValue("@HD", txtHD.Text)
            cmd.Parameters.AddWithValue("@SAL", txtSalary.Text)
            cmd.Parameters.AddWithValue("@INTIME", dtp_chkIn.Text)
            cmd.Parameters.AddWithValue("@OUTIME", dtp_chkout.Text)
            cmd.Parameters.AddWithValue("@dept", txtDepart.Text)
            cmd.Parameters.AddWithValue("@desig", txtDesig.Text)
            cmd.Parameters.AddWithValue("@clcls", txtClCls.Text)

            cmd.ExecuteNonQuery()
            ' Commit is reached only when the delete and the insert both succeed; if either one
            ' throws, the code skips it.
            tr.Commit()
            con.Close()
            End Using

            waves_payroll.btnAttGen_Click(Nothing, Nothing)
            Me.Close()
        Catch
            MessageBox.Show("Please enter proper Value", "Value  Required", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This runs after success and after failure alike. On success Me.Close has already run, so
        ' the form is closed twice.
        btnQuit_Click(btnQuit, New System.EventArgs())
    End Sub
    Private Sub employee_salary_data_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Width = 560
        Me.Height = 400
        ' This centres the form, for example mainwidth 1000 gives Left = (1000 − 560) / 2 = 220.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
    End Sub
End Class
