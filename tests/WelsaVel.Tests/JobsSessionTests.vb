' Drives the running program through its menus, desktop buttons, key presses and raised events,
' and checks the session, company-year, desktop, licence, update and support jobs. It asserts on
' the forms that open, the dialogs ProgramHost records, rows in the login and company databases,
' and what reached the shared gateway. Each test runs its steps inside ProgramHost.Run or
' RunDayFirst. Tests that end the session or switch the year call ReopenA01, which replays the
' start for A01 up to the licence check and leaves the main window enabled. Rows, files and
' settings a test changes are put back in Finally blocks, because every test in the "program"
' collection shares the same running program.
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
    Implements IClassFixture(Of JobsPrintCommTests.Gateway)

    ''' <summary>
    ''' One Gateway instance is shared by every test of the class through IClassFixture, so
    ''' Arrived() can hold requests from earlier tests; the About test only checks that its own text
    ''' is among them.
    ''' </summary>
    Private ReadOnly gw As JobsPrintCommTests.Gateway

    Public Sub New(gateway As JobsPrintCommTests.Gateway)
        ' xUnit builds the fixture once and passes the same instance to each test's constructor.
        gw = gateway
    End Sub

    <Fact>
    Public Sub ChangeUser_LogsAdminInAgain()
        ' The lock screen from Change User must close once ADMIN signs in again, leaving the main
        ' window usable.
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("MenuChangeUser")
                            Dim f = ProgramHost.Forms.changeuserform
                            Assert.True(f.Visible)
                            LogInAgain(f)
                            Assert.False(f.Visible)
                            ' After LogInAgain signs in as ADMIN, the current user id is 1.
                            Assert.Equal(1, currentuserID)
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

    <Fact>
    Public Sub ChangeYear_ReopensTheYearUpToTheLicenceCheck()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuChangeYear")
                            Dim f = ProgramHost.Forms.BackupYearForm
                            ' The year list opens with A01's row current, so Enter reopens the
                            ' company already open rather than another.
                            Assert.Equal("A01", f.DGV("id", f.DGV.CurrentRow.Index).Value)
                            ProgramHost.PressKey(f.DGV, Keys.Enter)
                            ' Opening a year runs the licence check, and here it answers with the
                            ' "M Error Found" dialog; the wait stops there, before any later
                            ' start-up steps.
                            ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("M Error Found"), "the device-licence check")
                            Assert.Equal("A01", compid)
                            ' The year switch stopped at the licence check, so ReopenA01 runs the
                            ' rest of the start to give the next test a loaded main window.
                            ReopenA01()
                        End Sub)
    End Sub

    <Fact>
    Public Sub CopyRatesFromOtherBranch_PlusOnTheBranchListTicksNothing()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("MenuCopyRatesFromOtherBranch")
                            Dim f = ProgramHost.Forms.BackupYearForm
                            Assert.True(f.Visible)
                            ' The dialogs recorded so far are counted, so Skip(before) looks only
                            ' at dialogs raised by the "+" key below.
                            Dim before = ProgramHost.Dialogs.Count
                            ProgramHost.TypeKey(f.DGV, "+"c)
                            Assert.Empty(ProgramHost.Dialogs.Skip(before))
                            ' Escape must close the branch list and give control back to the main
                            ' window.
                            ProgramHost.PressKey(f.DGV, Keys.Escape)
                            Assert.False(f.Visible)
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

    <Fact>
    Public Sub Logout_ClearsTheRememberedLoginAndShowsTheClosingScreen()
        ProgramHost.Run(Sub()
                            ' User 1's remembered login is marked with remark W10 so the wait
                            ' below can see logout clear it.
                            JetTestDb.Run(connectionStringLogin, "update login set remark='W10' where id=1")
                            ProgramHost.ClickMenu("menuLogout")
                            Dim l = ProgramHost.Forms.last
                            Assert.True(l.Visible)
                            Assert.Equal("last", l.meLoadFrom)
                            ' WaitFor polls until no row of user 1 still holds W10, so the
                            ' clearing may land after the closing screen has shown.
                            ProgramHost.WaitFor(Function() CountRows("select count(*) from login where id=1 and remark='W10'") = 0, "the login's remark cleared")
                            ' Logout ends the session, so the closing screen is closed by hand and
                            ' A01 is opened again for the tests that follow.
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
                            ' While the closing screen is up, the main window stays disabled;
                            ' ReopenA01 below re-enables it.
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
                            ' Clicking the to-do label opens the to-do editor on the calendar.
                            ProgramHost.Raise(f.LblToDoCmd, "OnClick", EventArgs.Empty)
                            f.txtTodo.Text = "W10 CALL RAM TRADERS"
                            ProgramHost.Raise(f.txtTodo, "OnKeyPress", New KeyPressEventArgs(ChrW(19)))
                            Assert.Equal(1, CountRows("select count(*) from calender where misc1='todo' and remark='W10 CALL RAM TRADERS'"))
                            f.btnClose.PerformClick()
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

    ' Another user's to-do on the same day: the to-do editor shows the current user's alone, and saving it copies none
    ' of the other's into the current user's (before the mend the editor listed every user's to-dos of the day).
    <Fact>
    Public Sub Calendar_ToDoEditorKeepsToTheCurrentUser()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("CalenderMenu")
                            Dim f = ProgramHost.Forms.calenderform
                            ProgramHost.Raise(f.LblToDoCmd, "OnClick", EventArgs.Empty)
                            f.txtTodo.Text = "W96 CALL RAM TRADERS"
                            ProgramHost.Raise(f.txtTodo, "OnKeyPress", New KeyPressEventArgs(ChrW(19)))
                            Try
                                ' The day the program stored the current user's to-do on is read
                                ' back, so the other user's row lands on the same apdate.
                                Dim day = JetTestDb.Scalar(connectionStringLogin, "select apdate from calender where remark='W96 CALL RAM TRADERS'")
                                ' A to-do for user 9601 is written straight into the table,
                                ' bypassing the editor. Its remark holds an apostrophe, which the
                                ' parameter passes as it stands.
                                JetTestDb.Run(connectionStringLogin, "insert into calender(apdate,remark,[user],misc1,[serial]) values(?,?,?,?,?)", day, "W96 ANOTHER USER'S CALL", "9601", "todo", "1")
                                ProgramHost.Raise(f.LblToDoCmd, "OnClick", EventArgs.Empty)
                                ' Reopening the editor must show only the current user's text,
                                ' without the other user's remark joined to it.
                                Assert.Equal("W96 CALL RAM TRADERS", f.txtTodo.Text.Trim())
                                ProgramHost.Raise(f.txtTodo, "OnKeyPress", New KeyPressEventArgs(ChrW(19)))
                                ' The apostrophe is doubled inside the SQL literal. A count of 1
                                ' means saving again made no copy of the other user's remark.
                                Assert.Equal(1, CountRows("select count(*) from calender where remark='W96 ANOTHER USER''S CALL'"))
                                f.btnClose.PerformClick()
                            Finally
                                ' Both rows share the W96 prefix, so this one delete removes them
                                ' even when an assertion above has failed.
                                JetTestDb.Run(connectionStringLogin, "delete from calender where remark like 'W96 %'")
                            End Try
                        End Sub)
    End Sub

    <Fact>
    Public Sub ShortcutButton_IsAssignedToAMenuItemAndRunsIt()
        ProgramHost.Run(Sub()
                            ' The steps below show the shortcut flow: after "shrt", clicking
                            ' Button5 and then the Change User item opens the shortcut screen with
                            ' that item's text, and Enter saves the pairing.
                            ProgramHost.ClickMenu("shrt")
                            Dim m = ProgramHost.Forms.mainform
                            m.Buttons.Button5.PerformClick()
                            ProgramHost.ClickMenu("MenuChangeUser")
                            Dim s = ProgramHost.Forms.Shortcut_ButtonForm
                            Assert.Equal("Change User", s.Text1.Text)
                            ProgramHost.PressKey(s, Keys.Enter)
                            ' Button0 carries A, so Button5, the sixth button, carries F. The
                            ' caption is that letter, a period and the item's text.
                            Assert.Equal("F. Change User", m.Buttons.Button5.Text)
                            ' Clicked again, the button now runs its job and opens the lock
                            ' screen, so ADMIN signs in to leave the main window enabled.
                            m.Buttons.Button5.PerformClick()
                            Dim c = ProgramHost.Forms.changeuserform
                            Assert.True(c.Visible)
                            LogInAgain(c)
                            Assert.True(m.Enabled)
                        End Sub)
    End Sub

    <Fact>
    Public Sub CheckForUpdates_WithAnOlderVersionOnTheHost_SaysUpToDate()
        ' WithStandIn points the program's web-service setting at a local process that serves from
        ' dataDir. The updates/version.txt written there is the version that process reports.
        WithStandIn(Sub(dataDir)
                        Directory.CreateDirectory(Path.Combine(dataDir, "updates"))
                        ' An older version; then a newer one, which the demo (no licence date) is not offered:
                        ' nothing is downloaded and the updater (outside this repository) is not started.
                        For Each version In {"01-01-2001", "01-01-2030"}
                            ' Each pass rewrites the version file and runs the whole check again.
                            ' Both versions must give the same single dialog and no download.
                            File.WriteAllText(Path.Combine(dataDir, "updates", "version.txt"), version)
                            ProgramHost.Run(Sub()
                                                ' Dialogs are cleared so the Equal below sees only
                                                ' this check's messages.
                                                ProgramHost.Dialogs.Clear()
                                                ProgramHost.ClickMenu("MenuCheckUpdates")
                                                ' The main window turns enabled again when the
                                                ' update check is over, so this wait marks its end.
                                                ProgramHost.WaitFor(Function() ProgramHost.Forms.mainform.Enabled, "the update check")
                                                ' Exactly one dialog is allowed, the up-to-date
                                                ' message.
                                                Assert.Equal({"Your version is up to date"}, ProgramHost.Dialogs)
                                                ' No WelsaVel.zip may appear under Downloads in the
                                                ' program folder.
                                                Assert.False(File.Exists(Path.Combine(My.Application.Info.DirectoryPath, "Downloads", "WelsaVel.zip")))
                                            End Sub)
                        Next
                    End Sub)
    End Sub

    <Fact>
    Public Sub About_SupportReachesTheWhatsAppHelper_AndEscReturns()
        ProgramHost.Run(Sub()
                            ' About uses the same "last" screen as logout and quit; meLoadFrom
                            ' "about" marks which job opened it.
                            ProgramHost.ClickMenu("menuAbout")
                            Dim l = ProgramHost.Forms.last
                            Assert.True(l.Visible)
                            Assert.Equal("about", l.meLoadFrom)
                            ' The support picture sends the support number a message through the WhatsApp helper.
                            Dim using3Party = Setting.WhatsAppUsing3PartyApp
                            Setting.WhatsAppUsing3PartyApp = "P"
                            ProgramHost.Raise(l.PicSupport, "OnClick", EventArgs.Empty)
                            Setting.WhatsAppUsing3PartyApp = using3Party
                            ' The click's request reaches the gateway on its own timing, so the
                            ' test polls until "/send" appears in what arrived.
                            ProgramHost.WaitFor(Function() gw.Arrived().Contains("/send"), "the support message")
                            ' The request body must carry the support number in its mobile field.
                            Assert.Contains("""mobile"": ""9000000001""", gw.Arrived())
                            Assert.True(l.Enabled)
                            ' ChrW(27) is the Escape character; that key press on the About screen
                            ' must close it and hand control back to the main window.
                            ProgramHost.Raise(l, "OnKeyPress", New KeyPressEventArgs(ChrW(27)))
                            Assert.False(l.Visible)
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

    <Fact>
    Public Sub WhatsNew_ListsTheUpdates()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuNewUpdates")
                            Dim f = ProgramHost.Forms.NewUpdatesForm
                            ' Enter in the filter box, with whatever it holds when the screen
                            ' opens, fills the grid. More than 10 rows means the update list was
                            ' read.
                            ProgramHost.PressKey(f.txtWhere, Keys.Enter)
                            Assert.True(f.DGV.Visible)
                            Assert.True(f.DGV.Rows.Count > 10)
                            ProgramHost.PressKey(f.DGV, Keys.Escape)
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

    <Fact>
    Public Sub PayAmc_GetsNoQrFromThePaymentService()
        ' With the web service at the local process, the payment request gets no QR back. The
        ' screen must say so and keep the check button disabled.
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

    <Fact>
    Public Sub SelectLicenceFile_AFileTheCodeCannotRead_IsRefusedAndTheDemoStays()
        ' A temp file with a GUID in its name keeps repeated runs apart. Its text is not a
        ' licence.
        Dim picked = Path.Combine(Path.GetTempPath(), "w31-licence-" & Guid.NewGuid().ToString("N") & ".wvs")
        File.WriteAllText(picked, "W31 NOT A LICENCE FILE")
        ' The program copies the picked file into its own folder under this name. The Helpline
        ' test expects no licence file there, so Finally deletes the copy as well as the pick.
        Dim copied = Path.Combine(My.Application.Info.DirectoryPath, "LicenseInfo.wvs")
        Try
            ProgramHost.Run(Sub()
                                ' Help > Select License File; the file dialog answered with the file's name and Open.
                                JobsYearTests.AnswerFileDialog(picked)
                                ProgramHost.ClickMenu("menuRegisterFromFile")
                                ' The main window turns enabled again once the file has been read
                                ' and refused.
                                ProgramHost.WaitFor(Function() ProgramHost.Forms.mainform.Enabled, "the licence file's read")
                                ' The file is copied even though its content is refused.
                                Assert.True(File.Exists(copied))
                                Assert.Contains("Your License is Very old, For Using Latest Version Please Call Software Provider or Update Old Version", ProgramHost.Dialogs)
                                ' The refusal leaves foundexe False and the licence type DEMO, and
                                ' marks no company row Un/Reg.
                                Assert.False(foundexe)
                                Assert.Equal("DEMO", CuInfo.licType)
                                Assert.Equal(0, CountRows("select count(*) from company where regdetail='Un/Reg'"))
                            End Sub)
        Finally
            File.Delete(picked)
            File.Delete(copied)
        End Try
    End Sub

    <Fact>
    Public Sub DesktopButtons_EachLetterOpensTheJobItHolds()
        ' Jobs for the buttons A-Q of user 1 (as the shortcut screen saves them), then each letter pressed on the desktop.
        Dim jobs = {"ledadd_click", "itemadd_click", "menuaccountgroupedit_click", "menuHSNSACcodeList_click", "menuLedgerOpening_click",
                    "menujournal_click", "menureceipt_click", "DayBookToolStripMenuItem_click", "menuDebtorsLedgers_click", "menuTrialBalance_click",
                    "menuBalanceSheet_click", "menuPandL_click", "newsalesmenu_click", "newPurchaseMenu_click", "WholeTotalStockMenu_click",
                    "menuControls_click", "MenuChangeUser_click"}
        ' The jobs array has 17 handler names, one per letter A to Q, and assumes user 1 has at
        ' least 17 butpath rows.
        ProgramHost.RunDayFirst(Sub()
                                    ' User 1's button rows are saved in id order, so saved row i
                                    ' belongs to button i and can be written back in Finally.
                                    Dim saved = JetTestDb.Table(connectionString, "select id,commname,path from butpath where usid=1 order by id")
                                    Dim opened As New List(Of String)
                                    Try
                                        For i As Integer = 0 To jobs.Length - 1
                                            ' Button i gets caption "W31 JOB i" and the job's
                                            ' handler name as its path, written straight into
                                            ' butpath.
                                            JetTestDb.Run(connectionString, "update butpath set commname=?, path=? where usid=1 and id=?", "W31 JOB " & i, jobs(i), saved.Rows(i)("id"))
                                        Next
                                        ' The desktop buttons are read from butpath when A01
                                        ' opens, so the year is opened again to load the new jobs.
                                        ReopenA01()
                                        Dim m = ProgramHost.Forms.mainform
                                        ' For i = 16 the letter is Q. The caption shows the stored
                                        ' "W31 JOB 16" as "W31 Job 16" after the letter.
                                        Assert.Equal("Q. W31 Job 16", m.Buttons.Button16.Text)
                                        For i As Integer = 0 To jobs.Length - 1
                                            ' Visible forms are snapshotted before each key, so
                                            ' the forms that are new after it are the ones the job
                                            ' opened.
                                            Dim before = VisibleForms()
                                            ' The key character is "A" plus i: i = 0 gives 65
                                            ' ("A"), and i = 16 gives 81 ("Q"). Every letter is
                                            ' sent to Button0.
                                            ProgramHost.Raise(m.Buttons.Button0, "OnKeyPress", New KeyPressEventArgs(ChrW(AscW("A"c) + i)))
                                            ' Forms whose name contains "Shadow" are left out, so
                                            ' the first new form is taken as the job's own form.
                                            Dim shown = VisibleForms().Except(before).Where(Function(f) Not f.Name.Contains("Shadow")).ToList()
                                            ' When no form opened, Nothing is added. String.Join
                                            ' writes it as an empty entry, so the comparison below
                                            ' fails.
                                            opened.Add(shown.FirstOrDefault()?.Name)
                                            ' The job's forms are closed in the reverse of their
                                            ' OpenForms order.
                                            For Each f In Enumerable.Reverse(shown)
                                                f.Close()
                                            Next
                                            ' A second pass closes any new forms still open,
                                            ' including the Shadow ones skipped above, before the
                                            ' next letter.
                                            For Each f In VisibleForms().Except(before).ToList()
                                                f.Close()
                                            Next
                                            ' A job's form can leave the main window disabled, so
                                            ' it is re-enabled for the next key to reach the
                                            ' desktop.
                                            m.Enabled = True
                                        Next
                                        ' Receipt and journal both open VoucherEntryForm, and new
                                        ' sale and new purchase both open transactionform, so the
                                        ' order of the list is what tells them apart.
                                        Assert.Equal("addledgerform | itemeditform | accountgrouplistform | HsnSacListForm | ledgeropeningbalanceform | " &
                                                     "VoucherEntryForm | VoucherEntryForm | Selectperiodform | AllLedgerFormNew | TrialBalanceForm | " &
                                                     "BalanceSheetForm | ProfitLossForm | transactionform | transactionform | itemform | softsetupmenuform | changeuserform",
                                                     String.Join(" | ", opened))
                                        ' R, the last, leaves the year for the gateway.
                                        ProgramHost.Raise(m.Buttons.Button0, "OnKeyPress", New KeyPressEventArgs("R"c))
                                        ' R, the letter after Q, must bring up the gateway form,
                                        ' leaving the year.
                                        Assert.True(ProgramHost.Forms.GateWayFrom.Visible)
                                    Finally
                                        ' Every saved row is written back by id, even after a
                                        ' failed assertion, and then A01 is opened again to reload
                                        ' the original buttons and close the gateway.
                                        For Each r As DataRow In saved.Rows
                                            JetTestDb.Run(connectionString, "update butpath set commname=?, path=? where usid=1 and id=?", r("commname"), r("path"), r("id"))
                                        Next
                                        ReopenA01()
                                    End Try
                                End Sub)
    End Sub

    <Fact>
    Public Sub DesktopDashboards_EachIconShowsItsViewForAUserWithTheDesktopRight()
        ProgramHost.RunDayFirst(Sub()
                                    Dim m = ProgramHost.Forms.mainform
                                    ' Single requires exactly one tab strip of this type on the
                                    ' panel; zero or several throw.
                                    Dim tabs = m.TableLayoutPanel4.Controls.OfType(Of DesktopTabUserControls)().Single()
                                    ' pow1 is read once so Finally can write back exactly what was
                                    ' there.
                                    Dim pow1 = CStr(JetTestDb.Scalar(connectionStringLogin, "select pow1 from powers where userid=1"))
                                    Try
                                        ' Without the right (a new user's), the graphs stay shut.
                                        JetTestDb.Run(connectionStringLogin, "update powers set pow1=? where userid=1", Left(pow1.PadRight(70), 70) & " " & Mid(pow1, 72))
                                        ' power() reads the rights again, so the changed pow1
                                        ' takes effect for the clicks that follow.
                                        UserPowerModule.power()
                                        ProgramHost.Raise(tabs.PbGraph, "OnClick", EventArgs.Empty)
                                        ' Without the right, clicking the graph leaves the desktop
                                        ' image as the panel's only control.
                                        Assert.IsType(Of DesktopImageUserControl)(Assert.Single(m.panelMain.Controls.Cast(Of Control)()))
                                        ' The users screen's Desktop right (place 71 of pow1), read as the login reads it.
                                        JetTestDb.Run(connectionStringLogin, "update powers set pow1=? where userid=1", Left(pow1.PadRight(70), 70) & "Y" & Mid(pow1, 72))
                                        UserPowerModule.power()
                                        ' Each tuple holds the picture to click, the view type it
                                        ' must show, and the letter it must store in uset_Desktop.
                                        For Each view In {(tabs.PbGraph, GetType(CashBankGraphUserControl), "G"), (tabs.PbDebtor, GetType(DebtorCreditorsGraphsUserControl), "R"),
                                                          (tabs.PbMoving, GetType(MisAnalysisUserControl), "H"), (tabs.PbNumberSummary, GetType(NumberSummaryUserControl), "A"),
                                                          (tabs.PbTilesNew, GetType(TilesUserControl), "T"), (tabs.PbDesktop, GetType(DesktopImageUserControl), "D")}
                                            ProgramHost.Raise(view.Item1, "OnClick", EventArgs.Empty)
                                            ' Assert.Single means each click replaces the previous
                                            ' view rather than adding a second one.
                                            Assert.IsType(view.Item2, Assert.Single(m.panelMain.Controls.Cast(Of Control)()))
                                            Assert.Equal(view.Item3, uset_Desktop)
                                        Next
                                    Finally
                                        ' The original pow1 is restored and read back in. Clicking
                                        ' the desktop picture then leaves the panel on the desktop
                                        ' image for later tests.
                                        JetTestDb.Run(connectionStringLogin, "update powers set pow1=? where userid=1", pow1)
                                        UserPowerModule.power()
                                        ProgramHost.Raise(tabs.PbDesktop, "OnClick", EventArgs.Empty)
                                    End Try
                                End Sub)
    End Sub

    ' The tiles' previous-day button while the tiles show the year's first day: the day stays.
    <Fact>
    Public Sub Tiles_PreviousDayOnTheYearsFirstDay_StaysOnIt()
        ProgramHost.RunDayFirst(Sub()
                                    ' The control is built and loaded on its own, without a host
                                    ' form, by raising OnLoad directly.
                                    Dim t As New TilesUserControl()
                                    ProgramHost.Raise(t, "OnLoad", EventArgs.Empty)
                                    ' The date is set to the financial year's first day, so the
                                    ' previous-day button has no earlier day in the year to go to.
                                    t.TileDate.Value = financialyearfrom
                                    ProgramHost.Raise(t.TileDatePrev, "OnClick", EventArgs.Empty)
                                    Assert.Equal(financialyearfrom, t.TileDate.Value)
                                End Sub)
    End Sub

    <Fact>
    Public Sub Calendar_ReminderIsSavedAndListedForTheDay()
        ProgramHost.RunDayFirst(Sub()
                                    ProgramHost.ClickMenu("CalenderMenu")
                                    Dim f = ProgramHost.Forms.calenderform
                                    ' The reminders label opens the appointment list. F2 starts a
                                    ' new entry there, and Enter on the reminder box saves it.
                                    ProgramHost.Raise(f.LblRemindersCmd, "OnClick", EventArgs.Empty)
                                    Dim a = ProgramHost.Forms.AppointMentListForm
                                    Assert.True(a.Visible)
                                    ProgramHost.PressKey(a.DGV, Keys.F2)
                                    a.txtTopic.Text = "W31 MEET RAM TRADERS"
                                    ProgramHost.PressKey(a.txtReminder, Keys.Enter)
                                    Try
                                        ' The test never sets the reminder, so the 15 found in the
                                        ' row is what the form supplies itself.
                                        Assert.Equal(1, CountRows("select count(*) from calender where misc1='aptm' and apointment='W31 MEET RAM TRADERS' and reminder=15"))
                                        ' The new appointment shows as the grid's first row.
                                        Assert.Equal("W31 MEET RAM TRADERS", a.DGV("topic", 0).Value)
                                        ProgramHost.PressKey(a.DGV, Keys.Escape)
                                        f.btnClose.PerformClick()
                                        Assert.True(ProgramHost.Forms.mainform.Enabled)
                                    Finally
                                        ' The row is deleted by its topic whatever happened above.
                                        JetTestDb.Run(connectionStringLogin, "delete from calender where apointment='W31 MEET RAM TRADERS'")
                                    End Try
                                End Sub)
    End Sub

    <Fact>
    Public Sub Calendar_AnAfternoonReminderEditedKeepsItsTime()
        ProgramHost.RunDayFirst(Sub()
                                    ProgramHost.ClickMenu("CalenderMenu")
                                    Dim f = ProgramHost.Forms.calenderform
                                    ProgramHost.Raise(f.LblRemindersCmd, "OnClick", EventArgs.Empty)
                                    Dim a = ProgramHost.Forms.AppointMentListForm
                                    ProgramHost.PressKey(a.DGV, Keys.F2)
                                    a.txtTopic.Text = "W56 MEET RAM TRADERS"
                                    ' The start is typed as "dd-MM-yyyy 15:30" on the form's
                                    ' current date, a time in the afternoon.
                                    a.txtStart.Text = Format(a.myCurrDate, "dd-MM-yyyy") & " 15:30"
                                    ProgramHost.PressKey(a.txtReminder, Keys.Enter)
                                    Try
                                        ' The row is found by its topic, so its place in the grid
                                        ' does not matter. F3 then opens it for editing.
                                        a.DGV.CurrentCell = a.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("topic").Value) = "W56 MEET RAM TRADERS").Cells("topic")
                                        ProgramHost.PressKey(a.DGV, Keys.F3)
                                        ProgramHost.PressKey(a.txtReminder, Keys.Enter)
                                        ' The saved start must still be 15:30 after the edit,
                                        ' which is the TimeOfDay of #3:30:00 PM#.
                                        Assert.Equal(#3:30:00 PM#.TimeOfDay, CDate(JetTestDb.Scalar(connectionStringLogin, "select starttime from calender where apointment='W56 MEET RAM TRADERS'")).TimeOfDay)
                                    Finally
                                        ' Escape and the close button run even when the edit
                                        ' fails, so the delete below finds no open form over the
                                        ' row.
                                        ProgramHost.PressKey(a.DGV, Keys.Escape)
                                        f.btnClose.PerformClick()
                                        JetTestDb.Run(connectionStringLogin, "delete from calender where apointment='W56 MEET RAM TRADERS'")
                                    End Try
                                End Sub)
    End Sub

    <Fact>
    Public Sub Helpline_AtTheLoginAfterLogout_ShowsTheDealer()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuLogout")
                            ' Clicking the login picture on the closing screen brings up the login
                            ' form.
                            ProgramHost.Raise(ProgramHost.Forms.last.PicLogin, "OnClick", EventArgs.Empty)
                            Dim login = ProgramHost.Forms.LoginForm
                            Assert.True(login.Visible)
                            ' HELPLINE typed as the login input opens the dealer screen instead of
                            ' signing anyone in.
                            login.TxtInput.Text = "HELPLINE"
                            ProgramHost.PressKey(login.TxtInput, Keys.Enter)
                            Dim d = ProgramHost.Forms.DealerNameForm
                            Assert.True(d.Visible)
                            ' No licence file: the program's own helpline (GetLicenseInfo's defaults).
                            Assert.Equal("Contoso Solutions", d.lblName.Text)
                            Assert.Equal("Phone : 0000000000", d.lblPhone.Text)
                            ' Space closes the dealer screen, and the login form is fetched again
                            ' from ProgramHost.Forms rather than kept from before.
                            ProgramHost.PressKey(d, Keys.Space)
                            login = ProgramHost.Forms.LoginForm
                            Assert.True(login.Visible)
                            ' The first Enter takes ADMIN as the name and the second as the
                            ' password, which signs in user 1.
                            For Each word In {"ADMIN", "ADMIN"}
                                login.TxtInput.Text = word
                                ProgramHost.PressKey(login.TxtInput, Keys.Enter)
                            Next
                            Assert.Equal(1, currentuserID)
                            ReopenA01()
                        End Sub)
    End Sub

    ' SetUps > Printer Setups > For Printing: Enter on port 11, the print dialog's OK on the default printer (PDF).
    <Fact>
    Public Sub PrinterSetup_APrinterChosenForAPortIsSavedAndListed()
        ProgramHost.Run(Sub()
                            ' prnSetup rows are keyed by the encrypted computer name, so only this
                            ' machine's port-11 row is deleted to start fresh.
                            Dim cmp = EncryptDecrypt.EncryptData(My.Computer.Name)
                            JetTestDb.Run(connectionString, "delete from prnSetup where id='11' and cmp=?", cmp)
                            ProgramHost.ClickMenu("menuPrintSetupsforPrinting")
                            Dim f = ProgramHost.Forms.WavesPrinterSetupForm
                            ' Row 0 of the grid is port 11, the same mapping SetUpPrinter uses.
                            f.DGV.CurrentCell = f.DGV("printer", 0)
                            ' With no path given, the queued answer takes the print dialog's OK on
                            ' the printer it offers.
                            JobsYearTests.AnswerFileDialog()
                            Try
                                ProgramHost.PressKey(f.DGV, Keys.Enter)
                                Assert.Equal("PDF", f.DGV("printer", 0).Value)
                                Assert.Equal("LASER", f.DGV("type", 0).Value)
                                ' The printer is checked in the grid, in its type column and in
                                ' the saved row.
                                Assert.Equal("PDF", JetTestDb.Scalar(connectionString, "select nameprn from prnSetup where id='11' and cmp=?", cmp))
                                ProgramHost.PressKey(f.DGV, Keys.Escape)
                                Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Finally
                                ' Finally removes the port-11 row for this machine again, so the
                                ' screen's save does not outlive the test.
                                JetTestDb.Run(connectionString, "delete from prnSetup where id='11' and cmp=?", cmp)
                            End Try
                        End Sub)
    End Sub

    ''' <summary>
    ''' A port's printer as the user sets it: SetUps > Printer Setups > For Printing, Enter on the port's row, the print
    ''' dialog's OK on the printer it offers (Mono's lists the CUPS printers: PDF), Esc. The screen saves the row and
    ''' reloads the rows the printing reads. Returns the printer's name. The screen clears no port: a test that
    ''' must leave none deletes the port's rows itself.
    ''' </summary>
    Friend Shared Function SetUpPrinter(port As Integer) As String
        ProgramHost.ClickMenu("menuPrintSetupsforPrinting")
        Dim f = ProgramHost.Forms.WavesPrinterSetupForm
        ' The grid row is port - 11: port 11 is row 0 and port 13 is row 2. A port below 11 gives
        ' a negative index and throws.
        f.DGV.CurrentCell = f.DGV("printer", port - 11)
        ' The answer is queued before Enter, so the print dialog Enter opens takes it.
        JobsYearTests.AnswerFileDialog()
        ProgramHost.PressKey(f.DGV, Keys.Enter)
        ' The printer name is read before Escape closes the screen.
        Dim printer = CStr(f.DGV("printer", port - 11).Value)
        ProgramHost.PressKey(f.DGV, Keys.Escape)
        Return printer
    End Function

    ' SetUps > Themes, RED clicked and applied; it holds after the year is opened again. HotKeys > Desktop then
    ' brings the main window forward for a user with the desktop right.
    <Fact>
    Public Sub Themes_AThemeAppliedHoldsAfterTheYearIsOpenedAgain()
        ProgramHost.Run(Sub()
                            Try
                                ProgramHost.ClickMenu("ThemesMenu")
                                Dim f = ProgramHost.Forms.WavesThemeForm
                                Assert.True(f.Visible)
                                ' Row 2 is the third theme; clicking the grid ticks it, and the
                                ' checked cell confirms the tick.
                                f.DGV.CurrentCell = f.DGV("theme", 2)
                                ProgramHost.Raise(f.DGV, "OnClick", EventArgs.Empty)
                                Assert.True(CBool(f.DGV("checked", 2).Value))
                                f.btnApply.PerformClick()
                                f.btnCancel.PerformClick()
                                ' Apply stores the theme and Cancel closes the screen. Opening the
                                ' year again shows whether the choice was kept.
                                ReopenA01()
                                ' The third theme is stored as "03".
                                Assert.Equal("03", Setting.Theme)
                                ProgramHost.ClickMenu("menuChangeDesktop")
                                Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Finally
                                ' The stored theme is written back to "01", both in slipno.mf12
                                ' and in Setting, so later tests open with it.
                                JetTestDb.Run(connectionString, "update slipno set mf12='01'")
                                Setting.Theme = "01"
                            End Try
                        End Sub)
    End Sub

    ' SetUps > WhatsApp Templates, Enter on the first setup, F2 in the template list, a new template saved,
    ' listed and chosen (Enter) for the setup; then Bulk WhatsApp > Api Balance (the service sells no credits: 0).
    <Fact>
    Public Sub WhatsAppTemplates_ANewTemplateIsSavedListedAndChosen_AndTheBalanceAnswers()
        ProgramHost.Run(Sub()
                            Try
                                ProgramHost.ClickMenu("MenuWhatsAppTemplates")
                                Dim s = ProgramHost.Forms.WhatsAppSetupsForm
                                ' Enter on the first setup's question opens the template list, and
                                ' F2 there opens a new template.
                                s.DGV.CurrentCell = s.DGV("question", 0)
                                ProgramHost.PressKey(s.DGV, Keys.Enter)
                                Dim l = ProgramHost.Forms.WhatsAppTemplateListForm
                                ProgramHost.PressKey(l.DGV, Keys.F2)
                                Dim n = ProgramHost.Forms.WhatsAppTemplateNewForm
                                ' The template text keeps its {{1}} placeholder exactly as typed.
                                n.TxtName.Texts = "o2_bill_alert" : n.TxtUsedFor.Texts = "SALE BILL" : n.TxtTemplate.Texts = "Dear {{1}}, your bill is ready"
                                n.BtnSave.PerformClick()
                                ' SeekRow moves the list's current row to the saved template, so
                                ' the next checks and Enter act on it.
                                JobsMastersTests.SeekRow(l.DGV, "smsId", "o2_bill_alert")
                                Assert.Equal("SALE BILL", l.DGV("usedfor", l.DGV.CurrentRow.Index).Value)
                                ProgramHost.PressKey(l.DGV, Keys.Enter)
                                ' Enter on the template chooses it, filling the first setup's
                                ' answer with its name.
                                Assert.Equal("o2_bill_alert", s.DGV("answer", 0).Value)
                                ProgramHost.PressKey(s.DGV, Keys.Escape)
                                ProgramHost.Dialogs.Clear()
                                ProgramHost.ClickMenu("MenuWhatsAppBalance")
                                ' The balance arrives as a dialog on its own timing; Dialogs was
                                ' cleared above, so entry 0 is the balance.
                                ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Count > 0, "the balance")
                                Assert.Equal("WhatsApp Api Balance is 0", ProgramHost.Dialogs(0))
                                Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Finally
                                ' Setups pointing at the template are deleted before the template
                                ' row they refer to.
                                JetTestDb.Run(connectionString, "delete from WABASetups where templateid in (select id from WABATemplate where smsid='o2_bill_alert')")
                                JetTestDb.Run(connectionString, "delete from WABATemplate where smsid='o2_bill_alert'")
                                ' DataTable_WABAs runs after both deletes, so whatever it reads
                                ' sees neither row.
                                DataTable_WABAs()
                            End Try
                        End Sub)
    End Sub

    ' ---- helpers

    Private Shared Function VisibleForms() As List(Of Form)
        ' The two main windows are left out, so a before-and-after pair of these lists gives only
        ' the forms a job opened.
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f IsNot ProgramHost.Forms.mainform AndAlso f IsNot ProgramHost.Forms.MainMdi).ToList()
    End Function

    ''' <summary>The lock screen's name (Enter moves on, and its Validating/Validated run) and password (the login button) for ADMIN.</summary>
    Private Shared Sub LogInAgain(f As changeuserform)
        Dim user = f.ChangeUserControl1.TxtUserName
        ' The name box is focused before typing, so the Enter below runs its Validating and
        ' Validated handlers.
        user.TextBox1.Focus()
        user.TextBox1.Text = "ADMIN"
        ' ChrW(13) is the Enter character sent to the name control.
        ProgramHost.Raise(user, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        ' The name's acceptance is checked before the password, so a refused name fails here and
        ' not at the login button.
        Assert.Equal(1, confirmuserpass)
        f.ChangeUserControl1.TxtUserPass.TextBox1.Text = "ADMIN"
        f.ChangeUserControl1.BtnLogin.PerformClick()
    End Sub

    ''' <summary>What the start does for A01 (getcompYear, Registration up to the refusing licence check), then what its pass runs.</summary>
    Private Shared Sub ReopenA01()
        ' ToList takes a copy, because closing a form changes Application.OpenForms while the loop
        ' walks it. Only MDI children are closed; the two main windows are kept.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f IsNot ProgramHost.Forms.mainform AndAlso f IsNot ProgramHost.Forms.MainMdi AndAlso f.MdiParent IsNot Nothing Then f.Close()
        Next
        ' Dialogs are cleared so the wait below reacts only to this reopen's licence check.
        ProgramHost.Dialogs.Clear()
        ' The company tables are loaded and compid is set before the name, year and registration
        ' steps read them.
        Load_CompanyTables()
        compid = "A01"
        getcompname()
        getcompYear()
        Registration()
        ' Either the licence error or the gateway form ends the wait, whichever the check
        ' produces.
        ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("M Error Found") OrElse ProgramHost.Forms.GateWayFrom.Visible, "the device-licence check")
        ' The gateway and shadow forms the check may have shown are closed so the main window is
        ' on top again.
        ProgramHost.Forms.GateWayFrom.Close()
        ProgramHost.Forms.ShadowForm.Close()
        ' The main window is disabled while loginload runs and enabled after it, the state a
        ' finished login leaves.
        ProgramHost.Forms.mainform.Enabled = False
        ProgramHost.Forms.mainform.loginload()
        ProgramHost.Forms.mainform.Enabled = True
    End Sub

    Private Shared Function CountRows(sql As String) As Integer
        ' Counts are read from the login database, where the login, calender and powers rows live.
        Return CountIn(connectionStringLogin, sql)
    End Function

    Private Shared Function CountIn(cs As String, sql As String) As Integer
        ' CInt turns the Scalar's result into the count. A count(*) query always returns one row,
        ' so there is always a value to convert.
        Return CInt(JetTestDb.Scalar(cs, sql))
    End Function

    ''' <summary>Runs work with the program's web service pointed at a local stand-in (stubs/AppLoginSer) on its own data folder.</summary>
    Private Shared Sub WithStandIn(work As Action(Of String))
        ' A GUID-named folder under the temp path gives each call its own data, which Finally
        ' deletes.
        Dim dataDir = Path.Combine(Path.GetTempPath(), "w10-standin-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dataDir)
        Dim url As String = Nothing
        ' StartWebStandIn fills url through its ByRef argument and returns the process it started.
        Dim p = ProgramHost.StartWebStandIn(dataDir, url)
        Dim settings = WelsaVel.My.MySettings.Default
        ' The setting's old value is kept so Finally can put the program back on its own service.
        Dim oldUrl = settings.Waves_appLoginSer_appLoginSer1
        Try
            ' The setting is set through its string name, the same one whose value was read above.
            settings("Waves_appLoginSer_appLoginSer1") = url
            work(dataDir)
        Finally
            settings("Waves_appLoginSer_appLoginSer1") = oldUrl
            ' The process is killed and waited on before the folder is deleted, so the recursive
            ' delete is not blocked by it.
            p.Kill()
            p.WaitForExit()
            Directory.Delete(dataDir, True)
        End Try
    End Sub

End Class
