''' <summary>
''' Bulk SMS > Change SMS Password: the new password (Text1, retyped in Text2) is sent to the
''' gateway through mySmsApiChangePassword; when accepted, it is kept in the SMS setups (slipno row
''' 1, misc12, which Load_Setups reads into Setting.SmsPassword). Esc closes.
''' </summary>
Public Class SmsUserPasswordChangeForm
    Private Sub SmsUserPasswordChangeForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblUser.Text = "SMS User: " & Setting.SmsUserId
    End Sub

    ''' <summary>
    ''' Both boxes share this handler: Enter in Text1 moves on only when it is not empty, and Enter
    ''' in Text2 either rejects a mismatch or sends the change.
    ''' </summary>
    Private Sub Text_KeyDown(sender As Object, e As KeyEventArgs) Handles Text1.KeyDown, Text2.KeyDown
        If e.KeyCode = Keys.Escape Then
            CloseForm()
        ElseIf e.KeyCode = Keys.Enter Then
            If sender Is Text1 Then
                If Text1.Text.Length > 0 Then Text2.Focus()
            ElseIf Text1.Text <> Text2.Text Then
                MsgBox("Passwords do not match", vbCritical)
                Text2.Text = ""
                Text1.Focus()
            Else
                ChangePassword()
            End If
        End If
    End Sub

    Private Sub ChangePassword()
        Dim reply As String
        Try
            ' The current Setting.SmsPassword goes in as the old password, so it must still be
            ' what the gateway holds.
            Dim strURL1 As String = mySmsApiChangePassword
            strURL1 = Replace(strURL1, "[USERNAME]", Setting.SmsUserId)
            strURL1 = Replace(strURL1, "[PASSWORD]", Setting.SmsPassword)
            strURL1 = Replace(strURL1, "[NEWPASSWORD]", Text1.Text)
            Dim hit As New Net.WebClient
            reply = hit.DownloadString(strURL1)
        Catch ex As Exception
            MsgBox("Please check your internet connection")
            Exit Sub
        End Try
        ' The gateway's reply is shown as it came, and the user decides from it whether to keep
        ' the password.
        If MsgBox(reply & vbCrLf & vbCrLf & "Keep the new password in the SMS setups?", vbYesNo + vbQuestion) = vbYes Then
            Using cn As New OleDb.OleDbConnection(connectionString)
                cn.Open()
                Dim cmd As New OleDb.OleDbCommand("update slipno set misc12=? where srno=1", cn)
                cmd.Parameters.AddWithValue("@misc12", Text1.Text)
                cmd.ExecuteNonQuery()
            End Using
            ' The setting is updated after the database write, so later sends in this session use
            ' the new password.
            Setting.SmsPassword = Text1.Text
        End If
        CloseForm()
    End Sub

    Private Sub CloseForm()
        Text1.Text = "" : Text2.Text = ""
        Me.Close()
        ShadowForm.Close()
        mainform.Enabled = True
        mainform.Focus()
    End Sub
End Class
