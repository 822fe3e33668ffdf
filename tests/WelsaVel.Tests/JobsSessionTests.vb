Imports System.ComponentModel
Imports System.Data.Common
Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports WelsaVel

' Groups A and B of the jobs (session, company year, desktop, licence, updates, support), each
' from its menu item or desktop button behind the licence check (ProgramHost). Jobs that open
' another year or user leave the company A01 and ADMIN open as they found them.
<Collection("program")>
Public Class JobsSessionTests

    <Fact>
    Public Sub ChangeUser_LogsAdminInAgain()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("MenuChangeUser")
                            Dim f = ProgramHost.Forms.changeuserform
                            Assert.True(f.Visible)
                            LogInAgain(f)
                            Assert.False(f.Visible)
                            Assert.Equal(1, currentuserID)
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

    <Fact>
    Public Sub ChangeYear_ReopensTheYearUpToTheLicenceCheck()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuChangeYear")
                            Dim f = ProgramHost.Forms.BackupYearForm
                            Assert.Equal("A01", f.DGV("id", f.DGV.CurrentRow.Index).Value)
                            ProgramHost.PressKey(f.DGV, Keys.Enter)
                            ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("M Error Found"), "the device-licence check")
                            Assert.Equal("A01", compid)
                            ReopenA01()
                        End Sub)
    End Sub

    <Fact>
    Public Sub Logout_ClearsTheRememberedLoginAndShowsTheClosingScreen()
        ProgramHost.Run(Sub()
                            JetTestDb.Run(connectionStringLogin, "update login set remark='W10' where id=1")
                            ProgramHost.ClickMenu("menuLogout")
                            Dim l = ProgramHost.Forms.last
                            Assert.True(l.Visible)
                            Assert.Equal("last", l.meLoadFrom)
                            ProgramHost.WaitFor(Function() CountRows("select count(*) from login where id=1 and remark='W10'") = 0, "the login's remark cleared")
                            l.Close()
                            ReopenA01()
                        End Sub)
    End Sub

    <Fact>
    Public Sub Quit_ShowsTheClosingScreen()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("directquit")
                            Dim l = ProgramHost.Forms.last
                            Assert.True(l.Visible)
                            Assert.Equal("last", l.meLoadFrom)
                            Assert.False(ProgramHost.Forms.mainform.Enabled)
                            l.Close()
                            ReopenA01()
                        End Sub)
    End Sub

    <Fact>
    Public Sub Calendar_ToDoIsSavedForTheDay()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("CalenderMenu")
                            Dim f = ProgramHost.Forms.calenderform
                            Assert.True(f.Visible)
                            Raise(f.LblToDoCmd, "OnClick", EventArgs.Empty)
                            f.txtTodo.Text = "W10 CALL RAM TRADERS"
                            Raise(f.txtTodo, "OnKeyPress", New KeyPressEventArgs(ChrW(19)))
                            Assert.Equal(1, CountRows("select count(*) from calender where misc1='todo' and remark='W10 CALL RAM TRADERS'"))
                            f.btnClose.PerformClick()
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

    <Fact>
    Public Sub ShortcutButton_IsAssignedToAMenuItemAndRunsIt()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("shrt")
                            Dim m = ProgramHost.Forms.mainform
                            m.Buttons.Button5.PerformClick()
                            ProgramHost.ClickMenu("MenuChangeUser")
                            Dim s = ProgramHost.Forms.Shortcut_ButtonForm
                            Assert.Equal("Change User", s.Text1.Text)
                            ProgramHost.PressKey(s, Keys.Enter)
                            Assert.Equal("F. Change User", m.Buttons.Button5.Text)
                            m.Buttons.Button5.PerformClick()
                            Dim c = ProgramHost.Forms.changeuserform
                            Assert.True(c.Visible)
                            LogInAgain(c)
                            Assert.True(m.Enabled)
                        End Sub)
    End Sub

    <Fact>
    Public Sub CheckForUpdates_WithAnOlderVersionOnTheHost_SaysUpToDate()
        WithStandIn(Sub(dataDir)
                        Directory.CreateDirectory(Path.Combine(dataDir, "updates"))
                        File.WriteAllText(Path.Combine(dataDir, "updates", "version.txt"), "01-01-2001")
                        ProgramHost.Run(Sub()
                                            ProgramHost.ClickMenu("MenuCheckUpdates")
                                            ProgramHost.WaitFor(Function() ProgramHost.Forms.mainform.Enabled, "the update check")
                                            Assert.Contains("Your version is up to date", ProgramHost.Dialogs)
                                        End Sub)
                    End Sub)
    End Sub

    <Fact>
    Public Sub About_ShowsTheClosingScreenAndEscReturns()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuAbout")
                            Dim l = ProgramHost.Forms.last
                            Assert.True(l.Visible)
                            Assert.Equal("about", l.meLoadFrom)
                            Raise(l, "OnKeyPress", New KeyPressEventArgs(ChrW(27)))
                            Assert.False(l.Visible)
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

    <Fact>
    Public Sub WhatsNew_ListsTheUpdates()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuNewUpdates")
                            Dim f = ProgramHost.Forms.NewUpdatesForm
                            ProgramHost.PressKey(f.txtWhere, Keys.Enter)
                            Assert.True(f.DGV.Visible)
                            Assert.True(f.DGV.Rows.Count > 10)
                            ProgramHost.PressKey(f.DGV, Keys.Escape)
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

    <Fact>
    Public Sub PayAmc_GetsNoQrFromThePaymentService()
        WithStandIn(Sub(dataDir)
                        ProgramHost.Run(Sub()
                                            ProgramHost.ClickMenu("menuPayAmcOnline")
                                            Dim p = ProgramHost.Forms.PayQrCodeForm
                                            Assert.True(p.Visible)
                                            Assert.Equal("Payment QR not available, please contact software provider", p.LblStatus.Text)
                                            Assert.False(p.btnCheck.Enabled)
                                            p.btnQuit.PerformClick()
                                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                                        End Sub)
                    End Sub)
    End Sub

    ' ---- helpers

    ''' <summary>The lock screen's name (Enter moves on, and its Validating/Validated run) and password (the login button) for ADMIN.</summary>
    Private Shared Sub LogInAgain(f As changeuserform)
        Dim user = f.ChangeUserControl1.TxtUserName
        user.TextBox1.Focus()
        user.TextBox1.Text = "ADMIN"
        Raise(user, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        Assert.Equal(1, confirmuserpass)
        f.ChangeUserControl1.TxtUserPass.TextBox1.Text = "ADMIN"
        f.ChangeUserControl1.BtnLogin.PerformClick()
    End Sub

    ''' <summary>What the start does for A01 (getcompYear, Registration up to the refusing licence check), then what its pass runs.</summary>
    Private Shared Sub ReopenA01()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f IsNot ProgramHost.Forms.mainform AndAlso f IsNot ProgramHost.Forms.MainMdi AndAlso f.MdiParent IsNot Nothing Then f.Close()
        Next
        ProgramHost.Dialogs.Clear()
        Load_CompanyTables()
        compid = "A01"
        getcompname()
        getcompYear()
        Registration()
        ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("M Error Found") OrElse ProgramHost.Forms.GateWayFrom.Visible, "the device-licence check")
        ProgramHost.Forms.GateWayFrom.Close()
        ProgramHost.Forms.ShadowForm.Close()
        ProgramHost.Forms.mainform.Enabled = False
        ProgramHost.Forms.mainform.loginload()
        ProgramHost.Forms.mainform.Enabled = True
    End Sub

    Private Shared Function CountRows(sql As String) As Integer
        Return CountIn(connectionStringLogin, sql)
    End Function

    Private Shared Function CountIn(cs As String, sql As String) As Integer
        Return CInt(JetTestDb.Scalar(cs, sql))
    End Function

    ''' <summary>Raises a control's event as the user's action does (a protected On... method).</summary>
    Private Shared Sub Raise(target As Control, method As String, args As EventArgs)
        Dim m = target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing)
        m.Invoke(target, {args})
    End Sub

    ''' <summary>Runs work with the program's web service pointed at a local stand-in (stubs/AppLoginSer) on its own data folder.</summary>
    Private Shared Sub WithStandIn(work As Action(Of String))
        Dim dataDir = Path.Combine(Path.GetTempPath(), "w10-standin-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dataDir)
        Dim url As String = Nothing
        Dim p = ProgramHost.StartWebStandIn(dataDir, url)
        Dim settings = WelsaVel.My.MySettings.Default
        Dim oldUrl = settings.Waves_appLoginSer_appLoginSer1
        Try
            settings("Waves_appLoginSer_appLoginSer1") = url
            work(dataDir)
        Finally
            settings("Waves_appLoginSer_appLoginSer1") = oldUrl
            p.Kill()
            p.WaitForExit()
            Directory.Delete(dataDir, True)
        End Try
    End Sub

End Class
