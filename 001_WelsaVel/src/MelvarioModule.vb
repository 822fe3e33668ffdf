' Posts a prepared JSON payload over HTTP from a BackgroundWorker and records the outcome in
' files. The DoWork handler takes an AlmeviaJson from the worker argument, sends its payload with
' its key in an api-key header, and stores either the raw reply or the exception text in the
' module-level MelvarioResponce. The RunWorkerCompleted handler then reads that same field to
' decide whether to write an error file. The two handlers share state only through that string, so
' the completion handler sees whatever the most recent DoWork run left there.
Imports System.IO

Module MelvarioModule
    ''' <summary>
    ''' Set by the DoWork handler to the reply body or to the exception text, and read afterwards by
    ''' the completion handler; each run replaces the previous value.
    ''' </summary>
    Public MelvarioResponce As String = String.Empty
    Public Sub BgMelvarioAAI_ExportSales_DoWork(ByVal sender As System.Object,
                                           ByVal e As System.ComponentModel.DoWorkEventArgs
                                           )
        Try
            Dim MyAlmeviaJson As transactionmodule.AlmeviaJson = CType(e.Argument, transactionmodule.AlmeviaJson)
            Const REST_API_URL As String = "https://aaisync.hq.melvario.com/api/v1/updateTransactionalData"
            ' ContentLength is set from the UTF-8 byte count rather than the string length, so
            ' payloads with non-ASCII characters still declare their true size.
            Dim MelvarioRequestByte As Byte() = System.Text.Encoding.UTF8.GetBytes(MyAlmeviaJson.MyJson)

            Dim MelvarioWebRequest As System.Net.WebRequest = System.Net.WebRequest.Create(REST_API_URL)
            MelvarioWebRequest.ContentLength = MelvarioRequestByte.Length
            MelvarioWebRequest.ContentType = "application/json"
            MelvarioWebRequest.Method = "POST"
            MelvarioWebRequest.Headers.Add("api-key", MyAlmeviaJson.ApiKey)


            Using dataStream = MelvarioWebRequest.GetRequestStream()
                dataStream.Write(MelvarioRequestByte, 0, MelvarioRequestByte.Length)
                dataStream.Close()

                ' GetResponse throws on an HTTP error status, which sends control to the outer
                ' Catch and replaces the reply with the exception text.
                Using MelvarioResponceData = MelvarioWebRequest.GetResponse().GetResponseStream()
                    Using reader As New StreamReader(MelvarioResponceData)
                        MelvarioResponce = reader.ReadToEnd
                    End Using
                End Using
            End Using
            Dim json As New System.Web.Script.Serialization.JavaScriptSerializer
            Try
                ' A JSON object deserialized as Object comes back as a dictionary, so "status" is
                ' read by key; unparsable replies or a missing key throw into the inner Catch,
                ' which leaves MelvarioResponce holding the raw reply.
                Dim MelvarioStatus = json.Deserialize(Of Object)(MelvarioResponce)
                If MelvarioStatus("status") = "Ok" Then
                    Dim Filename As String = MyAlmeviaJson.FileName
                    ' The request and response are logged only if the named file does not exist
                    ' yet, so an existing log is never overwritten.
                    If Not File.Exists(Filename) Then
                        Dim MyFile As StreamWriter = File.CreateText(Filename)
                        MyFile.WriteLine("request :" & MyAlmeviaJson.MyJson)
                        MyFile.WriteLine("responce :" & MelvarioResponce)
                        MyFile.Flush()
                        MyFile.Close()
                    End If
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' ex.ToString() carries the exception type, message and stack trace, and this is the
            ' text the completion handler later writes to the error file.
            MelvarioResponce = ex.ToString()
        End Try
    End Sub

    Public Sub BgMelvarioAAI_ExportSales_RunWorkerCompleted(ByVal sender As System.Object,
                                              ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs
                                              )
        ' InStr returns 0 when "success" is absent, and with default binary comparison the match
        ' is case-sensitive, so any reply or error text lacking that exact lowercase word is saved
        ' to an error file.
        If InStr(MelvarioResponce, "success") = 0 Then
            Dim Myrandom As New Random
            ' Appending a random non-negative integer after the date lets several errors on the
            ' same day get distinct names; the ERRORS folder must already exist, because
            ' File.CreateText does not create directories.
            Dim ErrorFile As String = My.Application.Info.DirectoryPath & "\ERRORS\MelvarioExportSalesError_" & Format(Date.Today.Date, "yyyMMdd") & CStr(Myrandom.Next) & ".txt"
            If Not File.Exists(ErrorFile) Then
                Dim MyFile As StreamWriter = File.CreateText(ErrorFile)
                MyFile.WriteLine(MelvarioResponce)
                MyFile.Flush()
                MyFile.Close()
            End If
        End If
    End Sub

End Module
