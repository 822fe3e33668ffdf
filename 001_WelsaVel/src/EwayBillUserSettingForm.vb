''' <summary>
''' Form that stores the login for one e-way bill user type, chosen by meLoadFor, in the gstLogins
''' table. The caller sets meLoadFor, and meLoadAs and myUserName when editing, before showing the
''' form; Load then centres it and may prefill the name. Save runs New_User, which checks the three
''' text boxes and replaces the stored row with one holding the encrypted name and password plus the
''' current company's details. btnQuit_Click restores the main form, and it runs only when Quit or
''' Escape is pressed or after a successful save, which New_User signals through mySaved.
''' </summary>
Public Class EwayBillUserSettingForm
    Public meLoadAs As String
    Public myUserId As Double
    Public myUserName As String
    Public meLoadFor As String
    Private mySaved As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub EwayBillUserSettingForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Width = 525
        Me.Height = 238
        ' Centres within the main window's size, e.g. mainwidth 1025 gives Left = (1025 - 525) / 2
        ' = 250.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        ' Only "edit" prefills the name; the retype box is emptied, so the password must be
        ' entered again before saving.
        If meLoadAs = "edit" Then
            txtName.Text = myUserName
            txtRePass.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' One handler serves all three boxes; sender is Object, so BackColor and ForeColor are
    ''' resolved late at run time.
    ''' </summary>
    Private Sub txtName_Enter(sender As Object, e As EventArgs) Handles txtName.Enter, txtRePass.Enter, txtPassword.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtName_Leave(sender As Object, e As EventArgs) Handles txtName.Leave, txtRePass.Leave, txtPassword.Leave
        sender.BackColor = Color.Ivory
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown, txtRePass.KeyDown, txtPassword.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnQuit_Click(btnQuit, New EventArgs())
        ElseIf (e.KeyCode = Keys.Up) And (sender.TabIndex > 0) Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        End If
    End Sub
    Private Sub btnSave_Enter(sender As Object, e As EventArgs) Handles btnSave.Enter, btnQuit.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnSave_Leave(sender As Object, e As EventArgs) Handles btnSave.Leave, btnQuit.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        ' The main form is re-enabled before Activate and Focus, since a disabled form cannot take
        ' focus.
        mainform.Enabled = True
        Call loadframe()
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
        Me.Close()
        WaitShadow.Close()
    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' btnQuit_Click runs only when New_User saved, so the form stays open after a
        ' validation message.
        New_User()
        If mySaved Then btnQuit_Click(btnQuit, New EventArgs())
    End Sub
    Public Sub New_User()
        Dim cmd As New OleDb.OleDbCommand
        Dim constr As OleDb.OleDbConnection
        Dim cmd2 As OleDb.OleDbCommand
        ' Reset first so a failed check or an exception leaves it False and btnSave_Click keeps
        ' the form open.
        mySaved = False
        ' Saves only when the password equals its retype and neither the name nor the password is
        ' empty.
        If txtPassword.Text = txtRePass.Text And txtName.Text.Length > 0 And txtPassword.Text.Length > 0 Then
            Dim ifexist As String = String.Empty
            cmd = New OleDb.OleDbCommand
            constr = New OleDb.OleDbConnection
            constr.ConnectionString = connectionString
            Try
            constr.Open()
            cmd.Connection = constr
            ' Rows whose stored usertype matches the encrypted meLoadFor are removed, then one row
            ' is inserted, so saving replaces rather than adds.
            cmd.CommandText = "delete from gstLogins where usertype=?"
            cmd.Parameters.AddWithValue("@usertype", EncryptDecrypt.EncryptData(meLoadFor))
            cmd.ExecuteNonQuery()
            cmd2 = New OleDb.OleDbCommand
            cmd2.Connection = constr
            ' OleDb binds ? placeholders by position, so the AddWithValue calls below must follow
            ' this column order; the names given are ignored.
            cmd2.CommandText = "insert into gstLogins(usertype, username, userpass, tokendate, token, appkey, sek, fromGstin, fromName, fromAdd1, fromAdd2, fromCity, fromPincode, fromState, licno, yearcode, mf1, mf2 ) values(?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ? ,? ,?)"
            cmd2.Parameters.AddWithValue("@usertype", EncryptDecrypt.EncryptData(meLoadFor))
            cmd2.Parameters.AddWithValue("@username", EncryptDecrypt.EncryptData(txtName.Text))
            cmd2.Parameters.AddWithValue("@userpass", EncryptDecrypt.EncryptData(txtPassword.Text))
            ' tokendate is stored as NULL and token, appkey and sek as empty strings.
            cmd2.Parameters.AddWithValue("@tokendate", DBNull.Value)
            cmd2.Parameters.AddWithValue("@token", "")
            cmd2.Parameters.AddWithValue("@appkey", "")
            cmd2.Parameters.AddWithValue("@sek", "")
            ' Concatenating String.Empty turns a Nothing value into "" before Trim.
            cmd2.Parameters.AddWithValue("@fromgstin", Trim(CompGSTno + String.Empty))
            cmd2.Parameters.AddWithValue("@fromname", compname)
            cmd2.Parameters.AddWithValue("@fromAdd1", Trim(companyAdd1 + String.Empty))
            cmd2.Parameters.AddWithValue("@fromAdd2", Trim(companyAdd2 + String.Empty))
            cmd2.Parameters.AddWithValue("@fromCity", Trim(compcity + String.Empty))
            cmd2.Parameters.AddWithValue("@fromPincode", Trim(CompPinCode + String.Empty))
            cmd2.Parameters.AddWithValue("@fromState", Trim(compstate + String.Empty))
            cmd2.Parameters.AddWithValue("@licno", CuInfo.licNo)
            cmd2.Parameters.AddWithValue("@yearcode", compid)
            cmd2.Parameters.AddWithValue("@mf1", "")
            cmd2.Parameters.AddWithValue("@mf2", "")
            cmd2.ExecuteNonQuery()
            mySaved = True
            Finally
                cmd.Dispose()
                ' cmd2 is still Nothing if an exception occurred before it was created.
                If cmd2 IsNot Nothing Then cmd2.Dispose()
                constr.Dispose()
            End Try
        ElseIf txtName.Text.Length = 0 Or txtPassword.Text.Length = 0 Then
            MsgBox("Any field blank not allowed")
            txtName.Text = ""
            txtPassword.Text = ""
            txtRePass.Text = ""
            txtName.Focus()
        Else
            MsgBox("Re-Type User Name and Password")
            txtRePass.Text = ""
            txtRePass.Focus()
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' Checked shows the name as typed; unchecked masks it with asterisks, as the two handlers
        ' below do for the password boxes.
        If CheckBox1.CheckState = CheckState.Checked Then
            txtName.PasswordChar = ""
        Else
            txtName.PasswordChar = "*"
        End If
    End Sub
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.CheckState = CheckState.Checked Then
            txtPassword.PasswordChar = ""
        Else
            txtPassword.PasswordChar = "*"
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.CheckState = CheckState.Checked Then
            txtRePass.PasswordChar = ""
        Else
            txtRePass.PasswordChar = "*"
        End If
    End Sub
End Class
