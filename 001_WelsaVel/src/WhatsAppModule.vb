' Sends a WhatsApp message or document over one of several channels picked from setup settings: a
' local HTTP service, the desktop app's URI scheme, a business-API path, or the browser web
' client. SendWhatsAppMessage is the entry point; on its business-API branch it reads an optional
' JSON template descriptor into WabaTemplateClass, calls WhatsAppService and passes that call's
' result to Send_WhatsApp_BusinessApi, which hands a string to the app login service. The private
' region runs the same business-API flow by hand. GetAuthToken_WhatsApp_BusinessApi fetches a
' token, UploadFile posts the file as Base64 under that token, and SendWhatsApp_Document_WABA
' builds the template request and wraps it with the token in FinalSendWABA. The token has to be
' fetched first, because both the upload and the final envelope read its TxnOutcome.
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Web.Script.Serialization
Imports WelsaVel.CompanyModule
Imports WelsaVel.Module1
Imports WavesWhatsApp.Services

Module WhatsAppModule
    ''' <summary>
    ''' JavaScriptSerializer fills this descriptor from the WabaTemplateString JSON, so it needs
    ''' public read/write properties. Its fields start empty, so a key missing from the JSON leaves
    ''' TemplateName as an empty string and Variables as an empty list. Callers test these with
    ''' Length and Count.
    ''' </summary>
    Public Class WabaTemplateClass

        Private _templateName As String = String.Empty

        ''' <summary>
        ''' Order matters here: SendWhatsApp_Document_WABA turns each entry, in list order, into one
        ''' body text parameter wrapped in asterisks.
        ''' </summary>
        Private _variables As New List(Of String)

        Public Property TemplateName() As String
            Get
                Return _templateName
            End Get
            Set(ByVal value As String)
                _templateName = value
            End Set
        End Property

        Public Property Variables() As List(Of String)
            Get
                Return _variables
            End Get
            Set(ByVal value As List(Of String))
                _variables = value
            End Set
        End Property

        Private _header As String = String.Empty
        Public Property TemplateHeader() As String
            Get
                Return _header
            End Get
            Set(ByVal value As String)
                _header = value
            End Set
        End Property

    End Class
    ''' <summary>
    ''' Serializes nothing itself: the caller's already-built string goes to
    ''' appLoginSer1.Send_WhatsApp_Template_BusinessApi. The reply is converted to a string and kept
    ''' only in a local, so callers get no status back from this method.
    ''' </summary>
    Private Sub Send_WhatsApp_BusinessApi(strs As String)
        Dim json As String = String.Empty

        Dim clsApp As New WelsaVel.appLoginSer.appLoginSer1
        json = clsApp.Send_WhatsApp_Template_BusinessApi(strs).ToString()

    End Sub

    ''' <summary>
    ''' Reads the whole file into memory and returns it as Base64, for example a 10-byte file gives
    ''' 16 characters (ceil(10/3) × 4). A missing file returns an empty string. Lengths above
    ''' Int32.MaxValue make CInt throw, and the catch then leaves ef empty.
    ''' </summary>
    Private Function ConvertFileToBase64(ByVal fileName As String) As String

        Dim ef As String = String.Empty
