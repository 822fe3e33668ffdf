' Client-side calls to a SOAP web service, each sending one string (or, in one case, eight
' strings) and getting back a string or a DataSet. Every operation follows one pattern. A blocking
' method passes the operation name and an argument array to Invoke and casts the first result. A
' one-argument Async overload forwards with Nothing as userState, and the full Async overload
' caches a completion delegate in its own field and calls InvokeAsync. A private callback then
' turns the InvokeCompletedEventArgs into that operation's Completed event. The proxy instance
' holds the shared state: the cached delegates, the pending async calls keyed by userState, and
' the User1Value member that seven of the operations send as a SOAP header.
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
        ''' As with the other completion handlers, the event is raised only when a handler is
        ''' attached. Otherwise the result or error of the call is discarded.
        ''' </summary>
        Private Sub OnGetGoGopay_CardPlanesOperationCompleted(ByVal arg As Object)
            ' GetGoGopay_CardPlanesCompletedEvent is the hidden delegate field that Visual Basic
            ' creates for the GetGoGopay_CardPlanesCompleted event. It stays Nothing until a
            ' handler is attached through AddHandler or a Handles clause, and that is what this
            ' test checks.
            If (Not (Me.GetGoGopay_CardPlanesCompletedEvent) Is Nothing) Then
                ' The callback takes an Object parameter, so the value InvokeAsync hands back has
                ' to be cast. Anything other than InvokeCompletedEventArgs would throw
                ' InvalidCastException on this line.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler receives the proxy itself as sender, so one handler attached to
                ' several proxy instances can tell them apart. UserState passes through unchanged
                ' and identifies the particular call.
                RaiseEvent GetGoGopay_CardPlanesCompleted(Me, New GetGoGopay_CardPlanesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The first argument is the SOAPAction value sent with the request. Literal use with
        ''' Wrapped style puts the arguments inside one element named after the method in the
        ''' request namespace, and expects the reply wrapped the same way in the response namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/GetWavesApp_Planes", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWavesApp_Planes(ByVal strs As String) As String
            ' With wrapped literal messages, each argument is written as a child element named
            ' after its parameter, so the service receives an element called strs. Renaming the
            ' parameter changes what goes on the wire.
            Dim results() As Object = Me.Invoke("GetWavesApp_Planes", New Object() {strs})
            ' The cast yields Nothing when the reply has no return element, so callers should not
            ' assume a string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetWavesApp_PlanesAsync(ByVal strs As String)
            ' Passing Nothing as userState lets several of these calls be pending at once, but
            ' none of them can later be singled out with CancelAsync.
            Me.GetWavesApp_PlanesAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetWavesApp_PlanesAsync(ByVal strs As String, ByVal userState As Object)
            ' The completion delegate is created once and cached in this field, so repeated async
            ' calls reuse it. Without the check, each call would allocate a new delegate.
            If (Me.GetWavesApp_PlanesOperationCompleted Is Nothing) Then
                ' AddressOf binds to this instance's callback, so the cached delegate keeps
                ' referring to this proxy for as long as the field holds it.
                Me.GetWavesApp_PlanesOperationCompleted = AddressOf Me.OnGetWavesApp_PlanesOperationCompleted
            End If
            ' The argument array has the same single entry as in the blocking GetWavesApp_Planes,
            ' so both forms produce the same request body. The cached delegate is what InvokeAsync
            ' runs once the reply or the failure is in.
            Me.InvokeAsync("GetWavesApp_Planes", New Object() {strs}, Me.GetWavesApp_PlanesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs after GetWavesApp_PlanesAsync finishes, whether the call succeeded, failed or
        ''' was cancelled. In each of those cases it is the only path by which the outcome reaches
        ''' the caller.
        ''' </summary>
        Private Sub OnGetWavesApp_PlanesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWavesApp_PlanesCompletedEvent) Is Nothing) Then
                ' When the call succeeded, Results is the array of deserialized return values.
                ' Index 0 holds the string, the same element the blocking method reads.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWavesApp_PlanesCompleted(Me, New GetWavesApp_PlanesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The value held in User1Value when the call starts is sent as a SOAP header with this
        ''' request, so set it before calling. The same holds for every method that carries this
        ''' attribute. Methods without it, such as GetWavesApp_Planes, never send that header even
        ''' when User1Value is set.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/Lskjtkns", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Lskjtkns(ByVal myjson As String) As String
            ' The string passed to Invoke must match this method's name. The protocol uses it to
            ' find the method and read the SOAP action and namespaces from its attributes, so
            ' renaming one without the other makes every call fail at run time.
            Dim results() As Object = Me.Invoke("Lskjtkns", New Object() {myjson})
            ' Server faults come out of Invoke as a SoapException and transport failures as a
            ' WebException. This line runs only after a successful reply, and results(0) holds its
            ' single return element.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Several overlapping calls made through this overload all report UserState as Nothing, so
        ''' a handler cannot match a completion to its request. Use the two-argument overload when
        ''' that matters.
        ''' </summary>
        Public Overloads Sub LskjtknsAsync(ByVal myjson As String)
            Me.LskjtknsAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub LskjtknsAsync(ByVal myjson As String, ByVal userState As Object)
            ' The event is checked only when the reply arrives. So a handler attached after this
            ' call starts, but before it completes, still receives the result.
            If (Me.LskjtknsOperationCompleted Is Nothing) Then
                Me.LskjtknsOperationCompleted = AddressOf Me.OnLskjtknsOperationCompleted
            End If
            ' This returns at once, and the outcome arrives through LskjtknsCompleted. A
            ' non-Nothing userState must differ from that of any call still pending on this proxy
            ' instance, or InvokeAsync throws. Passing that same userState to CancelAsync cancels
            ' this one call.
            Me.InvokeAsync("Lskjtkns", New Object() {myjson}, Me.LskjtknsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This is routed through the async operation captured by InvokeAsync, so in a Windows
        ''' Forms app the event fires on the thread that started the call. If no handler is
        ''' attached, the outcome is dropped, including any error.
        ''' </summary>
        Private Sub OnLskjtknsOperationCompleted(ByVal arg As Object)
            ' Because the handler field is read at completion time rather than at start, removing
            ' the last handler before the reply arrives drops this completion without any notice.
            If (Not (Me.LskjtknsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args carry Error and Cancelled next to the results. Handlers should
                ' check both before using the returned string.
                RaiseEvent LskjtknsCompleted(Me, New LskjtknsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Lskjpaysts sends the same User1Value header as Lskjtkns. One value set on the proxy
        ''' therefore goes out with both calls until the member is changed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/Lskjpaysts", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Lskjpaysts(ByVal myjson As String) As String
            ' With one return value and no out or ref parameters, results holds exactly one
            ' element, at index 0.
            Dim results() As Object = Me.Invoke("Lskjpaysts", New Object() {myjson})
            ' A Nothing reply passes through this cast unchanged, so callers comparing the result
            ' with a string should allow for Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub LskjpaystsAsync(ByVal myjson As String)
            Me.LskjpaystsAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' This caches its delegate in its own field, so completions of this call never reach the
        ''' handlers of other methods.
        ''' </summary>
        Public Overloads Sub LskjpaystsAsync(ByVal myjson As String, ByVal userState As Object)
            ' If two threads start their first LskjpaystsAsync at the same moment, both may see
            ' Nothing and each assign a delegate. Either one works, since both point to the same
            ' callback on this instance.
            If (Me.LskjpaystsOperationCompleted Is Nothing) Then
                Me.LskjpaystsOperationCompleted = AddressOf Me.OnLskjpaystsOperationCompleted
            End If
            ' Only problems detected by InvokeAsync itself are thrown from this line. Everything
            ' that happens on the wire, including timeouts and faults, ends up in the completion
            ' event.
            Me.InvokeAsync("Lskjpaysts", New Object() {myjson}, Me.LskjpaystsOperationCompleted, userState)
        End Sub
        
        Private Sub OnLskjpaystsOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjpaystsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event carries back the same userState this call supplied, which lets a
                ' handler match the completion to the request that started it.
                RaiseEvent LskjpaystsCompleted(Me, New LskjpaystsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/Lskjwavestkns", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Lskjwavestkns(ByVal myjson As String) As String
            ' myjson is sent as one opaque string. Any structure inside it is built by the caller
            ' and read by the service, and the proxy does not inspect or validate it.
            Dim results() As Object = Me.Invoke("Lskjwavestkns", New Object() {myjson})
            ' A reply whose text reports a failure is still returned normally here. Only SOAP
            ' faults and transport errors stop the call.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub LskjwavestknsAsync(ByVal myjson As String)
            ' This follows the same forwarding as the other one-argument overloads, so this call
            ' cannot be cancelled on its own.
            Me.LskjwavestknsAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub LskjwavestknsAsync(ByVal myjson As String, ByVal userState As Object)
            ' Each operation has its own cached delegate field, and this one is used only for
            ' Lskjwavestkns completions.
            If (Me.LskjwavestknsOperationCompleted Is Nothing) Then
                Me.LskjwavestknsOperationCompleted = AddressOf Me.OnLskjwavestknsOperationCompleted
            End If
            ' Results come back through LskjwavestknsCompleted only. Exceptions from the server do
            ' not propagate here but appear in the event args' Error.
            Me.InvokeAsync("Lskjwavestkns", New Object() {myjson}, Me.LskjwavestknsOperationCompleted, userState)
        End Sub
        
        Private Sub OnLskjwavestknsOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjwavestknsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' If the call was cancelled through CancelAsync, this still runs and the args
                ' carry Cancelled as True. The handler is therefore where cancellation has to be
                ' detected.
                RaiseEvent LskjwavestknsCompleted(Me, New LskjwavestknsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/Lskjwavespaysts", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Lskjwavespaysts(ByVal myjson As String) As String
            ' The returned string is passed on exactly as the service wrote it. No status or code
            ' inside it is checked or translated on this side.
            Dim results() As Object = Me.Invoke("Lskjwavespaysts", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Use the two-argument overload instead when this call has to be cancellable or matched to
        ''' its request.
        ''' </summary>
        Public Overloads Sub LskjwavespaystsAsync(ByVal myjson As String)
            Me.LskjwavespaystsAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub LskjwavespaystsAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.LskjwavespaystsOperationCompleted Is Nothing) Then
                ' The delegate points at OnLskjwavespaystsOperationCompleted. Renaming that
                ' callback requires updating this AddressOf, or the build fails.
                Me.LskjwavespaystsOperationCompleted = AddressOf Me.OnLskjwavespaystsOperationCompleted
            End If
            ' The userState rules are the same as for LskjtknsAsync: it must be unique among
            ' pending calls and can be used to cancel this one call.
            Me.InvokeAsync("Lskjwavespaysts", New Object() {myjson}, Me.LskjwavespaystsOperationCompleted, userState)
        End Sub
        
        Private Sub OnLskjwavespaystsOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjwavespaystsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers for LskjwavespaystsCompleted receive only the returned string in the
                ' args, so any input they need must travel through userState.
                RaiseEvent LskjwavespaystsCompleted(Me, New LskjwavespaystsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The synchronous form blocks the calling thread until the service answers or the proxy's
        ''' Timeout elapses. On a form's UI thread this freezes the window for that time, which the
        ''' Async overloads avoid.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/CreateTransactionPineLabs", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateTransactionPineLabs(ByVal myjson As String) As String
            ' Invoke sends the request to the proxy's Url. The method name selects the SOAPAction
            ' header, and the payload is the single myjson element plus the User1Value header.
            Dim results() As Object = Me.Invoke("CreateTransactionPineLabs", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateTransactionPineLabsAsync(ByVal myjson As String)
            ' Calls made through this overload all share a Nothing userState, so none of them can
            ' be targeted by CancelAsync.
            Me.CreateTransactionPineLabsAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub CreateTransactionPineLabsAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.CreateTransactionPineLabsOperationCompleted Is Nothing) Then
                Me.CreateTransactionPineLabsOperationCompleted = AddressOf Me.OnCreateTransactionPineLabsOperationCompleted
            End If
            ' Calls started through different Async methods are not ordered against each other. If
            ' one request must follow another, start the second from the first one's completed
            ' handler.
            Me.InvokeAsync("CreateTransactionPineLabs", New Object() {myjson}, Me.CreateTransactionPineLabsOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateTransactionPineLabsOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateTransactionPineLabsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler is raised only if one is attached. With none attached, the reply to
                ' this create request is lost even though the service processed it.
                RaiseEvent CreateTransactionPineLabsCompleted(Me, New CreateTransactionPineLabsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like CreateTransactionPineLabs, this call sends the User1Value header. The service can
        ''' therefore answer differently depending on what that member holds.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/GetTransactionStatusPineLabs", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTransactionStatusPineLabs(ByVal myjson As String) As String
            ' Each call is a separate request. The proxy keeps no data from earlier replies, so
            ' every status query goes to the service.
            Dim results() As Object = Me.Invoke("GetTransactionStatusPineLabs", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetTransactionStatusPineLabsAsync(ByVal myjson As String)
            ' The one-argument form gives no way to tell which of several pending status queries a
            ' completion belongs to.
            Me.GetTransactionStatusPineLabsAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub GetTransactionStatusPineLabsAsync(ByVal myjson As String, ByVal userState As Object)
            ' Only the first async call assigns this delegate. Later calls reuse the same
            ' instance.
            If (Me.GetTransactionStatusPineLabsOperationCompleted Is Nothing) Then
                Me.GetTransactionStatusPineLabsOperationCompleted = AddressOf Me.OnGetTransactionStatusPineLabsOperationCompleted
            End If
            ' With no synchronization context, for example in a console app or a service, the
            ' completion callback runs on a thread-pool thread, and handlers must marshal any UI
            ' updates themselves.
            Me.InvokeAsync("GetTransactionStatusPineLabs", New Object() {myjson}, Me.GetTransactionStatusPineLabsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTransactionStatusPineLabsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTransactionStatusPineLabsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error in these args holds the exception that the blocking form would have
                ' thrown, such as a SoapException from a server fault or a WebException from the
                ' transport.
                RaiseEvent GetTransactionStatusPineLabsCompleted(Me, New GetTransactionStatusPineLabsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/CancleTransactionPineLabs", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancleTransactionPineLabs(ByVal myjson As String) As String
            ' The name string and the SOAPAction both use the exact text
            ' CancleTransactionPineLabs. The service matches on that text, so it must not change
            ' on this side alone.
            Dim results() As Object = Me.Invoke("CancleTransactionPineLabs", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CancleTransactionPineLabsAsync(ByVal myjson As String)
            Me.CancleTransactionPineLabsAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub CancleTransactionPineLabsAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.CancleTransactionPineLabsOperationCompleted Is Nothing) Then
                Me.CancleTransactionPineLabsOperationCompleted = AddressOf Me.OnCancleTransactionPineLabsOperationCompleted
            End If
            ' Starting this before the matching create call has completed puts both requests in
            ' flight at once, with nothing on this side ordering them.
            Me.InvokeAsync("CancleTransactionPineLabs", New Object() {myjson}, Me.CancleTransactionPineLabsOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancleTransactionPineLabsOperationCompleted(ByVal arg As Object)
            If (Not (Me.CancleTransactionPineLabsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args carry the service's reply string for the cancel request. Whether the
                ' cancel took effect can only be read from that string.
                RaiseEvent CancleTransactionPineLabsCompleted(Me, New CancleTransactionPineLabsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the string operations, this one returns a DataSet. XmlSerializer rebuilds it from
        ''' the schema and data the service writes into the reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/GetItems_RenreLixPriceList", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItems_RenreLixPriceList(ByVal myJson As String) As System.Data.DataSet
            ' The parameter is named myJson with a capital J, and that spelling becomes the
            ' request element name. XML element names are case-sensitive, so it must match what
            ' the service expects.
            Dim results() As Object = Me.Invoke("GetItems_RenreLixPriceList", New Object() {myJson})
            ' A reply with an empty or nil return element can yield Nothing rather than an empty
            ' DataSet, so check before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetItems_RenreLixPriceListAsync(ByVal myJson As String)
            ' This forwards with Nothing as userState, so overlapping price-list requests cannot
            ' be told apart in the handler.
            Me.GetItems_RenreLixPriceListAsync(myJson, Nothing)
        End Sub
        
        Public Overloads Sub GetItems_RenreLixPriceListAsync(ByVal myJson As String, ByVal userState As Object)
            If (Me.GetItems_RenreLixPriceListOperationCompleted Is Nothing) Then
                ' A large DataSet reply is read and deserialized on the callback path before this
                ' delegate runs, so the handler starts only once the whole reply is in memory.
                Me.GetItems_RenreLixPriceListOperationCompleted = AddressOf Me.OnGetItems_RenreLixPriceListOperationCompleted
            End If
            ' When the operation completes, the DataSet is handed to
            ' GetItems_RenreLixPriceListCompleted. Any deserialization error is reported in Error
            ' rather than thrown here.
            Me.InvokeAsync("GetItems_RenreLixPriceList", New Object() {myJson}, Me.GetItems_RenreLixPriceListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItems_RenreLixPriceListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItems_RenreLixPriceListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array is passed through unchanged. The args class exposes its first
                ' element as the DataSet.
                RaiseEvent GetItems_RenreLixPriceListCompleted(Me, New GetItems_RenreLixPriceListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/GetItems_Size_RenreLixPriceList", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItems_Size_RenreLixPriceList(ByVal myJson As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetItems_Size_RenreLixPriceList", New Object() {myJson})
            ' The tables inside the returned DataSet are whatever the service put there. This
            ' proxy fixes no table names or column types, so callers should check Tables.Count
            ' before indexing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetItems_Size_RenreLixPriceListAsync(ByVal myJson As String)
            Me.GetItems_Size_RenreLixPriceListAsync(myJson, Nothing)
        End Sub
        
        Public Overloads Sub GetItems_Size_RenreLixPriceListAsync(ByVal myJson As String, ByVal userState As Object)
            If (Me.GetItems_Size_RenreLixPriceListOperationCompleted Is Nothing) Then
                Me.GetItems_Size_RenreLixPriceListOperationCompleted = AddressOf Me.OnGetItems_Size_RenreLixPriceListOperationCompleted
            End If
            ' This request and one started through GetItems_RenreLixPriceListAsync use separate
            ' delegate fields and events, so their completions never mix.
            Me.InvokeAsync("GetItems_Size_RenreLixPriceList", New Object() {myJson}, Me.GetItems_Size_RenreLixPriceListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItems_Size_RenreLixPriceListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItems_Size_RenreLixPriceListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args class gives the handler the DataSet built from Results. Check Error and
                ' Cancelled first, since a failed call carries no results.
                RaiseEvent GetItems_Size_RenreLixPriceListCompleted(Me, New GetItems_Size_RenreLixPriceListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/EWB_EINV_Balance", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EWB_EINV_Balance(ByVal strs As String) As String
            ' This takes strs rather than myjson, so the request element is named strs, as in
            ' GetWavesApp_Planes and SendFCMDataNew.
            Dim results() As Object = Me.Invoke("EWB_EINV_Balance", New Object() {strs})
            ' The balance comes back as a string, and any number inside it has to be parsed by the
            ' caller.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub EWB_EINV_BalanceAsync(ByVal strs As String)
            Me.EWB_EINV_BalanceAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub EWB_EINV_BalanceAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.EWB_EINV_BalanceOperationCompleted Is Nothing) Then
                Me.EWB_EINV_BalanceOperationCompleted = AddressOf Me.OnEWB_EINV_BalanceOperationCompleted
            End If
            ' No User1Value header goes with this call, whatever the member holds, because the
            ' method has no SoapHeader attribute.
            Me.InvokeAsync("EWB_EINV_Balance", New Object() {strs}, Me.EWB_EINV_BalanceOperationCompleted, userState)
        End Sub
        
        Private Sub OnEWB_EINV_BalanceOperationCompleted(ByVal arg As Object)
            If (Not (Me.EWB_EINV_BalanceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' As with the other completions, an exception from the call is not rethrown here;
                ' it travels to the handler in Error.
                RaiseEvent EWB_EINV_BalanceCompleted(Me, New EWB_EINV_BalanceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other operations, this one sends eight separate string elements inside the
        ''' wrapper element, each named after its parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/sendFCMData", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function sendFCMData(ByVal mymsg As String, ByVal imgname As String, ByVal title As String, ByVal loginid As String, ByVal branch As String, ByVal tomobile As String, ByVal totype As String, ByVal payloadtype As String) As String
            ' The eight values are sent by their position in this array, which must follow the
            ' parameter order of the signature. Reordering the parameters has to be mirrored here
            ' and in the array built by sendFCMDataAsync.
            Dim results() As Object = Me.Invoke("sendFCMData", New Object() {mymsg, imgname, title, loginid, branch, tomobile, totype, payloadtype})
            ' The eight inputs are not checked by the proxy. The service alone decides how to
            ' treat empty or Nothing values among them.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub sendFCMDataAsync(ByVal mymsg As String, ByVal imgname As String, ByVal title As String, ByVal loginid As String, ByVal branch As String, ByVal tomobile As String, ByVal totype As String, ByVal payloadtype As String)
            ' This overload supplies Nothing as userState. The eight values must still be given in
            ' the order the service expects.
            Me.sendFCMDataAsync(mymsg, imgname, title, loginid, branch, tomobile, totype, payloadtype, Nothing)
        End Sub
        
        ''' <summary>
        ''' For example, with userState set to a message id, a handler for sendFCMDataCompleted can
        ''' read that id back from UserState to tell which of several sends finished.
        ''' </summary>
        Public Overloads Sub sendFCMDataAsync(ByVal mymsg As String, ByVal imgname As String, ByVal title As String, ByVal loginid As String, ByVal branch As String, ByVal tomobile As String, ByVal totype As String, ByVal payloadtype As String, ByVal userState As Object)
            If (Me.sendFCMDataOperationCompleted Is Nothing) Then
                ' The delegate is shared by every sendFCMData async call on this instance. The
                ' calls are told apart only by their userState.
                Me.sendFCMDataOperationCompleted = AddressOf Me.OnsendFCMDataOperationCompleted
            End If
            ' This array must list the values in the same order as the synchronous sendFCMData
            ' call.
            Me.InvokeAsync("sendFCMData", New Object() {mymsg, imgname, title, loginid, branch, tomobile, totype, payloadtype}, Me.sendFCMDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnsendFCMDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.sendFCMDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' These args carry the one returned string. The eight inputs are not echoed back,
                ' so a handler that needs them has to receive them through userState.
                RaiseEvent sendFCMDataCompleted(Me, New sendFCMDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/SendFCMDataNew", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendFCMDataNew(ByVal strs As String) As String
            ' This operation takes all its data in one string instead of the eight separate values
            ' of sendFCMData. The two are distinct service operations with their own SOAPAction.
            Dim results() As Object = Me.Invoke("SendFCMDataNew", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SendFCMDataNewAsync(ByVal strs As String)
            Me.SendFCMDataNewAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub SendFCMDataNewAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.SendFCMDataNewOperationCompleted Is Nothing) Then
                Me.SendFCMDataNewOperationCompleted = AddressOf Me.OnSendFCMDataNewOperationCompleted
            End If
            ' The single strs entry is the whole request body inside the SendFCMDataNew wrapper
            ' element.
            Me.InvokeAsync("SendFCMDataNew", New Object() {strs}, Me.SendFCMDataNewOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendFCMDataNewOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendFCMDataNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendFCMDataNewCompleted(Me, New SendFCMDataNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/SendFCMData_RenrelixPaymentfromWaves", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendFCMData_RenrelixPaymentfromWaves(ByVal strs As String) As String
            ' Like SendFCMDataNew, this sends one strs element. The service tells the two apart by
            ' SOAPAction and wrapper name, not by content.
            Dim results() As Object = Me.Invoke("SendFCMData_RenrelixPaymentfromWaves", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SendFCMData_RenrelixPaymentfromWavesAsync(ByVal strs As String)
            Me.SendFCMData_RenrelixPaymentfromWavesAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub SendFCMData_RenrelixPaymentfromWavesAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.SendFCMData_RenrelixPaymentfromWavesOperationCompleted Is Nothing) Then
                Me.SendFCMData_RenrelixPaymentfromWavesOperationCompleted = AddressOf Me.OnSendFCMData_RenrelixPaymentfromWavesOperationCompleted
            End If
            ' This call is not tied to any Lskj or CreateTransactionPineLabs call started from the
            ' same proxy. The caller has to sequence them if needed.
            Me.InvokeAsync("SendFCMData_RenrelixPaymentfromWaves", New Object() {strs}, Me.SendFCMData_RenrelixPaymentfromWavesOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendFCMData_RenrelixPaymentfromWavesOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendFCMData_RenrelixPaymentfromWavesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendFCMData_RenrelixPaymentfromWavesCompleted(Me, New SendFCMData_RenrelixPaymentfromWavesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/WOTPVerifyPermission", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WOTPVerifyPermission(ByVal myjson As String) As String
            ' No User1Value header is sent with this call, so everything the service reads arrives
            ' in myjson and in the proxy's transport settings.
            Dim results() As Object = Me.Invoke("WOTPVerifyPermission", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub WOTPVerifyPermissionAsync(ByVal myjson As String)
            Me.WOTPVerifyPermissionAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub WOTPVerifyPermissionAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.WOTPVerifyPermissionOperationCompleted Is Nothing) Then
                Me.WOTPVerifyPermissionOperationCompleted = AddressOf Me.OnWOTPVerifyPermissionOperationCompleted
            End If
            ' The blocking WOTPVerifyPermission and this call send identical requests and differ
            ' only in how the reply is delivered.
            Me.InvokeAsync("WOTPVerifyPermission", New Object() {myjson}, Me.WOTPVerifyPermissionOperationCompleted, userState)
        End Sub
        
        Private Sub OnWOTPVerifyPermissionOperationCompleted(ByVal arg As Object)
            If (Not (Me.WOTPVerifyPermissionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The verification result reaches the caller only through this event, so with no
                ' handler attached the service's answer is discarded.
                RaiseEvent WOTPVerifyPermissionCompleted(Me, New WOTPVerifyPermissionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/WM_LoginList", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WM_LoginList(ByVal mystr As String) As System.Data.DataSet
            ' mystr becomes the request element name, so it differs from the myjson and strs
            ' elements of the other operations.
            Dim results() As Object = Me.Invoke("WM_LoginList", New Object() {mystr})
            ' A Nothing return here means the reply held no DataSet, which is different from a
            ' DataSet with zero rows.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub WM_LoginListAsync(ByVal mystr As String)
            Me.WM_LoginListAsync(mystr, Nothing)
        End Sub
        
        Public Overloads Sub WM_LoginListAsync(ByVal mystr As String, ByVal userState As Object)
            If (Me.WM_LoginListOperationCompleted Is Nothing) Then
                Me.WM_LoginListOperationCompleted = AddressOf Me.OnWM_LoginListOperationCompleted
            End If
            ' The list arrives in WM_LoginListCompleted as a DataSet after the whole reply is
            ' deserialized. No partial results are raised.
            Me.InvokeAsync("WM_LoginList", New Object() {mystr}, Me.WM_LoginListOperationCompleted, userState)
        End Sub
        
        Private Sub OnWM_LoginListOperationCompleted(ByVal arg As Object)
            If (Not (Me.WM_LoginListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' As with the other DataSet operations, a handler should check Error and Cancelled
                ' before using the DataSet, since a failed call carries no results.
                RaiseEvent WM_LoginListCompleted(Me, New WM_LoginListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
