''' <summary>
''' Background sender for Setting.SmsEngine = "Y". EmailSharedFunction.SmsSend then only queues each
''' message in sentSms with status "P" and the wanted send time in eTime; this form, started hidden by
''' ProcessForm, sends the due rows through the program's own gateway routines and marks them "S".
''' </summary>
Public Class SmsEngineForm

    Private Sub SmsEngineForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        LblStatus.Text = "Waiting"
        TimerSms.Start()
    End Sub

    Private Sub TimerSms_Tick(sender As Object, e As EventArgs) Handles TimerSms.Tick
        ' A pass still running is left to finish; the next tick tries again.
        If Not BgwSms.IsBusy Then
            LblStatus.Text = "Sending"
            BgwSms.RunWorkerAsync()
        End If
    End Sub

    Private Sub BgwSms_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BgwSms.DoWork
        e.Result = SendPendingSms()
    End Sub

    Private Sub BgwSms_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BgwSms.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            LblStatus.Text = "Waiting (" & e.Error.Message & ")"
        Else
            LblStatus.Text = "Waiting (" & e.Result & " sent " & Format(Now, "HH:mm") & ")"
        End If
    End Sub

    Private Sub SmsEngineForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        TimerSms.Stop()
    End Sub

    ''' <summary>
    ''' Sends every queued row whose eTime is empty or already past, oldest first, and returns how many
    ''' went out. A row whose sending throws stays "P" and is tried again on the next pass.
    ''' </summary>
    Public Function SendPendingSms() As Integer
        Dim sent As Integer = 0
        Dim con As New OleDb.OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Try
            Dim cmd As New OleDb.OleDbCommand("select eno,eto,emess,etime from sentSms where status=? order by eno", con)
            cmd.Parameters.AddWithValue("@status", "P")
            Dim dt As New DataTable
            Dim da As New OleDb.OleDbDataAdapter(cmd)
            da.Fill(dt)
            For Each dr As DataRow In dt.Rows
                Dim shTime As String = dr("etime") & String.Empty
                If shTime.Trim.Length > 0 AndAlso IsDate(shTime) AndAlso Convert.ToDateTime(shTime) > Now Then Continue For
                Dim reply As String
                Try
                    reply = SendOne(dr("eto") & String.Empty, dr("emess") & String.Empty)
                Catch ex As Exception
                    Continue For
                End Try
                Dim up As New OleDb.OleDbCommand("update sentSms set status=?,servReply=? where eno=?", con)
                up.Parameters.AddWithValue("@status", "S")
                up.Parameters.AddWithValue("@servReply", Mid(reply & String.Empty, 1, 250))
                up.Parameters.AddWithValue("@eno", dr("eno"))
                up.ExecuteNonQuery()
                sent += 1
            Next
        Finally
            con.Close()
        End Try
        Return sent
    End Function

    ''' <summary>
    ''' The same routes as EmailSharedFunction.SmsSend takes when the engine is off: the GSM modem for
    ''' Setting.Sms = "M", TextLocal when the password setting names it, else the configured gateway.
    ''' </summary>
    Private Function SendOne(no As String, msg As String) As String
        If no.Length = 0 Then Return "Mobile No. not feeded"
        If Setting.Sms = "M" Then
            For i As Integer = 1 To Len(msg) Step 160
                Dim a As SMSCOMMS = New SMSCOMMS(Trim(Setting.SmsPort))
                a.Open()
                a.SendSMS(no, Mid(msg, i, 159))
                a.Close()
            Next
            Return "Modem"
        End If
        If Setting.SmsPassword = "TextLocal" Then
            Return EmailSharedFunction.sendSMS_TextLocal(Setting.SmsUserId, msg, no, Setting.SmsSenderid, "1")
        End If
        Return EmailSharedFunction.SmsSendFinalNew(Setting.SmsSenderid, no, msg, False)
    End Function
End Class
