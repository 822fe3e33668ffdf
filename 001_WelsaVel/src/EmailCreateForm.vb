' Lets the user enter or edit an outgoing email account (address, password typed twice, signature,
' SMTP host and port, and a default flag) and saves it to the emailid table through OLE DB. The
' caller sets meLoadAs to "new" or "modify" and meLoadFrom to the opening form. For "modify" it
' also sets myId and calls Load_Detail to fill the fields. Saving a new account inserts a row and
' clears the fields for another entry, while saving a modified one updates row myId and closes
' through btnQuit_Click. The myChanges flag tells the list form whether to reload on close.
Imports System.Data.OleDb
Public Class EmailCreateForm
    ''' <summary>
    ''' Selects the save path in btnSaveEmail_Click; only the exact lowercase strings "new" and
    ''' "modify" write anything, so any other value saves nothing.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As Form
    ''' <summary>
    ''' Row id read by Load_Detail and by the modify update; the new path never uses it.
    ''' </summary>
    Public myId As Double
    ''' <summary>
    ''' Stays False until a save runs, so quitting without saving skips the list reload.
    ''' </summary>
    Private myChanges As Boolean

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub WavesEmailCreateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AlignMe()
        SetDefaultText()
    End Sub
    ''' <summary>
    ''' Centres a fixed 737 by 171 form in mainwidth by mainheight2; with mainwidth 1337 the left
    ''' edge is (1337 - 737) / 2 = 300.
    ''' </summary>
    Private Sub AlignMe()
        Me.Width = 737
        Me.Height = 171
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
    End Sub
    ''' <summary>
    ''' Also runs after each insert, so the SMTP host and port return to these defaults for the next
    ''' entry.
    ''' </summary>
    Private Sub SetDefaultText()
        txtEmail.Text = ""
        txtPassword.Text = ""
        txtReType.Text = ""
        txtSign.Text = ""
        txtSmtpName.Text = "smtp.gmail.com"
        txtSmtpPort.Text = "587"
    End Sub
    ''' <summary>
    ''' Shared by all six text boxes; sender is late-bound, so any control added to this list must
    ''' have BackColor and ForeColor.
    ''' </summary>
    Private Sub txtEmail_Enter(sender As Object, e As EventArgs) Handles txtEmail.Enter, txtSmtpName.Enter, txtSmtpPort.Enter, txtSign.Enter, txtPassword.Enter, txtReType.Enter

        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtEmail_Leave(sender As Object, e As EventArgs) Handles txtEmail.Leave, txtSmtpName.Leave, txtSmtpPort.Leave, txtSign.Leave, txtPassword.Leave, txtReType.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Escape quits, Enter moves forward with a Tab keystroke, and Up sends Shift+Tab to move back;
    ''' each Return keeps one action per key.
    ''' </summary>
    Private Sub txtEmail_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEmail.KeyDown, txtSmtpName.KeyDown, txtSmtpPort.KeyDown, txtSign.KeyDown, txtPassword.KeyDown, txtReType.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnQuit_Click(btnQuit, New System.EventArgs())
            Return
        End If
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
            Return
        End If
        If e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub btnSaveEmail_Enter(sender As Object, e As EventArgs) Handles btnSaveEmail.Enter, btnQuit.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnSaveEmail_Leave(sender As Object, e As EventArgs) Handles btnSaveEmail.Leave, btnQuit.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
        If sender.ToString.Length = 0 Then
            sender.Focus()
        End If
    End Sub

    Private Sub btnSaveEmail_KeyDown(sender As Object, e As KeyEventArgs) Handles btnSaveEmail.KeyDown, btnQuit.KeyDown
        ' Key code 27 is Escape, so Escape quits from the buttons as it does from the text boxes.
        If e.KeyCode = 27 Then
            btnQuit_Click(btnQuit, New System.EventArgs())
        End If
    End Sub

    Private Sub btnSaveEmail_Click(sender As Object, e As EventArgs) Handles btnSaveEmail.Click
        ' The two password texts must match before any connection opens; on a mismatch the
        ' database is untouched and focus goes back to the re-type box.
        If txtPassword.Text = txtReType.Text Then
            Dim con As New OleDbConnection
            Dim cmd As OleDbCommand
            con.ConnectionString = connectionString
            con.Open()
            If CheckBox1.Checked = True AndAlso (meLoadAs = "new" Or meLoadAs = "modify") Then
                ' Clears the default flag on all of this user's accounts first, so the saved row
                ' can be the only default. ceby holds the encrypted name, so this matches only
                ' if EncryptData returns the same text for the same name as it did on insert.
                Dim cmd1 = New OleDbCommand With {
                .Connection = con,
                .CommandText = "update emailid set did=0 where ceby=?"
            }
                cmd1.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                cmd1.ExecuteNonQuery()
            End If
            If meLoadAs = "new" Then
                myChanges = True
                cmd = New OleDbCommand

                Dim cmd2 = New OleDbCommand With {
                .Connection = con,
                .CommandText = "insert into emailid(email,pass,sign,smtpname,smtpport,status,did,ceby) values(?,?,?,?,?,?,?,?)"
            }
                cmd2.Parameters.AddWithValue("@email", txtEmail.Text)
                cmd2.Parameters.AddWithValue("@pass", EncryptData(txtPassword.Text))
                cmd2.Parameters.AddWithValue("@sign", txtSign.Text)
                cmd2.Parameters.AddWithValue("@smtpname", txtSmtpName.Text)
                cmd2.Parameters.AddWithValue("@smtpport", txtSmtpPort.Text)
                cmd2.Parameters.AddWithValue("@status", "Active")
                ' CheckState Unchecked is 0 and Checked is 1, which matches the did = 0 test in
                ' Load_Detail.
                cmd2.Parameters.AddWithValue("@did", CheckBox1.CheckState)
                ' Uses the same EncryptData(currentuserNAME) value as the clearing update above,
                ' so a later default reset reaches this row.
                cmd2.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                cmd2.ExecuteNonQuery()

                ' After an insert the form stays open and blank for another account, unlike the
                ' modify path, which closes.
                SetDefaultText()
            ElseIf meLoadAs = "modify" Then
                myChanges = True
                Dim cmd2 = New OleDbCommand With {
                .Connection = con,
                .CommandText = "update emailid set email=?,pass=?,sign=?,smtpname=?,smtpport=?,did=? where id=?"
            }
                cmd2.Parameters.AddWithValue("@email", txtEmail.Text)
                cmd2.Parameters.AddWithValue("@pass", EncryptData(txtPassword.Text))
                cmd2.Parameters.AddWithValue("@sign", txtSign.Text)
                cmd2.Parameters.AddWithValue("@smtpname", txtSmtpName.Text)
                cmd2.Parameters.AddWithValue("@smtpport", txtSmtpPort.Text)
                cmd2.Parameters.AddWithValue("@did", CheckBox1.CheckState)
                ' If no row has this id, the update changes nothing and no message is shown.
                cmd2.Parameters.AddWithValue("@id", myId)
                cmd2.ExecuteNonQuery()
                ' Runs before con.Close below; execution returns here after the form closes, so
                ' the connection is still closed.
                btnQuit_Click(btnQuit, New System.EventArgs())
            End If
            con.Close()
        Else
            MsgBox("Password Not Match")
            txtReType.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Acts only when opened from EmailListForm. It re-enables that form, reloads its list if a
    ''' save happened, closes this form, then closes newShadowForm(IndexShadow) and lowers the index
    ''' by one, in that order, because the index names the entry being closed.
    ''' </summary>
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        If meLoadFrom.Name = EmailListForm.Name Then
            EmailListForm.Enabled = True
            If myChanges = True Then EmailListForm.load_EmailList()
            EmailListForm.DGV.Focus()
            Me.Close()
            newShadowForm(IndexShadow).Close()
            IndexShadow = IndexShadow - 1
        End If
    End Sub

    ''' <summary>
    ''' Fills a DataTable with the row matching myId and closes the connection before reading it,
    ''' then copies the first row into the fields with the password decrypted; if no row matches,
    ''' the fields keep their current text.
    ''' </summary>
    Public Sub Load_Detail()
        Dim Cn As New OleDbConnection
        Dim Da As OleDbDataAdapter
        Dim Dt As New DataTable
        Cn.ConnectionString = connectionString
        Cn.Open()
        Dim selectcmd As New OleDbCommand
        selectcmd.Connection = Cn
        selectcmd.CommandText = "select * from emailid where id=?"
        selectcmd.Parameters.AddWithValue("@id", Me.myId)
        Da = New OleDbDataAdapter(selectcmd)
        Da.Fill(Dt)
        Cn.Close()
        If Dt.Rows.Count > 0 Then
            With Dt.Rows(0)
                Me.txtEmail.Text = .Item("email")
                Me.txtPassword.Text = DecryptData(.Item("pass"))
                ' Re-type takes the loaded password, so a loaded account passes the match check.
                Me.txtReType.Text = Me.txtPassword.Text
                Me.txtSign.Text = .Item("sign")
                Me.txtSmtpName.Text = .Item("smtpname")
                Me.txtSmtpPort.Text = .Item("smtpport")
                ' A did of 0 unchecks the box and any other value checks it; for example, 1 from a
                ' save with the box checked.
                If .Item("did") = 0 Then
                    Me.CheckBox1.Checked = False
                Else
                    Me.CheckBox1.Checked = True
                End If

            End With

        End If

    End Sub

End Class