a:
        Try
            If My.Computer.FileSystem.FileExists(fileName) Then
                Using fs As FileStream = New FileStream(fileName, FileMode.Open)
                    ef = Convert.ToBase64String((New BinaryReader(fs)).ReadBytes(CInt(fs.Length)))
                    fs.Close()
                End Using
            End If
        Catch ex As Exception
            ' InStr returns a 1-based position or 0, so any match of that message text restarts
            ' the read from label a. The text is compared literally, so only that exact English
            ' wording triggers the retry. Every other exception falls through and returns whatever
            ' ef holds, normally empty.
            If InStr(ex.Message, "The process cannot access the file") > 0 Then GoTo a
        End Try


        Return ef

    End Function

    ''' <summary>
    ''' Async Sub, so callers cannot await completion or catch failures from the awaited
    ''' business-API call. The branches are tested in order. WhatsAppUsing3PartyApp = "P" wins over
    ''' any WhatsAppUsingWebOrDesktop value, then "D", then "B", and any other value, including
    ''' empty, falls to the web client.
    ''' </summary>
    Public Async Sub SendWhatsAppMessage(ByVal MyMobileno As String, ByVal sms As String, ByVal MyFilename As String, Optional ByVal OnlyFileName As String = "", Optional ByVal TemplateName As String = "", Optional ByVal WabaTemplateString As String = "")

        Dim strurl As String = String.Empty
        Dim msg As String = String.Empty


        msg = String.Empty
        Dim serializer As New JavaScriptSerializer()
        ' A Nothing number becomes empty so the Length checks below cannot throw. A non-empty
        ' number gets the fixed "91" prefix, for example "12345" gives msg = "phone=9112345&",
        ' which the desktop and web branches put in front of the text.
        If MyMobileno Is Nothing Then MyMobileno = String.Empty
        If MyMobileno.Length > 0 Then
            msg = "phone=91" + MyMobileno + "&"
        End If

        strurl = String.Empty

        ' In this branch MyFilename must not be Nothing, because its Length is read directly. sms
        ' and MyFilename go into the query string exactly as given, with no URL encoding, and the
        ' attach variant is used only when a file name is present.
        If setupmodule.Setting.WhatsAppUsing3PartyApp = "P" Then
            If MyMobileno.Length > 0 Then
                If MyFilename.Length > 0 Then
                    strurl = "http://127.0.0.1:8082/send_att?mobile=" + MyMobileno + "&message=" + sms + "&attach=" + MyFilename
                Else
                    strurl = "http://127.0.0.1:8082/send?mobile=" + MyMobileno + "&message=" + sms
                End If

                ' DownloadString blocks until the local service answers, and its reply is
                ' discarded. WebClient exceptions are not caught, so they leave this Async Sub
                ' unhandled.
                Dim wb As New WebClient
                wb.DownloadString(strurl)
            End If

            ' The admin copy goes out whenever SmsJobToAdmin is "Y" and SmsAdminNo is exactly 10
            ' characters, even when MyMobileno was empty and no customer message was sent. It
            ' reuses the same sms and attachment.
            If setupmodule.Setting.SmsJobToAdmin = "Y" Then
                If setupmodule.Setting.SmsAdminNo.Length = 10 Then
                    If MyFilename.Length > 0 Then
                        strurl = "http://127.0.0.1:8082/send_att?mobile=" + setupmodule.Setting.SmsAdminNo + "&message=" + sms + "&attach=" + MyFilename
                    Else
                        strurl = "http://127.0.0.1:8082/send?mobile=" + setupmodule.Setting.SmsAdminNo + "&message=" + sms
                    End If
                    Dim wb As New WebClient
                    wb.DownloadString(strurl)
                End If
            End If


        ElseIf setupmodule.Setting.WhatsAppUsingWebOrDesktop = "D" Then

            ' The URI goes to the shell, which opens whichever app handles the whatsapp scheme.
            ' With an empty number, msg is empty and the query starts directly with "text=".
            strurl = "whatsapp://send" + "?" + msg + "text=" + sms

            Process.Start(strurl)

            Process.Start(strurl)


        ElseIf setupmodule.Setting.WhatsAppUsingWebOrDesktop = "B" Then 'Business Api
