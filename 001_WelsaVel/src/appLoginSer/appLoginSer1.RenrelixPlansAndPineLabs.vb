' Wraps a set of remote SOAP operations so that each can be run as a blocking call or as a
' background call that reports back through an event. Each operation is built from the same parts:
' a function hands its one argument to the base class's Invoke and casts the first object
' returned, an Async pair starts the same request through InvokeAsync with a cached callback
' delegate, and a private completion routine turns the base class's InvokeCompletedEventArgs into
' an event for that operation. Across calls, the code here shares one cached delegate per
' operation and, for the operations marked with a SOAP header, the User1Value member, whose value
' is sent with each of their requests. Most operations exchange plain strings; the two price-list
' operations return a DataSet.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion routine for the async form of GetDiscountStructureRenrelix_WeldaLio. It
        ''' follows the same rule as the others: nothing is raised when no handler is attached.
        ''' </summary>
        Private Sub OnGetDiscountStructureRenrelix_WeldaLioOperationCompleted(ByVal arg As Object)
            ' The check reads the event's backing field directly. With no handler attached, the
            ' cast and the event args are skipped entirely, so the result and any error from the
            ' call are dropped.
            If (Not (Me.GetDiscountStructureRenrelix_WeldaLioCompletedEvent) Is Nothing) Then
                ' arg is the object the base class posted for this call. If it were any other
                ' type, CType would throw InvalidCastException on the posting thread.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through unchanged. A failed request
                ' does not throw at this point; it reaches the handler only as a non-Nothing
                ' Error.
                RaiseEvent GetDiscountStructureRenrelix_WeldaLioCompleted(Me, New GetDiscountStructureRenrelix_WeldaLioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The first argument is sent as the SOAPAction HTTP header. Literal use with Wrapped style
        ''' makes the request body a single element named after the operation, in the request
        ''' namespace, with one child per parameter named after that parameter. For strs = "1" the
        ''' body is
        ''' &lt;SetItemEnableRenrelix&gt;&lt;strs&gt;1&lt;/strs&gt;&lt;/SetItemEnableRenrelix&gt;,
        ''' and the answer is read from SetItemEnableRenrelixResponse/SetItemEnableRenrelixResult.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service-host.example/v1/SetItemEnableRenrelix", RequestNamespace:="https://api.service-host.example/v1/", ResponseNamespace:="https://api.service-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetItemEnableRenrelix(ByVal strs As String) As String
            ' Blocks the calling thread until the reply arrives or the base class's Timeout runs
            ' out. The base class finds the attribute above by the name passed here, so this
            ' string must equal the function's own name. A SOAP fault surfaces as a thrown
            ' SoapException, not as a return value.
            Dim results() As Object = Me.Invoke("SetItemEnableRenrelix", New Object() {strs})
            ' Element 0 holds the operation's return value. The operation has no out parameters,
            ' so that is the only entry. A Nothing result stays Nothing through CType.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as caller state. The Completed event's UserState is then
        ''' Nothing, and overlapping calls made through this overload cannot be told apart by it.
        ''' </summary>
        Public Overloads Sub SetItemEnableRenrelixAsync(ByVal strs As String)
            Me.SetItemEnableRenrelixAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub SetItemEnableRenrelixAsync(ByVal strs As String, ByVal userState As Object)
            ' The callback delegate is created on the first async call and reused by every later
            ' one, so repeated calls don't create a new delegate each time.
            If (Me.SetItemEnableRenrelixOperationCompleted Is Nothing) Then
                Me.SetItemEnableRenrelixOperationCompleted = AddressOf Me.OnSetItemEnableRenrelixOperationCompleted
            End If
            ' Returns at once. The outcome reaches the caller only through
            ' SetItemEnableRenrelixCompleted, raised through the synchronization context that was
            ' current when this call started, such as a UI thread. userState is handed back
            ' untouched so the caller can match overlapping calls to their results.
            Me.InvokeAsync("SetItemEnableRenrelix", New Object() {strs}, Me.SetItemEnableRenrelixOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetItemEnableRenrelixOperationCompleted(ByVal arg As Object)
            ' Same pattern as the other completion routines: the handler must be attached before
            ' the call finishes, or this outcome is never seen.
            If (Not (Me.SetItemEnableRenrelixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetItemEnableRenrelixCompleted(Me, New SetItemEnableRenrelixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding as SetItemEnableRenrelix. Only the action and the wrapper element name
        ''' differ, and the name passed to Invoke below must track any rename of this function.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service-host.example/v1/SetStoreCodeUserWiseRenrelix", RequestNamespace:="https://api.service-host.example/v1/", ResponseNamespace:="https://api.service-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetStoreCodeUserWiseRenrelix(ByVal strs As String) As String
            ' The single argument goes in a one-element array because Invoke matches parameters by
            ' position, in the order of this function's signature.
            Dim results() As Object = Me.Invoke("SetStoreCodeUserWiseRenrelix", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload only forwards. The two-argument form sets up the delegate and starts the
        ''' request.
        ''' </summary>
        Public Overloads Sub SetStoreCodeUserWiseRenrelixAsync(ByVal strs As String)
            Me.SetStoreCodeUserWiseRenrelixAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Any number of these calls may be outstanding at once on one instance; they differ only
        ''' by the userState each was given.
        ''' </summary>
        Public Overloads Sub SetStoreCodeUserWiseRenrelixAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.SetStoreCodeUserWiseRenrelixOperationCompleted Is Nothing) Then
                Me.SetStoreCodeUserWiseRenrelixOperationCompleted = AddressOf Me.OnSetStoreCodeUserWiseRenrelixOperationCompleted
            End If
            ' A non-Nothing userState must not repeat that of a call still pending on this
            ' instance. The base class tracks pending calls by it, and CancelAsync uses it to find
            ' the call to stop.
            Me.InvokeAsync("SetStoreCodeUserWiseRenrelix", New Object() {strs}, Me.SetStoreCodeUserWiseRenrelixOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetStoreCodeUserWiseRenrelixOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetStoreCodeUserWiseRenrelixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is True when the call was stopped through CancelAsync with the
                ' matching userState. Handlers should test Cancelled and Error before reading any
                ' result.
                RaiseEvent SetStoreCodeUserWiseRenrelixCompleted(Me, New SetStoreCodeUserWiseRenrelixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action string becomes the SOAPAction header, and the two namespaces qualify the
        ''' request and response wrapper elements. Each must match what the service declares, or the
        ''' reply cannot be bound to this operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service-host.example/v1/SetRenrelixPayKitty", RequestNamespace:="https://api.service-host.example/v1/", ResponseNamespace:="https://api.service-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetRenrelixPayKitty(ByVal strs As String) As String
            ' strs is written as element text, so the serializer escapes characters such as < and
            ' & itself; callers pass the raw text.
            Dim results() As Object = Me.Invoke("SetRenrelixPayKitty", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SetRenrelixPayKittyAsync(ByVal strs As String)
            Me.SetRenrelixPayKittyAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub SetRenrelixPayKittyAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate field is filled once and then reused for every later call of this
            ' operation.
            If (Me.SetRenrelixPayKittyOperationCompleted Is Nothing) Then
                Me.SetRenrelixPayKittyOperationCompleted = AddressOf Me.OnSetRenrelixPayKittyOperationCompleted
            End If
            ' InvokeAsync returns before the request completes. Problems with the request are not
            ' thrown from here but arrive later in the event args' Error.
            Me.InvokeAsync("SetRenrelixPayKitty", New Object() {strs}, Me.SetRenrelixPayKittyOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetRenrelixPayKittyOperationCompleted(ByVal arg As Object)
            ' If no handler is attached when this runs, the outcome of SetRenrelixPayKitty is
            ' discarded. A handler added afterwards sees nothing of this call.
            If (Not (Me.SetRenrelixPayKittyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetRenrelixPayKittyCompleted(Me, New SetRenrelixPayKittyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action, the Invoke name and the wrapper element all use the casing
        ''' SendDisNotificationRenreLix. XML element names are case-sensitive, so this spelling must
        ''' match the service's operation exactly.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service-host.example/v1/SendDisNotificationRenreLix", RequestNamespace:="https://api.service-host.example/v1/", ResponseNamespace:="https://api.service-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendDisNotificationRenreLix(ByVal strs As String) As String
            ' The returned string is handed to the caller unparsed. Nothing in this class reads or
            ' checks its content.
            Dim results() As Object = Me.Invoke("SendDisNotificationRenreLix", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SendDisNotificationRenreLixAsync(ByVal strs As String)
            Me.SendDisNotificationRenreLixAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Shares the async pattern of the operations above: one lazily created delegate and a
        ''' pass-through userState.
        ''' </summary>
        Public Overloads Sub SendDisNotificationRenreLixAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.SendDisNotificationRenreLixOperationCompleted Is Nothing) Then
                Me.SendDisNotificationRenreLixOperationCompleted = AddressOf Me.OnSendDisNotificationRenreLixOperationCompleted
            End If
            Me.InvokeAsync("SendDisNotificationRenreLix", New Object() {strs}, Me.SendDisNotificationRenreLixOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendDisNotificationRenreLixOperationCompleted(ByVal arg As Object)
            ' The event args built here carry the raw InvokeCompletedEventArgs fields, so the
            ' handler receives the same result object the base class read from the reply.
            If (Not (Me.SendDisNotificationRenreLixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendDisNotificationRenreLixCompleted(Me, New SendDisNotificationRenreLixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same string-in, string-out shape as the Set operations above. The argument travels as
        ''' the child element strs of the GetGoGopay_CardPlanes wrapper.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service-host.example/v1/GetGoGopay_CardPlanes", RequestNamespace:="https://api.service-host.example/v1/", ResponseNamespace:="https://api.service-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGoGopay_CardPlanes(ByVal strs As String) As String
            ' A blocking call. On a UI thread, this freezes the interface until the reply or the
            ' timeout; the Async form avoids that.
            Dim results() As Object = Me.Invoke("GetGoGopay_CardPlanes", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetGoGopay_CardPlanesAsync(ByVal strs As String)
            Me.GetGoGopay_CardPlanesAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetGoGopay_CardPlanesAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetGoGopay_CardPlanesOperationCompleted Is Nothing) Then
                Me.GetGoGopay_CardPlanesOperationCompleted = AddressOf Me.OnGetGoGopay_CardPlanesOperationCompleted
            End If
            ' The operation name passed here must equal the synchronous function's name, for the
            ' same attribute lookup that Invoke relies on.
            Me.InvokeAsync("GetGoGopay_CardPlanes", New Object() {strs}, Me.GetGoGopay_CardPlanesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetGoGopay_CardPlanesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGoGopay_CardPlanesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetGoGopay_CardPlanesCompleted(Me, New GetGoGopay_CardPlanesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No SoapHeaderAttribute here, so this request goes out without the User1Value header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service-host.example/v1/GetWavesApp_Planes", RequestNamespace:="https://api.service-host.example/v1/", ResponseNamespace:="https://api.service-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWavesApp_Planes(ByVal strs As String) As String
            Dim results() As Object = Me.Invoke("GetWavesApp_Planes", New Object() {strs})
            ' Element 0 is the only result, since the operation has one in parameter and no out
            ' parameters.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetWavesApp_PlanesAsync(ByVal strs As String)
            Me.GetWavesApp_PlanesAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetWavesApp_PlanesAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetWavesApp_PlanesOperationCompleted Is Nothing) Then
                Me.GetWavesApp_PlanesOperationCompleted = AddressOf Me.OnGetWavesApp_PlanesOperationCompleted
            End If
            ' The arguments array must list values in the same order as GetWavesApp_Planes's
            ' parameters, because the base class matches them by position.
            Me.InvokeAsync("GetWavesApp_Planes", New Object() {strs}, Me.GetWavesApp_PlanesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWavesApp_PlanesOperationCompleted(ByVal arg As Object)
            ' Raised only when a handler is attached; otherwise the completed call leaves no
            ' trace.
            If (Not (Me.GetWavesApp_PlanesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWavesApp_PlanesCompleted(Me, New GetWavesApp_PlanesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SoapHeaderAttribute names the member User1Value. Its value at the time of the call is
        ''' serialized into the SOAP Header of this operation's request. The operations above carry
        ''' no such attribute and send no header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service-host.example/v1/Lskjtkns", RequestNamespace:="https://api.service-host.example/v1/", ResponseNamespace:="https://api.service-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Lskjtkns(ByVal myjson As String) As String
            ' The parameter here is named myjson, so the wrapper's child element is myjson.
            ' Renaming the parameter renames that element on the wire.
            Dim results() As Object = Me.Invoke("Lskjtkns", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The header attribute sits on the synchronous function. The async overloads reach the
        ''' same metadata through the operation name passed to InvokeAsync.
        ''' </summary>
        Public Overloads Sub LskjtknsAsync(ByVal myjson As String)
            Me.LskjtknsAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub LskjtknsAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.LskjtknsOperationCompleted Is Nothing) Then
                Me.LskjtknsOperationCompleted = AddressOf Me.OnLskjtknsOperationCompleted
            End If
            ' The name passed here links the async request to the attribute on Lskjtkns, including
            ' the User1Value header it declares.
            Me.InvokeAsync("Lskjtkns", New Object() {myjson}, Me.LskjtknsOperationCompleted, userState)
        End Sub
        
        Private Sub OnLskjtknsOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtknsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' As with the other routines, Error is the only channel through which a failed
                ' header-bearing call reports back.
                RaiseEvent LskjtknsCompleted(Me, New LskjtknsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Carries the User1Value header like Lskjtkns. The two differ only in operation name and
        ''' action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service-host.example/v1/Lskjpaysts", RequestNamespace:="https://api.service-host.example/v1/", ResponseNamespace:="https://api.service-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Lskjpaysts(ByVal myjson As String) As String
            ' Blocks until the reply arrives. The header value sent is whatever User1Value holds
            ' when this call starts.
            Dim results() As Object = Me.Invoke("Lskjpaysts", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub LskjpaystsAsync(ByVal myjson As String)
            Me.LskjpaystsAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub LskjpaystsAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.LskjpaystsOperationCompleted Is Nothing) Then
                Me.LskjpaystsOperationCompleted = AddressOf Me.OnLskjpaystsOperationCompleted
            End If
            ' userState comes back unchanged in the Completed event, which lets callers match
            ' overlapping calls to their results.
            Me.InvokeAsync("Lskjpaysts", New Object() {myjson}, Me.LskjpaystsOperationCompleted, userState)
        End Sub
        
        Private Sub OnLskjpaystsOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjpaystsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LskjpaystsCompleted(Me, New LskjpaystsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another header-bearing operation: User1Value goes in the SOAP Header, and myjson becomes
        ''' the single child of the Lskjwavestkns wrapper.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service-host.example/v1/Lskjwavestkns", RequestNamespace:="https://api.service-host.example/v1/", ResponseNamespace:="https://api.service-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Lskjwavestkns(ByVal myjson As String) As String
            Dim results() As Object = Me.Invoke("Lskjwavestkns", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub LskjwavestknsAsync(ByVal myjson As String)
            Me.LskjwavestknsAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub LskjwavestknsAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.LskjwavestknsOperationCompleted Is Nothing) Then
                Me.LskjwavestknsOperationCompleted = AddressOf Me.OnLskjwavestknsOperationCompleted
            End If
            ' Starts the request with the cached delegate as its completion callback and returns
            ' at once.
            Me.InvokeAsync("Lskjwavestkns", New Object() {myjson}, Me.LskjwavestknsOperationCompleted, userState)
        End Sub
        
        Private Sub OnLskjwavestknsOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjwavestknsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LskjwavestknsCompleted(Me, New LskjwavestknsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same header and parameter layout as Lskjwavestkns. Only the action and the operation
        ''' name differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service-host.example/v1/Lskjwavespaysts", RequestNamespace:="https://api.service-host.example/v1/", ResponseNamespace:="https://api.service-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Lskjwavespaysts(ByVal myjson As String) As String
            ' A fault from the service is thrown here as SoapException rather than returned as
            ' text.
            Dim results() As Object = Me.Invoke("Lskjwavespaysts", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub LskjwavespaystsAsync(ByVal myjson As String)
            Me.LskjwavespaystsAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub LskjwavespaystsAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.LskjwavespaystsOperationCompleted Is Nothing) Then
                Me.LskjwavespaystsOperationCompleted = AddressOf Me.OnLskjwavespaystsOperationCompleted
            End If
            ' Calls started here and through the other Async methods can run side by side on one
            ' instance, as long as their non-Nothing userState values differ.
            Me.InvokeAsync("Lskjwavespaysts", New Object() {myjson}, Me.LskjwavespaystsOperationCompleted, userState)
        End Sub
        
        Private Sub OnLskjwavespaystsOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjwavespaystsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LskjwavespaystsCompleted(Me, New LskjwavespaystsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation and the next two share the User1Value header and a single myjson string
        ''' parameter, and each returns one string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service-host.example/v1/CreateTransactionPineLabs", RequestNamespace:="https://api.service-host.example/v1/", ResponseNamespace:="https://api.service-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateTransactionPineLabs(ByVal myjson As String) As String
            ' Invoke serializes myjson, sends the request with the header, and returns the reply's
            ' values in parameter order, with the return value first.
            Dim results() As Object = Me.Invoke("CreateTransactionPineLabs", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateTransactionPineLabsAsync(ByVal myjson As String)
            Me.CreateTransactionPineLabsAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub CreateTransactionPineLabsAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.CreateTransactionPineLabsOperationCompleted Is Nothing) Then
                Me.CreateTransactionPineLabsOperationCompleted = AddressOf Me.OnCreateTransactionPineLabsOperationCompleted
            End If
            ' As in every Async method here, failures arrive later in the event args' Error rather
            ' than being thrown from this call.
            Me.InvokeAsync("CreateTransactionPineLabs", New Object() {myjson}, Me.CreateTransactionPineLabsOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateTransactionPineLabsOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateTransactionPineLabsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateTransactionPineLabsCompleted(Me, New CreateTransactionPineLabsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same header and single-parameter layout as the operation above. The action string is the
        ''' only routing difference the server sees.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service-host.example/v1/GetTransactionStatusPineLabs", RequestNamespace:="https://api.service-host.example/v1/", ResponseNamespace:="https://api.service-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTransactionStatusPineLabs(ByVal myjson As String) As String
            ' The string passed to Invoke must stay equal to GetTransactionStatusPineLabs, or the
            ' base class cannot find this function's attribute.
            Dim results() As Object = Me.Invoke("GetTransactionStatusPineLabs", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetTransactionStatusPineLabsAsync(ByVal myjson As String)
            Me.GetTransactionStatusPineLabsAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub GetTransactionStatusPineLabsAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.GetTransactionStatusPineLabsOperationCompleted Is Nothing) Then
                Me.GetTransactionStatusPineLabsOperationCompleted = AddressOf Me.OnGetTransactionStatusPineLabsOperationCompleted
            End If
            ' Reuses the operation's cached delegate once it has been created by the first call.
            Me.InvokeAsync("GetTransactionStatusPineLabs", New Object() {myjson}, Me.GetTransactionStatusPineLabsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTransactionStatusPineLabsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTransactionStatusPineLabsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTransactionStatusPineLabsCompleted(Me, New GetTransactionStatusPineLabsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Completes the group of three header-bearing operations that take myjson.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service-host.example/v1/CancleTransactionPineLabs", RequestNamespace:="https://api.service-host.example/v1/", ResponseNamespace:="https://api.service-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancleTransactionPineLabs(ByVal myjson As String) As String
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
            ' Passing the same non-Nothing userState as a call still pending is rejected by the
            ' base class, because pending calls are tracked by that state.
            Me.InvokeAsync("CancleTransactionPineLabs", New Object() {myjson}, Me.CancleTransactionPineLabsOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancleTransactionPineLabsOperationCompleted(ByVal arg As Object)
            If (Not (Me.CancleTransactionPineLabsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancleTransactionPineLabsCompleted(Me, New CancleTransactionPineLabsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a DataSet rather than a string. The reply carries the DataSet's schema and rows,
        ''' and the serializer rebuilds them into a DataSet on this side. The parameter is spelled
        ''' myJson with a capital J, so the wrapper's child element is myJson, not myjson.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service-host.example/v1/GetItems_RenreLixPriceList", RequestNamespace:="https://api.service-host.example/v1/", ResponseNamespace:="https://api.service-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItems_RenreLixPriceList(ByVal myJson As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetItems_RenreLixPriceList", New Object() {myJson})
            ' A Nothing result stays Nothing through CType, so callers must check it before
            ' reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetItems_RenreLixPriceListAsync(ByVal myJson As String)
            Me.GetItems_RenreLixPriceListAsync(myJson, Nothing)
        End Sub
        
        Public Overloads Sub GetItems_RenreLixPriceListAsync(ByVal myJson As String, ByVal userState As Object)
            If (Me.GetItems_RenreLixPriceListOperationCompleted Is Nothing) Then
                Me.GetItems_RenreLixPriceListOperationCompleted = AddressOf Me.OnGetItems_RenreLixPriceListOperationCompleted
            End If
            ' The DataSet reaches the caller only through the Completed event's args, built in the
            ' routine below.
            Me.InvokeAsync("GetItems_RenreLixPriceList", New Object() {myJson}, Me.GetItems_RenreLixPriceListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItems_RenreLixPriceListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItems_RenreLixPriceListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args receive the raw results array. The DataSet inside it is the
                ' object deserialized from the reply.
                RaiseEvent GetItems_RenreLixPriceListCompleted(Me, New GetItems_RenreLixPriceListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wire format as GetItems_RenreLixPriceList. Only the operation name and the action
        ''' differ, so each pair must be kept in step.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service-host.example/v1/GetItems_Size_RenreLixPriceList", RequestNamespace:="https://api.service-host.example/v1/", ResponseNamespace:="https://api.service-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItems_Size_RenreLixPriceList(ByVal myJson As String) As System.Data.DataSet
            ' The operation name here is the one thing that separates this call from the plain
            ' price-list call. Passing the other name would send the other action.
            Dim results() As Object = Me.Invoke("GetItems_Size_RenreLixPriceList", New Object() {myJson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetItems_Size_RenreLixPriceListAsync(ByVal myJson As String)
            ' Forwards with Nothing as userState, like every one-argument Async overload in this
            ' class.
            Me.GetItems_Size_RenreLixPriceListAsync(myJson, Nothing)
        End Sub
        
        Public Overloads Sub GetItems_Size_RenreLixPriceListAsync(ByVal myJson As String, ByVal userState As Object)
            If (Me.GetItems_Size_RenreLixPriceListOperationCompleted Is Nothing) Then
                Me.GetItems_Size_RenreLixPriceListOperationCompleted = AddressOf Me.OnGetItems_Size_RenreLixPriceListOperationCompleted
            End If
            ' Same DataSet-returning pattern as the plain price-list operation, with its own
            ' cached delegate and its own event.
            Me.InvokeAsync("GetItems_Size_RenreLixPriceList", New Object() {myJson}, Me.GetItems_Size_RenreLixPriceListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItems_Size_RenreLixPriceListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItems_Size_RenreLixPriceListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when GetItems_Size_RenreLixPriceListCompleted has a handler, so the
                ' DataSet is dropped if nobody listens.
                RaiseEvent GetItems_Size_RenreLixPriceListCompleted(Me, New GetItems_Size_RenreLixPriceListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Back to the string-in, string-out shape with strs and no header. The wrapper element and
        ''' the action are both named EWB_EINV_Balance.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service-host.example/v1/EWB_EINV_Balance", RequestNamespace:="https://api.service-host.example/v1/", ResponseNamespace:="https://api.service-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EWB_EINV_Balance(ByVal strs As String) As String
            ' Blocks until the reply arrives. A SOAP fault is thrown as SoapException.
            Dim results() As Object = Me.Invoke("EWB_EINV_Balance", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub EWB_EINV_BalanceAsync(ByVal strs As String)
            Me.EWB_EINV_BalanceAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub EWB_EINV_BalanceAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate is created on the first async call of this operation and reused
            ' afterwards.
            If (Me.EWB_EINV_BalanceOperationCompleted Is Nothing) Then
                Me.EWB_EINV_BalanceOperationCompleted = AddressOf Me.OnEWB_EINV_BalanceOperationCompleted
            End If
            ' strs is placed in a one-element array because InvokeAsync takes the arguments
            ' positionally, in the order of the synchronous method's signature.
            Me.InvokeAsync("EWB_EINV_Balance", New Object() {strs}, Me.EWB_EINV_BalanceOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
