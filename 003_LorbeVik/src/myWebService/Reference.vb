' Acts as a client proxy that sends SOAP requests to a remote service and turns each reply into a
' DataSet or a String. Every operation but AddItem has a blocking method that calls Invoke and
' returns element 0 of the reply, plus two Async overloads whose InvokeAsync call ends in a
' private callback that raises a Completed event with typed args. Between calls the class keeps
' one cached callback delegate per operation. A handler must be attached before a call finishes.
' The classes after it carry a SOAP header, serializable Task types and typed completion args.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each delegate field is set once on first use by its Async method and is never reset.
        ''' </summary>
        Private AddItemOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Reused by both GetItemsAsync overloads, since the four-argument form only forwards to
        ''' the five-argument one, which alone assigns this field and passes it to InvokeAsync.
        ''' </summary>
        Private GetItemsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetItemsJsonOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Its handler raises GetWebItemsJsonCompleted. If two of these fields ever pointed at the
        ''' same handler, replies from one operation would surface through another operation's event
        ''' with the wrong args type.
        ''' </summary>
        Private GetWebItemsJsonOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetItemsMultiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetItemsMultiJsonOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMultiSeriesJsonOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGodownJsonOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGroupsJsonOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Kept apart from the matrix master details callback because the two operations return
        ''' different types.
        ''' </summary>
        Private GetItemsMatrixOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Must stay paired with OnGetItemsMatrixMasterDetailsOperationCompleted, the handler that
        ''' wraps this operation's String reply.
        ''' </summary>
        Private GetItemsMatrixMasterDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is the only AddItem entry point here, and it always runs in the background. The
        ''' caller must supply userState, and the outcome arrives only through the AddItemCompleted
        ''' event.
        ''' </summary>
        Public Overloads Sub AddItemAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.AddItemOperationCompleted Is Nothing) Then
                ' The callback delegate is created on first use and kept, so later calls reuse one
                ' instance instead of allocating a new one each time.
                Me.AddItemOperationCompleted = AddressOf Me.OnAddItemOperationCompleted
            End If
            ' The completion callback is posted through the synchronization context captured when
            ' the call starts. In Windows Forms, a call started on the UI thread completes on that
            ' thread, so handlers may touch controls directly.
            Me.InvokeAsync("AddItem", New Object() {strs}, Me.AddItemOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once per finished AddItem request, whether the request succeeded, faulted or was
        ''' cancelled. The three outcomes differ only in the fields of the completion data it
        ''' receives, never in which method runs.
        ''' </summary>
        Private Sub OnAddItemOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the finished call is dropped, and its result or error is
            ' never seen.
            If (Not (Me.AddItemCompletedEvent) Is Nothing) Then
                ' The cast is valid only because this method is registered solely as the callback
                ' passed to InvokeAsync above.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The completion args receive the results array along with the error, cancel flag
                ' and state. Reading Result on them rethrows any failure.
                RaiseEvent AddItemCompleted(Me, New AddItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAP action and both namespaces must match what the service declares; otherwise the
        ''' server rejects or misroutes the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetItems", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItems(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As System.Data.DataSet
            ' Invoke blocks the calling thread until the reply arrives and throws SoapException
            ' when the server returns a fault. The array is matched to this method's parameters by
            ' position, so its order must stay serIp, serDb, serUs, serPsw.
            Dim results() As Object = Me.Invoke("GetItems", New Object() {serIp, serDb, serUs, serPsw})
            ' Element 0 holds the return value. If the reply carries no DataSet, the cast yields
            ' Nothing rather than an empty DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Returns as soon as the request is queued. The DataSet arrives later in
        ''' GetItemsCompleted, never as a return value here.
        ''' </summary>
        Public Overloads Sub GetItemsAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            ' Passes Nothing as userState, so concurrent calls made through this overload cannot
            ' be told apart in the completion event.
            Me.GetItemsAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync finds the SOAP metadata by the name string "GetItems", which must match a
        ''' method of this class carrying SoapDocumentMethodAttribute. The blocking GetItems is that
        ''' method, so renaming or removing it makes this call fail even though this overload never
        ''' calls it directly. The same holds for every Async method and its blocking partner below.
        ''' </summary>
        Public Overloads Sub GetItemsAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            If (Me.GetItemsOperationCompleted Is Nothing) Then
                Me.GetItemsOperationCompleted = AddressOf Me.OnGetItemsOperationCompleted
            End If
            ' Same argument order as the blocking GetItems; keep both in step if the parameters
            ' change.
            Me.InvokeAsync("GetItems", New Object() {serIp, serDb, serUs, serPsw}, Me.GetItemsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' When the call was started on a thread with no synchronization context, as in a console
        ''' program, this runs on a thread-pool thread. Handlers that update a user interface must
        ''' then marshal back to its thread themselves.
        ''' </summary>
        Private Sub OnGetItemsOperationCompleted(ByVal arg As Object)
            ' Checking the event's backing field first skips building the args object when no
            ' handler is attached.
            If (Not (Me.GetItemsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' invokeArgs.Results holds the decoded reply values in order. For GetItems that is
                ' a one-element array whose element 0 is the DataSet, or Nothing if the server
                ' sent none.
                RaiseEvent GetItemsCompleted(Me, New GetItemsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' With Wrapped style and Literal use, the request body is one GetItemsJson element whose
        ''' single child is named after the parameter strs. Renaming the parameter therefore changes
        ''' the element the server receives, even though callers see no difference.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetItemsJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsJson(ByVal strs As String) As System.Data.DataSet
            ' A single string carries the whole request, so its format is set by the server, not
            ' checked here.
            Dim results() As Object = Me.Invoke("GetItemsJson", New Object() {strs})
            ' If the server returned a fault, Invoke has already thrown SoapException and this
            ' line is never reached. A transport failure surfaces as WebException instead.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetItemsJsonAsync(ByVal strs As String)
            Me.GetItemsJsonAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' The base class tracks pending calls by userState. Starting a second call with a state
        ''' object that is still pending is rejected, so give each overlapping call its own object.
        ''' Calls made through the one-argument overload all share Nothing and so cannot overlap.
        ''' </summary>
        Public Overloads Sub GetItemsJsonAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetItemsJsonOperationCompleted Is Nothing) Then
                Me.GetItemsJsonOperationCompleted = AddressOf Me.OnGetItemsJsonOperationCompleted
            End If
            Me.InvokeAsync("GetItemsJson", New Object() {strs}, Me.GetItemsJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Fires GetItemsJsonCompleted with args built from the raw completion data. The handler,
        ''' not this method, decides whether to inspect Error and Cancelled or to read Result.
        ''' </summary>
        Private Sub OnGetItemsJsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItemsJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemsJsonCompleted(Me, New GetItemsJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same request shape as GetItemsJson, one strs element, but a separate SOAP action, so the
        ''' server dispatches it to a different operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetWebItemsJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWebItemsJson(ByVal strs As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetWebItemsJson", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetWebItemsJsonAsync(ByVal strs As String)
            Me.GetWebItemsJsonAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetWebItemsJsonAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetWebItemsJsonOperationCompleted Is Nothing) Then
                Me.GetWebItemsJsonOperationCompleted = AddressOf Me.OnGetWebItemsJsonOperationCompleted
            End If
            Me.InvokeAsync("GetWebItemsJson", New Object() {strs}, Me.GetWebItemsJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWebItemsJsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWebItemsJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWebItemsJsonCompleted(Me, New GetWebItemsJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes four strings in the same order as GetItems. The two differ only in operation name
        ''' and SOAP action, so what each returns is decided by the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetItemsMulti", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsMulti(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As System.Data.DataSet
            ' Blocks until the reply arrives or the Timeout inherited from the base class, in
            ' milliseconds, runs out. A timeout surfaces as WebException before any results exist.
            Dim results() As Object = Me.Invoke("GetItemsMulti", New Object() {serIp, serDb, serUs, serPsw})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetItemsMultiAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            Me.GetItemsMultiAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub
        
        Public Overloads Sub GetItemsMultiAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            If (Me.GetItemsMultiOperationCompleted Is Nothing) Then
                Me.GetItemsMultiOperationCompleted = AddressOf Me.OnGetItemsMultiOperationCompleted
            End If
            ' Uses the same four-part argument order as GetItems.
            Me.InvokeAsync("GetItemsMulti", New Object() {serIp, serDb, serUs, serPsw}, Me.GetItemsMultiOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetItemsMultiCompleted on the captured context. An exception thrown by a handler
        ''' propagates out of this posted callback, not back to the code that started the call,
        ''' which has long since returned.
        ''' </summary>
        Private Sub OnGetItemsMultiOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItemsMultiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemsMultiCompleted(Me, New GetItemsMultiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Its request shape matches GetItemsJson, and only the operation name and SOAP action tell
        ''' them apart.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetItemsMultiJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsMultiJson(ByVal strs As String) As System.Data.DataSet
            ' Blocks the calling thread for the whole round trip. Called on a UI thread, it
            ' freezes the interface until the reply arrives, which the Async overloads avoid.
            Dim results() As Object = Me.Invoke("GetItemsMultiJson", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetItemsMultiJsonAsync(ByVal strs As String)
            Me.GetItemsMultiJsonAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetItemsMultiJsonAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetItemsMultiJsonOperationCompleted Is Nothing) Then
                Me.GetItemsMultiJsonOperationCompleted = AddressOf Me.OnGetItemsMultiJsonOperationCompleted
            End If
            Me.InvokeAsync("GetItemsMultiJson", New Object() {strs}, Me.GetItemsMultiJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The args type built here must match the delegate type of GetItemsMultiJsonCompleted, so
        ''' changing one means changing the other and every handler attached to it.
        ''' </summary>
        Private Sub OnGetItemsMultiJsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItemsMultiJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemsMultiJsonCompleted(Me, New GetItemsMultiJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Worked through: GetMultiSeriesJson(s) sends one wrapped GetMultiSeriesJson element whose
        ''' strs child holds s, waits for the reply, then returns results(0) as the DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetMultiSeriesJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMultiSeriesJson(ByVal strs As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetMultiSeriesJson", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Returns immediately with no value. Pair it with a GetMultiSeriesJsonCompleted handler to
        ''' receive the DataSet.
        ''' </summary>
        Public Overloads Sub GetMultiSeriesJsonAsync(ByVal strs As String)
            Me.GetMultiSeriesJsonAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetMultiSeriesJsonAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetMultiSeriesJsonOperationCompleted Is Nothing) Then
                Me.GetMultiSeriesJsonOperationCompleted = AddressOf Me.OnGetMultiSeriesJsonOperationCompleted
            End If
            Me.InvokeAsync("GetMultiSeriesJson", New Object() {strs}, Me.GetMultiSeriesJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMultiSeriesJsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMultiSeriesJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMultiSeriesJsonCompleted(Me, New GetMultiSeriesJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same single-string, DataSet-returning contract as GetItemsJson, under its own SOAP
        ''' action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetGodownJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGodownJson(ByVal strs As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetGodownJson", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetGodownJsonAsync(ByVal strs As String)
            Me.GetGodownJsonAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetGodownJsonAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetGodownJsonOperationCompleted Is Nothing) Then
                Me.GetGodownJsonOperationCompleted = AddressOf Me.OnGetGodownJsonOperationCompleted
            End If
            Me.InvokeAsync("GetGodownJson", New Object() {strs}, Me.GetGodownJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetGodownJsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGodownJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetGodownJsonCompleted(Me, New GetGodownJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetGroupsJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGroupsJson(ByVal strs As String) As System.Data.DataSet
            ' results is the decoded reply array. Reading only element 0 relies on the operation
            ' returning one value and declaring no ByRef parameters, whose values would follow at
            ' later indices.
            Dim results() As Object = Me.Invoke("GetGroupsJson", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetGroupsJsonAsync(ByVal strs As String)
            Me.GetGroupsJsonAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetGroupsJsonAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetGroupsJsonOperationCompleted Is Nothing) Then
                Me.GetGroupsJsonOperationCompleted = AddressOf Me.OnGetGroupsJsonOperationCompleted
            End If
            Me.InvokeAsync("GetGroupsJson", New Object() {strs}, Me.GetGroupsJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetGroupsJsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGroupsJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetGroupsJsonCompleted(Me, New GetGroupsJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetItemsMatrix", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsMatrix(ByVal strs As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetItemsMatrix", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' The two-argument overload does the work. This one only supplies Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetItemsMatrixAsync(ByVal strs As String)
            Me.GetItemsMatrixAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetItemsMatrixAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetItemsMatrixOperationCompleted Is Nothing) Then
                Me.GetItemsMatrixOperationCompleted = AddressOf Me.OnGetItemsMatrixOperationCompleted
            End If
            Me.InvokeAsync("GetItemsMatrix", New Object() {strs}, Me.GetItemsMatrixOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles only GetItemsMatrix completions. The master-details operation has its own field,
        ''' handler and event, so one handler cannot serve both.
        ''' </summary>
        Private Sub OnGetItemsMatrixOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItemsMatrixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemsMatrixCompleted(Me, New GetItemsMatrixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other item calls, this one returns a String, not a DataSet, so callers must
        ''' not cast its result to DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetItemsMatrixMasterDetails", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsMatrixMasterDetails(ByVal strs As String) As String
            ' Blocks like the DataSet calls. A SOAP fault throws SoapException here instead of
            ' returning a string.
            Dim results() As Object = Me.Invoke("GetItemsMatrixMasterDetails", New Object() {strs})
            ' A reply with no value gives Nothing here, not an empty string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetItemsMatrixMasterDetailsAsync(ByVal strs As String)
            Me.GetItemsMatrixMasterDetailsAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetItemsMatrixMasterDetailsAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetItemsMatrixMasterDetailsOperationCompleted Is Nothing) Then
                Me.GetItemsMatrixMasterDetailsOperationCompleted = AddressOf Me.OnGetItemsMatrixMasterDetailsOperationCompleted
            End If
            ' Its completion args must expose a String result to match the blocking method's
            ' return type.
            Me.InvokeAsync("GetItemsMatrixMasterDetails", New Object() {strs}, Me.GetItemsMatrixMasterDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemsMatrixMasterDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItemsMatrixMasterDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemsMatrixMasterDetailsCompleted(Me, New GetItemsMatrixMasterDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending call started with this same userState. Calls started through the
        ''' overloads without userState pass Nothing, so they cannot be singled out here.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The base class finds the pending call by userState, aborts its request and completes
            ' it as cancelled. The operation's Completed event then still fires, with Cancelled
            ' set. A state object with no pending call has no effect.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing is screened out here because the Uri constructor would throw
            ' ArgumentNullException for it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes the Uri constructor throw UriFormatException, so
            ' this method can throw instead of returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port or, when none is written, the scheme default of 80 for
            ' http or 443 for https. A URL without an explicit port therefore never passes.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' SOAP header sent with calls that declare it. It is written under the service namespace, and
    ''' its headerjson text goes across as it is.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://welsavel.com/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="https://welsavel.com/", IsNullable:=false)>  _
    Public Class User1
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Holds the header's text value; Nothing leaves the element out of the header.
        ''' </summary>
        Private headerjsonField As String
        
        ''' <summary>
        ''' Backing store for AnyAttr. Nothing means no extra attributes are written on the header
        ''' element.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        ''' <summary>
        ''' The property name becomes the element name written inside the User1 header, so renaming
        ''' it changes the XML the service reads.
        ''' </summary>
        Public Property headerjson() As String
            Get
                Return Me.headerjsonField
            End Get
            Set
                ' Any string is accepted without checks. The XML serializer escapes markup
                ' characters such as angle brackets and ampersands when the header is written.
                Me.headerjsonField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Collects any attributes the other side adds to the header element, so they are kept
        ''' instead of lost on a round trip.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                ' Attributes assigned here are written onto the header element at serialization.
                ' When a header is read, attributes with no matching member are collected here.
                Me.anyAttrField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' No members are serialized. The XmlInclude entry lets the serializer accept a TaskOfString
    ''' wherever a Task is declared; dropping it makes such payloads fail to serialize.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://welsavel.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TaskOfString))>  _
    Public Class Task
    End Class

    ''' <summary>
    ''' Subtype listed on Task; it adds no fields, so only its type name tells it apart on the wire.
    ''' </summary>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://welsavel.com/")>  _
    Public Class TaskOfString
        Inherits Task
    End Class

    ''' <summary>
    ''' Completion args for an operation returning a String. The constructor is Friend, so only code
    ''' in this assembly creates them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LskjtWLTS_RenreLixCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The reply values from the completed call, kept for the Result getter. Error, cancel flag
        ''' and user state live in the base class.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' MyBase.New must be the first statement, as Visual Basic requires. It stores the error,
        ''' cancellation flag and state, which RaiseExceptionIfNecessary later consults.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is kept as given. Result reads only element 0.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws before any data is read: InvalidOperationException if the call was
                ' cancelled, or TargetInvocationException wrapping the error if it failed. Check
                ' Error and Cancelled first to avoid the throw.
                Me.RaiseExceptionIfNecessary
                ' The cast yields Nothing when the server returned no value.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same shape as LskjtWLTS_RenreLixCompletedEventArgs, returning a String.
    ''' DebuggerStepThroughAttribute makes the debugger step over its members, so set breakpoints
    ''' inside them explicitly when tracing a Result read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Mygogoupi_initiatedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A handler should test e.Error and e.Cancelled before touching Result. For a successful
        ''' reply whose first value is the text ok, Result returns ok.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Another String-returning wrapper. Its Result follows the same rule of checking for failure
    ''' first, then reading element 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LskjtBalanceNew_JalreDexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' RaiseExceptionIfNecessary runs on every read, so reading Result twice on a failed call
        ''' throws twice, not just once.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LskjtBalanceOrder_JalreDexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Never reassigned after the constructor, so Result returns the same value on every
        ''' successful read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LskjtStatement_renrelixCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' A Nothing or empty array is accepted here. It fails only when Result reads element 0,
        ''' with NullReferenceException or IndexOutOfRangeException.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Result here is a DataSet, unlike the String results of the wrappers above; the cast must
        ''' match the operation's return type.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The same exception and Nothing rules as the String wrappers apply.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Returns a DataSet that reaches the handler already deserialized, holding whatever tables the
    ''' server put in its reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LskjtCode_JalreDexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Handlers receive the DataSet only after the base check passes. On a failed call they
        ''' must read e.Error instead.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LskjtCodeValid_JalreDexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LskjtStores_JalreDexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Result is already typed as DataSet, so handlers need no cast of their own.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LskjtStores_RenreLixCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Switches back to a String result after the DataSet wrappers above, so handlers for this
    ''' event receive text, not tables.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LskjtDelevery_JalreDexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the text exactly as decoded from the reply. Any parsing of it is left to the
        ''' handler.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LskjtPromoApply_RenreLixCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The DataSet is taken as the first element of the reply, like the other DataSet results.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Another String-returning wrapper, with a Friend constructor like the rest, so it cannot be
    ''' created outside this assembly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetDiscountStructureRenrelixCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A String result; a wrong cast to DataSet fails at runtime with InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' With six wrappers returning String and six returning DataSet, check which kind
                ' an event carries before writing its handler. Reading Result as the wrong kind
                ' fails to compile rather than at runtime.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