#Region "Whatsapp Business Api"

            ' These values, the licence number and the company id are passed to the
            ' WhatsAppService constructor. The service's own handling of them is not visible here.
            Dim MyMyGetId As String = "YOUR_WABA_USER_ID"
            Dim MyMyGetKey As String = "YOUR_WABA_PASSWORD"
            Dim MyLicno As String = CuInfo.licNo
            Dim MyComCode As String = Module1.compid

            Dim res As String = String.Empty

            ' "all_document" is the default template. It is replaced only when the descriptor
            ' deserializes and carries a non-empty TemplateName. Any failure, including an empty
            ' or malformed string, is swallowed and the default stays.
            TemplateName = "all_document"

            Dim MyWabaTemplateClass As New WabaTemplateClass
            Try
                MyWabaTemplateClass = serializer.Deserialize(Of WabaTemplateClass)(WabaTemplateString)
                If MyWabaTemplateClass.TemplateName.Length > 0 Then TemplateName = MyWabaTemplateClass.TemplateName
            Catch ex As Exception

            End Try

            ' sms is not passed on this branch: the message argument is empty and the service gets
            ' the number, MyFilename, the mode "B", the raw descriptor and the chosen template
            ' name.
            Dim re1 = Await New WhatsAppService(MyMyGetId, MyMyGetKey, MyLicno, MyComCode).SendWhatsAppMessageAsync(MyMobileno, "", MyFilename, "B", "", WabaTemplateString, TemplateName)

            ' Whatever string the service returns is passed on unchanged as the payload for the
            ' login-service call.
            Send_WhatsApp_BusinessApi(re1)




#End Region

        Else
            ' This fallback covers every setting value not matched above. For a number "12345" and
            ' sms "Hi", the query becomes phone=9112345&text=Hi, and Process.Start opens it in the
            ' default browser.
            strurl = "https://web.whatsapp.com/send" + "?" + msg + "text=" + sms

            Process.Start(strurl)


        End If


    End Sub


