Imports System.IO
Imports System.Net.Http
Imports System.Text
Imports System.Web.Script.Serialization

Namespace Global.WavesWhatsApp.Services

    ''' <summary>
    ''' Sends a document over the WhatsApp Business API, the way WhatsAppModule does it: logs in to the messaging API with
    ''' the account id and key, uploads the file as Base64, builds the template message (a document header and the template's
    ''' body variables) and returns it wrapped for the licence service (Loginid, Branch, Token, RequestJson), which
    ''' WhatsAppModule hands on to appLoginSer1.
    ''' </summary>
    Public Class WhatsAppService
        Private Const ApiBase As String = "https://messagingapi.charteredinfo.com"
        Private ReadOnly accountId As String
        Private ReadOnly accountKey As String
        Private ReadOnly licNo As String
        Private ReadOnly comCode As String

        Public Sub New(accountId As String, accountKey As String, licNo As String, comCode As String)
            Me.accountId = accountId
            Me.accountKey = accountKey
            Me.licNo = licNo
            Me.comCode = comCode
        End Sub

        ''' <summary>
        ''' mode "B" is the Business API, the only channel of this service. templateJson may name the template
        ''' (TemplateName) and give the body's values (Variables, each sent in bold); without them the body is the
        ''' message text when there is one. headerText, when given, goes as a text header instead of the document.
        ''' </summary>
        Public Async Function SendWhatsAppMessageAsync(mobile As String, message As String, fileName As String, mode As String,
                                                       headerText As String, templateJson As String, templateName As String) As Task(Of String)
            If mode <> "B" Then Throw New ArgumentException("Only the Business API (""B"") is sent by this service.", NameOf(mode))
            Dim serializer As New JavaScriptSerializer()

            Dim name = templateName
            Dim variables As New List(Of String)
            If Not String.IsNullOrEmpty(templateJson) Then
                Dim tpl = serializer.Deserialize(Of Dictionary(Of String, Object))(templateJson)
                If tpl IsNot Nothing Then
                    If tpl.ContainsKey("TemplateName") AndAlso CStr(tpl("TemplateName") & "") <> "" Then name = CStr(tpl("TemplateName"))
                    If tpl.ContainsKey("Variables") AndAlso TypeOf tpl("Variables") Is IEnumerable Then
                        For Each v In DirectCast(tpl("Variables"), IEnumerable)
                            variables.Add(CStr(v))
                        Next
                    End If
                End If
            End If

            Dim token = Await GetTokenAsync(serializer)

            Dim components As New List(Of Object)
            If Not String.IsNullOrEmpty(headerText) Then
                components.Add(New Dictionary(Of String, Object) From {{"type", "header"},
                    {"parameters", New List(Of Object) From {New Dictionary(Of String, Object) From {{"type", "text"}, {"text", headerText}}}}})
            ElseIf Not String.IsNullOrEmpty(fileName) AndAlso File.Exists(fileName) Then
                Dim mediaId = Await UploadAsync(serializer, token, fileName)
                Dim parameters As New List(Of Object)
                If mediaId <> "" Then
                    parameters.Add(New Dictionary(Of String, Object) From {{"type", "document"},
                        {"document", New Dictionary(Of String, Object) From {{"id", mediaId}, {"Filename", Path.GetFileName(fileName)}}}})
                End If
                components.Add(New Dictionary(Of String, Object) From {{"type", "header"}, {"parameters", parameters}})
            End If

            Dim body As New List(Of Object)
            If variables.Count > 0 Then
                For Each v In variables
                    body.Add(New Dictionary(Of String, Object) From {{"type", "text"}, {"text", "*" & v & "*"}})
                Next
            ElseIf Not String.IsNullOrEmpty(message) Then
                body.Add(New Dictionary(Of String, Object) From {{"type", "text"}, {"text", message}})
            End If
            If body.Count > 0 Then components.Add(New Dictionary(Of String, Object) From {{"type", "body"}, {"parameters", body}})

            Dim request As New Dictionary(Of String, Object) From {
                {"messaging_product", "whatsapp"}, {"recipient_type", "individual"}, {"to", mobile}, {"type", "template"},
                {"template", New Dictionary(Of String, Object) From {
                    {"name", name}, {"language", New Dictionary(Of String, Object) From {{"code", "en"}}}, {"components", components}}}}

            Dim envelope As New Dictionary(Of String, Object) From {
                {"Loginid", licNo}, {"Branch", comCode}, {"Token", token}, {"RequestJson", serializer.Serialize(request)}}
            Return serializer.Serialize(envelope)
        End Function

        ''' <summary>The token (the answer's TxnOutcome) for the account; a refused login gives an empty token.</summary>
        Private Async Function GetTokenAsync(serializer As JavaScriptSerializer) As Task(Of String)
            Dim json = serializer.Serialize(New Dictionary(Of String, Object) From {{"userId", accountId}, {"password", accountKey}})
            Using client As New HttpClient()
                Using response = Await client.PostAsync(ApiBase & "/AuthTokenV1/AuthToken", New StringContent(json, Encoding.UTF8, "application/json"))
                    Dim answer = serializer.Deserialize(Of Dictionary(Of String, Object))(Await response.Content.ReadAsStringAsync())
                    If answer Is Nothing OrElse Not answer.ContainsKey("IsSuccess") OrElse Not CBool(answer("IsSuccess")) Then Return ""
                    Return CStr(answer("TxnOutcome") & "")
                End Using
            End Using
        End Function

        ''' <summary>Uploads the file (as a PDF) and returns its media id, or "" when the upload is refused.</summary>
        Private Async Function UploadAsync(serializer As JavaScriptSerializer, token As String, fileName As String) As Task(Of String)
            Dim json = serializer.Serialize(New Dictionary(Of String, Object) From {
                {"fileName", Path.GetFileName(fileName)}, {"mimeType", "application/pdf"}, {"b64OfMedia", Convert.ToBase64String(File.ReadAllBytes(fileName))}})
            Using client As New HttpClient()
                client.DefaultRequestHeaders.Add("Authorization", "Bearer " & token)
                Using response = Await client.PostAsync(ApiBase & "/v19.0/YOUR_PHONE_NUMBER_ID/media/UploadB64", New StringContent(json, Encoding.UTF8, "application/json"))
                    Dim text = Await response.Content.ReadAsStringAsync()
                    If Not response.IsSuccessStatusCode OrElse text.Contains("error") Then Return ""
                    Dim answer = serializer.Deserialize(Of Dictionary(Of String, Object))(text)
                    Return If(answer IsNot Nothing AndAlso answer.ContainsKey("id"), CStr(answer("id")), "")
                End Using
            End Using
        End Function
    End Class

End Namespace
