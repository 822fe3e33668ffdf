' Calls a remote SOAP web service over HTTP, and exposes each remote operation both as a blocking
' function and as a pair of event-based asynchronous overloads. A blocking call passes the
' operation name and an argument array to the inherited Invoke. Invoke serializes them as a
' wrapped document-literal request and returns the decoded reply as an object array whose first
' item is cast to the declared return type. An async call creates that operation's completion
' callback on first use and passes it to InvokeAsync with an optional caller token. That callback
' wraps the framework's completion data in a typed args object and raises the operation's
' Completed event. For each operation, the Invoke string, the callback field, the On...Completed
' handler and the Completed event all hang together by name, so renaming one piece means renaming
' all of them.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Binds the function as document-literal with wrapped parameters. The request body is one
        ''' element named after the operation, in the request namespace, with one child element per
        ''' argument, and the first attribute argument is sent as the SOAPAction header. If the
        ''' action or the namespaces change on one side only, the server rejects or misroutes the
        ''' call. Every operation here uses the same namespace pair, so moving the namespace means
        ''' editing every attribute.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetWhatsAppApi_Balance", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWhatsAppApi_Balance(ByVal strs As String) As String
            ' Invoke looks up this class's method by the name given and serializes the array
            ' against that method's parameter list. The string must therefore equal the function
            ' name, and the array must list the arguments in declaration order. The call blocks
            ' until the reply arrives. A SOAP fault surfaces as a SoapException and a transport
            ' failure as a WebException; neither is caught here.
            Dim results() As Object = Me.Invoke("GetWhatsAppApi_Balance", New Object() {strs})
            ' The reply array holds the return value at index 0. When the reply has no value,
            ' CType on Nothing gives Nothing rather than an empty string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the call without a caller token; the result is still delivered through
        ''' GetWhatsAppApi_BalanceCompleted, never returned from this Sub.
        ''' </summary>
        Public Overloads Sub GetWhatsAppApi_BalanceAsync(ByVal strs As String)
            ' Passing Nothing as userState means handlers receive a null token, so two pending
            ' calls started this way cannot be told apart by their token.
            Me.GetWhatsAppApi_BalanceAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back unchanged in the completion args, which lets one handler match
        ''' results to concurrent calls. It is also the key that the inherited CancelAsync takes to
        ''' cancel a pending call.
        ''' </summary>
        Public Overloads Sub GetWhatsAppApi_BalanceAsync(ByVal strs As String, ByVal userState As Object)
            ' The callback delegate is built on the first async call and then reused for every
            ' later async call of this operation, so it is never rebuilt.
            If (Me.GetWhatsAppApi_BalanceOperationCompleted Is Nothing) Then
                ' AddressOf binds to this instance, so the delegate keeps the proxy reachable
                ' until the callback has run.
                Me.GetWhatsAppApi_BalanceOperationCompleted = AddressOf Me.OnGetWhatsAppApi_BalanceOperationCompleted
            End If
            ' InvokeAsync returns at once. When the response or an error arrives, the framework
            ' posts the callback through the synchronization context captured at the start of the
            ' call, so in a UI program the Completed event fires on the thread that made the call.
            Me.InvokeAsync("GetWhatsAppApi_Balance", New Object() {strs}, Me.GetWhatsAppApi_BalanceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished async call, whether it succeeded, failed or was cancelled.
        ''' Failure details travel in the event args instead of being thrown.
        ''' </summary>
        Private Sub OnGetWhatsAppApi_BalanceOperationCompleted(ByVal arg As Object)
            ' GetWhatsAppApi_BalanceCompletedEvent is the backing delegate that Visual Basic
            ' creates for the event. This test skips building event args when no handler is
            ' attached, and the result is then dropped.
            If (Not (Me.GetWhatsAppApi_BalanceCompletedEvent) Is Nothing) Then
                ' The framework hands an InvokeCompletedEventArgs to this callback, so the cast
                ' matches; it carries the raw result array, any exception, the cancel flag and the
                ' caller's token.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args receive the same reply array that the blocking function reads
                ' index 0 of, together with the error, the cancel flag and the token.
                RaiseEvent GetWhatsAppApi_BalanceCompleted(Me, New GetWhatsAppApi_BalanceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding as the other operations. The single myjson argument travels as one string
        ''' element, so the proxy does not check any JSON structure inside it; that structure must
        ''' match what the server parses.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/SetOTPStatusNorriRel", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetOTPStatusNorriRel(ByVal myjson As String) As String
            ' The one-element array matches the single parameter of this function.
            Dim results() As Object = Me.Invoke("SetOTPStatusNorriRel", New Object() {myjson})
            ' The reply text is returned as received, with no parsing on the client side.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing token; completion arrives only through
        ''' SetOTPStatusNorriRelCompleted.
        ''' </summary>
        Public Overloads Sub SetOTPStatusNorriRelAsync(ByVal myjson As String)
            Me.SetOTPStatusNorriRelAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub SetOTPStatusNorriRelAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.SetOTPStatusNorriRelOperationCompleted Is Nothing) Then
                Me.SetOTPStatusNorriRelOperationCompleted = AddressOf Me.OnSetOTPStatusNorriRelOperationCompleted
            End If
            ' The argument array is built exactly as in the blocking SetOTPStatusNorriRel, so the
            ' request on the wire is identical; only the way the result is delivered differs.
            Me.InvokeAsync("SetOTPStatusNorriRel", New Object() {myjson}, Me.SetOTPStatusNorriRelOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetOTPStatusNorriRelOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the finished call is dropped silently, including any
            ' error, because errors are never thrown on this path.
            If (Not (Me.SetOTPStatusNorriRelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetOTPStatusNorriRelCompleted(Me, New SetOTPStatusNorriRelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Named as the counterpart of SetOTPStatusNorriRel, with the same single myjson string.
        ''' The proxy imposes no order between the two calls, so what a get returns before any set
        ''' is decided by the server alone.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetOTPStatusNorriRel", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetOTPStatusNorriRel(ByVal myjson As String) As String
            ' A blocking call waits at most the inherited Timeout, 100,000 ms by default. When
            ' that time runs out, the wait ends in a WebException.
            Dim results() As Object = Me.Invoke("GetOTPStatusNorriRel", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetOTPStatusNorriRelAsync(ByVal myjson As String)
            Me.GetOTPStatusNorriRelAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Several async calls of this operation may be pending on one instance at once; each gets
        ''' its own callback run, tagged with its own userState.
        ''' </summary>
        Public Overloads Sub GetOTPStatusNorriRelAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.GetOTPStatusNorriRelOperationCompleted Is Nothing) Then
                Me.GetOTPStatusNorriRelOperationCompleted = AddressOf Me.OnGetOTPStatusNorriRelOperationCompleted
            End If
            Me.InvokeAsync("GetOTPStatusNorriRel", New Object() {myjson}, Me.GetOTPStatusNorriRelOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetOTPStatusNorriRelOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetOTPStatusNorriRelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetOTPStatusNorriRelCompleted(Me, New GetOTPStatusNorriRelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two arguments, mobileno then kot, become two child elements in that order. Swapping them
        ''' in the array would send the mobile number under the kot element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/KOTPSendWaves", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function KOTPSendWaves(ByVal mobileno As String, ByVal kot As String) As String
            ' Example: KOTPSendWaves(m, k) builds the array {m, k}, and the string at index 0 of
            ' the reply array is returned.
            Dim results() As Object = Me.Invoke("KOTPSendWaves", New Object() {mobileno, kot})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub KOTPSendWavesAsync(ByVal mobileno As String, ByVal kot As String)
            Me.KOTPSendWavesAsync(mobileno, kot, Nothing)
        End Sub
        
        ''' <summary>
        ''' The extra userState parameter comes last and is never placed in the argument array, so
        ''' the request body is the same as in the two-argument overload.
        ''' </summary>
        Public Overloads Sub KOTPSendWavesAsync(ByVal mobileno As String, ByVal kot As String, ByVal userState As Object)
            If (Me.KOTPSendWavesOperationCompleted Is Nothing) Then
                Me.KOTPSendWavesOperationCompleted = AddressOf Me.OnKOTPSendWavesOperationCompleted
            End If
            Me.InvokeAsync("KOTPSendWaves", New Object() {mobileno, kot}, Me.KOTPSendWavesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raised through the same path as the other operations; the typed args class is the only
        ''' part specific to KOTPSendWaves.
        ''' </summary>
        Private Sub OnKOTPSendWavesOperationCompleted(ByVal arg As Object)
            If (Not (Me.KOTPSendWavesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent KOTPSendWavesCompleted(Me, New KOTPSendWavesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a single JSON string like the other myjson operations; the proxy neither builds
        ''' nor validates it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/SetDeviceFcmId", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetDeviceFcmId(ByVal myjson As String) As String
            ' The reply string is passed back as is; any success or failure code inside it is left
            ' to the caller to interpret.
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
            Me.InvokeAsync("SetDeviceFcmId", New Object() {myjson}, Me.SetDeviceFcmIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetDeviceFcmIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetDeviceFcmIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetDeviceFcmIdCompleted(Me, New SetDeviceFcmIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/SetVersionCode", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetVersionCode(ByVal myjson As String) As String
            ' Same argument shape as SetDeviceFcmId; only the operation name and the SOAPAction
            ' differ. An edit that left the other name in this Invoke string would silently call
            ' the other operation.
            Dim results() As Object = Me.Invoke("SetVersionCode", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SetVersionCodeAsync(ByVal myjson As String)
            Me.SetVersionCodeAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub SetVersionCodeAsync(ByVal myjson As String, ByVal userState As Object)
            ' As in every async method here, the completion callback belongs to this operation
            ' alone, so SetVersionCode results never reach another operation's event.
            If (Me.SetVersionCodeOperationCompleted Is Nothing) Then
                Me.SetVersionCodeOperationCompleted = AddressOf Me.OnSetVersionCodeOperationCompleted
            End If
            Me.InvokeAsync("SetVersionCode", New Object() {myjson}, Me.SetVersionCodeOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetVersionCodeOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetVersionCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetVersionCodeCompleted(Me, New SetVersionCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Five string elements go out in the order mobileno, loginid, branch, userid, typ. All
        ''' travel as strings, so any numeric or typed value must be formatted by the caller first.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/ForgotSendWaves", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ForgotSendWaves(ByVal mobileno As String, ByVal loginid As String, ByVal branch As String, ByVal userid As String, ByVal typ As String) As String
            ' Example: ForgotSendWaves("a","b","c","d","e") builds a five-element array whose
            ' positions 0 to 4 line up with the five parameters in declaration order.
            Dim results() As Object = Me.Invoke("ForgotSendWaves", New Object() {mobileno, loginid, branch, userid, typ})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ForgotSendWavesAsync(ByVal mobileno As String, ByVal loginid As String, ByVal branch As String, ByVal userid As String, ByVal typ As String)
            Me.ForgotSendWavesAsync(mobileno, loginid, branch, userid, typ, Nothing)
        End Sub
        
        ''' <summary>
        ''' The call arguments come first and userState last, the same layout that every Async
        ''' overload in this class uses.
        ''' </summary>
        Public Overloads Sub ForgotSendWavesAsync(ByVal mobileno As String, ByVal loginid As String, ByVal branch As String, ByVal userid As String, ByVal typ As String, ByVal userState As Object)
            If (Me.ForgotSendWavesOperationCompleted Is Nothing) Then
                Me.ForgotSendWavesOperationCompleted = AddressOf Me.OnForgotSendWavesOperationCompleted
            End If
            Me.InvokeAsync("ForgotSendWaves", New Object() {mobileno, loginid, branch, userid, typ}, Me.ForgotSendWavesOperationCompleted, userState)
        End Sub
        
        Private Sub OnForgotSendWavesOperationCompleted(ByVal arg As Object)
            ' When no handler is subscribed, nothing observes whether the ForgotSendWaves request
            ' reached the server.
            If (Not (Me.ForgotSendWavesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ForgotSendWavesCompleted(Me, New ForgotSendWavesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Seven values go out: the recipient, the message and five account settings (usname,
        ''' uspass, ussender, isunicode, usserver), all inside the request body. isunicode is a
        ''' string, not a Boolean, so the values it accepts are set by the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/SendNorriRelMessage", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendNorriRelMessage(ByVal mobileno As String, ByVal mssg As String, ByVal usname As String, ByVal uspass As String, ByVal ussender As String, ByVal isunicode As String, ByVal usserver As String) As String
            ' Array order is mobileno, mssg, usname, uspass, ussender, isunicode, usserver,
            ' exactly the declaration order. The proxy does not check mssg for length or character
            ' set.
            Dim results() As Object = Me.Invoke("SendNorriRelMessage", New Object() {mobileno, mssg, usname, uspass, ussender, isunicode, usserver})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SendNorriRelMessageAsync(ByVal mobileno As String, ByVal mssg As String, ByVal usname As String, ByVal uspass As String, ByVal ussender As String, ByVal isunicode As String, ByVal usserver As String)
            Me.SendNorriRelMessageAsync(mobileno, mssg, usname, uspass, ussender, isunicode, usserver, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState sits at the eighth position of the parameter list but is not sent; the array
        ''' below still has seven items.
        ''' </summary>
        Public Overloads Sub SendNorriRelMessageAsync(ByVal mobileno As String, ByVal mssg As String, ByVal usname As String, ByVal uspass As String, ByVal ussender As String, ByVal isunicode As String, ByVal usserver As String, ByVal userState As Object)
            If (Me.SendNorriRelMessageOperationCompleted Is Nothing) Then
                Me.SendNorriRelMessageOperationCompleted = AddressOf Me.OnSendNorriRelMessageOperationCompleted
            End If
            Me.InvokeAsync("SendNorriRelMessage", New Object() {mobileno, mssg, usname, uspass, ussender, isunicode, usserver}, Me.SendNorriRelMessageOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendNorriRelMessageOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendNorriRelMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendNorriRelMessageCompleted(Me, New SendNorriRelMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same five account values as SendNorriRelMessage, minus mobileno and mssg, in
        ''' the same relative order, so a caller can hold them once and pass them to both.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/BalanceNorriRelMessage", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BalanceNorriRelMessage(ByVal usname As String, ByVal uspass As String, ByVal ussender As String, ByVal isunicode As String, ByVal usserver As String) As String
            ' Example: usname at index 0 through usserver at index 4; the reply string at index 0
            ' of the result is returned unchanged.
            Dim results() As Object = Me.Invoke("BalanceNorriRelMessage", New Object() {usname, uspass, ussender, isunicode, usserver})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub BalanceNorriRelMessageAsync(ByVal usname As String, ByVal uspass As String, ByVal ussender As String, ByVal isunicode As String, ByVal usserver As String)
            Me.BalanceNorriRelMessageAsync(usname, uspass, ussender, isunicode, usserver, Nothing)
        End Sub
        
        Public Overloads Sub BalanceNorriRelMessageAsync(ByVal usname As String, ByVal uspass As String, ByVal ussender As String, ByVal isunicode As String, ByVal usserver As String, ByVal userState As Object)
            If (Me.BalanceNorriRelMessageOperationCompleted Is Nothing) Then
                Me.BalanceNorriRelMessageOperationCompleted = AddressOf Me.OnBalanceNorriRelMessageOperationCompleted
            End If
            Me.InvokeAsync("BalanceNorriRelMessage", New Object() {usname, uspass, ussender, isunicode, usserver}, Me.BalanceNorriRelMessageOperationCompleted, userState)
        End Sub
        
        Private Sub OnBalanceNorriRelMessageOperationCompleted(ByVal arg As Object)
            If (Not (Me.BalanceNorriRelMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BalanceNorriRelMessageCompleted(Me, New BalanceNorriRelMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a DataSet rather than a string. The reply element carries the data set's schema
        ''' and rows, and the serializer rebuilds a DataSet from them, so which tables and columns
        ''' exist depends entirely on what the server sends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetLskjtconus", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLskjtconus(ByVal mystr As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetLskjtconus", New Object() {mystr})
            ' CType to DataSet yields Nothing when the reply holds no value; in that case there
            ' are no Tables to read.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetLskjtconusAsync(ByVal mystr As String)
            Me.GetLskjtconusAsync(mystr, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async form delivers the DataSet through GetLskjtconusCompleted; any deserialization
        ''' error there is carried in the args rather than thrown from this Sub.
        ''' </summary>
        Public Overloads Sub GetLskjtconusAsync(ByVal mystr As String, ByVal userState As Object)
            If (Me.GetLskjtconusOperationCompleted Is Nothing) Then
                Me.GetLskjtconusOperationCompleted = AddressOf Me.OnGetLskjtconusOperationCompleted
            End If
            Me.InvokeAsync("GetLskjtconus", New Object() {mystr}, Me.GetLskjtconusOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLskjtconusOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLskjtconusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLskjtconusCompleted(Me, New GetLskjtconusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three strings, mobileno, dvcid and info1, go out in that order, and the reply comes back
        ''' as a DataSet shaped by the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/LoginJalreDex", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginJalreDex(ByVal mobileno As String, ByVal dvcid As String, ByVal info1 As String) As System.Data.DataSet
            ' Unlike the string operations, the caller receives a whole DataSet, so a server-side
            ' schema change reaches the caller without any change to this proxy.
            Dim results() As Object = Me.Invoke("LoginJalreDex", New Object() {mobileno, dvcid, info1})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub LoginJalreDexAsync(ByVal mobileno As String, ByVal dvcid As String, ByVal info1 As String)
            Me.LoginJalreDexAsync(mobileno, dvcid, info1, Nothing)
        End Sub
        
        Public Overloads Sub LoginJalreDexAsync(ByVal mobileno As String, ByVal dvcid As String, ByVal info1 As String, ByVal userState As Object)
            If (Me.LoginJalreDexOperationCompleted Is Nothing) Then
                Me.LoginJalreDexOperationCompleted = AddressOf Me.OnLoginJalreDexOperationCompleted
            End If
            Me.InvokeAsync("LoginJalreDex", New Object() {mobileno, dvcid, info1}, Me.LoginJalreDexOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoginJalreDexOperationCompleted(ByVal arg As Object)
            ' Only when a handler is attached is the reply wrapped and raised; otherwise the
            ' DataSet from a completed login call is discarded.
            If (Not (Me.LoginJalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginJalreDexCompleted(Me, New LoginJalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six strings are sent in this order: serIp, serDb, serUs, serPsw, loginId, mobileNo. The
        ''' proxy does nothing with any of them except serialize them into the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/LskjtBalance_JalreDex", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtBalance_JalreDex(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String) As String
            ' The positions in the array are fixed: serIp at index 0 and mobileNo at index 5.
            ' Inserting a parameter in the signature without matching it here would shift every
            ' later value.
            Dim results() As Object = Me.Invoke("LskjtBalance_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub LskjtBalance_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String)
            Me.LskjtBalance_JalreDexAsync(serIp, serDb, serUs, serPsw, loginId, mobileNo, Nothing)
        End Sub
        
        Public Overloads Sub LskjtBalance_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal userState As Object)
            If (Me.LskjtBalance_JalreDexOperationCompleted Is Nothing) Then
                Me.LskjtBalance_JalreDexOperationCompleted = AddressOf Me.OnLskjtBalance_JalreDexOperationCompleted
            End If
            Me.InvokeAsync("LskjtBalance_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo}, Me.LskjtBalance_JalreDexOperationCompleted, userState)
        End Sub
        
        Private Sub OnLskjtBalance_JalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtBalance_JalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LskjtBalance_JalreDexCompleted(Me, New LskjtBalance_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Twenty string parameters map one to one onto a twenty-element array. eDate is a string,
        ''' so the date format is whatever the caller writes, and no culture conversion happens
        ''' here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/UpdateMainFile_Cart_JalreDex_Old", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateMainFile_Cart_JalreDex_Old(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal custEmail As String, ByVal storeName As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal itemsDetail As String) As String
            ' Index map: serIp 0, serDb 1, serUs 2, serPsw 3, loginId 4, branch 5, custId 6, eDate
            ' 7, orderNo 8, custName 9, custMobile 10, custAdd 11, custEmail 12, storeName 13,
            ' Remark to Remark4 at 14 to 18, and itemsDetail at 19, carrying whatever item list
            ' the caller encodes.
            Dim results() As Object = Me.Invoke("UpdateMainFile_Cart_JalreDex_Old", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, custEmail, storeName, Remark, Remark1, Remark2, Remark3, Remark4, itemsDetail})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateMainFile_Cart_JalreDex_OldAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal custEmail As String, ByVal storeName As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal itemsDetail As String)
            Me.UpdateMainFile_Cart_JalreDex_OldAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, custEmail, storeName, Remark, Remark1, Remark2, Remark3, Remark4, itemsDetail, Nothing)
        End Sub
        
        ''' <summary>
        ''' This overload takes twenty-one parameters, but userState is kept out of the array, which
        ''' still holds twenty items.
        ''' </summary>
        Public Overloads Sub UpdateMainFile_Cart_JalreDex_OldAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal custEmail As String, ByVal storeName As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal itemsDetail As String, ByVal userState As Object)
            If (Me.UpdateMainFile_Cart_JalreDex_OldOperationCompleted Is Nothing) Then
                Me.UpdateMainFile_Cart_JalreDex_OldOperationCompleted = AddressOf Me.OnUpdateMainFile_Cart_JalreDex_OldOperationCompleted
            End If
            ' The call returns before the server has stored anything. Whether the update succeeded
            ' is known only from the Error and result in
            ' UpdateMainFile_Cart_JalreDex_OldCompleted.
            Me.InvokeAsync("UpdateMainFile_Cart_JalreDex_Old", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, custEmail, storeName, Remark, Remark1, Remark2, Remark3, Remark4, itemsDetail}, Me.UpdateMainFile_Cart_JalreDex_OldOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateMainFile_Cart_JalreDex_OldOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateMainFile_Cart_JalreDex_OldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateMainFile_Cart_JalreDex_OldCompleted(Me, New UpdateMainFile_Cart_JalreDex_OldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A single string sts is sent, and a string is returned from index 0; the proxy attaches
        ''' no meaning to either value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetRenreLixReferEarnMessage", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRenreLixReferEarnMessage(ByVal sts As String) As String
            Dim results() As Object = Me.Invoke("GetRenreLixReferEarnMessage", New Object() {sts})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetRenreLixReferEarnMessageAsync(ByVal sts As String)
            Me.GetRenreLixReferEarnMessageAsync(sts, Nothing)
        End Sub
        
        Public Overloads Sub GetRenreLixReferEarnMessageAsync(ByVal sts As String, ByVal userState As Object)
            ' Built lazily like every other callback field, so the first call to
            ' GetRenreLixReferEarnMessageAsync pays the small cost of creating the delegate.
            If (Me.GetRenreLixReferEarnMessageOperationCompleted Is Nothing) Then
                Me.GetRenreLixReferEarnMessageOperationCompleted = AddressOf Me.OnGetRenreLixReferEarnMessageOperationCompleted
            End If
            Me.InvokeAsync("GetRenreLixReferEarnMessage", New Object() {sts}, Me.GetRenreLixReferEarnMessageOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRenreLixReferEarnMessageOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRenreLixReferEarnMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRenreLixReferEarnMessageCompleted(Me, New GetRenreLixReferEarnMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Differs from KOTPSendWaves by taking one JSON string instead of mobileno and kot as
        ''' separate elements. Both return the string at index 0 of the reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/KOTPSendWaves_EnrollJson", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function KOTPSendWaves_EnrollJson(ByVal myJson As String) As String
            ' The Invoke name includes the _EnrollJson suffix. Dropping it would route the call to
            ' KOTPSendWaves, whose two-parameter signature does not match this one-element array.
            Dim results() As Object = Me.Invoke("KOTPSendWaves_EnrollJson", New Object() {myJson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub KOTPSendWaves_EnrollJsonAsync(ByVal myJson As String)
            ' Forwards with a Nothing token, like every single-argument Async overload in this
            ' class, so completion still goes through the overload that takes a userState.
            Me.KOTPSendWaves_EnrollJsonAsync(myJson, Nothing)
        End Sub
        
    End Class
    
End Namespace