#Region "WhatsApp Business Api"

    'Request Token
    Private Class Request_AuthToken_WABA
        ''' <summary>
        ''' Serialized as the auth POST body, so the JSON keys are exactly the property names userId
        ''' and password.
        ''' </summary>
        Private _userId As String = String.Empty
        Public Property userId() As String
            Get
                Return _userId
            End Get
            Set(ByVal value As String)
                _userId = value
            End Set
        End Property

        Private _password As String = String.Empty
        Public Property password() As String
            Get
                Return _password
            End Get
            Set(ByVal value As String)
                _password = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Filled from the auth response body. A key missing there keeps its default (False or empty),
    ''' and TxnOutcome is what later goes out as the bearer token and as FinalSendWABA.Token.
    ''' </summary>
    Private Class Responce_AuthToken_WABA
        Private _isSuccess As Boolean = False
        Public Property IsSuccess() As Boolean
            Get
                Return _isSuccess
            End Get
            Set(ByVal value As Boolean)
                _isSuccess = value
            End Set
        End Property

        Private _txnOutcome As String = String.Empty
        Public Property TxnOutcome() As String
            Get
                Return _txnOutcome
            End Get
            Set(ByVal value As String)
                _txnOutcome = value
            End Set
        End Property

    End Class


    ''' <summary>
    ''' Message request body. Its defaults set messaging_product "whatsapp", recipient_type
    ''' "individual" and type "interactive", and SendWhatsApp_Document_WABA changes type to
    ''' "template" before serializing.
    ''' </summary>
    Private Class Request_SendInteractiveWhatsApp

        Private _messaging_product As String = "whatsapp"
        Public Property messaging_product() As String
            Get
                Return _messaging_product
            End Get
            Set(ByVal value As String)
                _messaging_product = value
            End Set
        End Property

        Private _recipient_type As String = "individual"
        Public Property recipient_type() As String
            Get
                Return _recipient_type
            End Get
            Set(ByVal value As String)
                _recipient_type = value
            End Set
        End Property
        Private _to As String = String.Empty
        Public Property [to]() As String
            Get
                Return _to
            End Get
            Set(ByVal value As String)
                _to = value
            End Set
        End Property

        Private _type As String = "interactive"
        Public Property type() As String
            Get
                Return _type
            End Get
            Set(ByVal value As String)
                _type = value
            End Set
        End Property
        Private _interective As New myInterective
        ''' <summary>
        ''' The property is Private, and JavaScriptSerializer writes only public members, so the
        ''' interactive block never appears in the JSON. Only template does.
        ''' </summary>
        Private Property interective() As myInterective
            Get
                Return _interective
            End Get
            Set(ByVal value As myInterective)
                _interective = value
            End Set
        End Property


        Private _template As New MyTemplate
        Public Property template() As MyTemplate
            Get
                Return _template
            End Get
            Set(ByVal value As MyTemplate)
                _template = value
            End Set
        End Property


        ''' <summary>
        ''' Describes a list-style interactive message: a text header, body and footer, and an
        ''' action holding a button label and sections of rows. Every nested object is created up
        ''' front, so none of them is ever Nothing.
        ''' </summary>
        Public Class myInterective
            Private _type As String = "list"
            Public Property type() As String
                Get
                    Return _type
                End Get
                Set(ByVal value As String)
                    _type = value
                End Set
            End Property


            Private _header As New MyHeader
            Public Property header() As MyHeader
                Get
                    Return _header
                End Get
                Set(ByVal value As MyHeader)
                    _header = value
                End Set
            End Property

            Private _body As New MyTexts
            Public Property body() As MyTexts
                Get
                    Return _body
                End Get
                Set(ByVal value As MyTexts)
                    _body = value
                End Set
            End Property

            Private _footer As New MyTexts
            Public Property footer() As MyTexts
                Get
                    Return _footer
                End Get
                Set(ByVal value As MyTexts)
                    _footer = value
                End Set
            End Property

            Private _action As New MyAction
            Public Property action() As MyAction
                Get
                    Return _action
                End Get
                Set(ByVal value As MyAction)
                    _action = value
                End Set
            End Property

            Public Class MyHeader
                Private _type As String = "text"
                Public Property type() As String
                    Get
                        Return _type
                    End Get
                    Set(ByVal value As String)
                        _type = value
                    End Set
                End Property


                Private _text As String = String.Empty
                Public Property text() As String
                    Get
                        Return _text
                    End Get
                    Set(ByVal value As String)
                        _text = value
                    End Set
                End Property
            End Class

            Public Class MyTexts
                Private _text As String = String.Empty
                Public Property text() As String
                    Get
                        Return _text
                    End Get
                    Set(ByVal value As String)
                        _text = value
                    End Set
                End Property
            End Class

            Public Class MyAction
                Private _button As String = "BUTTON_TEXT"

                Public Property Button() As String
                    Get
                        Return _button
                    End Get
                    Set(ByVal value As String)
                        _button = value
                    End Set
                End Property

                Private _sections As New List(Of MySections)
                Public Property Sections() As List(Of MySections)
                    Get
                        Return _sections
                    End Get
                    Set(ByVal value As List(Of MySections))
                        _sections = value
                    End Set
                End Property

                Public Class MySections
                    Private _title As String = ""

                    Public Property Title() As String
                        Get
                            Return _title
                        End Get
                        Set(ByVal value As String)
                            _title = value
                        End Set
                    End Property

                    Private _rows As New List(Of myrows)
                    Public Property Rows() As List(Of myrows)
                        Get
                            Return _rows
                        End Get
                        Set(ByVal value As List(Of myrows))
                            _rows = value
                        End Set
                    End Property

                    Public Class myrows
                        Private _id As String = String.Empty
                        Public Property Id() As String
                            Get
                                Return _id
                            End Get
                            Set(ByVal value As String)
                                _id = value
                            End Set
                        End Property

                        Private _title As String = String.Empty
                        Public Property Title() As String
                            Get
                                Return _title
                            End Get
                            Set(ByVal value As String)
                                _title = value
                            End Set
                        End Property

                        Private _description As String = String.Empty
                        Public Property Description() As String
                            Get
                                Return _description
                            End Get
                            Set(ByVal value As String)
                                _description = value
                            End Set
                        End Property

                    End Class

                End Class

            End Class
        End Class

        ''' <summary>
        ''' components is a List(Of Object) so that header (MediaParameters) and body
        ''' (BodyParameters) entries can share one list. The serializer writes each by its runtime
        ''' type, and the order of Add calls is the order in the JSON.
        ''' </summary>
        Public Class MyTemplate
            Private _name As String = String.Empty
            Public Property name() As String
                Get
                    Return _name
                End Get
                Set(ByVal value As String)
                    _name = value
                End Set
            End Property

            Private _language As New MyLanguage
            Public Property language() As MyLanguage
                Get
                    Return _language
                End Get
                Set(ByVal value As MyLanguage)
                    _language = value
                End Set
            End Property

            Private _components As New List(Of Object)
            Public Property components() As List(Of Object)
                Get
                    Return _components
                End Get
                Set(ByVal value As List(Of Object))
                    _components = value
                End Set
            End Property

            Public Class MyLanguage
                ''' <summary>
                ''' Defaults to "en", and SendWhatsApp_Document_WABA sets the same value again
                ''' explicitly.
                ''' </summary>
                Private _code As String = "en"
                Public Property code() As String
                    Get
                        Return _code
                    End Get
                    Set(ByVal value As String)
                        _code = value
                    End Set
                End Property
            End Class

            ''' <summary>
            ''' Header component: type is set to "header" and parameters carries the uploaded
            ''' document reference, if any.
            ''' </summary>
            Public Class MediaParameters
                Private _type As String = String.Empty
                Public Property type() As String
                    Get
                        Return _type
                    End Get
                    Set(ByVal value As String)
                        _type = value
                    End Set
                End Property

                Private _parameters As New List(Of MyParameters)
                Public Property parameters() As List(Of MyParameters)
                    Get
                        Return _parameters
                    End Get
                    Set(ByVal value As List(Of MyParameters))
                        _parameters = value
                    End Set
                End Property

                Public Class MyParameters
                    Private _type As String = String.Empty
                    Public Property type() As String
                        Get
                            Return _type
                        End Get
                        Set(ByVal value As String)
                            _type = value
                        End Set
                    End Property

                    ''' <summary>
                    ''' Created eagerly, so a serialized parameter always has a document object,
                    ''' even before id and Filename are set.
                    ''' </summary>
                    Private _document As New DocumentPara
                    Public Property document() As DocumentPara
                        Get
                            Return _document
                        End Get
                        Set(ByVal value As DocumentPara)
                            _document = value
                        End Set
                    End Property

                    Public Class DocumentPara
                        Private _id As String = String.Empty
                        Public Property id() As String
                            Get
                                Return _id
                            End Get
                            Set(ByVal value As String)
                                _id = value
                            End Set
                        End Property

                        Private _filename As String = String.Empty
                        ''' <summary>
                        ''' Capitalized, so the serialized key is "Filename", unlike the lowercase
                        ''' id beside it.
                        ''' </summary>
                        Public Property Filename() As String
                            Get
                                Return _filename
                            End Get
                            Set(ByVal value As String)
                                _filename = value
                            End Set
                        End Property

                    End Class

                    Public Class ImagePara
                        Private _id As String = String.Empty
                        Public Property id() As String
                            Get
                                Return _id
                            End Get
                            Set(ByVal value As String)
                                _id = value
                            End Set
                        End Property

                    End Class

                End Class

            End Class

            ''' <summary>
            ''' Body component: each parameter is a text value, and the order they are added is the
            ''' order they appear in the JSON array.
            ''' </summary>
            Public Class BodyParameters
                Private _type As String = String.Empty
                Public Property type() As String
                    Get
                        Return _type
                    End Get
                    Set(ByVal value As String)
                        _type = value
                    End Set
                End Property

                Private _parameters As New List(Of MyParameters)
                Public Property parameters() As List(Of MyParameters)
                    Get
                        Return _parameters
                    End Get
                    Set(ByVal value As List(Of MyParameters))
                        _parameters = value
                    End Set
                End Property

                Public Class MyParameters
                    Private _type As String = String.Empty
                    Public Property type() As String
                        Get
                            Return _type
                        End Get
                        Set(ByVal value As String)
                            _type = value
                        End Set
                    End Property

                    Private _text As String = String.Empty
                    Public Property text() As String
                        Get
                            Return _text
                        End Get
                        Set(ByVal value As String)
                            _text = value
                        End Set
                    End Property

                End Class

            End Class

        End Class

    End Class


    ''' <summary>
    ''' Upload body. b64OfMedia holds the entire file as one Base64 string, so the request size
    ''' grows with the file at about 4/3 of its byte count.
    ''' </summary>
    Private Class Request_UploadBase64

        Private _fileName As String = String.Empty
        Public Property fileName() As String
            Get
                Return _fileName
            End Get
            Set(ByVal value As String)
                _fileName = value
            End Set
        End Property

        Private _mimeType As String = String.Empty
        Public Property mimeType() As String
            Get
                Return _mimeType
            End Get
            Set(ByVal value As String)
                _mimeType = value
            End Set
        End Property


        Private _b64OfMedia As String = String.Empty
        Public Property b64OfMedia() As String
            Get
                Return _b64OfMedia
            End Get
            Set(ByVal value As String)
                _b64OfMedia = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Outer envelope handed to the login service. RequestJson holds the message request already
    ''' serialized to a string, so that JSON is nested as an escaped string inside this object's
    ''' JSON.
    ''' </summary>
    Private Class FinalSendWABA

        Private _loginid As String = String.Empty
        Public Property Loginid() As String
            Get
                Return _loginid
            End Get
            Set(ByVal value As String)
                _loginid = value
            End Set
        End Property

        Private _branch As String = String.Empty
        Public Property Branch() As String
            Get
                Return _branch
            End Get
            Set(ByVal value As String)
                _branch = value
            End Set
        End Property

        Private _token As String = String.Empty
        Public Property Token() As String
            Get
                Return _token
            End Get
            Set(ByVal value As String)
                _token = value
            End Set
        End Property

        Private _requestJson As String = String.Empty
        Public Property RequestJson() As String
            Get
                Return _requestJson
            End Get
            Set(ByVal value As String)
                _requestJson = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Returns False only when filepath does not exist. Otherwise it returns True once the envelope
    ''' is handed off, whatever the upload or send outcome. The token is requested before the file
    ''' check, so a missing file still costs one auth call, and auth failures propagate to the
    ''' caller.
    ''' </summary>
    Private Async Function SendWhatsApp_Document_WABA(ByVal MyMobileNo As String, ByVal filename As String, ByVal filepath As String, ByVal WabaTemplateString As String) As Task(Of Boolean)
        Dim re As Boolean = False

        Dim responce_Token As New Responce_AuthToken_WABA
        responce_Token = Await GetAuthToken_WhatsApp_BusinessApi()

        Dim re12 = String.Empty
        If IO.File.Exists(filepath) Then
            re12 = Await UploadFile(filename, filepath, responce_Token)
        Else
            ' Jumps straight to the return with re still False, skipping request building and
            ' sending.
            GoTo End61
        End If
        Dim serializer As New JavaScriptSerializer()
        Dim request_SendDoc As New Request_SendInteractiveWhatsApp
        request_SendDoc.to = MyMobileNo
        request_SendDoc.type = "template"

        Dim TemplateName = "all_document"

        Dim MyWabaTemplateClass As New WabaTemplateClass

        Try
            ' Same rule as in SendWhatsAppMessage: a parse failure or an empty TemplateName keeps
            ' "all_document", and MyWabaTemplateClass may then be the fresh empty instance or
            ' replaced by the parse result.
            MyWabaTemplateClass = serializer.Deserialize(Of WabaTemplateClass)(WabaTemplateString)
            If MyWabaTemplateClass.TemplateName.Length > 0 Then TemplateName = MyWabaTemplateClass.TemplateName
        Catch ex As Exception

        End Try



        request_SendDoc.template.name = TemplateName
        request_SendDoc.template.language.code = "en"


        Dim Mymediaparameters As New Request_SendInteractiveWhatsApp.MyTemplate.MediaParameters
        Mymediaparameters.type = "header"
        Dim MyParameters As New Request_SendInteractiveWhatsApp.MyTemplate.MediaParameters.MyParameters
        MyParameters.type = "document"

        ' The document reference is added only when the upload reply is non-empty and does not
        ' contain "error" (InStr here is case-sensitive). For a reply {"id":"123"}, Deserialize(Of
        ' Object) yields a dictionary and the id becomes "123". A reply without an "id" key throws
        ' here.
        If re12.Length > 0 Then
            If InStr(re12, "error") = 0 Then
                Dim uploadResult = serializer.Deserialize(Of Object)(re12)
                MyParameters.document.id = uploadResult("id")
                MyParameters.document.Filename = filename

                Mymediaparameters.parameters.Add(MyParameters)

            End If
        End If


        ' The header component is added even when the upload gave nothing, in which case its
        ' parameters list is empty.
        request_SendDoc.template.components.Add(Mymediaparameters)

        ' Descriptor variables take priority over the built-in company values. Each is bolded with
        ' asterisks, for example "INV-42" becomes "*INV-42*".
        If MyWabaTemplateClass.Variables.Count > 0 Then

            Dim myBodyParameters_header As New Request_SendInteractiveWhatsApp.MyTemplate.BodyParameters
            myBodyParameters_header.type = "body"

            For Each itm As String In MyWabaTemplateClass.Variables
                Dim MyParameters_Body As New Request_SendInteractiveWhatsApp.MyTemplate.BodyParameters.MyParameters
                MyParameters_Body.type = "text"
                MyParameters_Body.text = "*" + itm + "*"
                myBodyParameters_header.parameters.Add(MyParameters_Body)
            Next


            request_SendDoc.template.components.Add(myBodyParameters_header)

        ElseIf TemplateName = "all_document" Then
            Dim myBodyParameters_header As New Request_SendInteractiveWhatsApp.MyTemplate.BodyParameters
            myBodyParameters_header.type = "body"

            Dim MyParameters_Body As New Request_SendInteractiveWhatsApp.MyTemplate.BodyParameters.MyParameters
            MyParameters_Body.type = "text"
            MyParameters_Body.text = "*" + CompanyModule.compname + "*"
            myBodyParameters_header.parameters.Add(MyParameters_Body)

            'city 
            MyParameters_Body = New Request_SendInteractiveWhatsApp.MyTemplate.BodyParameters.MyParameters
            MyParameters_Body.type = "text"
            MyParameters_Body.text = "*" + Trim(CompanyModule.compcity) + "*"
            myBodyParameters_header.parameters.Add(MyParameters_Body)


            'Mobile 
            MyParameters_Body = New Request_SendInteractiveWhatsApp.MyTemplate.BodyParameters.MyParameters
            MyParameters_Body.type = "text"
            MyParameters_Body.text = CompanyModule.compMobile
            myBodyParameters_header.parameters.Add(MyParameters_Body)


            request_SendDoc.template.components.Add(myBodyParameters_header)
        End If

        serializer = New JavaScriptSerializer()
        ' The full request, including the header and any body component, is serialized here before
        ' it goes into the envelope.
        Dim requestJson As String = serializer.Serialize(request_SendDoc)

        ' Login id comes from the licence number and branch from the company id. The token is the
        ' TxnOutcome from the auth call, empty if that call returned no such key.
        Dim finalsend As New FinalSendWABA With {.Loginid = CuInfo.licNo, .Branch = compid, .Token = responce_Token.TxnOutcome, .RequestJson = requestJson}
        Dim tuji As String = String.Empty

        Dim strs As String
        strs = serializer.Serialize(finalsend)

        Dim clsApp As New WelsaVel.appLoginSer.appLoginSer1
        ' Hands off the serialized envelope. re is then set True without looking at any result,
        ' since Send_WhatsApp_BusinessApi returns nothing.
        WhatsAppModule.Send_WhatsApp_BusinessApi(strs)
        re = True
