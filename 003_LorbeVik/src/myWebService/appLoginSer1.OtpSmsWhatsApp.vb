' Wraps a set of remote SOAP operations as methods on a client proxy, all built alike: a blocking
' function passes its arguments, in signature order, to Invoke and casts the first returned
' element to its return type. Each operation also has two Async subs; the shorter forwards Nothing
' as userState, and the longer creates a per-operation callback delegate on first use and hands it
' to InvokeAsync. On completion a private handler unwraps InvokeCompletedEventArgs and raises that
' operation's typed Completed event. Handlers must be attached before the call finishes, since an
' unheard result is dropped.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Document/literal with wrapped parameters: the request body is one element named after
        ''' this method, in the request namespace, with one child element per parameter, each named
        ''' after that parameter. The reply is read from the response namespace, and the first
        ''' attribute argument is sent as the SOAPAction header. Renaming the method or a parameter
        ''' therefore changes what goes over the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/KOTPSendNorriReloLD", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function KOTPSendNorriReloLD(ByVal mobileno As String, ByVal kot As String, ByVal dat As String) As String
            ' Invoke finds this method's SOAP metadata by the name given here, so the string must
            ' match the method's own name exactly. The array must hold the arguments in signature
            ' order, since the serializer pairs values with parameters by position. The call
            ' blocks until the reply arrives and throws on a SOAP fault, a transport error or a
            ' timeout.
            Dim results() As Object = Me.Invoke("KOTPSendNorriReloLD", New Object() {mobileno, kot, dat})
            ' With no ByRef parameters, the result array holds only the return value. If the reply
            ' element is empty or nil, that value is Nothing, and so is the returned string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Still runs asynchronously, but with Nothing as userState the Completed handler cannot
        ''' tell two outstanding calls to this operation apart.
        ''' </summary>
        Public Overloads Sub KOTPSendNorriReloLDAsync(ByVal mobileno As String, ByVal kot As String, ByVal dat As String)
            Me.KOTPSendNorriReloLDAsync(mobileno, kot, dat, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once; the outcome arrives only through the KOTPSendNorriReloLDCompleted
        ''' event. userState comes back unchanged in the event arguments, and CancelAsync on the
        ''' base class uses it to pick the call to cancel.
        ''' </summary>
        Public Overloads Sub KOTPSendNorriReloLDAsync(ByVal mobileno As String, ByVal kot As String, ByVal dat As String, ByVal userState As Object)
            ' The delegate is created on the first asynchronous call and reused by every later
            ' one. Each operation therefore keeps a single callback instance on this proxy instead
            ' of allocating one per call.
            If (Me.KOTPSendNorriReloLDOperationCompleted Is Nothing) Then
                Me.KOTPSendNorriReloLDOperationCompleted = AddressOf Me.OnKOTPSendNorriReloLDOperationCompleted
            End If
            ' Uses the same operation name and argument order as the blocking call, so both paths
            ' send the same request. InvokeAsync raises the callback through the synchronization
            ' context current when this sub runs, so on a UI thread the Completed event comes back
            ' on that thread.
            Me.InvokeAsync("KOTPSendNorriReloLD", New Object() {mobileno, kot, dat}, Me.KOTPSendNorriReloLDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback given to InvokeAsync. The base class passes the InvokeCompletedEventArgs it
        ''' built for the finished call as arg.
        ''' </summary>
        Private Sub OnKOTPSendNorriReloLDOperationCompleted(ByVal arg As Object)
            ' The hidden backing field that VB creates for the event (event name plus Event) is
            ' Nothing when no handler is attached. In that case the result, any error and the
            ' cancel flag are discarded without notice.
            If (Not (Me.KOTPSendNorriReloLDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies all four parts of the base arguments into the operation-specific type.
                ' After a failure Error is set, and after CancelAsync Cancelled is True, so
                ' handlers should check both before using the result.
                RaiseEvent KOTPSendNorriReloLDCompleted(Me, New KOTPSendNorriReloLDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single parameter, so the request element carries one child named myjson that
        ''' holds the whole payload as text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/WOTPSendNorriRel", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WOTPSendNorriRel(ByVal myjson As String) As String
            ' The payload string is sent as it is. Whatever structure it has is built by the
            ' caller and parsed by the server, and nothing here checks it.
            Dim results() As Object = Me.Invoke("WOTPSendNorriRel", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub WOTPSendNorriRelAsync(ByVal myjson As String)
            Me.WOTPSendNorriRelAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses its own delegate field and handler. Replies to this operation therefore reach only
        ''' WOTPSendNorriRelCompleted, never another operation's event.
        ''' </summary>
        Public Overloads Sub WOTPSendNorriRelAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.WOTPSendNorriRelOperationCompleted Is Nothing) Then
                Me.WOTPSendNorriRelOperationCompleted = AddressOf Me.OnWOTPSendNorriRelOperationCompleted
            End If
            Me.InvokeAsync("WOTPSendNorriRel", New Object() {myjson}, Me.WOTPSendNorriRelOperationCompleted, userState)
        End Sub
        
        Private Sub OnWOTPSendNorriRelOperationCompleted(ByVal arg As Object)
            If (Not (Me.WOTPSendNorriRelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only subscribers to WOTPSendNorriRelCompleted are called. An error from this
                ' request does not surface anywhere else.
                RaiseEvent WOTPSendNorriRelCompleted(Me, New WOTPSendNorriRelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The blocking form holds the calling thread until the server replies or the proxy's
        ''' Timeout elapses. On a UI thread that freezes the interface, which the Async pair below
        ''' avoids.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/WOTPVerifyDevice", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WOTPVerifyDevice(ByVal myjson As String) As String
            Dim results() As Object = Me.Invoke("WOTPVerifyDevice", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub WOTPVerifyDeviceAsync(ByVal myjson As String)
            Me.WOTPVerifyDeviceAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' For example, calling with userState "first" and then with "second" before either
        ''' finishes lets the handler match each reply by checking e.UserState.
        ''' </summary>
        Public Overloads Sub WOTPVerifyDeviceAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.WOTPVerifyDeviceOperationCompleted Is Nothing) Then
                Me.WOTPVerifyDeviceOperationCompleted = AddressOf Me.OnWOTPVerifyDeviceOperationCompleted
            End If
            Me.InvokeAsync("WOTPVerifyDevice", New Object() {myjson}, Me.WOTPVerifyDeviceOperationCompleted, userState)
        End Sub
        
        Private Sub OnWOTPVerifyDeviceOperationCompleted(ByVal arg As Object)
            If (Not (Me.WOTPVerifyDeviceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed through as the array the base class received, so the async
                ' path reads the same first element that the blocking path casts.
                RaiseEvent WOTPVerifyDeviceCompleted(Me, New WOTPVerifyDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A separate operation from SendNorriRelMessage. This one takes all its data in one
        ''' string, while the other takes seven separate arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SmsSendNorriRel", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SmsSendNorriRel(ByVal myjson As String) As String
            ' Only the string itself is serialized, so the request element has one child however
            ' much data the caller packs into it.
            Dim results() As Object = Me.Invoke("SmsSendNorriRel", New Object() {myjson})
            ' A failed server-side send can only come back as text in this string, or as an
            ' exception if the server raises a SOAP fault. The client does not inspect the text.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SmsSendNorriRelAsync(ByVal myjson As String)
            Me.SmsSendNorriRelAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' The two overloads differ only in userState. The shorter one calls this one, so all setup
        ''' for the operation happens here.
        ''' </summary>
        Public Overloads Sub SmsSendNorriRelAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.SmsSendNorriRelOperationCompleted Is Nothing) Then
                Me.SmsSendNorriRelOperationCompleted = AddressOf Me.OnSmsSendNorriRelOperationCompleted
            End If
            Me.InvokeAsync("SmsSendNorriRel", New Object() {myjson}, Me.SmsSendNorriRelOperationCompleted, userState)
        End Sub
        
        Private Sub OnSmsSendNorriRelOperationCompleted(ByVal arg As Object)
            If (Not (Me.SmsSendNorriRelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised once per completed call, whether it succeeded, failed or was cancelled.
                RaiseEvent SmsSendNorriRelCompleted(Me, New SmsSendNorriRelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CreditBillOTP_Send and CreditBillOTP_Varify keep no OTP state on the client. Whatever
        ''' links a send to its later check must travel inside the two myjson strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/CreditBillOTP_Send", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreditBillOTP_Send(ByVal myjson As String) As String
            ' A blocking send, so the caller does not continue until the server has answered.
            Dim results() As Object = Me.Invoke("CreditBillOTP_Send", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreditBillOTP_SendAsync(ByVal myjson As String)
            Me.CreditBillOTP_SendAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub CreditBillOTP_SendAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.CreditBillOTP_SendOperationCompleted Is Nothing) Then
                Me.CreditBillOTP_SendOperationCompleted = AddressOf Me.OnCreditBillOTP_SendOperationCompleted
            End If
            Me.InvokeAsync("CreditBillOTP_Send", New Object() {myjson}, Me.CreditBillOTP_SendOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreditBillOTP_SendOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreditBillOTP_SendCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreditBillOTP_SendCompleted(Me, New CreditBillOTP_SendCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The method name, spelling included, becomes both the request element name and the lookup
        ''' key for Invoke. Renaming it changes the operation the server is asked for.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/CreditBillOTP_Varify", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreditBillOTP_Varify(ByVal myjson As String) As String
            ' The name string must stay identical to the method name above, or Invoke cannot find
            ' the method's metadata.
            Dim results() As Object = Me.Invoke("CreditBillOTP_Varify", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreditBillOTP_VarifyAsync(ByVal myjson As String)
            Me.CreditBillOTP_VarifyAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy delegate setup. A verify call and a send call can be in flight together
        ''' because each uses its own field and event.
        ''' </summary>
        Public Overloads Sub CreditBillOTP_VarifyAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.CreditBillOTP_VarifyOperationCompleted Is Nothing) Then
                Me.CreditBillOTP_VarifyOperationCompleted = AddressOf Me.OnCreditBillOTP_VarifyOperationCompleted
            End If
            Me.InvokeAsync("CreditBillOTP_Varify", New Object() {myjson}, Me.CreditBillOTP_VarifyOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreditBillOTP_VarifyOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreditBillOTP_VarifyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreditBillOTP_VarifyCompleted(Me, New CreditBillOTP_VarifyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Underscores in the method name are kept as they are in the request element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Set_WavesMacAdd", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Set_WavesMacAdd(ByVal myjson As String) As String
            Dim results() As Object = Me.Invoke("Set_WavesMacAdd", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Set_WavesMacAddAsync(ByVal myjson As String)
            Me.Set_WavesMacAddAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Like the other operations, the callback field is set only when it is still Nothing, so
        ''' the first assignment sticks for the life of the proxy.
        ''' </summary>
        Public Overloads Sub Set_WavesMacAddAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.Set_WavesMacAddOperationCompleted Is Nothing) Then
                Me.Set_WavesMacAddOperationCompleted = AddressOf Me.OnSet_WavesMacAddOperationCompleted
            End If
            Me.InvokeAsync("Set_WavesMacAdd", New Object() {myjson}, Me.Set_WavesMacAddOperationCompleted, userState)
        End Sub
        
        Private Sub OnSet_WavesMacAddOperationCompleted(ByVal arg As Object)
            If (Not (Me.Set_WavesMacAddCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Set_WavesMacAddCompleted(Me, New Set_WavesMacAddCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike every other operation here, the reply is deserialized into TaskOfString, not
        ''' String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Send_WhatsApp_Template_BusinessApi", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Send_WhatsApp_Template_BusinessApi(ByVal myjson As String) As TaskOfString
            Dim results() As Object = Me.Invoke("Send_WhatsApp_Template_BusinessApi", New Object() {myjson})
            ' results(0) is cast to TaskOfString, so callers get that object back and cannot treat
            ' the reply as plain text.
            Return CType(results(0),TaskOfString)
        End Function
        
        Public Overloads Sub Send_WhatsApp_Template_BusinessApiAsync(ByVal myjson As String)
            Me.Send_WhatsApp_Template_BusinessApiAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub Send_WhatsApp_Template_BusinessApiAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.Send_WhatsApp_Template_BusinessApiOperationCompleted Is Nothing) Then
                Me.Send_WhatsApp_Template_BusinessApiOperationCompleted = AddressOf Me.OnSend_WhatsApp_Template_BusinessApiOperationCompleted
            End If
            ' The async form runs the same request; its reply reaches handlers through the event
            ' arguments rather than as a return value.
            Me.InvokeAsync("Send_WhatsApp_Template_BusinessApi", New Object() {myjson}, Me.Send_WhatsApp_Template_BusinessApiOperationCompleted, userState)
        End Sub
        
        Private Sub OnSend_WhatsApp_Template_BusinessApiOperationCompleted(ByVal arg As Object)
            If (Not (Me.Send_WhatsApp_Template_BusinessApiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments receive the same Results array, so the async reply also
                ' holds a TaskOfString in its first element.
                RaiseEvent Send_WhatsApp_Template_BusinessApiCompleted(Me, New Send_WhatsApp_Template_BusinessApiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter is named strs, so the request child element is named strs, not myjson as
        ''' in most of the other operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetWhatsAppApi_Balance", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWhatsAppApi_Balance(ByVal strs As String) As String
            ' Sent as the only element of the array. The returned text is passed back to the
            ' caller unchanged.
            Dim results() As Object = Me.Invoke("GetWhatsAppApi_Balance", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetWhatsAppApi_BalanceAsync(ByVal strs As String)
            Me.GetWhatsAppApi_BalanceAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetWhatsAppApi_BalanceAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetWhatsAppApi_BalanceOperationCompleted Is Nothing) Then
                Me.GetWhatsAppApi_BalanceOperationCompleted = AddressOf Me.OnGetWhatsAppApi_BalanceOperationCompleted
            End If
            ' The request is identical to the blocking one; only the way the reply is delivered
            ' differs.
            Me.InvokeAsync("GetWhatsAppApi_Balance", New Object() {strs}, Me.GetWhatsAppApi_BalanceOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWhatsAppApi_BalanceOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWhatsAppApi_BalanceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWhatsAppApi_BalanceCompleted(Me, New GetWhatsAppApi_BalanceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forms a pair with GetOTPStatusNorriRel below. The two calls share no state on the
        ''' client, and each is a separate request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SetOTPStatusNorriRel", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetOTPStatusNorriRel(ByVal myjson As String) As String
            ' A blocking call that returns only after the server has answered. The result is the
            ' server's reply string, cast without any checks.
            Dim results() As Object = Me.Invoke("SetOTPStatusNorriRel", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SetOTPStatusNorriRelAsync(ByVal myjson As String)
            Me.SetOTPStatusNorriRelAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub SetOTPStatusNorriRelAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.SetOTPStatusNorriRelOperationCompleted Is Nothing) Then
                Me.SetOTPStatusNorriRelOperationCompleted = AddressOf Me.OnSetOTPStatusNorriRelOperationCompleted
            End If
            ' Started this way, a Set does not wait for the server. A Get issued right after it
            ' may be answered first, so chain the Get from the SetOTPStatusNorriRelCompleted
            ' handler when order matters.
            Me.InvokeAsync("SetOTPStatusNorriRel", New Object() {myjson}, Me.SetOTPStatusNorriRelOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetOTPStatusNorriRelOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetOTPStatusNorriRelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetOTPStatusNorriRelCompleted(Me, New SetOTPStatusNorriRelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetOTPStatusNorriRel", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetOTPStatusNorriRel(ByVal myjson As String) As String
            ' Independent of any earlier Set on the client side; the proxy caches nothing between
            ' the two.
            Dim results() As Object = Me.Invoke("GetOTPStatusNorriRel", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetOTPStatusNorriRelAsync(ByVal myjson As String)
            Me.GetOTPStatusNorriRelAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub GetOTPStatusNorriRelAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.GetOTPStatusNorriRelOperationCompleted Is Nothing) Then
                Me.GetOTPStatusNorriRelOperationCompleted = AddressOf Me.OnGetOTPStatusNorriRelOperationCompleted
            End If
            Me.InvokeAsync("GetOTPStatusNorriRel", New Object() {myjson}, Me.GetOTPStatusNorriRelOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetOTPStatusNorriRelOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetOTPStatusNorriRelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' This is the only place where the async Get result becomes visible to callers.
                RaiseEvent GetOTPStatusNorriRelCompleted(Me, New GetOTPStatusNorriRelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes two arguments, where KOTPSendNorriReloLD takes a third, dat. The two are
        ''' distinct operations on the server, so one cannot stand in for the other.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/KOTPSendWaves", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function KOTPSendWaves(ByVal mobileno As String, ByVal kot As String) As String
            ' Sends two child elements, mobileno then kot, in that order.
            Dim results() As Object = Me.Invoke("KOTPSendWaves", New Object() {mobileno, kot})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards to the three-argument overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub KOTPSendWavesAsync(ByVal mobileno As String, ByVal kot As String)
            Me.KOTPSendWavesAsync(mobileno, kot, Nothing)
        End Sub
        
        Public Overloads Sub KOTPSendWavesAsync(ByVal mobileno As String, ByVal kot As String, ByVal userState As Object)
            If (Me.KOTPSendWavesOperationCompleted Is Nothing) Then
                Me.KOTPSendWavesOperationCompleted = AddressOf Me.OnKOTPSendWavesOperationCompleted
            End If
            ' The array has two entries here, matching the two-parameter signature exactly; a
            ' missing or extra entry would break serialization.
            Me.InvokeAsync("KOTPSendWaves", New Object() {mobileno, kot}, Me.KOTPSendWavesOperationCompleted, userState)
        End Sub
        
        Private Sub OnKOTPSendWavesOperationCompleted(ByVal arg As Object)
            If (Not (Me.KOTPSendWavesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent KOTPSendWavesCompleted(Me, New KOTPSendWavesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SetDeviceFcmId", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetDeviceFcmId(ByVal myjson As String) As String
            ' Single-string operation; the reply is returned as text for the caller to interpret.
            Dim results() As Object = Me.Invoke("SetDeviceFcmId", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SetDeviceFcmIdAsync(ByVal myjson As String)
            Me.SetDeviceFcmIdAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub SetDeviceFcmIdAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.SetDeviceFcmIdOperationCompleted Is Nothing) Then
                Me.SetDeviceFcmIdOperationCompleted = AddressOf Me.OnSetDeviceFcmIdOperationCompleted
            End If
            ' Fire-and-forget unless SetDeviceFcmIdCompleted has a handler. Without one, even a
            ' failed registration is silently dropped.
            Me.InvokeAsync("SetDeviceFcmId", New Object() {myjson}, Me.SetDeviceFcmIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetDeviceFcmIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetDeviceFcmIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetDeviceFcmIdCompleted(Me, New SetDeviceFcmIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SetVersionCode", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetVersionCode(ByVal myjson As String) As String
            ' Same pattern: one string out, one string back, with no checks on the client.
            Dim results() As Object = Me.Invoke("SetVersionCode", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SetVersionCodeAsync(ByVal myjson As String)
            Me.SetVersionCodeAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub SetVersionCodeAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.SetVersionCodeOperationCompleted Is Nothing) Then
                Me.SetVersionCodeOperationCompleted = AddressOf Me.OnSetVersionCodeOperationCompleted
            End If
            Me.InvokeAsync("SetVersionCode", New Object() {myjson}, Me.SetVersionCodeOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetVersionCodeOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetVersionCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with the reply, error, cancel flag and userState of the finished
                ' SetVersionCode call.
                RaiseEvent SetVersionCodeCompleted(Me, New SetVersionCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/ForgotSendWaves", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ForgotSendWaves(ByVal mobileno As String, ByVal loginid As String, ByVal branch As String, ByVal userid As String, ByVal typ As String) As String
            ' The array keeps the order mobileno, loginid, branch, userid, typ. Swapping two
            ' entries sends each value under the other's element name, and the client reports no
            ' error.
            Dim results() As Object = Me.Invoke("ForgotSendWaves", New Object() {mobileno, loginid, branch, userid, typ})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ForgotSendWavesAsync(ByVal mobileno As String, ByVal loginid As String, ByVal branch As String, ByVal userid As String, ByVal typ As String)
            Me.ForgotSendWavesAsync(mobileno, loginid, branch, userid, typ, Nothing)
        End Sub
        
        Public Overloads Sub ForgotSendWavesAsync(ByVal mobileno As String, ByVal loginid As String, ByVal branch As String, ByVal userid As String, ByVal typ As String, ByVal userState As Object)
            If (Me.ForgotSendWavesOperationCompleted Is Nothing) Then
                Me.ForgotSendWavesOperationCompleted = AddressOf Me.OnForgotSendWavesOperationCompleted
            End If
            ' The same five values in the same order as the blocking call, so both paths build an
            ' identical request.
            Me.InvokeAsync("ForgotSendWaves", New Object() {mobileno, loginid, branch, userid, typ}, Me.ForgotSendWavesOperationCompleted, userState)
        End Sub
        
        Private Sub OnForgotSendWavesOperationCompleted(ByVal arg As Object)
            If (Not (Me.ForgotSendWavesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ForgotSendWavesCompleted(Me, New ForgotSendWavesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SendNorriRelMessage", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendNorriRelMessage(ByVal mobileno As String, ByVal mssg As String, ByVal usname As String, ByVal uspass As String, ByVal ussender As String, ByVal isunicode As String, ByVal usserver As String) As String
            ' All seven values are plain strings, isunicode included, so the client does no
            ' conversion and the server receives exactly the text the caller gives.
            Dim results() As Object = Me.Invoke("SendNorriRelMessage", New Object() {mobileno, mssg, usname, uspass, ussender, isunicode, usserver})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SendNorriRelMessageAsync(ByVal mobileno As String, ByVal mssg As String, ByVal usname As String, ByVal uspass As String, ByVal ussender As String, ByVal isunicode As String, ByVal usserver As String)
            ' Passes every argument through unchanged and adds Nothing as userState.
            Me.SendNorriRelMessageAsync(mobileno, mssg, usname, uspass, ussender, isunicode, usserver, Nothing)
        End Sub
        
        Public Overloads Sub SendNorriRelMessageAsync(ByVal mobileno As String, ByVal mssg As String, ByVal usname As String, ByVal uspass As String, ByVal ussender As String, ByVal isunicode As String, ByVal usserver As String, ByVal userState As Object)
            ' As with every other operation, the callback delegate is created on first use and
            ' reused afterwards.
            If (Me.SendNorriRelMessageOperationCompleted Is Nothing) Then
                Me.SendNorriRelMessageOperationCompleted = AddressOf Me.OnSendNorriRelMessageOperationCompleted
            End If
            ' The seven values go into the array in signature order, exactly as in the blocking
            ' call, so the server sees the same request either way.
            Me.InvokeAsync("SendNorriRelMessage", New Object() {mobileno, mssg, usname, uspass, ussender, isunicode, usserver}, Me.SendNorriRelMessageOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
