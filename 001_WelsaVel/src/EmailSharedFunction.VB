Imports System.Net.Mail
Imports System.Net
Imports System.Text
Imports System.IO

Public Class EmailSharedFunction
    Public Shared Sub Email_Old(ByVal EmailFrom As String, ByVal EmailTo As String, ByVal Subject As String, ByVal BodyText As String, ByVal AttachPath As String, ByVal FromPass As String, ByVal EmailSmtpPort As String, ByVal EmailSmtpName As String, ByVal EmailSignature As String)
        Try
            Dim Email As New System.Net.Mail.MailMessage()
            Dim htmlBody As String
            Dim imagePath As String = My.Application.Info.DirectoryPath & "\reports\complogo.jpg"
            Dim SmtpServer As New SmtpClient(EmailSmtpName)
            htmlBody = "<div><tr>Namaste!</tr>" + "<tr>" + BodyText + "</tr>" + "<tr>Thanks</tr>" + "<tr>Service in yours</tr>" + "<tr>" + EmailSignature + "</tr>" + "<tr>" + companyadd + "</tr>" + "<tr>" + companyAdd1 + "</tr>" + "<tr>" + companyAdd2 + "</tr>" + "<tr>" + compphon + "</tr>"
            Dim avHtml As AlternateView = AlternateView.CreateAlternateViewFromString("'" & htmlBody & "'<img src=cid:companylogo>", Nothing, System.Net.Mime.MediaTypeNames.Text.Html)
            Dim lrHTML As LinkedResource = New LinkedResource(imagePath)
            lrHTML.ContentId = "companylogo"
            avHtml.LinkedResources.Add(lrHTML)
            Email.AlternateViews.Add(avHtml)
            Email.From = New MailAddress(EmailFrom)

            Email.To.Add(EmailTo)
            Email.Subject = Subject

            Email.Body = BodyText

            Email.IsBodyHtml = True
            Email.Priority = MailPriority.Normal
            If AttachPath.ToString <> String.Empty Then
                Dim attachment As System.Net.Mail.Attachment
                attachment = New System.Net.Mail.Attachment(AttachPath)
                Email.Attachments.Add(attachment)
            End If

            SmtpServer.Port = EmailSmtpPort
            SmtpServer.Credentials = New System.Net.NetworkCredential(EmailFrom, FromPass)

            SmtpServer.EnableSsl = True
            SmtpServer.Send(Email)
            MsgBox("Send Success")
        Catch ex As Exception
            MsgBox("Email Sending Failed" + vbCrLf + "Please contact software provider" + vbCrLf + ex.Message)
        End Try
    End Sub

    Public Shared Sub SmsSend(senderid As String, no As String, msg As String, schd As Boolean, Optional shTime As String = "")
        Try
            If no.Length > 0 Then
                If Setting.SmsEngine = "Y" Then
                    Try
                        Dim connection As OleDb.OleDbConnection
                        connection = New OleDb.OleDbConnection()
                        connection.ConnectionString = connectionString
                        connection.Open()
                        Dim command As OleDb.OleDbCommand
                        command = New OleDb.OleDbCommand()
                        command.Connection = connection
                        command.CommandText = "insert into sentSms(edt,eFrom,eTo,eCC,eBcc,eSubj,eMess,eFile,eTime,ceby,status,servReply) values(?,?,?,?,?,?,?,?,?,?,?,?) "
                        command.Parameters.AddWithValue("@edt", Now.Date)
                        command.Parameters.AddWithValue("@", Setting.SmsSenderid)
                        command.Parameters.AddWithValue("@", no)
                        command.Parameters.AddWithValue("@", "")
                        command.Parameters.AddWithValue("@", "")
                        command.Parameters.AddWithValue("@", "")
                        command.Parameters.AddWithValue("@", msg)
                        command.Parameters.AddWithValue("@", "")
                        command.Parameters.AddWithValue("@", shTime)
                        command.Parameters.AddWithValue("@", EncryptDecrypt.EncryptData(currentuserNAME))
                        command.Parameters.AddWithValue("@", "P") '"D" delivery "S" sent
                        command.Parameters.AddWithValue("@", "")
                        command.ExecuteNonQuery()
                        connection.Close()
                        Exit Sub
                    Catch ex As Exception
                        Exit Sub
                    End Try
                End If

                For i As Integer = 1 To Len(msg)
                    If Setting.Sms = "M" Then
                        Dim a As SMSCOMMS = New SMSCOMMS(Trim(Setting.SmsPort))
                        a.Open()
                        a.SendSMS(no, Mid(msg, i, 159))
                        a.Close()
                        i = i + 159
                    Else
                        Dim s As String = Mid(msg, i, 159)
                        If schd Then
                            Dim s1 As String = SmsSendFinalNew(Setting.SmsSenderid, no, s, True, shTime)
                            If Setting.SmsResponceMessage = "Y" Then
                                MsgBox(s1)
                            End If
                        Else
                            If Setting.SmsPassword = "TextLocal" Then
                                Dim s1 As String = sendSMS_TextLocal(Setting.SmsUserId, s, no, Setting.SmsSenderid, "1")
                                If Setting.SmsResponceMessage = "Y" Then
                                    MsgBox(s1)
                                End If
                            Else
                                Dim s1 As String = SmsSendFinalNew(Setting.SmsSenderid, no, s, False, shTime)
                                If Setting.SmsResponceMessage = "Y" Then
                                    MsgBox(s1)
                                End If
                            End If
                        End If
                        i = i + 159
                    End If
                Next
            End If

        Catch ex As Exception
        End Try
    End Sub
    Public Shared Function SmsSendFinalNew(senderid As String, no As String, msg As String, schd As Boolean, Optional shTime As String = "") As String
        Dim s As String = String.Empty

        For i As Integer = 1 To Len(msg)
            Dim s1 As String = Mid(msg, i, 159)
            If schd Then
                Dim strURL As String = "https://smscgateway.com/messageapi.asp?username=" & Setting.SmsUserId & "&password=" & Setting.SmsPassword & "&sender=" & senderid & "&mobile=" & no & "&message=" & s1 & "&shtime=" & Format(Convert.ToDateTime(shTime), "dd-MM-yyyy-HH-mm")
                Dim hit As New WebClient
                s = hit.DownloadString(strURL)
            Else
                Dim s2 As String = mySmsApi
                s2 = Replace(s2, "[USERNAME]", Setting.SmsUserId)
                s2 = Replace(s2, "[PASSWORD]", Setting.SmsPassword)
                s2 = Replace(s2, "[SENDERID]", senderid)
                s2 = Replace(s2, "[MOBILENO]", no)
                s2 = Replace(s2, "[MYMESSAGE]", System.Web.HttpUtility.UrlEncode(s1))
                Dim hit As New WebClient
                s = hit.DownloadString(s2)
            End If
            i = i + 159
        Next
        Return s
    End Function
    Public Shared Function sendSMS_TextLocal(ByVal myApiKey As String, ByVal myMessage As String, ByVal myNumber As String, ByVal mySender As String, ByVal unicodesms As String)
        ' Account details
        Dim apiKey As String = myApiKey

        Dim message As String = myMessage
        Dim numbers As String = myNumber
        Dim sender As String = mySender
        Dim url As String = "https://api.textlocal.in/send/?"
        Dim data As String = url & "apikey=" & apiKey & "&numbers=" & numbers & "&message=" & WebUtility.HtmlEncode(message) & "&sender=" & sender & "&unicode=" & unicodesms
        Dim request As System.Net.WebRequest = Net.WebRequest.Create(data)
        request.Method = "POST"

        Dim byteArray As Byte() = Encoding.UTF8.GetBytes(data)

        request.ContentType = "application/x-www-form-urlencoded"

        request.ContentLength = byteArray.Length

        Dim dataStream = request.GetRequestStream()
        dataStream.Write(byteArray, 0, byteArray.Length)

        dataStream.Close()

        ' Send the request to the Textlocal API
        Dim response As Net.WebResponse = request.GetResponse()

        dataStream = response.GetResponseStream()

        ' Read the response using a StreamReader object
        Dim reader As New StreamReader(dataStream)

        Dim responseFromServer As String = reader.ReadToEnd()

        ' Close the WebResponse and the data stream
        reader.Close()

        dataStream.Close()

        response.Close()

        If InStr(responseFromServer, "succes") > 0 Then
            Return "Y"
        Else
            Return DirectCast(response, System.Net.HttpWebResponse).StatusDescription
        End If
    End Function

    Public Shared Sub SmsBalance()
        Try

            Dim strURL1 As String = mySmsApiBalanceSms
            strURL1 = Replace(strURL1, "[USERNAME]", Setting.SmsUserId)
            strURL1 = Replace(strURL1, "[PASSWORD]", Setting.SmsPassword)
            Dim hit As New WebClient
            MsgBox(hit.DownloadString(strURL1))
        Catch ex As Exception
            MsgBox("Please check your internet connection")

        End Try
    End Sub
    Public Shared Sub SmsReport()
        Try
            Dim strURL1 As String = "https://smscgateway.com/sentreportapi.asp?username=" & Setting.SmsUserId & "&password=" & Setting.SmsPassword & "&date=" & Format(Date.Today, "d/M/yyyy")
            Dim hit As New WebClient
            MsgBox(hit.DownloadString(strURL1))
        Catch ex As Exception
            MsgBox("Please check your internet connection")
        End Try
    End Sub
End Class
