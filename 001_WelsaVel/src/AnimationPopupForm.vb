' Shows tray balloon reminders for the current user's appointments that fall due today. A
' background thread polls once a second: it starts BackgroundWorker1 to load today's unshown
' appointments into appDt, then calls Timer1_Tick to check each row's start time. Each due row
' gets a balloon tip and is marked "showed" both in memory and in the CALENDER table, so it is not
' shown again. The form hides instead of closing.
Imports System.Threading


Public Class AnimationPopupForm

    Private meShow As Boolean = False
    Public ContMenu As New ContextMenu
    Private Sub Timer1_Tick()
        ' Skip while the worker may still be refilling appDt, or when there are no rows.
        If Not appDt Is Nothing And Not BackgroundWorker1.IsBusy AndAlso appDt.Rows.Count > 0 Then
            ' The filter uses DataTable expression syntax and skips rows already marked in memory.
            Dim ssd() As DataRow = appDt.Select("misc2=''")

            For Each ssdRw In ssd
                If Not IsDBNull(ssdRw.Item("starttime")) Then
                    ' Both times are formatted with the same pattern and parsed back, so they
                    ' compare to the second. For example, a start of 10:00:00 with the clock at
                    ' 10:00:05 makes r <= t, and the reminder fires.
                    Dim r = Convert.ToDateTime((Format(ssdRw.Item("starttime"), "dd-MM-yyyy hh:mm:ss")))
                    Dim t = Convert.ToDateTime(Format(Today, "dd-MM-yyyy") & " " & Format(TimeOfDay, "hh:mm:ss"))

                    If r <= t Then
                        ' A new menu is built for each reminder, and no click handlers are
                        ' attached here.
                        ContMenu = New ContextMenu()
                        ContMenu.MenuItems.Add("Remind me After 15min")
                        ContMenu.MenuItems.Add("Remind me After 30min")
                        ContMenu.MenuItems.Add("Remind me After 45min")
                        ContMenu.MenuItems.Add("Remind me After 60min")
                        NfIcon.Icon = New Icon("wavespn.ico")
                        NfIcon.BalloonTipTitle = ssdRw.Item("apointment") & String.Empty
                        NfIcon.BalloonTipText = ssdRw.Item("dsc") & String.Empty
                        NfIcon.BalloonTipIcon = ToolTipIcon.Info
                        NfIcon.Visible = True
                        NfIcon.ContextMenu = ContMenu
                        NfIcon.ShowBalloonTip(3000)
                        ' Marking the row in memory stops the next tick from showing it again.
                        ssdRw.Item("misc2") = "showed"
                        Dim f As New OleDb.OleDbConnection
                        f.ConnectionString = connectionStringLogin
                        f.Open()
                        Dim ap3 As New OleDb.OleDbCommand
                        ap3 = New OleDb.OleDbCommand
                        ap3.Connection = f

                        ' OleDb binds the ? placeholders by position, so the parameters must be
                        ' added in this order: user, date, serial.
                        ap3.CommandText = "update CALENDER set misc2='showed' where [user]=? and apdate=? and serial=?"
                        ap3.Parameters.AddWithValue("@user", currentuserID.ToString)
                        ap3.Parameters.AddWithValue("@apdate", Today.Date)
                        ap3.Parameters.AddWithValue("@serial", ssdRw.Item("serial"))

                        ' Fill runs the update, and appDt becomes whatever the command returns.
                        Dim ap33 As New OleDb.OleDbDataAdapter(ap3)
                        appDt = New DataTable
                        ap33.Fill(appDt)

                        f.Close()
                    End If

                End If
            Next

        End If

    End Sub


    ''' <summary>
    ''' Plays the sound once its asynchronous load finishes. The sender must be a SoundPlayer or the
    ''' cast fails.
    ''' </summary>
    Private Sub wavPlayer_LoadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        Dim res As System.Media.SoundPlayer = sender
        res.Play()

    End Sub

    ''' <summary>
    ''' Cancelling the close keeps the form alive. It is only hidden.
    ''' </summary>
    Private Sub AnimationPopupForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Visible = False
        meShow = False
        e.Cancel = True
    End Sub

    Private Sub AnimationPopupForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This lets the polling thread set NfIcon properties without a cross-thread exception.
        CheckForIllegalCrossThreadCalls = False
        Dim t As New System.Threading.Thread(AddressOf constaUpdate) With {.IsBackground = True}
        t.Start()
    End Sub

    Private Sub constaUpdate()

        While (True)
            ' The worker is started only while appDt is Nothing. Once a table has been assigned,
            ' this loop does not reload it.
            If (Not (BackgroundWorker1.IsBusy) And (appDt Is Nothing)) Then

                BackgroundWorker1.RunWorkerAsync()
            End If
            Timer1_Tick()
            System.Threading.Thread.Sleep(1000)
        End While
    End Sub
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim ap2 As New OleDb.OleDbConnection
        ap2.ConnectionString = connectionStringLogin
        ap2.Open()
        Dim ap3 As New OleDb.OleDbCommand
        ap3 = New OleDb.OleDbCommand
        ap3.Connection = ap2

        ap3.CommandText = "select * from CALENDER WHERE [user]=? AND apdate=? and misc1='aptm' AND (MISC2 is null or misc2='') order by APdate "
        ap3.Parameters.AddWithValue("@user", currentuserID.ToString)
        ' Today.Date limits results to today's appointments of type 'aptm' that are not yet
        ' marked.
        ap3.Parameters.AddWithValue("@apdate", Today.Date)

        Dim ap33 As New OleDb.OleDbDataAdapter(ap3)
        appDt = New DataTable
        ap33.Fill(appDt)

        ap2.Close()

    End Sub

    Private Sub AnimationPopupForm_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        NfIcon.Dispose()
    End Sub
End Class
