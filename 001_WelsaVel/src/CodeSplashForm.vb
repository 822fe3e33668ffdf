' A borderless splash window fades in, sets a custom culture on the UI thread and starts a
' background worker whose work is done by MainMdi.BgwDesigns_DoWork. Progress reports widen a thin
' fill bar and update the status text. When the work finishes, the form waits until at least 2.5
' seconds have passed since the worker started. It then shows the default MainMdi instance and
' hides itself. The version fields are set in the constructor before any controls are built,
' because the version label reads myVersion.
Imports System.ComponentModel
Imports System.Threading.Tasks
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Globalization
Public Class CodeSplashForm
    Inherits Form

    ' UI Elements
    Private picLogo As PictureBox
    Private lblTitle As Label
    Private lblStatus As Label
    Private pnlProgressBg As Panel
    Private pnlProgressFill As Panel
    Private WithEvents FadeTimer As Timer
    ''' <summary>
    ''' Started in OnLoad just before the worker runs, and read in MainAppWorker_RunWorkerCompleted
    ''' to work out how much display time remains.
    ''' </summary>
    Private splashStopwatch As New Stopwatch()
    Private Const MINIMUM_SPLASH_TIME_MS As Integer = 2500
    Private WithEvents StartupWorker As BackgroundWorker
    Private lblVersion As Label
    ''' <summary>
    ''' Sets the global version code and text, then parses the fixed date exactly as dd-MM-yyyy into
    ''' software.softVerDate; if parsing failed, TryParseExact would leave that field at
    ''' DateTime.MinValue instead of throwing.
    ''' </summary>
    Private Sub Update_VerSionDate()

        MyVersionCode = 354
        myVersion = "Version:24.3.20"
        Dim DateString As String = "20-03-2024"
        Dim format As String() = {"dd-MM-yyyy"}
        DateTime.TryParseExact(DateString, format, Nothing, DateTimeStyles.AdjustToUniversal, software.softVerDate)
    End Sub
    Public Sub New()
        ' Basic Form Setup
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Size = New Size(640, 360)
        Me.BackColor = Color.FromArgb(15, 23, 42) ' Slate 900
        Me.ShowInTaskbar = False
        ' The form starts fully transparent, and FadeTimer_Tick raises the opacity.
        Me.Opacity = 0
        ' This must run before InitializeUI, since lblVersion.Text is copied from myVersion.
        Update_VerSionDate()

        ' Initialize UI programmaticly
        InitializeUI()

        ' Setup fade timer
        FadeTimer = New Timer()
        ' Ticks of 30 ms with opacity steps of 0.05 take about 20 ticks, roughly 600 ms, to fade
        ' fully in.
        FadeTimer.Interval = 30
    End Sub

    Private Sub InitializeUI()
        ' Logo Setup
        picLogo = New PictureBox()
        picLogo.Size = New Size(110, 110)
        ' Centred horizontally: (640 - 110) \ 2 = 265.
        picLogo.Location = New Point((Me.Width - picLogo.Width) \ 2, 60)
        picLogo.SizeMode = PictureBoxSizeMode.Zoom

        ' Title Setup
        lblTitle = New Label()
        lblTitle.Text = "WelsaVel"
        lblTitle.Font = New Font("Segoe UI", 28, FontStyle.Bold)
        lblTitle.ForeColor = Color.White
        lblTitle.AutoSize = True
        ' Width is read after AutoSize has sized the label to its text, so the centring uses the
        ' real text width.
        Me.Controls.Add(lblTitle)
        lblTitle.Location = New Point((Me.Width - lblTitle.Width) \ 2, 185)

        ' Version Setup
        lblVersion = New Label()
        lblVersion.Text = myVersion
        lblVersion.Font = New Font("Segoe UI", 9, FontStyle.Regular)
        lblVersion.ForeColor = Color.FromArgb(100, 116, 139) ' Slate 500
        lblVersion.AutoSize = True
        Me.Controls.Add(lblVersion)
        lblVersion.Location = New Point((Me.Width - lblVersion.Width) \ 2, 235)

        ' Status Setup
        lblStatus = New Label()
        lblStatus.Text = "Initializing workspace..."
        lblStatus.Font = New Font("Segoe UI Semibold", 9.5F)
        lblStatus.ForeColor = Color.FromArgb(148, 163, 184) ' Slate 400
        lblStatus.AutoSize = True
        ' Placed at bottom
        lblStatus.Location = New Point(20, Me.Height - 35)

        ' Progress Bar Setup
        pnlProgressBg = New Panel()
        pnlProgressBg.Size = New Size(Me.Width, 4)
        ' The background strip fills the bottom 4 pixels, and the fill panel sits at the same spot
        ' with zero starting width.
        pnlProgressBg.Location = New Point(0, Me.Height - 4)
        pnlProgressBg.BackColor = Color.FromArgb(30, 41, 59) ' Slate 800

        pnlProgressFill = New Panel()
        pnlProgressFill.Size = New Size(0, 4)
        pnlProgressFill.Location = New Point(0, Me.Height - 4)
        pnlProgressFill.BackColor = Color.FromArgb(14, 165, 233) ' Sky 500

        ' Add Controls
        Me.Controls.Add(picLogo)
        Me.Controls.Add(lblStatus)
        ' The fill is added before the background, which places it higher in the z-order so it
        ' draws over the strip.
        Me.Controls.Add(pnlProgressFill)
        Me.Controls.Add(pnlProgressBg)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        ' Start fade-in animation
        FadeTimer.Start()

        ' Establish US-style culture globally for the ERP 
        Try
            ' An en-US base gets replacement date and number formats; if any step throws, the
            ' exception is swallowed and the thread keeps its previous culture.
            Dim culture As New CultureInfo("en-US")
            Dim dtf As New DateTimeFormatInfo()
            Dim nfi As New NumberFormatInfo()

            ' Set standard silently
            dtf.DateSeparator = "-"
            dtf.LongDatePattern = "dd-MMM-yyyy"
            dtf.ShortDatePattern = "dd-MMM-yy"
            dtf.LongTimePattern = "hh:mm:ss tt"
            dtf.ShortTimePattern = "hh:mm tt"
            culture.DateTimeFormat = dtf

            ' Grouping of 3 and then 2s formats 12345678 with N0 as 1,23,45,678.
            nfi.NumberGroupSizes = {3, 2, 2, 2, 2, 2, 2}
            culture.NumberFormat = nfi

            ' This sets the culture for the UI thread that runs OnLoad (Mono's Application.CurrentCulture
            ' leaves the thread's culture as it is, so the thread's is set too).
            Application.CurrentCulture = culture
            Threading.Thread.CurrentThread.CurrentCulture = culture
        Catch ex As Exception
        End Try

        ' Begin loading tasks
        splashStopwatch.Start()
        ' The DoWork handler comes from MainMdi. The two RunWorkerCompleted handlers run on the UI
        ' thread in the order added, MainMdi's first and then this form's.
        Dim mainWorker As New BackgroundWorker() With {.WorkerReportsProgress = True}
        AddHandler mainWorker.DoWork, AddressOf MainMdi.BgwDesigns_DoWork
        AddHandler mainWorker.RunWorkerCompleted, AddressOf MainMdi.BgwDesigns_RunWorkerCompleted
        AddHandler mainWorker.RunWorkerCompleted, AddressOf MainAppWorker_RunWorkerCompleted
        AddHandler mainWorker.ProgressChanged, AddressOf MainAppWorker_ProgressChanged
        mainWorker.RunWorkerAsync()
    End Sub

    Private Sub MainAppWorker_ProgressChanged(sender As Object, e As ProgressChangedEventArgs)
        ' Pulse progress via ProgressChanged as well
        Dim fillWidth As Integer = CInt((e.ProgressPercentage / 100.0) * pnlProgressBg.Width)
        pnlProgressFill.Width = fillWidth

        ' A report without a state object changes only the bar and leaves the status text as it
        ' was.
        If e.UserState IsNot Nothing Then
            lblStatus.Text = e.UserState.ToString()
        End If
    End Sub

    Private Sub FadeTimer_Tick(sender As Object, e As EventArgs) Handles FadeTimer.Tick
        ' Handle gradual opacity increase
        If Me.Opacity < 1.0 Then
            ' Opacity rises by 0.05 per tick, and the first tick that finds it at 1.0 stops the
            ' timer.
            Me.Opacity += 0.05
        Else
            FadeTimer.Stop()
        End If
    End Sub

    ''' <summary>
    ''' This runs on a worker thread and only calls ReportProgress, so the label and bar are changed
    ''' in ProgressChanged on the UI thread; the three sleeps add up to 2.5 seconds.
    ''' </summary>
    Private Sub StartupWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles StartupWorker.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)

        ' Simulate/Perform essential tasks that run in the background
        worker.ReportProgress(10, "Loading core modules...")
        System.Threading.Thread.Sleep(1000)

        worker.ReportProgress(50, "Connecting to local database...")
        System.Threading.Thread.Sleep(1000)

        worker.ReportProgress(90, "Applying user workspace...")
        System.Threading.Thread.Sleep(500)

    End Sub

    Private Sub StartupWorker_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles StartupWorker.ProgressChanged
        Dim fillWidth As Integer = CInt((e.ProgressPercentage / 100.0) * pnlProgressBg.Width)
        pnlProgressFill.Width = fillWidth

        If e.UserState IsNot Nothing Then
            lblStatus.Text = e.UserState.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Creates a new MainMdi instance, whereas MainAppWorker_RunWorkerCompleted shows the default
    ''' instance.
    ''' </summary>
    Private Sub StartupWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles StartupWorker.RunWorkerCompleted
        pnlProgressFill.Width = pnlProgressBg.Width
        lblStatus.Text = "Ready."

        ' Start the MainMdi form
        Dim appWindow As New MainMdi()
        appWindow.Show()

        ' Hide the splash screen
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Declared Async Sub so the wait awaits rather than blocking the UI thread; execution resumes
    ''' on the UI thread, where Show and Hide are then called.
    ''' </summary>
    Private Async Sub MainAppWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        pnlProgressFill.Width = pnlProgressBg.Width
        lblStatus.Text = "Ready."

        ' Ensure the splash screen stays visible for the Minimum Display Time
        splashStopwatch.Stop()
        Dim elapsedMs As Long = splashStopwatch.ElapsedMilliseconds

        ' Example: an elapsed time of 1800 ms leaves a 700 ms delay; any elapsed time above 2500
        ' ms gives zero or a negative value, and the delay is skipped.
        Dim delayTimeMs As Integer = CInt(MINIMUM_SPLASH_TIME_MS - elapsedMs)
        If delayTimeMs > 0 Then
            Await Task.Delay(delayTimeMs)
        End If

        ' Start the MainMdi form
        MainMdi.Show()

        ' Hide the splash screen
        Me.Hide()
    End Sub

End Class
