' Runs a two-stage sign-in: the typed name is matched against loginDt and checked for a free seat
' on a background worker, then the typed password is verified by BackgroundWorker1, which also
' loads the selected company, its financial year and the user's settings. Picture buttons act as
' an on-screen keypad by sending keystrokes to whichever control has focus. Seats are tracked
' through per-user USER<id>.txt files opened with an exclusive share lock and held open through
' the shared file number userF, so another process that cannot open a file counts that user as
' signed in. The login table's used column records the machine name. meAtUserorPass carries the
' stage between handlers, and CloseUser releases the held lock when the user goes back to the name
' stage.
Imports System.IO
Imports System.Globalization

Public Class MyLoginForm
    ''' <summary>
    ''' Stage of the sign-in, either "user" (name entry) or "pass" (password entry); Enter, Escape
    ''' and the empty-text handler all branch on it.
    ''' </summary>
    Dim meAtUserorPass As String = "user"
    ''' <summary>
    ''' Set by BackgroundWorker1_DoWork and read in BackgroundWorker1_RunWorkerCompleted; it stays
    ''' False unless the password matched and exactly one company with an empty regdt was resolved.
    ''' </summary>
    Dim myLogin As Boolean = False
    ''' <summary>
    ''' File number of the currently locked USER&lt;id&gt;.txt handle; the check methods reassign it
    ''' from FreeFile and CloseUser closes whatever it holds.
    ''' </summary>
    Dim userF As Short = FreeFile()
    ''' <summary>
    ''' SendKeys types into the focused control, which is TxtInput during sign-in; "{End}" then
    ''' keeps the caret at the end so the next digit is appended.
    ''' </summary>
    Private Sub PictNum1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum1.Click
        SendKeys.Send("{1}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum2.Click
        SendKeys.Send("{2}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum3.Click
        SendKeys.Send("{3}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum4.Click
        SendKeys.Send("{4}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum5.Click
        SendKeys.Send("{5}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum6.Click
        SendKeys.Send("{6}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum7.Click
        SendKeys.Send("{7}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum8.Click
        SendKeys.Send("{8}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum9.Click
        SendKeys.Send("{9}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum0.Click
        SendKeys.Send("{0}") : SendKeys.Send("{End}")
    End Sub
    ''' <summary>
    ''' The second press of a quick double tap raises DoubleClick instead of Click, so each digit is
    ''' handled on both events to keep fast taps from being lost.
    ''' </summary>
    Private Sub PictNum1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum1.DoubleClick
        SendKeys.Send("{1}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum2.DoubleClick
        SendKeys.Send("{2}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum3_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum3.DoubleClick
        SendKeys.Send("{3}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum4_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum4.DoubleClick
        SendKeys.Send("{4}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum5_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum5.DoubleClick
        SendKeys.Send("{5}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum6_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum6.DoubleClick
        SendKeys.Send("{6}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum7_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum7.DoubleClick
        SendKeys.Send("{7}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum8_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum8.DoubleClick
        SendKeys.Send("{8}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum9_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum9.DoubleClick
        SendKeys.Send("{9}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum0_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNum0.DoubleClick
        SendKeys.Send("{0}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNumDec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNumDec.Click
        ' The dot is wrapped in braces so SendKeys treats it as a literal character.
        SendKeys.Send("{.}") : SendKeys.Send("{End}")
    End Sub
    Private Sub PictNumClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNumClear.Click
        ' Home, then Shift+End selects everything from the start to the end, and Delete removes
        ' the selection, emptying the field.
        SendKeys.Send("{Home}") : SendKeys.Send("+{End}") : SendKeys.Send("{Delete}")
    End Sub
    ''' <summary>
    ''' One handler covers Click and DoubleClick so rapid taps each delete a character.
    ''' </summary>
    Private Sub PictNumBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNumBack.Click, PictNumBack.DoubleClick
        SendKeys.Send("{BACKSPACE 1}")
    End Sub
    Private Sub PictNumEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictNumEnter.Click
        SendKeys.Send("{Enter}")
    End Sub
    Private Sub OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK.Click
        ' The login panel is swapped for the progress panel and Refresh forces a repaint before
        ' the worker starts, so the progress view shows while the password check runs.
        Panel_Login.Visible = False
        PanelProgress.Visible = True
        Me.Refresh()
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub
    Private Sub TxtInput_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtInput.KeyDown
        ' Enter advances the stage: at the name stage it checks the name off the UI thread, at the
        ' password stage it runs the same path as the OK button.
        If e.KeyCode = Keys.Enter Then
            If meAtUserorPass = "user" Then
                ' The form stays disabled until BgwUser_RunWorkerCompleted re-enables it, which
                ' blocks a second Enter while the seat check is running.
                Me.Enabled = False
                Dim bgwUser As New System.ComponentModel.BackgroundWorker
                AddHandler bgwUser.DoWork, AddressOf BgwUser_DoWork
                AddHandler bgwUser.RunWorkerCompleted, AddressOf BgwUser_RunWorkerCompleted
                bgwUser.RunWorkerAsync()
            ElseIf meAtUserorPass = "pass" Then
                OK_Click(OK, New EventArgs)
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape at the password stage returns to the name stage and releases the seat lock
            ' taken by Checkuser; Escape at the name stage ends the program at once.
            If meAtUserorPass = "pass" Then
                PbInput.Image = My.Resources.User_name_blue
                LblSignIn.Text = "Sign in"
                LblContinue.Text = "to continue"
                TxtInput.Text = String.Empty
                meAtUserorPass = "user"
                ' Assigning an empty string to the Char property stores the null character, which
                ' turns masking off for the name.
                TxtInput.PasswordChar = ""
                PbEye.Visible = False

                CloseUser(currentuserId)
            ElseIf meAtUserorPass = "user" Then
                End
            End If
        End If
    End Sub
    Private Sub TxtInput_TextChanged(sender As Object, e As EventArgs) Handles TxtInput.TextChanged
        ' Only when the box is empty or whitespace are the error icon and message hidden and the
        ' stage's blue icon restored; typing text leaves any error state as it is.
        If TxtInput.Text.Trim.Length = 0 Then
            PbError.Visible = False
            Label3.Visible = False

            If meAtUserorPass = "user" Then
                PbInput.Image = My.Resources.User_name_blue
            ElseIf meAtUserorPass = "pass" Then
                PbInput.Image = My.Resources.password_blue
            Else
                Exit Sub
            End If
        End If
    End Sub
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        myLogin = False
        ' Pass3 compares against the row picked earlier by PassUser through currentuserId, so this
        ' worker relies on the name stage having run first.
        If Pass3(TxtInput.Text) Then
            Call PowerLoad()
            Dim mycompnamecount As Integer = 0
            ' Companies are rows of compDt with type 'ZZZZZ'; a user tied to one company narrows
            ' them to ids whose first character equals pwd_UserForSingleCompany, and "0" means no
            ' such limit.
            Dim mycompquery As String = "type='ZZZZZ' "
            If pwd_UserForSingleCompany <> "0" Then
                mycompquery = "type='ZZZZZ' and substring(id,1,1)='" & pwd_UserForSingleCompany & "' "
            End If
            Dim foundRows1 As DataRow() = compDt.Select(mycompquery)
            ' Each match raises the count, and CompId and CompBranch are overwritten, so after the
            ' loop they hold the last matching row.
            For Each row1 In foundRows1
                mycompnamecount = mycompnamecount + 1
                CompId = row1("id")
                CompBranch = row1("shname")
            Next
            ' With zero or several companies matched, nothing further is loaded and myLogin stays
            ' False, which the completion handler reports as a wrong password.
            If mycompnamecount = 1 Then
                Dim myyrcompquery As String
                ' Year rows have type 'ZZZZZYYYY' and ids starting with the company's first
                ' character; with a fixed year code the id must match exactly, for example company
                ' "A…" and code "03" give id='A03'.
                myyrcompquery = "type='ZZZZZYYYY' and substring(id,1,1)='" & Mid(CompId, 1, 1) & "'"
                If pwd_UserForSingleCompanyYear <> "00" Then
                    myyrcompquery = "type='ZZZZZYYYY' and id='" & Mid(CompId, 1, 1) & pwd_UserForSingleCompanyYear & "'"
                End If
                ' Rows are sorted by id, so the loop leaves CompId and both dates from the row
                ' with the highest id.
                Dim foundRows2 As DataRow() = compDt.Select(myyrcompquery, "id")
                For Each row2 In foundRows2
                    CompId = Trim(row2("ID"))
                    ' TryParseExact requires the dd-MM-yyyy form; on failure it sets the output
                    ' date to its default value instead of throwing.
                    Date.TryParseExact(row2("compfrom"), "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, Financialyear_From)
                    Date.TryParseExact(row2("compto"), "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, Financialyear_To)
                Next
                ' Concatenating String.Empty turns a Nothing regdt into "", so a missing value
                ' also counts as empty and lets the login proceed.
                If Trim(regdt & String.Empty).Length = 0 Then
                    myLogin = True
                End If
                Call Getcompname()
                Call Compdata()
                Call Load_Setups()
                Call GetUserSetting(currentuserId)
                ' The setup calls above always run for the resolved company; only the data load is
                ' skipped when LoginTask is "Log-Off".
                If LoginTask <> "Log-Off" Then
                    Call LoadData()
                End If
            End If

        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Looks up the first loginDt row whose name equals the current TxtInput text, ignoring case,
    ''' stores its id and name in currentuserId and currentuserNAME, then lets Checkuser decide
    ''' whether a seat is free. With no matching row it returns False and leaves the current user
    ''' fields as they were; any exception is shown in a message box and also yields False.
    ''' </summary>
    Function PassUser(userstr As String, Optional myid As Integer = 0) As Boolean
        PassUser = False
        Try
            For Each dRow As DataRow In loginDt.Rows
                If StrComp(dRow("name"), TxtInput.Text, CompareMethod.Text) = 0 Then
                    currentuserId = dRow("id")
                    currentuserNAME = dRow("name")
                    If Checkuser(currentuserId) Then
                        PassUser = True
                    Else
                        PassUser = False
                    End If
                    Exit For
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Finds the loginDt row for currentuserId and compares its stored pass with EncryptData of the
    ''' typed text, ignoring case. On a match it refreshes the current user fields and returns True;
    ''' a log-in record is written on a separate task that is not awaited and whose exceptions are
    ''' swallowed, so recording it never blocks or fails the sign-in.
    ''' </summary>
    Function Pass3(userstr As String, Optional myid As Integer = 0) As Boolean

        Pass3 = False
        Try
            For Each dRow As DataRow In loginDt.Rows
                If dRow("id") = currentuserId Then
                    If StrComp(dRow("pass"), EncryptData(userstr), CompareMethod.Text) = 0 Then
                        currentuserId = dRow("id")
                        currentuserNAME = dRow("name")
                        Pass3 = True


                        Task.Run(Async Function()
                                     Try
                                         Await LogIn_LogOut_Async("Log-In", "", "", "", "", "0", "", "", "", "", "", "")
                                     Catch ex As Exception
                                     End Try
                                 End Function)


                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Chooses the seat check from software.softUser: "MU" locks only this user's own file, "SU"
    ''' goes to Check_MultiUser, and any other value is read as a seat count, for example "5U" gives
    ''' Val("5") = 5 for Check_5User. A True result leaves this user's file locked through userF.
    ''' </summary>
    Public Function Checkuser(userid As Double) As Boolean
        Dim comm As New OleDb.OleDbCommand
        Dim multiusernamefile As String


        multiusernamefile = MyPath & "\USER" & userid & ".txt"
        Checkuser = False
        If software.softUser = "MU" Then
            If File.Exists(multiusernamefile) Then

                Dim Conn As New OleDb.OleDbConnection

                Conn.ConnectionString = connectionStringLogin
                Conn.Open()
                Try
                    ' The open-and-close probe throws if another process holds this user's file
                    ' locked, which sends control to the catch block that reports where the user
                    ' is already signed in.
                    userF = FreeFile()
                    FileOpen(userF, multiusernamefile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                    ' The probe handle is closed before writing, because with an exclusive share
                    ' lock even this process could not write through a second handle.
                    FileClose(userF)

                    File.WriteAllText(multiusernamefile, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)
                    userF = FreeFile()
                    ' This handle is left open on purpose; it holds the lock that marks the seat
                    ' as taken until CloseUser runs.
                    FileOpen(userF, multiusernamefile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)

                    Dim cmd As OleDb.OleDbCommand

                    cmd = New OleDb.OleDbCommand()
                    cmd.Connection = Conn
                    cmd.CommandText = "update login set used=? where id=?"
                    ' The used column receives the machine name in upper case, cut to its first 50
                    ' characters by Mid.
                    cmd.Parameters.AddWithValue("@used", Mid(My.Computer.Name.ToUpper, 1, 50))
                    cmd.Parameters.AddWithValue("@id", userid)
                    cmd.ExecuteNonQuery()
                    Checkuser = True
                Catch ex2 As Exception

                    Dim mystr As String = "select used from login where id=?"
                    Dim adp As New OleDb.OleDbDataAdapter(mystr, Conn)
                    adp.SelectCommand.Parameters.AddWithValue("@id", userid)
                    Dim ds1 As New DataSet
                    adp.Fill(ds1, "login")
                    If ds1.Tables("login").Rows.Count > 0 Then
                        Dim usedOn As String = ds1.Tables("login").Rows(0)("used").ToString
                        ' This runs on the name-check worker thread, so the message and focus
                        ' change are marshalled to the UI thread through Invoke.
                        Me.Invoke(New MethodInvoker(Sub()
                                                        MsgBox("Allready Login on " & usedOn, MsgBoxStyle.OkOnly, "Smart POS")
                                                        TxtInput.Focus()
                                                    End Sub))
                    End If
                End Try
                Conn.Close()
            Else
                Dim Conn As New OleDb.OleDbConnection

                Conn.ConnectionString = connectionStringLogin
                Conn.Open()
                ' A user with no file yet gets one created and the table updated, but no handle is
                ' opened here, so no lock is held for this user.
                File.WriteAllText(multiusernamefile, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)

                Dim cmd As OleDb.OleDbCommand

                cmd = New OleDb.OleDbCommand()
                cmd.Connection = Conn
                cmd.CommandText = "update login set used=? where id=?"
                cmd.Parameters.AddWithValue("@used", Mid(My.Computer.Name.ToUpper, 1, 50))
                cmd.Parameters.AddWithValue("@id", userid)
                cmd.ExecuteNonQuery()

                Conn.Close()
                Return True
            End If
        ElseIf software.softUser = "SU" Then
            Return Check_MultiUser(userid)
        Else
            Return Check_5User(userid, Val(Replace(software.softUser, "U", "")))
        End If
    End Function

    ''' <summary>
    ''' Releases the seat by closing the file number in userF, which drops the lock held on that
    ''' user's USER&lt;id&gt;.txt.
    ''' </summary>
    Public Sub CloseUser(userid As Double)
        FileClose(userF)

    End Sub
    ''' <summary>
    ''' Probes the file of every row in the login table; the first file found locked by another
    ''' process fails the check and stops the loop, while missing files are created. For ids 1, 2
    ''' and 3 with file 2 locked, the result is False at id 2 and id 3 is never looked at. When the
    ''' table has no rows the result stays False.
    ''' </summary>
    Public Function Check_MultiUser(userid As Double) As Boolean


        Dim Conn As New OleDb.OleDbConnection
        Conn.ConnectionString = connectionStringLogin
        Conn.Open()
        Dim comm As New OleDb.OleDbCommand
        Check_MultiUser = False
        Dim sql As String

        sql = "select id from login"
        Dim dt As New OleDb.OleDbDataAdapter(sql, Conn)
        Dim st As New DataSet()
        dt.Fill(st, "login")

        If st.Tables("login").Rows.Count > 0 Then
            For Each drow As DataRow In st.Tables("login").Rows
                Dim multiusernamefile As String = MyPath & "\USER" & drow("id") & ".txt"
                If File.Exists(multiusernamefile) Then
                    Try
                        userF = FreeFile()
                        FileOpen(userF, multiusernamefile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                        FileClose(userF)

                        File.WriteAllText(multiusernamefile, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)

                        userF = FreeFile()
                        FileOpen(userF, multiusernamefile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                        FileClose(userF)
                        File.WriteAllText(multiusernamefile, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)

                        Check_MultiUser = True
                    Catch ex As Exception
                        Check_MultiUser = False
                        MsgBox("1 User Allready Login" & vbCrLf & "Please Purchase more User to Login", MsgBoxStyle.OkOnly, "Smart POS")
                        Me.TxtInput.Focus()
                        Exit For
                    End Try
                Else
                    File.WriteAllText(multiusernamefile, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)
                    Check_MultiUser = True
                End If
            Next
        End If


        ' Only after every probe passes is this user's file opened and kept open, so the lock is
        ' taken last and the used column updated.
        If Check_MultiUser = True Then

            FileClose(userF)


            userF = FreeFile()
            ' This path is built from the application directory, while the probes above use
            ' MyPath.
            FileOpen(userF, My.Application.Info.DirectoryPath & "\USER" & userid & ".txt", OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)

            Dim cmd As OleDb.OleDbCommand

            cmd = New OleDb.OleDbCommand()
            cmd.Connection = Conn
            cmd.CommandText = "update login set used=? where id=?"
            cmd.Parameters.AddWithValue("@used", Mid(My.Computer.Name.ToUpper, 1, 50))
            cmd.Parameters.AddWithValue("@id", userid)
            cmd.ExecuteNonQuery()
        End If

        Conn.Close()
        Return Check_MultiUser
    End Function
    ''' <summary>
    ''' Counts in i the other users whose files cannot be opened, meaning they are locked elsewhere,
    ''' and admits this user while i is below howManyUser + 1. With howManyUser = 5, i from 0 to 5
    ''' is admitted and i = 6 is refused with a message showing the count.
    ''' </summary>
    Public Function Check_5User(userid As Double, howManyUser As Integer) As Boolean
        Dim Conn As New OleDb.OleDbConnection

        Conn.ConnectionString = connectionStringLogin
        Conn.Open()
        Dim comm As New OleDb.OleDbCommand
        Dim i As Integer = 0
        Check_5User = False
        Dim sql As String
        sql = "select * from login "
        Dim dt As New OleDb.OleDbDataAdapter(sql, Conn)
        Dim st As New DataSet()
        dt.Fill(st, "login")


        If st.Tables("login").Rows.Count > 0 Then
            ' The current user's own row is excluded so that a lock this user already holds is not
            ' counted.
            For Each drow As DataRow In st.Tables("login").Select("ID<>" & userid)
                Dim multiusernamefile As String = MyPath & "\USER" & drow("id") & ".txt"
                If File.Exists(multiusernamefile) Then
                    Try
                        userF = FreeFile()
                        FileOpen(userF, multiusernamefile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                        FileClose(userF)

                        File.WriteAllText(multiusernamefile, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)
                        userF = FreeFile()
                        FileOpen(userF, multiusernamefile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                        FileClose(userF)
                    Catch ex As Exception
                        i = i + 1
                    End Try
                End If
            Next
        End If

        If i < howManyUser + 1 Then

            ' When the user's file already exists it is probed, rewritten and then locked through
            ' userF; if another process holds it, the catch reports an existing sign-in and the
            ' result is False.
            Dim multiusernamefile As String = My.Application.Info.DirectoryPath & "\USER" & userid & ".txt"
            If File.Exists(multiusernamefile) Then
                Try
                    userF = FreeFile()
                    FileOpen(userF, multiusernamefile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                    FileClose(userF)

                    File.WriteAllText(multiusernamefile, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)
                    userF = FreeFile()
                    FileOpen(userF, multiusernamefile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                    FileClose(userF)
                    Check_5User = True
                    FileClose(userF)

                    userF = FreeFile()


                    ' The write must come before the FileOpen below, because once the file is
                    ' opened with an exclusive lock no other handle can write to it.
                    File.WriteAllText(multiusernamefile, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)
                    FileOpen(userF, My.Application.Info.DirectoryPath & "\USER" & userid & ".txt", OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)

                    Dim cmd As OleDb.OleDbCommand

                    cmd = New OleDb.OleDbCommand()
                    cmd.Connection = Conn
                    cmd.CommandText = "update login set used=? where id=?"
                    cmd.Parameters.AddWithValue("@used", Mid(My.Computer.Name.ToUpper, 1, 50))
                    cmd.Parameters.AddWithValue("@id", userid)
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Check_5User = False
                    MsgBox("Allready Login on " & st.Tables("login").Rows(0)("used").ToString, MsgBoxStyle.OkOnly, "Smart POS")
                End Try
            Else
                ' A user with no file yet is admitted by creating it, without locking it or
                ' updating the used column.
                File.WriteAllText(multiusernamefile, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)
                Check_5User = True
            End If
        Else
            Check_5User = False
            MsgBox(i & " User(s) Allready Login" & vbCrLf & "Please Purchase more User to Login", MsgBoxStyle.OkOnly, "Smart POS")
        End If

        Conn.Close()
        Return Check_5User
    End Function

    Private Sub LblSupport_Click(sender As Object, e As EventArgs) Handles LblSupport.Click
        ' The form is disabled while the support tool starts and enabled again whether or not it
        ' failed.
        Me.Enabled = False
        Try
            TeamViewerQS()
        Catch ex As Exception
            MsgBox("Please Disable your Antivirus for some time or add Waves forlder to your antivirus settings.")
        End Try
        Me.Enabled = True


    End Sub

    ''' <summary>
    ''' Carries the PassUser result from BgwUser_DoWork to BgwUser_RunWorkerCompleted.
    ''' </summary>
    Dim myUser As Boolean = False
    Private Sub BgwUser_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        myUser = False
        myUser = PassUser(TxtInput.Text)
    End Sub

    ''' <summary>
    ''' Runs once the name check ends; on success it switches the same text box to masked password
    ''' entry and shows the eye toggle, otherwise it marks the name as not found.
    ''' </summary>
    Private Sub BgwUser_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Me.Enabled = True
        If myUser Then
            LblSignIn.Text = "Welcome"
            LblContinue.Text = TxtInput.Text
            meAtUserorPass = "pass"
            PbInput.Image = My.Resources.password_blue
            TxtInput.Text = String.Empty
            TxtInput.PasswordChar = "*"
            PbEye.Visible = True
        Else
            PbInput.Image = My.Resources.Username_red
            PbError.Visible = True
            Label3.Visible = True
            Label3.Text = "Couldn't find your User Account"

        End If
    End Sub

    Private Sub PbEye_Click(sender As Object, e As EventArgs) Handles PbEye.Click
        ' Unmasking stores the null character, so the masked state is detected by "*" and the
        ' unmasked one by vbNullChar.
        If TxtInput.PasswordChar = "*" Then
            TxtInput.PasswordChar = ""
            PbEye.Image = My.Resources.eyehide
        ElseIf TxtInput.PasswordChar = vbNullChar Then
            TxtInput.PasswordChar = "*"
            PbEye.Image = My.Resources.eyeshow
        End If
    End Sub

    Private Async Sub LoginForm1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetCapsLockKey(True)
        Try
            ' A custom en-US culture with dash-separated dates is set for the application and the
            ' UI thread, so later date formatting follows these patterns.
            Dim ci As New CultureInfo("en-US")
            Dim dtfi As New DateTimeFormatInfo()
            dtfi.DateSeparator = "-"
            dtfi.LongDatePattern = "dd-MMM-yyyy"
            dtfi.ShortDatePattern = "dd-MMM-yy"
            dtfi.LongTimePattern = "hh:mm:ss tt"
            dtfi.ShortTimePattern = "hh:mm tt"
            ci.DateTimeFormat = dtfi
            Application.CurrentCulture = ci
            ' Mono's Application.CurrentCulture leaves the thread's culture as it is.
            Threading.Thread.CurrentThread.CurrentCulture = ci
        Catch ex As Exception

        End Try
        ' Input stays disabled until Init finishes on a thread-pool task; if Init returns False
        ' the box is never enabled.
        TxtInput.Enabled = False
        Call This_Do()

        Dim isInit As Boolean
        Dim taskInit As Task(Of Boolean) = New Task(Of Boolean)(Function() Init())
        taskInit.Start()
        ' Await resumes on the UI thread, so the text box can be touched safely after it.
        isInit = Await taskInit

        If isInit Then
            TxtInput.Enabled = True
            TxtInput.Focus()
        End If
        Try
            ' The first line of CUSTOMERDISPLAY.TXT names the customer display screen, and the
            ' presence of the file alone turns the display on; the MySlideshow folder is created
            ' if missing.
            If File.Exists(My.Application.Info.DirectoryPath & "\CUSTOMERDISPLAY.TXT") Then
                CustomerDisplay = True
                FileOpen(13, My.Application.Info.DirectoryPath & "\CUSTOMERDISPLAY.TXT", OpenMode.Input)
                CustomerDisplayScreen = LineInput(13)
                FileClose(13)
                Dim pathString = My.Application.Info.DirectoryPath & "\MySlideshow"
                If Not Directory.Exists(pathString) Then
                    Directory.CreateDirectory(pathString)
                End If

            Else
                CustomerDisplay = False
                CustomerDisplayScreen = Nothing
            End If
        Catch ex As Exception
            ' On any failure the fixed file number 13 is closed and the display is turned off.
            FileClose(13)
            CustomerDisplay = False
            CustomerDisplayScreen = Nothing
        End Try
    End Sub
    Private Async Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Success needs both the myLogin flag and a worker that finished without an exception.
        If myLogin AndAlso e.Error Is Nothing Then
            Dim isDetails As Boolean
            ' Server details are fetched on a thread-pool task and awaited before the billing form
            ' opens.
            Dim taskInit As Task(Of Boolean) = New Task(Of Boolean)(Function() Get_ServerDetails())
            taskInit.Start()
            isDetails = Await taskInit

            BillingForm.Show()
            BillingForm.Enabled = True
            ' The login form is hidden rather than closed, so its fields, including the userF lock
            ' handle, stay alive.
            Me.Hide()
        Else
            ' Every path that leaves myLogin False or fails in the worker ends here, including a
            ' correct password with an unresolved company. The message is always "Wrong password".
            PanelProgress.Visible = False
            Panel_Login.Visible = True
            Me.Refresh()
            TxtInput.Focus()
            Me.Enabled = True
            PbInput.Image = My.Resources.password_red
            PbError.Visible = True
            Label3.Visible = True
            Label3.Text = "Wrong password, try again."
        End If
    End Sub
End Class
