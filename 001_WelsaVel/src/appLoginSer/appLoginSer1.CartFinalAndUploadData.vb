' Exposes a remote SOAP service as ordinary methods: its operations finalise and delete carts,
' delete favorites, fetch order lists, blank device ids and upload or query data. Every operation
' shown has a blocking function that calls Invoke and casts element 0 of the returned array. Most
' operations also have a pair of Async overloads; the shorter one forwards with a Nothing user
' state. The longer overload creates the operation's completion delegate the first time, keeps it
' in a class field, and passes it with the same argument array to InvokeAsync. When the call
' finishes, the framework calls the matching private handler, which repackages the outcome and
' raises the operation's Completed event only if something has subscribed.
Option Strict Off
Option Explicit On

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
        ''' Completion callback for the asynchronous get_cart_supplier_final call; InvokeAsync runs
        ''' it through the synchronization context captured when the call started, so a UI
        ''' subscriber is normally called back on its own thread.
        ''' </summary>
        Private Sub Onget_cart_supplier_finalOperationCompleted(ByVal arg As Object)
            ' get_cart_supplier_finalCompletedEvent is the hidden delegate field Visual Basic
            ' creates for the get_cart_supplier_finalCompleted event; when it is Nothing no one
            ' has subscribed, so the result, any error and the cancel flag are dropped without an
            ' exception.
            If (Not (Me.get_cart_supplier_finalCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs typed as Object, so
                ' this cast recovers the Results array, Error, Cancelled flag and UserState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is the token the caller gave to the Async overload and comes back
                ' unchanged, so a handler can tell overlapping calls apart.
                RaiseEvent get_cart_supplier_finalCompleted(Me, New get_cart_supplier_finalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal wrapped binding: the request body is one element named after the
        ''' operation, and each parameter becomes a child element named after that parameter, in
        ''' declaration order. Renaming a parameter or reordering the list therefore changes the XML
        ''' the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/set_cart_final_retailer", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function set_cart_final_retailer(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String) As String
            ' Invoke finds this method's attributes by the name string, so the string must match
            ' the function name exactly. It serialises the array in parameter order and blocks
            ' until the HTTP response arrives. A server fault surfaces here as a thrown
            ' SoapException, not as a returned string.
            Dim results() As Object = Me.Invoke("set_cart_final_retailer", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno})
            ' Element 0 holds the deserialised return value; if the response carries no value, the
            ' cast yields Nothing rather than throwing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the completion handler sees Nothing in UserState and
        ''' cannot match this call to a caller-side token.
        ''' </summary>
        Public Overloads Sub set_cart_final_retailerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String)
            Me.set_cart_final_retailerAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eno, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns as soon as the request is queued; the string result reaches callers only through
        ''' set_cart_final_retailerCompleted.
        ''' </summary>
        Public Overloads Sub set_cart_final_retailerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String, ByVal userState As Object)
            ' The delegate is built on first use and then reused by every later call on this proxy
            ' instance, so repeated calls do not allocate a new delegate.
            If (Me.set_cart_final_retailerOperationCompleted Is Nothing) Then
                ' Must be assigned before the InvokeAsync below, because that call receives the
                ' field's current value as its callback.
                Me.set_cart_final_retailerOperationCompleted = AddressOf Me.Onset_cart_final_retailerOperationCompleted
            End If
            ' The argument array must match the order used by the synchronous
            ' set_cart_final_retailer. Both calls go through the same attribute on that function.
            Me.InvokeAsync("set_cart_final_retailer", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno}, Me.set_cart_final_retailerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs after the asynchronous set_cart_final_retailer exchange completes, successfully or
        ''' not; a failure arrives through invokeArgs.Error, not as an exception thrown here.
        ''' </summary>
        Private Sub Onset_cart_final_retailerOperationCompleted(ByVal arg As Object)
            ' With no subscriber the outcome is discarded, including any server fault.
            If (Not (Me.set_cart_final_retailerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into
                ' set_cart_final_retailerCompletedEventArgs, which subscribers receive as the
                ' second event argument.
                RaiseEvent set_cart_final_retailerCompleted(Me, New set_cart_final_retailerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped literal binding as set_cart_final_retailer and the same eight parameters.
        ''' Only the operation name differs, so passing the wrong one of these two still compiles
        ''' but triggers a different server action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/set_cart_final_supplier", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function set_cart_final_supplier(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String) As String
            ' Blocking call; the caller's thread waits for the whole HTTP round trip, and the
            ' proxy's configured timeout applies.
            Dim results() As Object = Me.Invoke("set_cart_final_supplier", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno})
            ' Cast of the returned element; under Option Strict Off a mismatched type would fail
            ' only at run time, here.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shorthand that sends Nothing as the state token.
        ''' </summary>
        Public Overloads Sub set_cart_final_supplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String)
            Me.set_cart_final_supplierAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eno, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking counterpart of set_cart_final_supplier; the string result arrives later in
        ''' set_cart_final_supplierCompleted.
        ''' </summary>
        Public Overloads Sub set_cart_final_supplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String, ByVal userState As Object)
            ' The handler delegate is created once per proxy instance.
            If (Me.set_cart_final_supplierOperationCompleted Is Nothing) Then
                Me.set_cart_final_supplierOperationCompleted = AddressOf Me.Onset_cart_final_supplierOperationCompleted
            End If
            ' The operation name string must equal the synchronous function's name, because
            ' InvokeAsync reads that method's SOAP attribute to build the request.
            Me.InvokeAsync("set_cart_final_supplier", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno}, Me.set_cart_final_supplierOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handler for the finished set_cart_final_supplier exchange.
        ''' </summary>
        Private Sub Onset_cart_final_supplierOperationCompleted(ByVal arg As Object)
            ' The outcome is lost silently when set_cart_final_supplierCompleted has no
            ' subscriber.
            If (Not (Me.set_cart_final_supplierCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A subscriber should check Error and Cancelled before using the result, since a
                ' failed call still raises this event.
                RaiseEvent set_cart_final_supplierCompleted(Me, New set_cart_final_supplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another eight-parameter operation with the same argument order as the cart calls; the
        ''' parameter names become the XML element names sent to the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/delete_favorite_retailer", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function delete_favorite_retailer(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String) As String
            ' Positional array: swapping custId and eno here would send each value under the
            ' other's element name.
            Dim results() As Object = Me.Invoke("delete_favorite_retailer", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno})
            ' The string response is passed back exactly as the server sent it; nothing on this
            ' side interprets it.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards to the full overload with a Nothing userState.
        ''' </summary>
        Public Overloads Sub delete_favorite_retailerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String)
            Me.delete_favorite_retailerAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eno, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues delete_favorite_retailer and returns immediately; any failure is reported through
        ''' Error on the completion event.
        ''' </summary>
        Public Overloads Sub delete_favorite_retailerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String, ByVal userState As Object)
            ' First call on this instance creates the delegate, and later calls reuse it.
            If (Me.delete_favorite_retailerOperationCompleted Is Nothing) Then
                Me.delete_favorite_retailerOperationCompleted = AddressOf Me.Ondelete_favorite_retailerOperationCompleted
            End If
            ' Uses the same argument order as the synchronous delete_favorite_retailer so both
            ' produce identical requests.
            Me.InvokeAsync("delete_favorite_retailer", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno}, Me.delete_favorite_retailerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for delete_favorite_retailer.
        ''' </summary>
        Private Sub Ondelete_favorite_retailerOperationCompleted(ByVal arg As Object)
            ' Nothing is raised unless a handler is attached to delete_favorite_retailerCompleted.
            If (Not (Me.delete_favorite_retailerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the framework's completion data in the operation's own event-args type
                ' before raising the event.
                RaiseEvent delete_favorite_retailerCompleted(Me, New delete_favorite_retailerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Wrapped literal operation with the shared eight-string parameter list.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/delete_cart_retailer", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function delete_cart_retailer(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String) As String
            ' Blocks for the round trip; a SOAP fault is thrown from here as an exception.
            Dim results() As Object = Me.Invoke("delete_cart_retailer", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno})
            ' Returns the server's string result unchanged.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Calls the full overload with userState set to Nothing.
        ''' </summary>
        Public Overloads Sub delete_cart_retailerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String)
            Me.delete_cart_retailerAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eno, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form; the result comes back through delete_cart_retailerCompleted.
        ''' </summary>
        Public Overloads Sub delete_cart_retailerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String, ByVal userState As Object)
            ' Lazy one-time creation of the callback delegate.
            If (Me.delete_cart_retailerOperationCompleted Is Nothing) Then
                Me.delete_cart_retailerOperationCompleted = AddressOf Me.Ondelete_cart_retailerOperationCompleted
            End If
            ' The array order mirrors the synchronous signature.
            Me.InvokeAsync("delete_cart_retailer", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno}, Me.delete_cart_retailerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once the delete_cart_retailer request has completed, failed or been cancelled.
        ''' </summary>
        Private Sub Ondelete_cart_retailerOperationCompleted(ByVal arg As Object)
            ' Skips raising the event when nothing is subscribed.
            If (Not (Me.delete_cart_retailerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive this proxy as the sender, so one handler can serve several
                ' proxy instances.
                RaiseEvent delete_cart_retailerCompleted(Me, New delete_cart_retailerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Supplier counterpart of delete_cart_retailer, with an identical parameter list; only the
        ''' operation name decides which server action runs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/delete_cart_supplier", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function delete_cart_supplier(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String) As String
            ' Synchronous request carrying the eight strings in declaration order.
            Dim results() As Object = Me.Invoke("delete_cart_supplier", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno})
            ' The cast of element 0 yields the operation's string reply.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the state token.
        ''' </summary>
        Public Overloads Sub delete_cart_supplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String)
            Me.delete_cart_supplierAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eno, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking delete_cart_supplier; completion is reported through
        ''' delete_cart_supplierCompleted.
        ''' </summary>
        Public Overloads Sub delete_cart_supplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String, ByVal userState As Object)
            ' Creates the delegate only when the field is still Nothing.
            If (Me.delete_cart_supplierOperationCompleted Is Nothing) Then
                Me.delete_cart_supplierOperationCompleted = AddressOf Me.Ondelete_cart_supplierOperationCompleted
            End If
            ' Same operation name and argument order as the synchronous call.
            Me.InvokeAsync("delete_cart_supplier", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno}, Me.delete_cart_supplierOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for delete_cart_supplier.
        ''' </summary>
        Private Sub Ondelete_cart_supplierOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, both the result and any error are discarded.
            If (Not (Me.delete_cart_supplierCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies the completion data into delete_cart_supplierCompletedEventArgs.
                RaiseEvent delete_cart_supplierCompleted(Me, New delete_cart_supplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes seven parameters: task follows branch, and there is no custId or eno. The reply is
        ''' a DataSet rather than a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/get_orderlist_agent", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function get_orderlist_agent(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal task As String) As System.Data.DataSet
            ' The XML serializer rebuilds the DataSet from the response, so the tables and columns
            ' come from whatever schema the server sends.
            Dim results() As Object = Me.Invoke("get_orderlist_agent", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, task})
            ' Returns Nothing if the response carries no DataSet, so callers should check before
            ' reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Shorthand overload that sends a Nothing userState.
        ''' </summary>
        Public Overloads Sub get_orderlist_agentAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal task As String)
            Me.get_orderlist_agentAsync(serIp, serDb, serUs, serPsw, loginId, branch, task, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous fetch; the DataSet arrives through get_orderlist_agentCompleted.
        ''' </summary>
        Public Overloads Sub get_orderlist_agentAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal task As String, ByVal userState As Object)
            ' The delegate is created once and reused for later order-list requests on this proxy.
            If (Me.get_orderlist_agentOperationCompleted Is Nothing) Then
                Me.get_orderlist_agentOperationCompleted = AddressOf Me.Onget_orderlist_agentOperationCompleted
            End If
            ' Seven-element array in the same order as the synchronous signature.
            Me.InvokeAsync("get_orderlist_agent", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, task}, Me.get_orderlist_agentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handler for the finished get_orderlist_agent call.
        ''' </summary>
        Private Sub Onget_orderlist_agentOperationCompleted(ByVal arg As Object)
            ' No event is raised when get_orderlist_agentCompleted has no handler.
            If (Not (Me.get_orderlist_agentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet travels inside Results to the event args.
                RaiseEvent get_orderlist_agentCompleted(Me, New get_orderlist_agentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other cart operations, eno is a Double here and idd an Integer, so they are
        ''' sent as numeric XML values. Callers holding eno as text must convert it first.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/set_cart_final_retailer_Downloaded", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function set_cart_final_retailer_Downloaded(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As Double, ByVal ostatus As String, ByVal idd As Integer) As String
            ' Ten arguments in declaration order; ostatus and idd follow eno.
            Dim results() As Object = Me.Invoke("set_cart_final_retailer_Downloaded", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno, ostatus, idd})
            ' String reply from the server.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards all ten arguments with a Nothing userState.
        ''' </summary>
        Public Overloads Sub set_cart_final_retailer_DownloadedAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As Double, ByVal ostatus As String, ByVal idd As Integer)
            Me.set_cart_final_retailer_DownloadedAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eno, ostatus, idd, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form; its numeric parameters have the same types as in the synchronous
        ''' call.
        ''' </summary>
        Public Overloads Sub set_cart_final_retailer_DownloadedAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As Double, ByVal ostatus As String, ByVal idd As Integer, ByVal userState As Object)
            ' One-time creation of the completion delegate.
            If (Me.set_cart_final_retailer_DownloadedOperationCompleted Is Nothing) Then
                Me.set_cart_final_retailer_DownloadedOperationCompleted = AddressOf Me.Onset_cart_final_retailer_DownloadedOperationCompleted
            End If
            ' The array must keep eno as a Double and idd as an Integer so the request matches the
            ' synchronous binding.
            Me.InvokeAsync("set_cart_final_retailer_Downloaded", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno, ostatus, idd}, Me.set_cart_final_retailer_DownloadedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for set_cart_final_retailer_Downloaded.
        ''' </summary>
        Private Sub Onset_cart_final_retailer_DownloadedOperationCompleted(ByVal arg As Object)
            ' The outcome is discarded when nothing is subscribed.
            If (Not (Me.set_cart_final_retailer_DownloadedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the results for set_cart_final_retailer_DownloadedCompleted subscribers.
                RaiseEvent set_cart_final_retailer_DownloadedCompleted(Me, New set_cart_final_retailer_DownloadedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes five strings, info1 to info5. Their meaning is fixed only by position and by the
        ''' element names they are sent under.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/deviceid_setblank", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function deviceid_setblank(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String) As String
            ' The five values are sent positionally, so the caller's order decides which server
            ' parameter receives each one.
            Dim results() As Object = Me.Invoke("deviceid_setblank", New Object() {info1, info2, info3, info4, info5})
            ' Returns the server's string reply.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Calls the full overload with a Nothing state token.
        ''' </summary>
        Public Overloads Sub deviceid_setblankAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String)
            Me.deviceid_setblankAsync(info1, info2, info3, info4, info5, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form that reports through deviceid_setblankCompleted.
        ''' </summary>
        Public Overloads Sub deviceid_setblankAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal userState As Object)
            ' The delegate is created lazily on the first asynchronous call.
            If (Me.deviceid_setblankOperationCompleted Is Nothing) Then
                Me.deviceid_setblankOperationCompleted = AddressOf Me.Ondeviceid_setblankOperationCompleted
            End If
            ' Keeps the info1 to info5 order of the synchronous call.
            Me.InvokeAsync("deviceid_setblank", New Object() {info1, info2, info3, info4, info5}, Me.deviceid_setblankOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handler for the finished deviceid_setblank request.
        ''' </summary>
        Private Sub Ondeviceid_setblankOperationCompleted(ByVal arg As Object)
            ' Drops the outcome if no handler is attached.
            If (Not (Me.deviceid_setblankCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes results, error, cancellation and state on to subscribers.
                RaiseEvent deviceid_setblankCompleted(Me, New deviceid_setblankCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends query, dType and eData as plain string elements. The XML serializer escapes
        ''' characters such as angle brackets, so callers pass raw text without encoding it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/UploadDataToServer", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadDataToServer(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String, ByVal dType As String, ByVal eData As String) As String
            ' Nine-element array; query, dType and eData follow the six shared connection and
            ' login values.
            Dim results() As Object = Me.Invoke("UploadDataToServer", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, query, dType, eData})
            ' String reply returned to the caller.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub UploadDataToServerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String, ByVal dType As String, ByVal eData As String)
            Me.UploadDataToServerAsync(serIp, serDb, serUs, serPsw, loginId, branch, query, dType, eData, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous upload; the string reply arrives through UploadDataToServerCompleted.
        ''' </summary>
        Public Overloads Sub UploadDataToServerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String, ByVal dType As String, ByVal eData As String, ByVal userState As Object)
            ' The delegate is created on first use only.
            If (Me.UploadDataToServerOperationCompleted Is Nothing) Then
                Me.UploadDataToServerOperationCompleted = AddressOf Me.OnUploadDataToServerOperationCompleted
            End If
            ' Array order matches UploadDataToServer's parameters.
            Me.InvokeAsync("UploadDataToServer", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, query, dType, eData}, Me.UploadDataToServerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for UploadDataToServer.
        ''' </summary>
        Private Sub OnUploadDataToServerOperationCompleted(ByVal arg As Object)
            ' An upload that fails goes unnoticed if nothing subscribes, because the error is
            ' reported only through this event.
            If (Not (Me.UploadDataToServerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers read the server's reply or the error from
                ' UploadDataToServerCompletedEventArgs.
                RaiseEvent UploadDataToServerCompleted(Me, New UploadDataToServerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shares the first seven parameters with getDataFromServer_QueryExecution, but returns a
        ''' string rather than a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/UploadDataToServer_QueryExecution", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadDataToServer_QueryExecution(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String) As String
            ' Seven positional arguments, with query last.
            Dim results() As Object = Me.Invoke("UploadDataToServer_QueryExecution", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, query})
            ' String result cast from element 0.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shorthand overload with a Nothing userState.
        ''' </summary>
        Public Overloads Sub UploadDataToServer_QueryExecutionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String)
            Me.UploadDataToServer_QueryExecutionAsync(serIp, serDb, serUs, serPsw, loginId, branch, query, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form completed through UploadDataToServer_QueryExecutionCompleted.
        ''' </summary>
        Public Overloads Sub UploadDataToServer_QueryExecutionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String, ByVal userState As Object)
            ' Lazy delegate creation, shared by later calls on this instance.
            If (Me.UploadDataToServer_QueryExecutionOperationCompleted Is Nothing) Then
                Me.UploadDataToServer_QueryExecutionOperationCompleted = AddressOf Me.OnUploadDataToServer_QueryExecutionOperationCompleted
            End If
            ' Same argument order as the synchronous call.
            Me.InvokeAsync("UploadDataToServer_QueryExecution", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, query}, Me.UploadDataToServer_QueryExecutionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when UploadDataToServer_QueryExecution completes.
        ''' </summary>
        Private Sub OnUploadDataToServer_QueryExecutionOperationCompleted(ByVal arg As Object)
            ' No subscriber means no notification and no error surfaced.
            If (Not (Me.UploadDataToServer_QueryExecutionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Repackages the completion data for subscribers.
                RaiseEvent UploadDataToServer_QueryExecutionCompleted(Me, New UploadDataToServer_QueryExecutionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same inputs as UploadDataToServer_QueryExecution, but the reply is a DataSet rebuilt
        ''' from the response XML.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/getDataFromServer_QueryExecution", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDataFromServer_QueryExecution(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String) As System.Data.DataSet
            ' Blocks until the DataSet has been downloaded and deserialised; a large result holds
            ' the calling thread for the whole transfer.
            Dim results() As Object = Me.Invoke("getDataFromServer_QueryExecution", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, query})
            ' Nothing when the server returns no DataSet element.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing state token.
        ''' </summary>
        Public Overloads Sub getDataFromServer_QueryExecutionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String)
            Me.getDataFromServer_QueryExecutionAsync(serIp, serDb, serUs, serPsw, loginId, branch, query, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking query; the DataSet arrives in getDataFromServer_QueryExecutionCompleted.
        ''' </summary>
        Public Overloads Sub getDataFromServer_QueryExecutionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String, ByVal userState As Object)
            ' One delegate per proxy instance, created on first need.
            If (Me.getDataFromServer_QueryExecutionOperationCompleted Is Nothing) Then
                Me.getDataFromServer_QueryExecutionOperationCompleted = AddressOf Me.OngetDataFromServer_QueryExecutionOperationCompleted
            End If
            ' Argument order matches the synchronous signature.
            Me.InvokeAsync("getDataFromServer_QueryExecution", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, query}, Me.getDataFromServer_QueryExecutionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handler for the finished getDataFromServer_QueryExecution call.
        ''' </summary>
        Private Sub OngetDataFromServer_QueryExecutionOperationCompleted(ByVal arg As Object)
            ' Skipped entirely when no one listens.
            If (Not (Me.getDataFromServer_QueryExecutionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet reaches subscribers through Results in the event args.
                RaiseEvent getDataFromServer_QueryExecutionCompleted(Me, New getDataFromServer_QueryExecutionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-string operation whose reply is a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/UploadData_ItemInsert", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadData_ItemInsert(ByVal strs As String) As Boolean
            ' One-element array holding strs.
            Dim results() As Object = Me.Invoke("UploadData_ItemInsert", New Object() {strs})
            ' Casts the reply to Boolean; with Option Strict Off, a value of another type is
            ' converted or rejected only at run time.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub UploadData_ItemInsertAsync(ByVal strs As String)
            Me.UploadData_ItemInsertAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form; the Boolean reply comes through UploadData_ItemInsertCompleted.
        ''' </summary>
        Public Overloads Sub UploadData_ItemInsertAsync(ByVal strs As String, ByVal userState As Object)
            ' Creates the delegate once.
            If (Me.UploadData_ItemInsertOperationCompleted Is Nothing) Then
                Me.UploadData_ItemInsertOperationCompleted = AddressOf Me.OnUploadData_ItemInsertOperationCompleted
            End If
            ' Sends strs as the only argument.
            Me.InvokeAsync("UploadData_ItemInsert", New Object() {strs}, Me.UploadData_ItemInsertOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for UploadData_ItemInsert.
        ''' </summary>
        Private Sub OnUploadData_ItemInsertOperationCompleted(ByVal arg As Object)
            ' Discards the outcome when UploadData_ItemInsertCompleted has no handler.
            If (Not (Me.UploadData_ItemInsertCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the Boolean inside the event args.
                RaiseEvent UploadData_ItemInsertCompleted(Me, New UploadData_ItemInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as UploadData_ItemInsert: one string argument and a Boolean reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/UploadData_BatchInsert", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadData_BatchInsert(ByVal strs As String) As Boolean
            ' Blocking request with strs as its only argument.
            Dim results() As Object = Me.Invoke("UploadData_BatchInsert", New Object() {strs})
            ' The Boolean cast follows the same rule as in UploadData_ItemInsert.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Shorthand overload passing a Nothing state.
        ''' </summary>
        Public Overloads Sub UploadData_BatchInsertAsync(ByVal strs As String)
            Me.UploadData_BatchInsertAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form reported through UploadData_BatchInsertCompleted.
        ''' </summary>
        Public Overloads Sub UploadData_BatchInsertAsync(ByVal strs As String, ByVal userState As Object)
            ' One-time delegate creation.
            If (Me.UploadData_BatchInsertOperationCompleted Is Nothing) Then
                Me.UploadData_BatchInsertOperationCompleted = AddressOf Me.OnUploadData_BatchInsertOperationCompleted
            End If
            ' Single-element argument array.
            Me.InvokeAsync("UploadData_BatchInsert", New Object() {strs}, Me.UploadData_BatchInsertOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handler for the finished UploadData_BatchInsert call.
        ''' </summary>
        Private Sub OnUploadData_BatchInsertOperationCompleted(ByVal arg As Object)
            ' No event without a subscriber.
            If (Not (Me.UploadData_BatchInsertCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the Boolean result and any error for subscribers.
                RaiseEvent UploadData_BatchInsertCompleted(Me, New UploadData_BatchInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes two strings, sent in the order mstrs then dstrs, and returns a Boolean; swapping
        ''' them would send each value under the other's element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/UploadData_InventoryEntryInsert", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadData_InventoryEntryInsert(ByVal mstrs As String, ByVal dstrs As String) As Boolean
            ' Two-element array in declaration order.
            Dim results() As Object = Me.Invoke("UploadData_InventoryEntryInsert", New Object() {mstrs, dstrs})
            ' Boolean reply cast from element 0.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards both strings with a Nothing userState.
        ''' </summary>
        Public Overloads Sub UploadData_InventoryEntryInsertAsync(ByVal mstrs As String, ByVal dstrs As String)
            Me.UploadData_InventoryEntryInsertAsync(mstrs, dstrs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of UploadData_InventoryEntryInsert.
        ''' </summary>
        Public Overloads Sub UploadData_InventoryEntryInsertAsync(ByVal mstrs As String, ByVal dstrs As String, ByVal userState As Object)
            ' The completion delegate is created on the first asynchronous call.
            If (Me.UploadData_InventoryEntryInsertOperationCompleted Is Nothing) Then
                Me.UploadData_InventoryEntryInsertOperationCompleted = AddressOf Me.OnUploadData_InventoryEntryInsertOperationCompleted
            End If
            ' Queues the request with mstrs before dstrs, matching the synchronous signature.
            Me.InvokeAsync("UploadData_InventoryEntryInsert", New Object() {mstrs, dstrs}, Me.UploadData_InventoryEntryInsertOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