End61:
        Return re

    End Function

    ''' <summary>
    ''' Posts the userId/password JSON to the auth endpoint and deserializes the reply into
    ''' Responce_AuthToken_WABA. The HTTP status is not checked, and the body is parsed either way.
    ''' There is no catch, so network or parse errors reach the awaiting caller. A new HttpClient is
    ''' created on each call.
    ''' </summary>
    Private Async Function GetAuthToken_WhatsApp_BusinessApi() As Task(Of Responce_AuthToken_WABA)

        Dim response = New Responce_AuthToken_WABA

        Dim request_Token As New Request_AuthToken_WABA With {.userId = "YOUR_WABA_USER_ID", .password = "YOUR_WABA_PASSWORD"}
        Dim AuthenurlWABA As String = "https://messagingapi.charteredinfo.com/AuthTokenV1/AuthToken"

        ''#Define request data
        Dim serializer As New JavaScriptSerializer()
        Dim requestTokenJson As String = serializer.Serialize(request_Token)

        ''#Create a StringContent object with the request data
        Dim content As StringContent = New StringContent(requestTokenJson, System.Text.Encoding.UTF8, "application/json")

        ''#Send the POST request
        Dim response_GetToken As HttpResponseMessage = Await (New System.Net.Http.HttpClient()).PostAsync(AuthenurlWABA, content)

        ' The Using block disposes the response once its body has been read and parsed.
        Using response_GetToken
            ' ''#Read the response as a string
            Dim result As String = Await response_GetToken.Content.ReadAsStringAsync()
            ' ''#Do something with the result
            response = serializer.Deserialize(Of Responce_AuthToken_WABA)(result)
        End Using

        Return response
    End Function


    ''' <summary>
    ''' Returns the raw reply body of the upload, or an empty string if anything in the try fails.
    ''' The caller reads an empty string as "no document". The MIME type is always
    ''' "application/pdf", whatever the file is.
    ''' </summary>
    Private Async Function UploadFile(ByVal filename As String, ByVal filepath As String, token As Responce_AuthToken_WABA) As Task(Of String)

        Dim Responce As String = String.Empty

        Dim serializer As New JavaScriptSerializer()
        Dim requestTokenJson As String = String.Empty
        Dim FileUploadRequest As New Request_UploadBase64
        FileUploadRequest.fileName = filename
        FileUploadRequest.mimeType = ("application/pdf")
        ' Base64 conversion runs before the try. ConvertFileToBase64 handles its own errors, and a
        ' missing file gives an empty b64OfMedia that is still posted.
        FileUploadRequest.b64OfMedia = ConvertFileToBase64(filepath)
        requestTokenJson = serializer.Serialize(FileUploadRequest)
        Try
            Dim ResponceString As String = String.Empty

            Dim uploadUrl As String = "https://messagingapi.charteredinfo.com/v19.0/YOUR_PHONE_NUMBER_ID/media/UploadB64"
            Dim client As New HttpClient
            ' The header is added to this client's defaults, so it applies only to this one
            ' request. An empty TxnOutcome still sends "Bearer " with nothing after it.
            client.DefaultRequestHeaders.Add("Authorization", "Bearer " & token.TxnOutcome)
            Dim response As HttpResponseMessage = Await client.PostAsync(uploadUrl, New StringContent(requestTokenJson, Encoding.UTF8, "application/json"))

            Using response

                ' The body is returned whatever the status code, so an error reply reaches the
                ' caller, where the "error" substring check decides whether it is used.
                ResponceString = Await response.Content.ReadAsStringAsync()
                Responce = ResponceString


            End Using


        Catch ex As Exception

        End Try


        Return Responce
    End Function

#End Region

End Module
