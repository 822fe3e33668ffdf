' Shown at session end, or from an about screen, this form sits in the MDI parent over a disabled
' main form and offers logout, re-login and the backup-folder step. On load it sizes itself to
' fill the main area and reads the backup folder from the company row of type 'ZZZZZ'. Key presses
' and picture clicks then route the user. The caller-set field meLoadFrom decides which actions
' are live: backup, folder change and re-login act only when it is "last". A changed folder is
' saved to the company table before BackupYearForm opens with it.
Imports System.Data.OleDb

Friend Class last
    ''' <summary>
    ''' Read only when meLoadFrom is "about"; the value "verCheck" makes Escape end the application
    ''' instead of returning to the main form.
    ''' </summary>
    Public meLoadAs As String = String.Empty
    Public meLoadFrom As String
    Public Sub New()
        InitializeComponent()
        ' The main form is shown behind this one and Load then disables it; only the "about"
        ' Escape path enables it again.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    Private Sub last_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Escape key; in "last" mode it logs out and End terminates the process, so the later
        ' shortcut checks are never reached.
        If KeyAscii = 27 Then
            If meLoadFrom = "last" Then
                LogIn_LogOut(New UserLogBookClass With {.WorkType = "Log-Out", .Ext = "", .TranType = "", .TranNo = "", .TranDt = "", .TranAmt = "0", .TranStatus = "", .TranParty = "", .Misc1 = "", .Misc2 = "", .Misc3 = "", .Misc4 = ""})
                End
            ElseIf meLoadFrom = "about" Then
                If meLoadAs = "verCheck" Then
                    Me.Close()
                    ShadowForm.Close()
                    End
                Else
                    Me.Close()
                    ShadowForm.Close()
                    ' Rebuilds the frame and re-enables the main form that Load disabled, then
                    ' focuses its first button.
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                End If
            End If
        End If
        ' Shortcuts: M or m changes the backup folder, L or l goes back to login, and Y, y or
        ' Enter opens the backup form with the shown path.
        If meLoadFrom = "last" Then
            If KeyAscii = 77 Or KeyAscii = 109 Then
                PicBackPath_Click(PicBackPath, New System.EventArgs())
            ElseIf KeyAscii = 76 Or KeyAscii = 108 Then
                PicLogin_Click(PicLogin, New System.EventArgs())
            ElseIf KeyAscii = 89 Or KeyAscii = 121 Or KeyAscii = 13 Then
                BackupYearForm.backpath = Me.LblPath.Text
                BackupYearForm.Show()
                BackupYearForm.DGV.Focus()
                Me.Close()
                ShadowForm.Close()
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub last_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        Try
            mainform.Enabled = False
            Dim masstring As String
            ' Seconds since midnight minus sec, split into hours and minutes; "/" divides as a
            ' floating value and assignment to Short rounds, e.g. 3725 gives hh 1, then 125 gives
            ' mm 2 and leaves 5 seconds.
            masstring = Second(TimeOfDay) + Minute(TimeOfDay) * 60 + Hour(TimeOfDay) * 3600 - sec
            Dim hh, mm As Short
            If Val(masstring) > 3599 Then
                hh = Val(masstring) / 3600
                masstring = Val(masstring) Mod 3600
                If Val(masstring) > 59 Then
                    mm = Val(masstring) / 60
                    masstring = Val(masstring) Mod 60
                Else
                    mm = "0"
                End If
            Else
                hh = "0"
                If Val(masstring) > 59 Then
                    mm = Val(masstring) / 60
                    masstring = Val(masstring) Mod 60
                Else
                    mm = "0"
                End If

            End If
            Dim hh1, mm1 As String
            hh1 = hh
            mm1 = mm

            Me.Width = mainwidth
            Me.Left = 0
            Me.Height = mainheight
            Me.Top = 0
            Me.panelMain.Left = 0
            Me.panelMain.Top = 0
            Me.panelMain.Width = Me.Width
            Me.panelMain.Height = Me.Height
            Dim compdr As DataRow()
            ' If several rows match, the last one sets the path; concatenating String.Empty turns
            ' a DBNull path into an empty string.
            compdr = CompDT.Select("type='ZZZZZ'")
            Dim dr1 As DataRow
            Dim backupdate As Date
            For Each dr1 In compdr
                backpath = dr1("backpath") & String.Empty
                If Not IsDBNull(dr1("backdate")) Then backupdate = dr1("backdate")
            Next
            LblPath.Text = Trim(backpath)
            ' VB string comparison treats Nothing as equal to "", so a caller that never set the
            ' field ends up with an empty string.
            If meLoadFrom = vbNullString Then meLoadFrom = ""
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub PicBackup_Click(eventSender As Object, eventArgs As EventArgs) Handles PicBackup.Click
        If meLoadFrom = "last" Then
            BackupYearForm.backpath = Me.LblPath.Text
            BackupYearForm.Show()
            BackupYearForm.DGV.Focus()
            Me.Close()
            ShadowForm.Close()
        End If


    End Sub
    Private Sub lblExit_Click(eventSender As Object, eventArgs As EventArgs)
        ' Logs out with the company id as extension, then End terminates the application.
        LogIn_LogOut(New UserLogBookClass With {.WorkType = "Log-Out", .Ext = compid, .TranType = "", .TranNo = "", .TranDt = "", .TranAmt = "0", .TranStatus = "", .TranParty = "", .Misc1 = "", .Misc2 = "", .Misc3 = "", .Misc4 = ""})
        End

    End Sub
    Private Sub PicBackPath_Click(sender As Object, e As EventArgs) Handles PicBackPath.Click, LblPath.Click
        If meLoadFrom = "last" Then
            backpath = Trim(LblPath.Text)
            Dim folDia As New FolderBrowserDialog
            folDia.ShowNewFolderButton = True
            folDia.SelectedPath = backpath
            ' The dialog result is not checked; on cancel SelectedPath keeps the starting folder,
            ' so the stored path is unchanged.
            folDia.ShowDialog()
            backpath = folDia.SelectedPath
            LblPath.Text = Trim(backpath)

            Using scon As New OleDbConnection
            scon.ConnectionString = connectionStringLogin
            scon.Open()
            Dim scmd3 As New OleDbCommand
            scmd3.Connection = scon
            ' OleDb binds "?" by position, so the parameter name is not used and only the order of
            ' added parameters matters.
            scmd3.CommandText = "UPDATE company SET backpath=? where type='ZZZZZ'"
            scmd3.Parameters.AddWithValue("@path", Trim(backpath))
            scmd3.ExecuteNonQuery()
            End Using
            BackupYearForm.backpath = backpath
            BackupYearForm.Show()
            BackupYearForm.DGV.Focus()
            Me.Close()
            ShadowForm.Close()
        End If
    End Sub
    Private Sub PicLogin_Click(sender As Object, e As EventArgs) Handles PicLogin.Click
        If meLoadFrom = "last" Then
            CloseUser(currentuserID)
            LoginForm.Show()
            Me.Close()

        End If
    End Sub
    Private Sub PicSupport_Click(sender As Object, e As EventArgs) Handles PicSupport.Click
        ' The send runs on the UI thread, so the form stays disabled behind the wait screen until
        ' the call returns.
        Me.Enabled = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Please Relaxe"
        pleasewaitform.lblMsg2.Text = "Sending"
        SendWhatsAppMessage("9000000001", "", "", "", "", "")
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
    End Sub

End Class
