' Wraps remote SOAP operations whose names cover favorites, carts, final carts, deletions and an
' agent order list, all built on SoapHttpClientProtocol. Each synchronous function packs its
' arguments into an object array in signature order, passes it to Invoke under the operation name,
' and casts element 0 of the reply to DataSet or String. The asynchronous forms end in an overload
' taking userState; it caches a completion delegate in a per-operation field on first use, starts
' InvokeAsync, and later raises the matching Completed event with the results, error, cancel flag
' and that userState. Failures are thrown by Invoke in the synchronous form, but in the
' asynchronous form they only appear in the Error of the event args. Apart from the two calls that
' take a single strs value, every operation begins with serIp, serDb, serUs, serPsw, loginId and
' branch and differs only in its trailing arguments.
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
        
        '''<remarks/>
        Public Overloads Sub set_favoriteAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal iCode As String, ByVal task As String, ByVal userState As Object)
            ' The completion delegate is created lazily and cached in
            ' set_favoriteOperationCompleted, so repeated calls on the same client reuse one
            ' SendOrPostCallback. The check must run before InvokeAsync, because passing a Nothing
            ' callback would leave no way to raise set_favoriteCompleted.
            If (Me.set_favoriteOperationCompleted Is Nothing) Then
                ' AddressOf binds to this instance, so the completion raises its event on the same
                ' client object that started the request.
                Me.set_favoriteOperationCompleted = AddressOf Me.Onset_favoriteOperationCompleted
            End If
            ' The array order must follow the parameter order of the set_favorite operation,
            ' because the wrapped literal request writes the values as child elements by position;
            ' swapping iCode and task would send each value under the other's element name.
            ' userState is not sent; it is returned in the event args and can be passed to
            ' CancelAsync to cancel this request.
            Me.InvokeAsync("set_favorite", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, iCode, task}, Me.set_favoriteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the request finishes, whether it succeeded, faulted or was cancelled.
        ''' InvokeAsync posts it through the AsyncOperation it created, so under a UI
        ''' synchronization context it runs on the thread that started the request rather than on a
        ''' network thread.
        ''' </summary>
        Private Sub Onset_favoriteOperationCompleted(ByVal arg As Object)
            ' set_favoriteCompletedEvent is the backing delegate of the set_favoriteCompleted
            ' event; with no handler attached the reply is dropped and no event args are built.
            If (Not (Me.set_favoriteCompletedEvent) Is Nothing) Then
                ' The argument is typed Object because SendOrPostCallback is untyped; InvokeAsync
                ' supplies an InvokeCompletedEventArgs here, which the cast recovers.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Nothing is thrown on this path: a server fault or transport failure arrives in
                ' Error, and a cancelled request sets Cancelled, so handlers must test both before
                ' reading the result.
                RaiseEvent set_favoriteCompleted(Me, New set_favoriteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://orderservice.example/get_favorite", RequestNamespace:="https://orderservice.example/", ResponseNamespace:="https://orderservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function get_favorite(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String) As System.Data.DataSet
            ' Invoke finds the get_favorite method of this class by name, serializes the eight
            ' values under a get_favorite wrapper element as its SoapDocumentMethodAttribute
            ' specifies, posts the request to the client's Url, and blocks the calling thread
            ' until the reply arrives or Timeout expires. A SOAP fault from the server is raised
            ' here as SoapException.
            Dim results() As Object = Me.Invoke("get_favorite", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task})
            ' Element 0 holds the return value; the method has no ByRef parameters, so that is the
            ' array's only entry. A nil result gives Nothing, which CType passes through, while a
            ' value of another type raises InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub get_favoriteAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String)
            ' Forwards a Nothing userState, so the completion event's UserState is Nothing and
            ' cannot tell this request apart from another started the same way.
            Me.get_favoriteAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, task, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub get_favoriteAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String, ByVal userState As Object)
            ' Assigned only on the first get_favoriteAsync call on this instance; later calls find
            ' the field already set.
            If (Me.get_favoriteOperationCompleted Is Nothing) Then
                Me.get_favoriteOperationCompleted = AddressOf Me.Onget_favoriteOperationCompleted
            End If
            ' Only the eight strings go into the request, in the same order as the synchronous
            ' get_favorite; changing the order here without changing it there would desynchronize
            ' the two paths.
            Me.InvokeAsync("get_favorite", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task}, Me.get_favoriteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the untyped completion callback into the typed get_favoriteCompleted event.
        ''' </summary>
        Private Sub Onget_favoriteOperationCompleted(ByVal arg As Object)
            If (Not (Me.get_favoriteCompletedEvent) Is Nothing) Then
                ' The cast relies on InvokeAsync passing InvokeCompletedEventArgs; any other
                ' argument would raise InvalidCastException on the callback thread.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is forwarded, so the DataSet sits at index 0 of it, just
                ' as in the synchronous call; on failure Error is set and the DataSet should not
                ' be read.
                RaiseEvent get_favoriteCompleted(Me, New get_favoriteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://orderservice.example/Set_Favorite_Solrilor_Json", RequestNamespace:="https://orderservice.example/", ResponseNamespace:="https://orderservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Set_Favorite_Solrilor_Json(ByVal strs As String) As String
            ' Sends strs as the only child of the Set_Favorite_Solrilor_Json request element. This
            ' method neither builds nor checks any structure inside strs, so a malformed or empty
            ' value goes to the service as it is.
            Dim results() As Object = Me.Invoke("Set_Favorite_Solrilor_Json", New Object() {strs})
            ' The reply is read as a String; a nil result gives Nothing rather than an empty
            ' string, so callers comparing the text should handle both.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Set_Favorite_Solrilor_JsonAsync(ByVal strs As String)
            ' Forwards Nothing as userState; the single-argument form is for callers who attach
            ' one handler and run one request at a time.
            Me.Set_Favorite_Solrilor_JsonAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Set_Favorite_Solrilor_JsonAsync(ByVal strs As String, ByVal userState As Object)
            ' Caches the completion delegate on first use, in the same way as the other
            ' asynchronous calls in this class.
            If (Me.Set_Favorite_Solrilor_JsonOperationCompleted Is Nothing) Then
                ' The cached delegate is bound to this instance, so one client object reuses it
                ' for every Set_Favorite_Solrilor_JsonAsync call.
                Me.Set_Favorite_Solrilor_JsonOperationCompleted = AddressOf Me.OnSet_Favorite_Solrilor_JsonOperationCompleted
            End If
            ' The operation name must match the synchronous Set_Favorite_Solrilor_Json exactly,
            ' including its capitalisation.
            Me.InvokeAsync("Set_Favorite_Solrilor_Json", New Object() {strs}, Me.Set_Favorite_Solrilor_JsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Reached after InvokeAsync completes, on the synchronization context captured when the
        ''' request started.
        ''' </summary>
        Private Sub OnSet_Favorite_Solrilor_JsonOperationCompleted(ByVal arg As Object)
            ' Without a Set_Favorite_Solrilor_JsonCompleted handler, the returned string is lost.
            If (Not (Me.Set_Favorite_Solrilor_JsonCompletedEvent) Is Nothing) Then
                ' Unwraps the untyped callback argument into the Results, Error, Cancelled and
                ' UserState values of the finished request.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The returned string is at index 0 of Results; when Error is set or Cancelled is
                ' True, that entry should not be read.
                RaiseEvent Set_Favorite_Solrilor_JsonCompleted(Me, New Set_Favorite_Solrilor_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://orderservice.example/Get_Favorite_Solrilor_Json", RequestNamespace:="https://orderservice.example/", ResponseNamespace:="https://orderservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_Favorite_Solrilor_Json(ByVal strs As String) As System.Data.DataSet
            ' Takes the same single-string request as Set_Favorite_Solrilor_Json, but the reply is
            ' deserialised as a DataSet.
            Dim results() As Object = Me.Invoke("Get_Favorite_Solrilor_Json", New Object() {strs})
            ' The DataSet is rebuilt from the XML reply. A nil result gives Nothing, so callers
            ' should test for it before touching its Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Get_Favorite_Solrilor_JsonAsync(ByVal strs As String)
            ' The caller's handler sees a Nothing UserState for requests started through this
            ' overload.
            Me.Get_Favorite_Solrilor_JsonAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Get_Favorite_Solrilor_JsonAsync(ByVal strs As String, ByVal userState As Object)
            ' Guards against building a new delegate for every call; the cached field is kept for
            ' the life of the client instance.
            If (Me.Get_Favorite_Solrilor_JsonOperationCompleted Is Nothing) Then
                ' Binds the callback that turns the finished request into the
                ' Get_Favorite_Solrilor_JsonCompleted event.
                Me.Get_Favorite_Solrilor_JsonOperationCompleted = AddressOf Me.OnGet_Favorite_Solrilor_JsonOperationCompleted
            End If
            ' The operation name must match the synchronous Get_Favorite_Solrilor_Json exactly,
            ' including its capitalisation.
            Me.InvokeAsync("Get_Favorite_Solrilor_Json", New Object() {strs}, Me.Get_Favorite_Solrilor_JsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for Get_Favorite_Solrilor_JsonAsync; exceptions from the request do
        ''' not propagate out of here but travel in the event args.
        ''' </summary>
        Private Sub OnGet_Favorite_Solrilor_JsonOperationCompleted(ByVal arg As Object)
            ' Without an attached Get_Favorite_Solrilor_JsonCompleted handler, the retrieved
            ' DataSet is discarded.
            If (Not (Me.Get_Favorite_Solrilor_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet is at Results index 0; handlers should check Error and Cancelled
                ' first, because both a fault and a cancellation still raise this event.
                RaiseEvent Get_Favorite_Solrilor_JsonCompleted(Me, New Get_Favorite_Solrilor_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://orderservice.example/set_cart", RequestNamespace:="https://orderservice.example/", ResponseNamespace:="https://orderservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function set_cart(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal iCode As String, ByVal qty As String) As String
            ' Nine values are sent in signature order. qty is a String, so a quantity such as 3
            ' travels as the text "3"; this method does no numeric check, so values like "abc" or
            ' "-1" are sent unchanged.
            Dim results() As Object = Me.Invoke("set_cart", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, iCode, qty})
            ' The reply is a String rather than a DataSet; a nil result gives Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub set_cartAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal iCode As String, ByVal qty As String)
            ' Passes Nothing as userState; with several set_cart requests in flight, callers must
            ' use the userState overload to match each completion to its item.
            Me.set_cartAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, iCode, qty, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub set_cartAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal iCode As String, ByVal qty As String, ByVal userState As Object)
            ' Lazily creates the set_cart completion delegate on the first asynchronous call.
            If (Me.set_cartOperationCompleted Is Nothing) Then
                Me.set_cartOperationCompleted = AddressOf Me.Onset_cartOperationCompleted
            End If
            ' The array must stay in the same nine-value order as the synchronous set_cart, with
            ' iCode before qty, or the service would receive each value under the other's name.
            Me.InvokeAsync("set_cart", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, iCode, qty}, Me.set_cartOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for set_cartAsync, posted back through the AsyncOperation created by
        ''' InvokeAsync.
        ''' </summary>
        Private Sub Onset_cartOperationCompleted(ByVal arg As Object)
            ' No event args are built when no handler is attached to set_cartCompleted.
            If (Not (Me.set_cartCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The service's String reply is at Results index 0; a fault or a cancellation
                ' still raises the event, with Error or Cancelled set instead.
                RaiseEvent set_cartCompleted(Me, New set_cartCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://orderservice.example/get_cart", RequestNamespace:="https://orderservice.example/", ResponseNamespace:="https://orderservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function get_cart(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String) As System.Data.DataSet
            ' Same eight arguments as get_favorite, ending in task rather than iCode; only the
            ' operation name and SOAP action differ, so what task selects is decided by the
            ' service.
            Dim results() As Object = Me.Invoke("get_cart", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task})
            ' A nil result gives Nothing; a reply of another type raises InvalidCastException here
            ' rather than later in the caller.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub get_cartAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String)
            ' Single-request convenience overload; UserState in the completion event will be
            ' Nothing.
            Me.get_cartAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, task, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub get_cartAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String, ByVal userState As Object)
            ' First get_cartAsync call on this instance creates the cached delegate; later calls
            ' reuse it.
            If (Me.get_cartOperationCompleted Is Nothing) Then
                Me.get_cartOperationCompleted = AddressOf Me.Onget_cartOperationCompleted
            End If
            ' Sends the same eight values as the synchronous get_cart, and in the same order.
            Me.InvokeAsync("get_cart", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task}, Me.get_cartOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for get_cartAsync.
        ''' </summary>
        Private Sub Onget_cartOperationCompleted(ByVal arg As Object)
            ' Skips all work when no get_cartCompleted handler is attached.
            If (Not (Me.get_cartCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the results together with the caller's userState so the handler can
                ' match this reply to the request that produced it.
                RaiseEvent get_cartCompleted(Me, New get_cartCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://orderservice.example/get_cart_final", RequestNamespace:="https://orderservice.example/", ResponseNamespace:="https://orderservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function get_cart_final(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String) As System.Data.DataSet
            ' Takes the same arguments as get_cart; only the operation name in the SOAP action and
            ' wrapper element differs, so the two cannot be told apart by signature.
            Dim results() As Object = Me.Invoke("get_cart_final", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task})
            ' The DataSet comes back as its XML representation and is rebuilt here; a nil result
            ' gives Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub get_cart_finalAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String)
            ' Forwards a Nothing userState to the full overload.
            Me.get_cart_finalAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, task, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub get_cart_finalAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String, ByVal userState As Object)
            ' Lazily creates and caches the get_cart_final completion delegate.
            If (Me.get_cart_finalOperationCompleted Is Nothing) Then
                Me.get_cart_finalOperationCompleted = AddressOf Me.Onget_cart_finalOperationCompleted
            End If
            ' The operation name string must match the get_cart_final method of this class,
            ' because InvokeAsync reads that method's SOAP attribute to build the request.
            Me.InvokeAsync("get_cart_final", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task}, Me.get_cart_finalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for get_cart_finalAsync.
        ''' </summary>
        Private Sub Onget_cart_finalOperationCompleted(ByVal arg As Object)
            If (Not (Me.get_cart_finalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args carry the DataSet at Results index 0, or an Error when the
                ' request failed.
                RaiseEvent get_cart_finalCompleted(Me, New get_cart_finalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://orderservice.example/get_cart_supplier", RequestNamespace:="https://orderservice.example/", ResponseNamespace:="https://orderservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function get_cart_supplier(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String) As System.Data.DataSet
            ' Same eight arguments as get_cart, sent to the get_cart_supplier operation instead.
            Dim results() As Object = Me.Invoke("get_cart_supplier", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task})
            ' Element 0 is cast to DataSet; an empty reply element gives Nothing, not an empty
            ' DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub get_cart_supplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String)
            ' Convenience overload with a Nothing userState.
            Me.get_cart_supplierAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, task, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub get_cart_supplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String, ByVal userState As Object)
            ' Lazily caches the get_cart_supplier completion delegate on this instance.
            If (Me.get_cart_supplierOperationCompleted Is Nothing) Then
                Me.get_cart_supplierOperationCompleted = AddressOf Me.Onget_cart_supplierOperationCompleted
            End If
            ' Same eight-value order as the synchronous get_cart_supplier; userState stays local
            ' to the client.
            Me.InvokeAsync("get_cart_supplier", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task}, Me.get_cart_supplierOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for get_cart_supplierAsync.
        ''' </summary>
        Private Sub Onget_cart_supplierOperationCompleted(ByVal arg As Object)
            If (Not (Me.get_cart_supplierCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises get_cart_supplierCompleted whether the request succeeded, failed or was
                ' cancelled; handlers tell these apart through Error and Cancelled.
                RaiseEvent get_cart_supplierCompleted(Me, New get_cart_supplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://orderservice.example/get_cart_supplier_final", RequestNamespace:="https://orderservice.example/", ResponseNamespace:="https://orderservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function get_cart_supplier_final(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String) As System.Data.DataSet
            ' Same eight arguments as get_cart_supplier, sent to the get_cart_supplier_final
            ' operation; the two differ only in operation name.
            Dim results() As Object = Me.Invoke("get_cart_supplier_final", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task})
            ' Returns Nothing for a nil result; callers should test before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub get_cart_supplier_finalAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String)
            ' Passes Nothing as userState to the full overload.
            Me.get_cart_supplier_finalAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, task, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub get_cart_supplier_finalAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String, ByVal userState As Object)
            ' The cached delegate is shared by every get_cart_supplier_finalAsync call on this
            ' instance.
            If (Me.get_cart_supplier_finalOperationCompleted Is Nothing) Then
                Me.get_cart_supplier_finalOperationCompleted = AddressOf Me.Onget_cart_supplier_finalOperationCompleted
            End If
            ' The request carries the eight values in the synchronous get_cart_supplier_final
            ' order.
            Me.InvokeAsync("get_cart_supplier_final", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task}, Me.get_cart_supplier_finalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for get_cart_supplier_finalAsync.
        ''' </summary>
        Private Sub Onget_cart_supplier_finalOperationCompleted(ByVal arg As Object)
            If (Not (Me.get_cart_supplier_finalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' On success the DataSet is at Results index 0; on failure Error is set and
                ' reading the result should be avoided.
                RaiseEvent get_cart_supplier_finalCompleted(Me, New get_cart_supplier_finalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://orderservice.example/set_cart_final_retailer", RequestNamespace:="https://orderservice.example/", ResponseNamespace:="https://orderservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function set_cart_final_retailer(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String) As String
            ' The eighth argument is eno rather than task or iCode, so the request element names
            ' differ from the get_ operations even though the first seven values match.
            Dim results() As Object = Me.Invoke("set_cart_final_retailer", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno})
            ' The reply is a String; a nil result gives Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub set_cart_final_retailerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String)
            ' Forwards a Nothing userState; the completion cannot then be matched to a particular
            ' eno by UserState.
            Me.set_cart_final_retailerAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eno, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub set_cart_final_retailerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String, ByVal userState As Object)
            ' Lazily creates the set_cart_final_retailer completion delegate.
            If (Me.set_cart_final_retailerOperationCompleted Is Nothing) Then
                Me.set_cart_final_retailerOperationCompleted = AddressOf Me.Onset_cart_final_retailerOperationCompleted
            End If
            ' Sends the same eight values as the synchronous call, with eno last.
            Me.InvokeAsync("set_cart_final_retailer", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno}, Me.set_cart_final_retailerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for set_cart_final_retailerAsync.
        ''' </summary>
        Private Sub Onset_cart_final_retailerOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_cart_final_retailerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The String reply is at Results index 0 when Error is Nothing and Cancelled is
                ' False.
                RaiseEvent set_cart_final_retailerCompleted(Me, New set_cart_final_retailerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://orderservice.example/set_cart_final_supplier", RequestNamespace:="https://orderservice.example/", ResponseNamespace:="https://orderservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function set_cart_final_supplier(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String) As String
            ' Same eight arguments as set_cart_final_retailer, sent to the set_cart_final_supplier
            ' operation instead.
            Dim results() As Object = Me.Invoke("set_cart_final_supplier", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno})
            ' A nil result gives Nothing; any other non-String value raises InvalidCastException.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub set_cart_final_supplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String)
            ' Convenience overload; UserState in the completion event will be Nothing.
            Me.set_cart_final_supplierAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eno, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub set_cart_final_supplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String, ByVal userState As Object)
            ' Creates the cached completion delegate the first time this asynchronous call is
            ' used.
            If (Me.set_cart_final_supplierOperationCompleted Is Nothing) Then
                Me.set_cart_final_supplierOperationCompleted = AddressOf Me.Onset_cart_final_supplierOperationCompleted
            End If
            ' The operation name must match the set_cart_final_supplier method so that InvokeAsync
            ' finds its SOAP attribute.
            Me.InvokeAsync("set_cart_final_supplier", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno}, Me.set_cart_final_supplierOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for set_cart_final_supplierAsync.
        ''' </summary>
        Private Sub Onset_cart_final_supplierOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_cart_final_supplierCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the finished request's results, error and cancel flag to
                ' set_cart_final_supplierCompleted handlers.
                RaiseEvent set_cart_final_supplierCompleted(Me, New set_cart_final_supplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://orderservice.example/delete_favorite_retailer", RequestNamespace:="https://orderservice.example/", ResponseNamespace:="https://orderservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function delete_favorite_retailer(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String) As String
            ' Identifies the item by eno, like the other delete_ and set_cart_final_ operations,
            ' with the same first seven values.
            Dim results() As Object = Me.Invoke("delete_favorite_retailer", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno})
            ' The String reply is returned as it is; a nil result gives Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub delete_favorite_retailerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String)
            ' Forwards a Nothing userState to the full overload.
            Me.delete_favorite_retailerAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eno, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub delete_favorite_retailerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String, ByVal userState As Object)
            ' Lazily caches the delete_favorite_retailer completion delegate.
            If (Me.delete_favorite_retailerOperationCompleted Is Nothing) Then
                Me.delete_favorite_retailerOperationCompleted = AddressOf Me.Ondelete_favorite_retailerOperationCompleted
            End If
            ' Sends the same eight values as the synchronous delete_favorite_retailer, and in the
            ' same order.
            Me.InvokeAsync("delete_favorite_retailer", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno}, Me.delete_favorite_retailerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for delete_favorite_retailerAsync.
        ''' </summary>
        Private Sub Ondelete_favorite_retailerOperationCompleted(ByVal arg As Object)
            If (Not (Me.delete_favorite_retailerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed deletion appears only in Error here; no exception reaches the caller on
                ' the asynchronous path.
                RaiseEvent delete_favorite_retailerCompleted(Me, New delete_favorite_retailerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://orderservice.example/delete_cart_retailer", RequestNamespace:="https://orderservice.example/", ResponseNamespace:="https://orderservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function delete_cart_retailer(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String) As String
            ' Same arguments as delete_favorite_retailer, sent to the delete_cart_retailer
            ' operation.
            Dim results() As Object = Me.Invoke("delete_cart_retailer", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno})
            ' A nil result gives Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub delete_cart_retailerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String)
            ' Convenience overload with a Nothing userState.
            Me.delete_cart_retailerAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eno, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub delete_cart_retailerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String, ByVal userState As Object)
            ' Lazily creates the delete_cart_retailer completion delegate.
            If (Me.delete_cart_retailerOperationCompleted Is Nothing) Then
                Me.delete_cart_retailerOperationCompleted = AddressOf Me.Ondelete_cart_retailerOperationCompleted
            End If
            ' Keeps the eight-value order of the synchronous call, with eno last.
            Me.InvokeAsync("delete_cart_retailer", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno}, Me.delete_cart_retailerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for delete_cart_retailerAsync.
        ''' </summary>
        Private Sub Ondelete_cart_retailerOperationCompleted(ByVal arg As Object)
            If (Not (Me.delete_cart_retailerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises delete_cart_retailerCompleted with the reply at Results index 0, or with
                ' Error set on failure.
                RaiseEvent delete_cart_retailerCompleted(Me, New delete_cart_retailerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://orderservice.example/delete_cart_supplier", RequestNamespace:="https://orderservice.example/", ResponseNamespace:="https://orderservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function delete_cart_supplier(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String) As String
            ' Same arguments as delete_cart_retailer, sent to the delete_cart_supplier operation.
            Dim results() As Object = Me.Invoke("delete_cart_supplier", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno})
            ' The reply is cast to String; a nil result gives Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub delete_cart_supplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String)
            ' Forwards a Nothing userState.
            Me.delete_cart_supplierAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eno, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub delete_cart_supplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As String, ByVal userState As Object)
            ' Creates the cached delegate on first use for this client instance.
            If (Me.delete_cart_supplierOperationCompleted Is Nothing) Then
                Me.delete_cart_supplierOperationCompleted = AddressOf Me.Ondelete_cart_supplierOperationCompleted
            End If
            ' Sends the same eight values as the synchronous delete_cart_supplier.
            Me.InvokeAsync("delete_cart_supplier", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno}, Me.delete_cart_supplierOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for delete_cart_supplierAsync.
        ''' </summary>
        Private Sub Ondelete_cart_supplierOperationCompleted(ByVal arg As Object)
            If (Not (Me.delete_cart_supplierCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers must check Cancelled and Error before reading the String at Results
                ' index 0.
                RaiseEvent delete_cart_supplierCompleted(Me, New delete_cart_supplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://orderservice.example/get_orderlist_agent", RequestNamespace:="https://orderservice.example/", ResponseNamespace:="https://orderservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function get_orderlist_agent(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal task As String) As System.Data.DataSet
            ' Takes seven arguments with no custId, so task is the seventh element; adding custId
            ' here without matching the operation would shift task into the wrong element.
            Dim results() As Object = Me.Invoke("get_orderlist_agent", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, task})
            ' A nil result gives Nothing rather than an empty DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub get_orderlist_agentAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal task As String)
            ' Passes Nothing as userState to the eight-argument overload.
            Me.get_orderlist_agentAsync(serIp, serDb, serUs, serPsw, loginId, branch, task, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub get_orderlist_agentAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal task As String, ByVal userState As Object)
            ' Lazily creates the get_orderlist_agent completion delegate.
            If (Me.get_orderlist_agentOperationCompleted Is Nothing) Then
                Me.get_orderlist_agentOperationCompleted = AddressOf Me.Onget_orderlist_agentOperationCompleted
            End If
            ' The seven values must keep the order of the synchronous get_orderlist_agent, with
            ' branch followed directly by task.
            Me.InvokeAsync("get_orderlist_agent", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, task}, Me.get_orderlist_agentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for get_orderlist_agentAsync, run on the context captured when the
        ''' request started.
        ''' </summary>
        Private Sub Onget_orderlist_agentOperationCompleted(ByVal arg As Object)
            If (Not (Me.get_orderlist_agentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet is at Results index 0; a fault or a cancellation still raises the
                ' event, with Error or Cancelled set.
                RaiseEvent get_orderlist_agentCompleted(Me, New get_orderlist_agentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
