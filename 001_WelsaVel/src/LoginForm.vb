' Runs the start-up sign-in screen as a two-step form: the user name is checked first, then the
' password, with meAtUserorPass recording which step the single text box is on. DirCheck prepares
' the program's folders and, when the login database is missing, copies it from gnx.dll and flags
' PasswordCreation. It then calls Nsdc, which runs init on a background worker. When that worker
' completes, default users are seeded if needed, registration and the login table are loaded, and
' the licence date is checked. A user remembered for this machine is signed in automatically;
' otherwise the form waits for typed input. After a typed login succeeds, BackgroundWorker1 writes
' this machine's details onto the user's login row.
Imports System.Data.OleDb
Imports System.Speech.Synthesis
Imports CyvaVio

Partial Friend Class LoginForm

    ''' <summary>
    ''' Holds "user" or "pass". KeyDown and TextChanged branch on it, so every step change must set
    ''' it together with the matching images and password mask.
    ''' </summary>
    Dim meAtUserorPass As String = "user"
    ''' <summary>
    ''' Set only by DirCheck when it has just copied a new login database. The init completion
    ''' handler reads it to seed the default users and to show their names and passwords once.
    ''' </summary>
    Dim PasswordCreation As Boolean = False

    ''' <summary>
    ''' The form becomes an MDI child of MainMdi, so MainMdi must be usable before this form is
    ''' constructed.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()

    End Sub

    ''' <summary>
    ''' Any failure in the spoken greeting is caught by the inner Try and ignored, so a machine
    ''' without speech voices still lays out the form. Only layout errors reach the outer message
    ''' box.
    ''' </summary>
    Private Sub LoginForm_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        Try
            LoginFrom = "loginform"
            Me.Left = 0
            Me.Top = 0
            Me.Width = mainwidth
            Me.Height = mainheight2 - 1
            LblUser.Visible = False
            Try
                Dim synthesizer As SpeechSynthesizer = New SpeechSynthesizer()
                synthesizer.SelectVoiceByHints(VoiceGender.NotSet, VoiceAge.Senior)
                ' The branch uses the text form of the current time: an AM hour gives "Good
                ' Morning". For PM, Val reads the leading hour, so "12:30:00 PM" gives 12 and
                ' "3:15:00 PM" gives 3, both afternoon, while "7:05:00 PM" gives 7, which is
                ' evening.
                If InStr(TimeValue(Now), "AM") > 0 Then
                    If Val(TimeValue(Now)) < 12 Then
                        synthesizer.SpeakAsync("Good Morning")
                    End If
                Else
                    If Val(TimeValue(Now)) < 6 Or Val(TimeValue(Now)) >= 12 Then
                        synthesizer.SpeakAsync("Good After Noon")
                    Else
                        synthesizer.SpeakAsync("Good Evening")
                    End If
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Enter and Escape drive a small state machine over meAtUserorPass. Each Enter branch is tried
    ''' in order, so the special texts "HELPLINE" and "IWANTTOCHANGEMYPASSWORD" must stay ahead of
    ''' the general user and password branches.
    ''' </summary>
    Private Sub TxtInput_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtInput.KeyDown
        If e.KeyCode = Keys.Enter AndAlso meAtUserorPass = "user" AndAlso TxtInput.Text = "HELPLINE" Then
            Me.Close()
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(DealerNameForm)
        ElseIf e.KeyCode = Keys.Enter AndAlso meAtUserorPass = "user" Then
            ' The form is disabled while pass2 runs, so repeated Enter presses cannot start a
            ' second lookup. pass2 reports its result only through confirmuserpass, which is read
            ' next.
            Me.Enabled = False
            pass2(TxtInput.Text)
            Me.Enabled = True
            If confirmuserpass = 1 Then
                LblUser.Text = Space(8) & TxtInput.Text
                LblUser.Visible = True
                ' Switching to the password step changes the state flag, the images and the mask
                ' together, and clears the box so the user name does not show as masked text.
                meAtUserorPass = "pass"
                panelLogin.BackgroundImage = My.Resources.Key_Picture
                PbInput.Image = My.Resources.Password_button_Black
                PbLogin.Image = My.Resources.Login_Button
                TxtInput.Text = String.Empty
                TxtInput.PasswordChar = "*"
                PbEye.Visible = True
            Else
                LblUser.Text = Space(8) & TxtInput.Text
                LblUser.Visible = False
                PbInput.Image = My.Resources.UsertNamebox_red
                PbLogin.Image = My.Resources.Next_Button
                PbError.Visible = True
                LblError.Visible = True
                LblError.Text = "Couldn't find your User Account"
            End If
        ElseIf e.KeyCode = Keys.Enter AndAlso meAtUserorPass = "pass" AndAlso TxtInput.Text = "IWANTTOCHANGEMYPASSWORD" Then
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()
            changeuserform.meCallFromForm = Me
            changeuserform.meFocusTo = TxtInput
            WaitShadow.ShadoAlign(changeuserform)
        ElseIf e.KeyCode = Keys.Enter AndAlso meAtUserorPass = "pass" Then
            Me.Enabled = False
            ' The third argument False marks a typed login; the automatic login in
            ' BgInit_RunWorkerCompleted passes True. Success is read from confirmuserpass, as in
            ' the user step.
            pass3(TxtInput.Text, currentuserID, False)
            If confirmuserpass = 1 Then
                ' The order matters: rights are loaded by power before the company screen opens.
                ' BackgroundWorker1 is started last, after the login succeeded, so it records the
                ' machine only for a confirmed currentuserID.
                UserPowerModule.power()
                Me.Refresh()
                ShadowForm.Close()
                Me.Close()
                MainMdi.CompanyCreation()
                BackgroundWorker1.RunWorkerAsync()

            Else
                ' The form is re-enabled only on failure; on success it stays disabled because it
                ' is being closed.
                Me.Enabled = True
                PbInput.Image = My.Resources.Password_button_Red
                PbError.Visible = True
                LblError.Visible = True
                LblError.Text = "Wrong password, try again."
            End If
        ElseIf e.KeyCode = Keys.Escape AndAlso meAtUserorPass = "pass" Then
            LblUser.Visible = False
            panelLogin.BackgroundImage = My.Resources.Login_Screen
            PbInput.Image = My.Resources.UsertNamebox_black
            PbLogin.Image = My.Resources.Next_Button
            meAtUserorPass = "user"
            TxtInput.Text = String.Empty
            TxtInput.PasswordChar = ""
            PbEye.Visible = False
            CloseUser(currentuserID)
        ElseIf e.KeyCode = Keys.Escape AndAlso meAtUserorPass = "user" Then
            End
        End If
    End Sub

    ''' <summary>libc's symlink(2): makes linkpath a link to target (a name beside it); nonzero where linkpath exists.</summary>
    Private Declare Function symlink Lib "libc" (ByVal target As String, ByVal linkpath As String) As Integer
    ''' <summary>
    ''' Both branches that find no HMSLOGIN.MDB create it by copying gnx.dll and set
    ''' PasswordCreation, so the later handler knows the users table is new. Nsdc is called in all
    ''' three branches, so init starts before the remaining folders below are created.
    ''' </summary>
    Sub DirCheck()
        Try
            If IO.Directory.Exists(My.Application.Info.DirectoryPath + "\DATA") Then
                If IO.File.Exists(My.Application.Info.DirectoryPath + "\DATA\HMSLOGIN.MDB") Then
                    Nsdc()
                Else
                    filename = My.Application.Info.DirectoryPath + "\DATA\HMSLOGIN.MDB"
                    FileSystemObject = CreateObject("Scripting.FileSystemObject")
                    FileSystemObject.copyfile(My.Application.Info.DirectoryPath + "\gnx.dll", filename)
                    PasswordCreation = True
                    Nsdc()
                End If
            Else
                MkDir(My.Application.Info.DirectoryPath + "\DATA")
                filename = My.Application.Info.DirectoryPath + "\DATA\HMSLOGIN.MDB"
                FileSystemObject = CreateObject("Scripting.FileSystemObject")
                FileSystemObject.copyfile(My.Application.Info.DirectoryPath + "\gnx.dll", filename)
                PasswordCreation = True
                Nsdc()
            End If
            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath + "\DOCUMENT") Then
                MkDir(My.Application.Info.DirectoryPath + "\DOCUMENT")
            End If
            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath + "\Downloads") Then
                MkDir(My.Application.Info.DirectoryPath + "\Downloads")
            End If
            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath + "\EInvJson") Then
                MkDir(My.Application.Info.DirectoryPath + "\EInvJson")
            End If
            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath + "\ERRORS") Then
                MkDir(My.Application.Info.DirectoryPath + "\ERRORS")
            End If
            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath + "\Exports") Then
                MkDir(My.Application.Info.DirectoryPath + "\Exports")
            End If
            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath + "\fonts") Then
                MkDir(My.Application.Info.DirectoryPath + "\fonts")
            End If
            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath + "\INCLUDES") Then
                MkDir(My.Application.Info.DirectoryPath + "\INCLUDES")
            End If
            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath + "\PHOTO") Then
                MkDir(My.Application.Info.DirectoryPath + "\PHOTO")
            End If
            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath + "\PrintEINV") Then
                MkDir(My.Application.Info.DirectoryPath + "\PrintEINV")
            End If
            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath + "\PrintEWB") Then
                MkDir(My.Application.Info.DirectoryPath + "\PrintEWB")
            End If
            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath + "\Reports") Then
                MkDir(My.Application.Info.DirectoryPath + "\Reports")
            End If
            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath + "\Sound") Then
                MkDir(My.Application.Info.DirectoryPath + "\Sound")
            End If
            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath + "\Temp") Then
                MkDir(My.Application.Info.DirectoryPath + "\Temp")
            End If
            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath + "\WhatsAppDoc") Then
                MkDir(My.Application.Info.DirectoryPath + "\WhatsAppDoc")
            End If
            ' Windows finds a folder under any case of its name, and the code spells these folders in more than one way
            ' (\reports\ and \REPORTS\, \temp\ and \TEMP\, \data\, \Data\, \EXPORTs\, \Photo\, \photo\, \sound\). Where
            ' the file system keeps letter case (Mono on Linux) each other spelling is a link to the folder made above;
            ' a name already taken, by a real folder or an earlier link, is left as it is.
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                For Each names In {"Reports reports REPORTS", "Temp temp TEMP", "DATA data Data", "Exports EXPORTs", "PHOTO Photo photo", "Sound sound"}
                    Dim spellings = names.Split(" "c)
                    ' The first word is the real folder created above, so for "Reports reports
                    ' REPORTS" only "reports" and "REPORTS" become links to "Reports". The symlink
                    ' result is not checked.
                    For Each spelling In spellings.Skip(1)
                        symlink(spellings(0), IO.Path.Combine(My.Application.Info.DirectoryPath, spelling))
                    Next
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' A new worker is made on each call. Its completed event is raised back on the form's thread,
    ''' which is why BgInit_RunWorkerCompleted can touch controls.
    ''' </summary>
    Private Sub Nsdc()
        Dim BgInit As New System.ComponentModel.BackgroundWorker
        AddHandler BgInit.DoWork, AddressOf BgInit_DoWork
        AddHandler BgInit.RunWorkerCompleted, AddressOf BgInit_RunWorkerCompleted
        BgInit.RunWorkerAsync()
    End Sub
    Private Sub BgInit_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        init()
    End Sub
    ''' <summary>
    ''' Makes sure login rows with id 1 and id 2 exist. For example, a table holding only id 1 gets
    ''' just the WAVES user. Each seeded user's password is its own name, encrypted with
    ''' EncryptDecrypt.
    ''' </summary>
    Sub CreatePassword()
        Dim cn = New OleDbConnection
        Try
            Dim loginDt = New DataTable
            cn.ConnectionString = connectionStringLogin
            cn.Open()
            Dim sql As String = "select * from login WHERE id=1 or id=2"
            Dim cmd As New OleDbCommand(sql, cn)
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(loginDt)
            Dim Admin As Boolean = False
            Dim Waves As Boolean = False
            ' An empty table leaves both flags False, so both default users are created.
            If loginDt.Rows.Count > 0 Then
                For Each dr As DataRow In loginDt.Rows
                    If dr("id") = 1 Then
                        Admin = True
                    End If
                    If dr("id") = 2 Then
                        Waves = True
                    End If
                Next
            End If
            If Admin = False Then
                CreateUserOnly(New UserModels.UserClass _
                            With {
                                   .Id = 1,
                                   .Soft = "WAVES",
                                   .Name = "ADMIN",
                                   .Pass = EncryptDecrypt.EncryptData("ADMIN"),
                                   .Usertype = "user",
                                   .Desig = "ADMIN",
                                   .Mobile = "",
                                   .Senior = 0,
                                   .TypeId = 3
                                       })

            End If
            If Waves = False Then
                CreateUserOnly(New UserModels.UserClass _
                            With {
                                   .Id = 2,
                                   .Soft = "WAVES",
                                   .Name = "WAVES",
                                   .Pass = EncryptDecrypt.EncryptData("WAVES"),
                                   .Usertype = "user",
                                   .Desig = "ADMIN",
                                   .Mobile = "",
                                   .Senior = 0,
                                   .TypeId = 3
                                       })

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            cn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The sender is used late bound; only TxtInput is wired to this handler.
    ''' </summary>
    Private Sub Text_Leave(sender As Object, e As EventArgs) Handles TxtInput.Leave
        sender.backcolor = ColorFormBack
        sender.forecolor = ColorTextFore
    End Sub

    ''' <summary>
    ''' The error display is cleared only when the box becomes empty or holds only spaces. It keeps
    ''' showing while the user edits a wrong entry and disappears once the box is cleared.
    ''' </summary>
    Private Sub TxtInput_TextChanged(sender As Object, e As EventArgs) Handles TxtInput.TextChanged
        If TxtInput.Text.Trim.Length = 0 Then
            PbError.Visible = False
            LblError.Visible = False
            If meAtUserorPass = "user" Then
                PbInput.Image = My.Resources.UsertNamebox_black
                PbLogin.Image = My.Resources.Next_Button
            ElseIf meAtUserorPass = "pass" Then
                PbInput.Image = My.Resources.Password_button_Black
                PbLogin.Image = My.Resources.Login_Button
            End If
        End If
    End Sub

    ''' <summary>
    ''' Assigning "" to PasswordChar stores the null character, so the second test compares with
    ''' vbNullChar rather than "".
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PbEye.Click
        If TxtInput.PasswordChar = "*" Then
            TxtInput.PasswordChar = ""
            PbEye.Image = My.Resources.eyehide
        ElseIf TxtInput.PasswordChar = vbNullChar Then
            TxtInput.PasswordChar = "*"
            PbEye.Image = My.Resources.eyeshow
        End If
    End Sub

    ''' <summary>
    ''' Clicking the login picture focuses the box and sends Enter, so it goes through the same
    ''' KeyDown state machine as typing.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles PbLogin.Click
        TxtInput.Focus()
        SendKeys.SendWait("{Enter}")
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles ChkRemeber.CheckedChanged
        If ChkRemeber.Checked = True Then
            ChkRemeber.ForeColor = Color.Green
            PbChecked.Image = My.Resources.Remeber_me_with_rignt_sign
        Else
            ChkRemeber.ForeColor = Color.Gray
            PbChecked.Image = My.Resources.Remeber_me
        End If
    End Sub

    ''' <summary>
    ''' Runs after a typed login. The used column gets at most 50 characters of the upper-cased
    ''' computer name. With remember-me on, remark gets myComputerNameHDDSerial and soft is set from
    ''' the row's own pass column. This is the pair BgInit_RunWorkerCompleted looks up and decrypts
    ''' on the next start. With it off, remark is blanked so no automatic login follows. Errors are
    ''' swallowed.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim conPL = New OleDbConnection
        conPL.ConnectionString = connectionStringLogin
        conPL.Open()
        Dim Cmd As New OleDbCommand
        Try
            Cmd.Connection = conPL
            Cmd.CommandText = "update login set used=? "
            Cmd.Parameters.AddWithValue("@used", Mid(My.Computer.Name.ToUpper, 1, 50))
            If ChkRemeber.Checked = True Then
                Cmd.CommandText += ",remark=?,soft=pass "
                Cmd.Parameters.AddWithValue("@remark", myComputerNameHDDSerial)
            Else
                Cmd.CommandText += ",remark='',soft='WAVES' "
            End If
            ' The WHERE clause is appended only after both SET variants, so either variant still
            ' updates just the current user's row.
            Cmd.CommandText += " where id=" & currentuserID
            Cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        conPL.Close()
    End Sub

    ''' <summary>
    ''' Toggling the checkbox here fires its CheckedChanged handler, which updates the picture, so
    ''' the picture and the box stay in step.
    ''' </summary>
    Private Sub PbChecked_Click(sender As Object, e As EventArgs) Handles PbChecked.Click
        If ChkRemeber.Checked = True Then
            ChkRemeber.Checked = False
        Else
            ChkRemeber.Checked = True
        End If
    End Sub

    Private Sub LoginForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        panelLogin.Visible = True
        ImgLoginLogo.Visible = True
    End Sub

    ''' <summary>
    ''' Each step runs in order: seeding defaults on a new database, then awaiting
    ''' ValidateRegistration, mscdlrnm, and GetTableLogin. loginDt and the licence fields read below
    ''' are expected to be filled by then.
    ''' </summary>
    Private Async Sub BgInit_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If PasswordCreation = True Then
            CreatePassword()
        End If
        Dim reason As String
        Dim Out = Await ValidateRegistration()
        mscdlrnm()
        Dim Completed = Await GetTableLogin()
        If DataFrom = "server" Then
            If InStr(ServerDataBase, CuInfo.licNo) > 0 Then
                MainMdi.ssLight.Image = My.Resources.cloud_50px
            Else
                MainMdi.ssLight.Image = My.Resources.sql_50px
            End If
        End If
        reason = String.Empty
        If currentuserID = 0 Then
            ' Without a current user, any row whose remark equals this machine's value is chosen,
            ' and its soft column is decrypted as the password. If several rows match, the last
            ' one wins.
            Dim dr() As DataRow = loginDt.Select("remark='" & myComputerNameHDDSerial & "'")
            For Each ldr As DataRow In dr
                currentuserID = ldr("id")
                reason = EncryptDecrypt.DecryptData(ldr("soft"))
            Next
        End If
        ' DateSerial with day 0 gives the last day of the month before. Month + 1 with day 0
        ' therefore gives the end of the month twelve months after the licence date. A mid-March
        ' licence allows builds up to the end of March a year later. A December licence gives
        ' month 13, which rolls over into the following year. Demo copies skip this check.
        If software.softVerDate > DateSerial(Year(DateAdd(DateInterval.Month, 12, software.softLicDate)), Month(DateAdd(DateInterval.Month, 12, software.softLicDate)) + 1, 0) And software.softDemo = False Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.MyTask = "GoToLast"
            StopForm.meLoadFrom = Me
            StopForm.lblMsg1.Text = "New Version Not Allowed"
            StopForm.lblMsg2.Text = "Authorised Upto " & Format(DateAdd(DateInterval.Year, 1, software.softLicDate), "dd-MMM-yyyy")
            WaitShadow.ShadoAlign(StopForm)
        ElseIf Val(currentuserID) > 0 Then

            LoginFrom = "loginform"
            pass3(reason, Val(currentuserID), True)
            If confirmuserpass = 1 Then
                UserPowerModule.power()
                MainMdi.CompanyCreation()
            ElseIf LoginStatus = False Then
                Me.FormBorderStyle = FormBorderStyle.None
                Me.Show()
                Me.Enabled = True
                Me.TxtInput.Text = ""
                Me.TxtInput.Focus()
            End If
        Else
            Me.FormBorderStyle = FormBorderStyle.None
            Me.Show()
            Me.Enabled = True
            Me.TxtInput.Text = ""
            Me.TxtInput.Focus()
            ' After a new database is created, the seeded WAVES credentials are shown once in a
            ' modal dialog on top of the now visible login form.
            If PasswordCreation = True Then
                ErrorInfoForm.lblMsg1Head.Text = "User Name"
                ErrorInfoForm.lblMsg2Head.Text = "Password"
                ErrorInfoForm.lblLineNo.Text = "WAVES"
                ErrorInfoForm.lblOnPage.Text = "WAVES"
                ErrorInfoForm.Label7.Text = "PLEASE NOTE DOWN or REMEMBER ALL PASSWORD"
                ErrorInfoForm.lblTitle.Text = "WEL-COME TO WAVES FAMILY"
                ErrorInfoForm.ShowDialog()
            End If
        End If
    End Sub
End Class
