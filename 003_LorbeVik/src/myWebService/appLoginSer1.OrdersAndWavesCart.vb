' Client operations that send SOAP document/literal requests to a remote web service. They cover
' orders, category and item lists, cart contents, addresses, delivery orders, a tax calculation
' and a challan update, and each returns either a DataSet or a String. Every operation has a
' blocking function that calls the base class Invoke and casts the first result slot, plus two
' Async subs: the shorter one forwards to the longer one with Nothing as userState. The longer sub
' stores a callback delegate in a per-operation field the first time it runs, then starts
' InvokeAsync. When the call ends, the base class runs a private handler that raises the
' operation's completed event, but only if a handler is attached. The endpoint and connection
' settings come from the SoapHttpClientProtocol base class, not from these methods.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The SOAPAction and the request and response namespaces must match what the service
        ''' declares, or the server will not route the call. With the Wrapped style, the parameters
        ''' become child elements of one element named after the operation, so renaming a Visual
        ''' Basic parameter also renames its element on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Get_MasterOrders", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_MasterOrders(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String) As System.Data.DataSet
            ' Invoke looks up this method's SOAP metadata by the name string, so the string must
            ' stay equal to the method name. The array must hold the arguments in declared
            ' parameter order because values are paired with parameters by position: slot 0 is
            ' serIp and slot 6 is custId.
            Dim results() As Object = Me.Invoke("Get_MasterOrders", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId})
            ' results(0) holds the operation's return value. A fault returned by the service
            ' surfaces as an exception from Invoke, so this cast is reached only after a
            ' successful response.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as userState. Every completion started through it therefore
        ''' reports the same UserState, and overlapping calls cannot be told apart in the completed
        ''' event.
        ''' </summary>
        Public Overloads Sub Get_MasterOrdersAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String)
            Me.Get_MasterOrdersAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call without blocking. The result is delivered through the
        ''' Get_MasterOrdersCompleted event rather than returned here.
        ''' </summary>
        Public Overloads Sub Get_MasterOrdersAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal userState As Object)
            ' The callback delegate is created on first use and cached in the field, so later
            ' calls reuse one instance instead of building a new delegate each time.
            If (Me.Get_MasterOrdersOperationCompleted Is Nothing) Then
                Me.Get_MasterOrdersOperationCompleted = AddressOf Me.OnGet_MasterOrdersOperationCompleted
            End If
            ' InvokeAsync returns at once, and the argument order is the same as in the blocking
            ' call. The cached callback runs later on the synchronization context that was current
            ' when this line ran, for example the UI thread of a forms application.
            Me.InvokeAsync("Get_MasterOrders", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId}, Me.Get_MasterOrdersOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished asynchronous call, whether it succeeded, failed or was cancelled.
        ''' A failure arrives in invokeArgs.Error instead of being thrown.
        ''' </summary>
        Private Sub OnGet_MasterOrdersOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, nothing is raised and the outcome of the call is
            ' dropped.
            If (Not (Me.Get_MasterOrdersCompletedEvent) Is Nothing) Then
                ' The base class passes the completion data as a plain Object, so it is cast back
                ' to InvokeCompletedEventArgs to reach the results and status fields.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed into the operation's own
                ' event-args type. That is how subscribers receive this call's outcome together
                ' with the state they supplied.
                RaiseEvent Get_MasterOrdersCompleted(Me, New Get_MasterOrdersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding settings as Get_MasterOrders, but the request element carries a single
        ''' child built from the myjson parameter name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Get_MasterOrders_Json", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_MasterOrders_Json(ByVal myjson As String) As System.Data.DataSet
            ' All inputs travel inside the one myjson string, so the array has exactly one slot.
            ' The service, not this method, decides how that string is read.
            Dim results() As Object = Me.Invoke("Get_MasterOrders_Json", New Object() {myjson})
            ' The response is read back as a DataSet, the same return type as the multi-parameter
            ' Get_MasterOrders.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState, so the completion cannot be matched to a particular
        ''' caller through UserState.
        ''' </summary>
        Public Overloads Sub Get_MasterOrders_JsonAsync(ByVal myjson As String)
            Me.Get_MasterOrders_JsonAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same start-then-callback sequence as the other Async subs, using this
        ''' operation's own cached delegate and event.
        ''' </summary>
        Public Overloads Sub Get_MasterOrders_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' Each operation keeps its own delegate field, so a completion is always routed to the
            ' handler for the operation that started it.
            If (Me.Get_MasterOrders_JsonOperationCompleted Is Nothing) Then
                Me.Get_MasterOrders_JsonOperationCompleted = AddressOf Me.OnGet_MasterOrders_JsonOperationCompleted
            End If
            ' The single-element argument array must stay in step with the one parameter of
            ' Get_MasterOrders_Json, because InvokeAsync serializes against that method's
            ' metadata.
            Me.InvokeAsync("Get_MasterOrders_Json", New Object() {myjson}, Me.Get_MasterOrders_JsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base class completion into the Get_MasterOrders_JsonCompleted event.
        ''' </summary>
        Private Sub OnGet_MasterOrders_JsonOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the DataSet produced by the call is discarded.
            If (Not (Me.Get_MasterOrders_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is handed over uncast; reading it as a DataSet is left to
                ' the event-args type.
                RaiseEvent Get_MasterOrders_JsonCompleted(Me, New Get_MasterOrders_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action name keeps its spelling exactly as written, since it must match the service
        ''' byte for byte.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Get_SecondryOrders_Json", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_SecondryOrders_Json(ByVal myjson As String) As System.Data.DataSet
            ' One string argument, matched by position to the myjson parameter.
            Dim results() As Object = Me.Invoke("Get_SecondryOrders_Json", New Object() {myjson})
            ' The cast assumes the response element holds a DataSet, just as the master-order
            ' calls do.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Nothing is used as userState here.
        ''' </summary>
        Public Overloads Sub Get_SecondryOrders_JsonAsync(ByVal myjson As String)
            Me.Get_SecondryOrders_JsonAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily caches the completion delegate, then starts the call. Calling it again before the
        ''' first call finishes starts a second request that uses the same callback.
        ''' </summary>
        Public Overloads Sub Get_SecondryOrders_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.Get_SecondryOrders_JsonOperationCompleted Is Nothing) Then
                Me.Get_SecondryOrders_JsonOperationCompleted = AddressOf Me.OnGet_SecondryOrders_JsonOperationCompleted
            End If
            ' The operation name string must equal the blocking method's name so that InvokeAsync
            ' finds the matching SOAP metadata.
            Me.InvokeAsync("Get_SecondryOrders_Json", New Object() {myjson}, Me.Get_SecondryOrders_JsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raised on the context captured when the call was started.
        ''' </summary>
        Private Sub OnGet_SecondryOrders_JsonOperationCompleted(ByVal arg As Object)
            ' The check keeps RaiseEvent from running when no subscribers exist.
            If (Not (Me.Get_SecondryOrders_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is filled and Results is empty when the call failed. Subscribers should
                ' check Error and Cancelled before reading the result.
                RaiseEvent Get_SecondryOrders_JsonCompleted(Me, New Get_SecondryOrders_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the order queries, this operation returns a String. The response element is
        ''' therefore read as text rather than as a serialized DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Get_ToolCalc_Json", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_ToolCalc_Json(ByVal myjson As String) As String
            ' A single myjson value fills slot 0 of the request.
            Dim results() As Object = Me.Invoke("Get_ToolCalc_Json", New Object() {myjson})
            ' The first result slot is cast to String. Any structure inside that text is left for
            ' the caller to interpret.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Nothing is passed as userState.
        ''' </summary>
        Public Overloads Sub Get_ToolCalc_JsonAsync(ByVal myjson As String)
            Me.Get_ToolCalc_JsonAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same pattern as the other Async subs. Only the cached delegate field and the event
        ''' differ.
        ''' </summary>
        Public Overloads Sub Get_ToolCalc_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' This delegate field is separate from the one used by the DataSet-returning JSON
            ' operations, so their completions never cross.
            If (Me.Get_ToolCalc_JsonOperationCompleted Is Nothing) Then
                Me.Get_ToolCalc_JsonOperationCompleted = AddressOf Me.OnGet_ToolCalc_JsonOperationCompleted
            End If
            ' Returns immediately. The string result appears later in the completion event's
            ' results.
            Me.InvokeAsync("Get_ToolCalc_Json", New Object() {myjson}, Me.Get_ToolCalc_JsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Delivers the finished Get_ToolCalc_Json call to its subscribers.
        ''' </summary>
        Private Sub OnGet_ToolCalc_JsonOperationCompleted(ByVal arg As Object)
            ' No subscriber means the returned string is not surfaced anywhere.
            If (Not (Me.Get_ToolCalc_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is passed through unchanged so that a caller that supplied one can
                ' match the reply to its request.
                RaiseEvent Get_ToolCalc_JsonCompleted(Me, New Get_ToolCalc_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six parameters are sent as separate elements of the wrapped request, in the same style
        ''' as Get_MasterOrders but without custId.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetCategoryWithItems", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCategoryWithItems(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String) As System.Data.DataSet
            ' Positional mapping: slot 0 is serIp, slot 4 is loginId and slot 5 is branch.
            ' Inserting a parameter in the signature without updating this array shifts every
            ' later value into the wrong element.
            Dim results() As Object = Me.Invoke("GetCategoryWithItems", New Object() {serIp, serDb, serUs, serPsw, loginId, branch})
            ' A DataSet comes back, which lets one response carry several tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This overload supplies Nothing as the seventh argument, the userState.
        ''' </summary>
        Public Overloads Sub GetCategoryWithItemsAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String)
            Me.GetCategoryWithItemsAsync(serIp, serDb, serUs, serPsw, loginId, branch, Nothing)
        End Sub
        
        ''' <summary>
        ''' The six arguments are followed by userState, which is not sent to the service and is
        ''' only returned in the completion event.
        ''' </summary>
        Public Overloads Sub GetCategoryWithItemsAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal userState As Object)
            ' Creates the callback only when the field is still empty.
            If (Me.GetCategoryWithItemsOperationCompleted Is Nothing) Then
                Me.GetCategoryWithItemsOperationCompleted = AddressOf Me.OnGetCategoryWithItemsOperationCompleted
            End If
            ' The array contents and order must mirror the blocking GetCategoryWithItems call
            ' exactly.
            Me.InvokeAsync("GetCategoryWithItems", New Object() {serIp, serDb, serUs, serPsw, loginId, branch}, Me.GetCategoryWithItemsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetCategoryWithItems.
        ''' </summary>
        Private Sub OnGetCategoryWithItemsOperationCompleted(ByVal arg As Object)
            ' The test reads the compiler-provided backing field of the event, which is Nothing
            ' until a handler is added.
            If (Not (Me.GetCategoryWithItemsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds the operation-specific args from the four values the base class reports.
                RaiseEvent GetCategoryWithItemsCompleted(Me, New GetCategoryWithItemsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This variant takes one myjson string and returns a String, whereas GetCategoryWithItems
        ''' takes six values and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetCategoryWithItems_Json", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCategoryWithItems_Json(ByVal myjson As String) As String
            ' Only myjson is sent, in slot 0.
            Dim results() As Object = Me.Invoke("GetCategoryWithItems_Json", New Object() {myjson})
            ' The response is treated as text, and no DataSet is built on the client.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a userState of Nothing.
        ''' </summary>
        Public Overloads Sub GetCategoryWithItems_JsonAsync(ByVal myjson As String)
            Me.GetCategoryWithItems_JsonAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts GetCategoryWithItems_Json asynchronously through its own cached delegate.
        ''' </summary>
        Public Overloads Sub GetCategoryWithItems_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' Lazy assignment, so the delegate is created only on the first asynchronous call of
            ' this operation.
            If (Me.GetCategoryWithItems_JsonOperationCompleted Is Nothing) Then
                Me.GetCategoryWithItems_JsonOperationCompleted = AddressOf Me.OnGetCategoryWithItems_JsonOperationCompleted
            End If
            ' The operation name and argument array match the blocking method, as InvokeAsync
            ' requires.
            Me.InvokeAsync("GetCategoryWithItems_Json", New Object() {myjson}, Me.GetCategoryWithItems_JsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base completion into GetCategoryWithItems_JsonCompleted.
        ''' </summary>
        Private Sub OnGetCategoryWithItems_JsonOperationCompleted(ByVal arg As Object)
            ' Skipped when nothing has subscribed.
            If (Not (Me.GetCategoryWithItems_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' When the call is cancelled, Cancelled is set and Results should not be relied
                ' upon by handlers.
                RaiseEvent GetCategoryWithItems_JsonCompleted(Me, New GetCategoryWithItems_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter name strs becomes the name of the single child element in the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetCategory_Waves", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCategory_Waves(ByVal strs As String) As System.Data.DataSet
            ' Sends the one strs value as the request body.
            Dim results() As Object = Me.Invoke("GetCategory_Waves", New Object() {strs})
            ' The response is deserialized into a DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Uses Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetCategory_WavesAsync(ByVal strs As String)
            Me.GetCategory_WavesAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of GetCategory_Waves, using the same delegate caching as the other
        ''' operations.
        ''' </summary>
        Public Overloads Sub GetCategory_WavesAsync(ByVal strs As String, ByVal userState As Object)
            ' A one-time delegate setup per proxy instance.
            If (Me.GetCategory_WavesOperationCompleted Is Nothing) Then
                Me.GetCategory_WavesOperationCompleted = AddressOf Me.OnGetCategory_WavesOperationCompleted
            End If
            ' The strs value is sent just as in the blocking call.
            Me.InvokeAsync("GetCategory_Waves", New Object() {strs}, Me.GetCategory_WavesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when GetCategory_Waves finishes.
        ''' </summary>
        Private Sub OnGetCategory_WavesOperationCompleted(ByVal arg As Object)
            ' No handler means no event.
            If (Not (Me.GetCategory_WavesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the results, error, cancel flag and user state to subscribers.
                RaiseEvent GetCategory_WavesCompleted(Me, New GetCategory_WavesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another single-string operation returning a DataSet, with its own SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetItemsNew", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsNew(ByVal strs As String) As System.Data.DataSet
            ' strs occupies slot 0.
            Dim results() As Object = Me.Invoke("GetItemsNew", New Object() {strs})
            ' The first result is cast to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Nothing is passed as userState.
        ''' </summary>
        Public Overloads Sub GetItemsNewAsync(ByVal strs As String)
            Me.GetItemsNewAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the completion delegate, then calls InvokeAsync.
        ''' </summary>
        Public Overloads Sub GetItemsNewAsync(ByVal strs As String, ByVal userState As Object)
            ' Created only when the field is empty.
            If (Me.GetItemsNewOperationCompleted Is Nothing) Then
                Me.GetItemsNewOperationCompleted = AddressOf Me.OnGetItemsNewOperationCompleted
            End If
            ' The operation name must stay identical to GetItemsNew for the metadata lookup to
            ' succeed.
            Me.InvokeAsync("GetItemsNew", New Object() {strs}, Me.GetItemsNewOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetItemsNew.
        ''' </summary>
        Private Sub OnGetItemsNewOperationCompleted(ByVal arg As Object)
            ' Returns without action when no subscriber is attached.
            If (Not (Me.GetItemsNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base completion data in GetItemsNewCompletedEventArgs.
                RaiseEvent GetItemsNewCompleted(Me, New GetItemsNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A write-style operation that returns a String reply instead of a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SetcartWaves", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetcartWaves(ByVal strs As String) As String
            ' The single strs value is sent, and the service's reply is the only result slot.
            Dim results() As Object = Me.Invoke("SetcartWaves", New Object() {strs})
            ' Whatever text the service returns is passed to the caller unchanged.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub SetcartWavesAsync(ByVal strs As String)
            Me.SetcartWavesAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form of SetcartWaves.
        ''' </summary>
        Public Overloads Sub SetcartWavesAsync(ByVal strs As String, ByVal userState As Object)
            ' Creates the delegate on first use.
            If (Me.SetcartWavesOperationCompleted Is Nothing) Then
                Me.SetcartWavesOperationCompleted = AddressOf Me.OnSetcartWavesOperationCompleted
            End If
            ' Both the write and its String reply happen off the calling thread; the reply arrives
            ' through SetcartWavesCompleted.
            Me.InvokeAsync("SetcartWaves", New Object() {strs}, Me.SetcartWavesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the SetcartWaves call completes.
        ''' </summary>
        Private Sub OnSetcartWavesOperationCompleted(ByVal arg As Object)
            ' The reply is dropped if nothing listens.
            If (Not (Me.SetcartWavesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed write is reported through Error rather than as an exception.
                RaiseEvent SetcartWavesCompleted(Me, New SetcartWavesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Read counterpart to SetcartWaves: same single strs input, but a DataSet response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetcartWaves", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetcartWaves(ByVal strs As String) As System.Data.DataSet
            ' Sends strs as the only request element.
            Dim results() As Object = Me.Invoke("GetcartWaves", New Object() {strs})
            ' The result is cast to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Uses Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetcartWavesAsync(ByVal strs As String)
            Me.GetcartWavesAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts GetcartWaves asynchronously.
        ''' </summary>
        Public Overloads Sub GetcartWavesAsync(ByVal strs As String, ByVal userState As Object)
            ' Caches the callback the first time only.
            If (Me.GetcartWavesOperationCompleted Is Nothing) Then
                Me.GetcartWavesOperationCompleted = AddressOf Me.OnGetcartWavesOperationCompleted
            End If
            ' InvokeAsync uses the same name and arguments as the blocking call.
            Me.InvokeAsync("GetcartWaves", New Object() {strs}, Me.GetcartWavesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetcartWaves.
        ''' </summary>
        Private Sub OnGetcartWavesOperationCompleted(ByVal arg As Object)
            ' No subscriber, no event.
            If (Not (Me.GetcartWavesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the completion data to GetcartWavesCompleted subscribers.
                RaiseEvent GetcartWavesCompleted(Me, New GetcartWavesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Write operation for addresses. Its reply is a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SetWavesAddress", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetWavesAddress(ByVal strs As String) As String
            ' strs is the only argument.
            Dim results() As Object = Me.Invoke("SetWavesAddress", New Object() {strs})
            ' The reply text is returned as is.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub SetWavesAddressAsync(ByVal strs As String)
            Me.SetWavesAddressAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous SetWavesAddress, using its own delegate field.
        ''' </summary>
        Public Overloads Sub SetWavesAddressAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazy delegate creation.
            If (Me.SetWavesAddressOperationCompleted Is Nothing) Then
                Me.SetWavesAddressOperationCompleted = AddressOf Me.OnSetWavesAddressOperationCompleted
            End If
            ' Starts the request without waiting for the reply.
            Me.InvokeAsync("SetWavesAddress", New Object() {strs}, Me.SetWavesAddressOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when SetWavesAddress finishes.
        ''' </summary>
        Private Sub OnSetWavesAddressOperationCompleted(ByVal arg As Object)
            ' Skipped if nothing is attached.
            If (Not (Me.SetWavesAddressCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises SetWavesAddressCompleted with the outcome.
                RaiseEvent SetWavesAddressCompleted(Me, New SetWavesAddressCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reads addresses back as a DataSet, using the same single strs input as SetWavesAddress.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetWavesAddress", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWavesAddress(ByVal strs As String) As System.Data.DataSet
            ' Single-slot argument array.
            Dim results() As Object = Me.Invoke("GetWavesAddress", New Object() {strs})
            ' Cast to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Nothing is passed as userState.
        ''' </summary>
        Public Overloads Sub GetWavesAddressAsync(ByVal strs As String)
            Me.GetWavesAddressAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts GetWavesAddress asynchronously.
        ''' </summary>
        Public Overloads Sub GetWavesAddressAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate is built once.
            If (Me.GetWavesAddressOperationCompleted Is Nothing) Then
                Me.GetWavesAddressOperationCompleted = AddressOf Me.OnGetWavesAddressOperationCompleted
            End If
            ' Positional arguments match the blocking call.
            Me.InvokeAsync("GetWavesAddress", New Object() {strs}, Me.GetWavesAddressOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetWavesAddress.
        ''' </summary>
        Private Sub OnGetWavesAddressOperationCompleted(ByVal arg As Object)
            ' No handler, no event.
            If (Not (Me.GetWavesAddressCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the outcome in GetWavesAddressCompletedEventArgs.
                RaiseEvent GetWavesAddressCompleted(Me, New GetWavesAddressCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A separate SOAPAction from SetWavesAddress, although both take one strs and return a
        ''' String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SetWavesAddressDefault", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetWavesAddressDefault(ByVal strs As String) As String
            ' Sends strs in slot 0.
            Dim results() As Object = Me.Invoke("SetWavesAddressDefault", New Object() {strs})
            ' Returns the service's reply text.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub SetWavesAddressDefaultAsync(ByVal strs As String)
            Me.SetWavesAddressDefaultAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of SetWavesAddressDefault.
        ''' </summary>
        Public Overloads Sub SetWavesAddressDefaultAsync(ByVal strs As String, ByVal userState As Object)
            ' First-use delegate creation.
            If (Me.SetWavesAddressDefaultOperationCompleted Is Nothing) Then
                Me.SetWavesAddressDefaultOperationCompleted = AddressOf Me.OnSetWavesAddressDefaultOperationCompleted
            End If
            ' The reply arrives through SetWavesAddressDefaultCompleted.
            Me.InvokeAsync("SetWavesAddressDefault", New Object() {strs}, Me.SetWavesAddressDefaultOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on completion of SetWavesAddressDefault.
        ''' </summary>
        Private Sub OnSetWavesAddressDefaultOperationCompleted(ByVal arg As Object)
            ' Returns if no subscriber exists.
            If (Not (Me.SetWavesAddressDefaultCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes results, error, cancel flag and state to subscribers.
                RaiseEvent SetWavesAddressDefaultCompleted(Me, New SetWavesAddressDefaultCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a String, whereas the _Details variant below returns a DataSet for the same kind
        ''' of input.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetWavesOrdersforDelivery", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWavesOrdersforDelivery(ByVal strs As String) As String
            ' strs is sent as the only element.
            Dim results() As Object = Me.Invoke("GetWavesOrdersforDelivery", New Object() {strs})
            ' The result is cast to String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Uses Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetWavesOrdersforDeliveryAsync(ByVal strs As String)
            Me.GetWavesOrdersforDeliveryAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking GetWavesOrdersforDelivery.
        ''' </summary>
        Public Overloads Sub GetWavesOrdersforDeliveryAsync(ByVal strs As String, ByVal userState As Object)
            ' Creates the callback once.
            If (Me.GetWavesOrdersforDeliveryOperationCompleted Is Nothing) Then
                Me.GetWavesOrdersforDeliveryOperationCompleted = AddressOf Me.OnGetWavesOrdersforDeliveryOperationCompleted
            End If
            ' Name and array match the blocking method.
            Me.InvokeAsync("GetWavesOrdersforDelivery", New Object() {strs}, Me.GetWavesOrdersforDeliveryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetWavesOrdersforDelivery.
        ''' </summary>
        Private Sub OnGetWavesOrdersforDeliveryOperationCompleted(ByVal arg As Object)
            ' Skipped without subscribers.
            If (Not (Me.GetWavesOrdersforDeliveryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the completed event with the call's outcome.
                RaiseEvent GetWavesOrdersforDeliveryCompleted(Me, New GetWavesOrdersforDeliveryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Companion to GetWavesOrdersforDelivery that returns a DataSet instead of a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetWavesOrdersforDelivery_Details", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWavesOrdersforDelivery_Details(ByVal strs As String) As System.Data.DataSet
            ' A one-element argument array holding strs.
            Dim results() As Object = Me.Invoke("GetWavesOrdersforDelivery_Details", New Object() {strs})
            ' Cast to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetWavesOrdersforDelivery_DetailsAsync(ByVal strs As String)
            Me.GetWavesOrdersforDelivery_DetailsAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts GetWavesOrdersforDelivery_Details asynchronously.
        ''' </summary>
        Public Overloads Sub GetWavesOrdersforDelivery_DetailsAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazily caches the delegate.
            If (Me.GetWavesOrdersforDelivery_DetailsOperationCompleted Is Nothing) Then
                Me.GetWavesOrdersforDelivery_DetailsOperationCompleted = AddressOf Me.OnGetWavesOrdersforDelivery_DetailsOperationCompleted
            End If
            ' Argument order is the same as in the blocking call.
            Me.InvokeAsync("GetWavesOrdersforDelivery_Details", New Object() {strs}, Me.GetWavesOrdersforDelivery_DetailsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the _Details operation.
        ''' </summary>
        Private Sub OnGetWavesOrdersforDelivery_DetailsOperationCompleted(ByVal arg As Object)
            ' No handler, no event.
            If (Not (Me.GetWavesOrdersforDelivery_DetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the outcome for GetWavesOrdersforDelivery_DetailsCompleted subscribers.
                RaiseEvent GetWavesOrdersforDelivery_DetailsCompleted(Me, New GetWavesOrdersforDelivery_DetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter here is spelled myJson, and in the Wrapped style that exact casing becomes
        ''' the request element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetGstCalculation", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGstCalculation(ByVal myJson As String) As String
            ' myJson is sent in slot 0.
            Dim results() As Object = Me.Invoke("GetGstCalculation", New Object() {myJson})
            ' The calculation result comes back as a String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Nothing is used as userState.
        ''' </summary>
        Public Overloads Sub GetGstCalculationAsync(ByVal myJson As String)
            Me.GetGstCalculationAsync(myJson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous GetGstCalculation.
        ''' </summary>
        Public Overloads Sub GetGstCalculationAsync(ByVal myJson As String, ByVal userState As Object)
            ' The delegate is created on first use.
            If (Me.GetGstCalculationOperationCompleted Is Nothing) Then
                Me.GetGstCalculationOperationCompleted = AddressOf Me.OnGetGstCalculationOperationCompleted
            End If
            ' Starts the request, and the String result arrives through
            ' GetGstCalculationCompleted.
            Me.InvokeAsync("GetGstCalculation", New Object() {myJson}, Me.GetGstCalculationOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when GetGstCalculation ends.
        ''' </summary>
        Private Sub OnGetGstCalculationOperationCompleted(ByVal arg As Object)
            ' The result is dropped if no one listens.
            If (Not (Me.GetGstCalculationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the outcome to subscribers.
                RaiseEvent GetGstCalculationCompleted(Me, New GetGstCalculationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The widest operation in this class: fourteen separate parameters, each sent as its own
        ''' element, and a String reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UpdateMainFile_Challan", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateMainFile_Challan(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal Remark As String, ByVal itemsDetail As String) As String
            ' Positional mapping: slot 0 is serIp, slot 7 is eDate, slot 8 is orderNo and slot 13
            ' is itemsDetail. Reordering either this array or the signature alone sends values
            ' under the wrong element names.
            Dim results() As Object = Me.Invoke("UpdateMainFile_Challan", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, Remark, itemsDetail})
            ' The reply is returned as the first result slot, cast to String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Takes the same fourteen values as UpdateMainFile_Challan but does not wait for the
        ''' reply.
        ''' </summary>
        Public Overloads Sub UpdateMainFile_ChallanAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal Remark As String, ByVal itemsDetail As String)
            ' Forwards every value unchanged and adds Nothing as a fifteenth argument, the
            ' userState, so completions started here all report a UserState of Nothing.
            Me.UpdateMainFile_ChallanAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, Remark, itemsDetail, Nothing)
        End Sub
        
    End Class
    
End Namespace
