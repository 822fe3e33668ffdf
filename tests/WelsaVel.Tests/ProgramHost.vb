Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports WelsaVel

' The program as its user reaches it, for the job tests: its own start (mainform.Show, which
' opens MainMdi, the licence read, the folders, the login database and its users), the login
' (pass2/pass3 and the powers), a new company through newcompanyform, its structure (the gateway's
' F8) and ProcessForm.Progress with its loaders. Progress ends in the unchanged device-licence
' check, which refuses; the tests begin just behind it: mainform.loginload, as the check's pass
' would, and then the menu items' own Click handlers.
' Everything runs on one window thread (the forms' default instances belong to it). Message boxes
' and the program's notice boxes are answered and their texts kept in Dialogs: a test may queue the answer of the next one.
' The program's state is global (modules, default instances), so test classes run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

<CollectionDefinition("program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramHost)
End Class

Public Class ProgramHost
    Implements IDisposable

    Public Shared ReadOnly Dialogs As New List(Of String)
    Public Shared ReadOnly Answers As New Queue(Of DialogResult)
    Private Shared uiThread As Thread
    Private Shared invoker As Control
    Private Shared savedState As Object()
    Private Shared webStandIn As Process

    ''' <summary>The program's default form instances (My.Forms), which belong to the window thread.</summary>
    Friend Shared ReadOnly Property Forms As WelsaVel.My.MyProject.MyForms
        Get
            Return WelsaVel.My.MyProject.Forms
        End Get
    End Property

    Public Sub New()
        If invoker IsNot Nothing Then Return
        Dim ready As New ManualResetEventSlim()
        uiThread = New Thread(Sub()
                                  ' Workers' completions and awaits come back here, even when a test of
                                  ' another class made the process's first window on its own thread.
                                  WindowsFormsSynchronizationContext.AutoInstall = False
                                  invoker = New Control()
                                  invoker.CreateControl()
                                  SynchronizationContext.SetSynchronizationContext(New WindowThreadContext())
                                  Dim closer As New Windows.Forms.Timer With {.Interval = 100}
                                  AddHandler closer.Tick, AddressOf AnswerDialogs
                                  closer.Start()
                                  ' An exception out of a window message is recorded as the async ones are (Mono
                                  ' without a handler closes every form and may end this loop).
                                  AddHandler Application.ThreadException, Sub(s, e) Dialogs.Add("Exception: " & e.Exception.ToString())
                                  ready.Set()
                                  Application.Run()
                              End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        ready.Wait()
        Run(AddressOf StartProgram)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        webStandIn?.Kill()
        ' The window thread's loop ends before the test domain unloads.
        invoker.Invoke(Sub() Application.ExitThread())
        uiThread.Join(10000)
    End Sub

    ''' <summary>
    ''' Starts the local stand-in of the appLoginSer1 service (stubs/AppLoginSer) on a free port of
    ''' 127.0.0.1 with its store in dataDir; url is its address. The caller ends the process.
    ''' </summary>
    Friend Shared Function StartWebStandIn(dataDir As String, ByRef url As String) As Process
        ' Under Mono a web-service call in a domain without an entry assembly (the test domain) swaps in
        ' the web configuration, which lacks the test config's provider table: DbProviderFactories
        ' reads that table once, so it is read here, before the first call.
        Data.Common.DbProviderFactories.GetFactoryClasses()
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until File.Exists(Path.Combine(dir.FullName, "stubs", "AppLoginSer", "appLoginSer_standin.py"))
            dir = dir.Parent
        Loop
        Dim psi As New ProcessStartInfo("python3", "-u """ & Path.Combine(dir.FullName, "stubs", "AppLoginSer", "appLoginSer_standin.py") & """ --port 0 --data """ & dataDir & """")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        ' Its error output too, so that a stand-in left running does not hold the runner's output open.
        psi.RedirectStandardError = True
        Dim standin = Process.Start(psi)
        ' The first line is "listening on <url>".
        url = standin.StandardOutput.ReadLine().Split(" "c)(2)
        Return standin
    End Function

    Private Shared Sub StartProgram()
        Dim folder = My.Application.Info.DirectoryPath
        ' "reports" too: a real folder of that name, left by an earlier run, would stand where the login links the
        ' spelling to its Reports folder.
        For Each d In {"DATA", "Temp", "Exports", "reports"}
            If Directory.Exists(Path.Combine(folder, d)) Then Directory.Delete(Path.Combine(folder, d), True)
        Next
        ' Mono's file dialogs keep the user's recent files and last folder: ~/.recently-used, rewritten without
        ' truncating (a shorter list from a run in another folder leaves a tail that makes every later dialog throw),
        ' and ~/.mono/mwf_config (a last folder that no longer exists stops the dialog on a warning box).
        Dim home = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        File.Delete(Path.Combine(home, ".recently-used"))
        File.Delete(Path.Combine(home, ".mono", "mwf_config"))
        ' Module1.Main, up to its message loop: MainMdi's load starts the licence read and then
        ' LoginForm.DirCheck, init and CreatePassword, and shows the login box.
        ' The web service's address settings of both programs point at the local stand-in.
        Dim url As String = Nothing
        webStandIn = StartWebStandIn(Path.Combine(folder, "Temp", "appLoginSer"), url)
        WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1") = url
        LorbeVik.My.MySettings.Default("LorbeVik_myWebService_appLoginSer1") = url
        variableini()
        Forms.mainform.Show()
        WaitFor(Function() Forms.LoginForm.Visible AndAlso Forms.LoginForm.Enabled, "the login box")
        ' The login box's Enter on the name and on the password.
        pass2("ADMIN")
        pass3("ADMIN", currentuserID, False)
        If confirmuserpass <> 1 Then Throw New Exception("ADMIN was not accepted")
        UserPowerModule.power()
        Forms.LoginForm.Close()
        Load_CompanyTables()
        ' F2 in the company list, the fields, then saveform's Yes.
        Forms.companyform.Show()
        With Forms.newcompanyform
            .CheckComp = "new"
            .Show()
            .txtName.Text = "TEST TRADERS" : .txtShort.Text = "TEST" : .txtAdd.Text = "1 MAIN ROAD"
            .txtCity.Text = "PUNE" : .txtPin.Text = "411001" : .txtState.Text = "27-MAHARASHTRA"
            .txtMobile.Text = "9800000000" : .txtJuri.Text = "PUNE"
            PressKey(.txtTo, Keys.Enter)
        End With
        Forms.saveform.saveb.PerformClick()
        Forms.companyform.Hide()
        ' The gateway's F (updation) then F8 on the year: the new company's structure.
        CompanyModule.Compdata()
        Setting = CaldaTro.Services.SettingsDataLoader.LoadSetups(connectionString)
        WavesSelfDoctor.Structure_Verification()
        Forms.IndexUpdateForm.Close()
        ' The gateway's A and Enter on the year.
        getcompYear()
        Registration()
        WaitFor(Function() Dialogs.Contains("M Error Found") OrElse Forms.GateWayFrom.Visible, "the device-licence check")
        ' Behind the check: what its pass runs.
        Forms.GateWayFrom.Close()
        Forms.ShadowForm.Close()
        Forms.mainform.Enabled = False
        Forms.mainform.loginload()
        Forms.mainform.Enabled = True
        Dialogs.Clear()
        savedState = {connectionString, connectionStringLogin, compid, currentuserID, currentuserNAME}
    End Sub

    ''' <summary>Runs work on the window thread, with the open company's state put back first (other test classes set it too).</summary>
    Public Shared Sub Run(work As Action)
        Dim failure As Exception = Nothing
        invoker.Invoke(Sub()
                           Try
                               If savedState IsNot Nothing Then
                                   connectionString = savedState(0) : connectionStringLogin = savedState(1) : compid = savedState(2)
                                   currentuserID = savedState(3) : currentuserNAME = savedState(4)
                               End If
                               work()
                           Catch ex As Exception
                               failure = ex
                           End Try
                       End Sub)
        If failure IsNot Nothing Then Throw New Exception("On the window thread: " & failure.Message, failure)
    End Sub

    ''' <summary>
    ''' Run, with dates read day first (en-IN) while the work runs: the splash sets the program's culture on its
    ''' own thread, which the host does not run. The window thread's culture is put back after.
    ''' </summary>
    Public Shared Sub RunDayFirst(work As Action)
        Run(Sub()
                Dim culture = Thread.CurrentThread.CurrentCulture
                Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-IN")
                Try
                    work()
                Finally
                    Thread.CurrentThread.CurrentCulture = culture
                End Try
            End Sub)
    End Sub

    ''' <summary>Lets the window thread's queued work (workers' completions, timers) run until the condition holds.</summary>
    Public Shared Sub WaitFor(condition As Func(Of Boolean), what As String, Optional seconds As Integer = 60)
        Dim until = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > until Then Throw New TimeoutException("Waited for " & what & "; dialogs: " & String.Join(" | ", Dialogs))
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Clicks a menu item of mainform by its field name, as the menu does.</summary>
    Public Shared Sub ClickMenu(name As String)
        Dim field = GetType(mainform).GetField("_" & name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
        If field Is Nothing Then field = GetType(mainform).GetField(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
        CType(field.GetValue(Forms.mainform), ToolStripItem).PerformClick()
    End Sub

    ''' <summary>A key pressed in a control: its KeyDown handlers run as they do for the user's key.</summary>
    Public Shared Sub PressKey(target As Control, key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {New KeyEventArgs(key)})
    End Sub

    ''' <summary>A typed character: raises the control's KeyPress as the user's key does.</summary>
    Public Shared Sub TypeKey(target As Control, c As Char)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {New KeyPressEventArgs(c)})
    End Sub

    ''' <summary>Raises a control's event as the user's action does (its protected On... method).</summary>
    Public Shared Sub Raise(target As Object, method As String, args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    Private Shared Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Dialogs.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                Dim buttons = CType(f.GetType().GetField("msgbox_buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), MessageBoxButtons)
                f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), If(buttons = MessageBoxButtons.YesNo OrElse buttons = MessageBoxButtons.YesNoCancel, DialogResult.Yes, DialogResult.OK))
            ElseIf f.GetType().Name = "ErrorInfoForm" AndAlso f.Modal Then
                ' The program's own notice box (first-run users, errors): its title is kept.
                Dialogs.Add(f.Controls.Find("lblTitle", True).FirstOrDefault()?.Text)
                f.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    Private Class WindowThreadContext
        Inherits SynchronizationContext

        Public Overrides Sub Post(d As SendOrPostCallback, state As Object)
            invoker.BeginInvoke(Sub()
                                    Try
                                        d(state)
                                    Catch ex As Exception
                                        ' An Async Sub's exception comes back here.
                                        Dialogs.Add("Exception: " & ex.ToString())
                                    End Try
                                End Sub)
        End Sub

        Public Overrides Sub Send(d As SendOrPostCallback, state As Object)
            invoker.Invoke(d, state)
        End Sub

        Public Overrides Function CreateCopy() As SynchronizationContext
            Return Me
        End Function
    End Class

End Class
