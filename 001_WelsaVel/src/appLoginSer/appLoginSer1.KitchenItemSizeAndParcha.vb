' Sends requests to a remote SOAP web service and returns its replies, either as plain strings or
' as DataSets. Each operation has up to three entry points: a blocking function, a short
' asynchronous overload and a full asynchronous overload. The blocking function packs its
' arguments, in declaration order, into an object array for the inherited Invoke and casts element
' 0 of the reply. The full asynchronous overload stores a completion delegate in a per-operation
' field the first time it runs, then hands it to InvokeAsync. That delegate later turns the
' base-class InvokeCompletedEventArgs into a typed args object and raises the operation's
' Completed event.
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
        ''' Runs as the SendOrPostCallback for asynchronous GetKitchensPendingListJson calls once
        ''' the exchange ends, whether it succeeded, failed or was cancelled. The parameter is typed
        ''' Object because that delegate type requires it, and the base class passes an
        ''' InvokeCompletedEventArgs in it.
        ''' </summary>
        Private Sub OnGetKitchensPendingListJsonOperationCompleted(ByVal arg As Object)
            ' GetKitchensPendingListJsonCompletedEvent is the backing delegate that Visual Basic
            ' creates for the event. It is Nothing while no handler is attached, so in that case
            ' the outcome is dropped without building any event args.
            If (Not (Me.GetKitchensPendingListJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on in that order. The event
                ' fires even when Error is set or Cancelled is True, so handlers need to check
                ' those before using the result.
                RaiseEvent GetKitchensPendingListJsonCompleted(Me, New GetKitchensPendingListJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor-host.example/v1/SetKitchensJson_StatusOfPending", RequestNamespace:="https://api.vendor-host.example/v1/", ResponseNamespace:="https://api.vendor-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetKitchensJson_StatusOfPending(ByVal strs As String) As String
            ' Invoke finds the SOAP metadata by this name string, so it must equal the name of
            ' this method. If the method is renamed and the string is not, the call fails before
            ' anything is sent. The single string is serialized as the one wrapped parameter, and
            ' the thread blocks until a reply or a SOAP fault arrives; a fault surfaces as
            ' SoapException.
            Dim results() As Object = Me.Invoke("SetKitchensJson_StatusOfPending", New Object() {strs})
            ' results(0) holds the deserialized return value. If the reply carries no value, it is
            ' Nothing, and CType turns that into a Nothing String rather than raising an error.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetKitchensJson_StatusOfPendingAsync(ByVal strs As String)
            ' Passing Nothing as userState means completions started through this short form carry
            ' no UserState, so concurrent calls made this way cannot be told apart in the
            ' Completed handler.
            Me.SetKitchensJson_StatusOfPendingAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetKitchensJson_StatusOfPendingAsync(ByVal strs As String, ByVal userState As Object)
            ' The callback delegate is created once per proxy instance and kept in this field.
            ' Later asynchronous calls reuse the same delegate instead of allocating a new one
            ' each time.
            If (Me.SetKitchensJson_StatusOfPendingOperationCompleted Is Nothing) Then
                Me.SetKitchensJson_StatusOfPendingOperationCompleted = AddressOf Me.OnSetKitchensJson_StatusOfPendingOperationCompleted
            End If
            ' InvokeAsync returns at once. When the request ends, the base class calls the stored
            ' callback through the asynchronous operation it created for this call, which posts to
            ' the synchronization context captured at the start where one exists. The userState
            ' given here comes back unchanged as UserState.
            Me.InvokeAsync("SetKitchensJson_StatusOfPending", New Object() {strs}, Me.SetKitchensJson_StatusOfPendingOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetKitchensJson_StatusOfPendingOperationCompleted(ByVal arg As Object)
            ' When no SetKitchensJson_StatusOfPendingCompleted handler is attached, the cast and
            ' the args object are both skipped. A caller that starts the async call but never
            ' subscribes gets no result and sees no error.
            If (Not (Me.SetKitchensJson_StatusOfPendingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args object is built fresh for each completion. Handlers therefore see
                ' the Error, Cancelled and UserState of their own call even when several calls
                ' overlap.
                RaiseEvent SetKitchensJson_StatusOfPendingCompleted(Me, New SetKitchensJson_StatusOfPendingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor-host.example/v1/UnSetKitchensFromKitchenDisplay", RequestNamespace:="https://api.vendor-host.example/v1/", ResponseNamespace:="https://api.vendor-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UnSetKitchensFromKitchenDisplay(ByVal strs As String) As String
            ' Uses the same single-string request shape as SetKitchensJson_StatusOfPending, but
            ' the operation name sent is UnSetKitchensFromKitchenDisplay. Copying this block for a
            ' new operation means changing the name here, in the InvokeAsync call and in the
            ' attribute together.
            Dim results() As Object = Me.Invoke("UnSetKitchensFromKitchenDisplay", New Object() {strs})
            ' The reply is read as a String. A reply element of another type would raise
            ' InvalidCastException here rather than inside Invoke.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UnSetKitchensFromKitchenDisplayAsync(ByVal strs As String)
            ' Forwards to the two-argument overload with a Nothing userState, so the delegate
            ' caching and the InvokeAsync call live in only one place.
            Me.UnSetKitchensFromKitchenDisplayAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UnSetKitchensFromKitchenDisplayAsync(ByVal strs As String, ByVal userState As Object)
            ' The check-then-assign is not synchronized. Two threads starting this call at the
            ' same moment could each build a delegate, but both would point at the same handler,
            ' so the outcome is the same.
            If (Me.UnSetKitchensFromKitchenDisplayOperationCompleted Is Nothing) Then
                Me.UnSetKitchensFromKitchenDisplayOperationCompleted = AddressOf Me.OnUnSetKitchensFromKitchenDisplayOperationCompleted
            End If
            ' strs becomes the only element of the parameter array, matching the one parameter of
            ' the blocking UnSetKitchensFromKitchenDisplay function.
            Me.InvokeAsync("UnSetKitchensFromKitchenDisplay", New Object() {strs}, Me.UnSetKitchensFromKitchenDisplayOperationCompleted, userState)
        End Sub
        
        Private Sub OnUnSetKitchensFromKitchenDisplayOperationCompleted(ByVal arg As Object)
            ' Exits quietly when UnSetKitchensFromKitchenDisplayCompleted has no subscribers.
            If (Not (Me.UnSetKitchensFromKitchenDisplayCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is passed through rather than thrown, because this code runs inside a
                ' callback with no caller to receive an exception. A failed request is only
                ' visible through the event args.
                RaiseEvent UnSetKitchensFromKitchenDisplayCompleted(Me, New UnSetKitchensFromKitchenDisplayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor-host.example/v1/GetVehicleDetails", RequestNamespace:="https://api.vendor-host.example/v1/", ResponseNamespace:="https://api.vendor-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVehicleDetails(ByVal strs As String) As String
            ' GetVehicleDetails sends one string and blocks until the whole reply is read. A UI
            ' thread calling it waits for the full round trip, which is why the Async overloads
            ' below exist.
            Dim results() As Object = Me.Invoke("GetVehicleDetails", New Object() {strs})
            ' The value at index 0 is the return element of the reply. A String result that is
            ' Nothing is returned as Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetVehicleDetailsAsync(ByVal strs As String)
            ' This short overload exists so callers who do not track calls can skip the userState
            ' argument.
            Me.GetVehicleDetailsAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetVehicleDetailsAsync(ByVal strs As String, ByVal userState As Object)
            ' The field stays set after the first asynchronous call, so only that first call pays
            ' for creating the delegate.
            If (Me.GetVehicleDetailsOperationCompleted Is Nothing) Then
                Me.GetVehicleDetailsOperationCompleted = AddressOf Me.OnGetVehicleDetailsOperationCompleted
            End If
            ' The method name, the one-element array and the cached callback follow the same
            ' pattern as the blocking GetVehicleDetails, so the request body is the same in both
            ' paths.
            Me.InvokeAsync("GetVehicleDetails", New Object() {strs}, Me.GetVehicleDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVehicleDetailsOperationCompleted(ByVal arg As Object)
            ' A handler attached after the request finished does not receive this completion,
            ' because the check happens only when the callback runs.
            If (Not (Me.GetVehicleDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args object wraps Results as received. Reading the typed result is left to
                ' the GetVehicleDetailsCompletedEventArgs class.
                RaiseEvent GetVehicleDetailsCompleted(Me, New GetVehicleDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor-host.example/v1/GetItemsSize", RequestNamespace:="https://api.vendor-host.example/v1/", ResponseNamespace:="https://api.vendor-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsSize(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal code As String) As System.Data.DataSet
            ' Seven values are sent in this exact order: serIp, serDb, serUs, serPsw, loginId,
            ' branch and code. They are matched by position to this method's parameters, so
            ' reordering the parameter list without reordering the array would put values under
            ' the wrong element names.
            Dim results() As Object = Me.Invoke("GetItemsSize", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, code})
            ' The reply is deserialized into a DataSet, including its schema and rows. If the
            ' reply is Nothing, the result is a Nothing DataSet, and reading its Tables would
            ' throw NullReferenceException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetItemsSizeAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal code As String)
            ' Forwards all seven values unchanged plus a Nothing userState to the eight-argument
            ' overload.
            Me.GetItemsSizeAsync(serIp, serDb, serUs, serPsw, loginId, branch, code, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetItemsSizeAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal code As String, ByVal userState As Object)
            ' This is a separate cached delegate from the other operations' fields, so each
            ' operation's completion is routed to its own handler.
            If (Me.GetItemsSizeOperationCompleted Is Nothing) Then
                Me.GetItemsSizeOperationCompleted = AddressOf Me.OnGetItemsSizeOperationCompleted
            End If
            ' Builds the same seven-element array as the blocking call. For example, a code of
            ' "A1" is sent as the seventh element, at index 6.
            Me.InvokeAsync("GetItemsSize", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, code}, Me.GetItemsSizeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemsSizeOperationCompleted(ByVal arg As Object)
            ' Without this guard, an async GetItemsSize call with no subscriber would still build
            ' a result object nobody reads.
            If (Not (Me.GetItemsSizeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet is not cast here. It stays inside invokeArgs.Results until
                ' GetItemsSizeCompletedEventArgs reads it.
                RaiseEvent GetItemsSizeCompleted(Me, New GetItemsSizeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor-host.example/v1/GetItemsSizeJson", RequestNamespace:="https://api.vendor-host.example/v1/", ResponseNamespace:="https://api.vendor-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsSizeJson(ByVal strs As String) As System.Data.DataSet
            ' Unlike GetItemsSize, the whole request is one string, strs, yet the reply is still a
            ' DataSet, so the return cast differs from the other string-in operations.
            Dim results() As Object = Me.Invoke("GetItemsSizeJson", New Object() {strs})
            ' Casts to DataSet. A reply that deserializes to another type would fail here with
            ' InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetItemsSizeJsonAsync(ByVal strs As String)
            ' Forwards with a Nothing userState.
            Me.GetItemsSizeJsonAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetItemsSizeJsonAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate is assigned only when the field is Nothing, so a value already in the
            ' field is reused rather than replaced.
            If (Me.GetItemsSizeJsonOperationCompleted Is Nothing) Then
                Me.GetItemsSizeJsonOperationCompleted = AddressOf Me.OnGetItemsSizeJsonOperationCompleted
            End If
            ' The single strs value becomes a one-element array, at index 0.
            Me.InvokeAsync("GetItemsSizeJson", New Object() {strs}, Me.GetItemsSizeJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemsSizeJsonOperationCompleted(ByVal arg As Object)
            ' The GetItemsSizeJsonCompletedEvent backing field is read once for this test, and
            ' RaiseEvent reads it again before calling the handlers.
            If (Not (Me.GetItemsSizeJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the four completion values on in the order the typed args constructor
                ' takes them.
                RaiseEvent GetItemsSizeJsonCompleted(Me, New GetItemsSizeJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor-host.example/v1/SetItemSizeBarcode_json", RequestNamespace:="https://api.vendor-host.example/v1/", ResponseNamespace:="https://api.vendor-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetItemSizeBarcode_json(ByVal myjson As String) As String
            ' The parameter is named myjson here, and that name becomes the request element name
            ' under the wrapped style. Renaming it changes what the service receives, even though
            ' the array position stays the same.
            Dim results() As Object = Me.Invoke("SetItemSizeBarcode_json", New Object() {myjson})
            ' Returns the reply as a String, unlike GetItemsSizeJson which returns a DataSet.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetItemSizeBarcode_jsonAsync(ByVal myjson As String)
            ' Forwards myjson with a Nothing userState.
            Me.SetItemSizeBarcode_jsonAsync(myjson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetItemSizeBarcode_jsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' Caches the completion delegate for SetItemSizeBarcode_json on first use.
            If (Me.SetItemSizeBarcode_jsonOperationCompleted Is Nothing) Then
                Me.SetItemSizeBarcode_jsonOperationCompleted = AddressOf Me.OnSetItemSizeBarcode_jsonOperationCompleted
            End If
            ' Sends myjson as the only element, matching the blocking SetItemSizeBarcode_json
            ' function.
            Me.InvokeAsync("SetItemSizeBarcode_json", New Object() {myjson}, Me.SetItemSizeBarcode_jsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetItemSizeBarcode_jsonOperationCompleted(ByVal arg As Object)
            ' No subscriber means the completion is discarded.
            If (Not (Me.SetItemSizeBarcode_jsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancellation, when requested through the base class, arrives here with Cancelled
                ' set to True and is passed on rather than hidden.
                RaiseEvent SetItemSizeBarcode_jsonCompleted(Me, New SetItemSizeBarcode_jsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor-host.example/v1/GetParchaDetail", RequestNamespace:="https://api.vendor-host.example/v1/", ResponseNamespace:="https://api.vendor-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetParchaDetail(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As System.Data.DataSet
            ' Four values are sent, serIp, serDb, serUs and serPsw, with no loginId, branch or
            ' code. The array must therefore have exactly four elements, or serialization against
            ' this method's parameters fails.
            Dim results() As Object = Me.Invoke("GetParchaDetail", New Object() {serIp, serDb, serUs, serPsw})
            ' The DataSet reply comes back whole in a single response, so its size is bounded only
            ' by what the service returns.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetParchaDetailAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            ' Forwards the four values plus a Nothing userState.
            Me.GetParchaDetailAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetParchaDetailAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            ' This is the cached callback for GetParchaDetail. It is separate from
            ' GetParchaDetailNew's, even though the two take identical parameters.
            If (Me.GetParchaDetailOperationCompleted Is Nothing) Then
                Me.GetParchaDetailOperationCompleted = AddressOf Me.OnGetParchaDetailOperationCompleted
            End If
            ' The array order serIp, serDb, serUs, serPsw matches the blocking call.
            Me.InvokeAsync("GetParchaDetail", New Object() {serIp, serDb, serUs, serPsw}, Me.GetParchaDetailOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetParchaDetailOperationCompleted(ByVal arg As Object)
            ' Skips all work when GetParchaDetailCompleted has no handlers.
            If (Not (Me.GetParchaDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler receives this proxy as sender, so one handler attached to several
                ' proxies can tell them apart.
                RaiseEvent GetParchaDetailCompleted(Me, New GetParchaDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor-host.example/v1/GetItemProfile", RequestNamespace:="https://api.vendor-host.example/v1/", ResponseNamespace:="https://api.vendor-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemProfile(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal dtype As String, ByVal code As String) As System.Data.DataSet
            ' Eight values are sent. dtype sits at index 6 and code at index 7, so inserting a new
            ' parameter between them means shifting code in both this array and the async one.
            Dim results() As Object = Me.Invoke("GetItemProfile", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, dtype, code})
            ' Returns the DataSet reply, or Nothing when the reply carries no value.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetItemProfileAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal dtype As String, ByVal code As String)
            ' Forwards all eight values plus a Nothing userState.
            Me.GetItemProfileAsync(serIp, serDb, serUs, serPsw, loginId, branch, dtype, code, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetItemProfileAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal dtype As String, ByVal code As String, ByVal userState As Object)
            ' Caches the GetItemProfile callback on first asynchronous use.
            If (Me.GetItemProfileOperationCompleted Is Nothing) Then
                Me.GetItemProfileOperationCompleted = AddressOf Me.OnGetItemProfileOperationCompleted
            End If
            ' Uses the same eight-element order as the blocking call; a mismatch between the two
            ' arrays would make the sync and async paths send different requests.
            Me.InvokeAsync("GetItemProfile", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, dtype, code}, Me.GetItemProfileOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemProfileOperationCompleted(ByVal arg As Object)
            ' Nothing happens here when no one listens to GetItemProfileCompleted.
            If (Not (Me.GetItemProfileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is forwarded untouched, so a SOAP fault from an async GetItemProfile call
                ' shows up in the args object and is not thrown.
                RaiseEvent GetItemProfileCompleted(Me, New GetItemProfileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor-host.example/v1/GetItemProfileJson", RequestNamespace:="https://api.vendor-host.example/v1/", ResponseNamespace:="https://api.vendor-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemProfileJson(ByVal myjson As String) As String
            ' The JSON-string form of GetItemProfile returns a String, not a DataSet, so callers
            ' switching between the two must parse the reply themselves.
            Dim results() As Object = Me.Invoke("GetItemProfileJson", New Object() {myjson})
            ' The String is returned exactly as deserialized, with no parsing or validation in
            ' this method.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetItemProfileJsonAsync(ByVal myjson As String)
            ' Forwards myjson with a Nothing userState.
            Me.GetItemProfileJsonAsync(myjson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetItemProfileJsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' Caches the GetItemProfileJson callback.
            If (Me.GetItemProfileJsonOperationCompleted Is Nothing) Then
                Me.GetItemProfileJsonOperationCompleted = AddressOf Me.OnGetItemProfileJsonOperationCompleted
            End If
            ' Sends the single myjson value.
            Me.InvokeAsync("GetItemProfileJson", New Object() {myjson}, Me.GetItemProfileJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemProfileJsonOperationCompleted(ByVal arg As Object)
            ' Completion is dropped if no handler is attached.
            If (Not (Me.GetItemProfileJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the four completion values for GetItemProfileJsonCompleted handlers.
                RaiseEvent GetItemProfileJsonCompleted(Me, New GetItemProfileJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor-host.example/v1/GetLedgerProfile", RequestNamespace:="https://api.vendor-host.example/v1/", ResponseNamespace:="https://api.vendor-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLedgerProfile(ByVal myjson As String) As String
            ' Sends one string and expects a String reply, the same shape as GetItemProfileJson
            ' but under the operation name GetLedgerProfile.
            Dim results() As Object = Me.Invoke("GetLedgerProfile", New Object() {myjson})
            ' A Nothing reply is returned as Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetLedgerProfileAsync(ByVal myjson As String)
            ' Forwards myjson with a Nothing userState.
            Me.GetLedgerProfileAsync(myjson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetLedgerProfileAsync(ByVal myjson As String, ByVal userState As Object)
            ' Caches the GetLedgerProfile callback on first use.
            If (Me.GetLedgerProfileOperationCompleted Is Nothing) Then
                Me.GetLedgerProfileOperationCompleted = AddressOf Me.OnGetLedgerProfileOperationCompleted
            End If
            ' The array holds myjson only.
            Me.InvokeAsync("GetLedgerProfile", New Object() {myjson}, Me.GetLedgerProfileOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLedgerProfileOperationCompleted(ByVal arg As Object)
            ' Checks the backing delegate for GetLedgerProfileCompleted.
            If (Not (Me.GetLedgerProfileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState returned here is whatever the caller passed to GetLedgerProfileAsync,
                ' or Nothing when the short overload was used.
                RaiseEvent GetLedgerProfileCompleted(Me, New GetLedgerProfileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor-host.example/v1/GetProductsByToken", RequestNamespace:="https://api.vendor-host.example/v1/", ResponseNamespace:="https://api.vendor-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProductsByToken(ByVal strs As String) As String
            ' GetProductsByToken sends strs as its single parameter and blocks for a String reply.
            Dim results() As Object = Me.Invoke("GetProductsByToken", New Object() {strs})
            ' Casts element 0 to String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetProductsByTokenAsync(ByVal strs As String)
            ' Forwards strs with a Nothing userState.
            Me.GetProductsByTokenAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetProductsByTokenAsync(ByVal strs As String, ByVal userState As Object)
            ' Caches the GetProductsByToken callback.
            If (Me.GetProductsByTokenOperationCompleted Is Nothing) Then
                Me.GetProductsByTokenOperationCompleted = AddressOf Me.OnGetProductsByTokenOperationCompleted
            End If
            ' Sends the one-element array with the cached callback.
            Me.InvokeAsync("GetProductsByToken", New Object() {strs}, Me.GetProductsByTokenOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProductsByTokenOperationCompleted(ByVal arg As Object)
            ' Returns early when there are no subscribers.
            If (Not (Me.GetProductsByTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds GetProductsByTokenCompletedEventArgs from the base args.
                RaiseEvent GetProductsByTokenCompleted(Me, New GetProductsByTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor-host.example/v1/GetParchaDetailNew", RequestNamespace:="https://api.vendor-host.example/v1/", ResponseNamespace:="https://api.vendor-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetParchaDetailNew(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As System.Data.DataSet
            ' Takes the same four parameters as GetParchaDetail but names the operation
            ' GetParchaDetailNew, so the service handles the two separately even when the values
            ' are identical.
            Dim results() As Object = Me.Invoke("GetParchaDetailNew", New Object() {serIp, serDb, serUs, serPsw})
            ' Returns the DataSet reply.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetParchaDetailNewAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            ' Forwards four values plus a Nothing userState.
            Me.GetParchaDetailNewAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetParchaDetailNewAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            ' Caches the GetParchaDetailNew callback separately from GetParchaDetail's, so their
            ' completions do not cross.
            If (Me.GetParchaDetailNewOperationCompleted Is Nothing) Then
                Me.GetParchaDetailNewOperationCompleted = AddressOf Me.OnGetParchaDetailNewOperationCompleted
            End If
            ' The array order matches the blocking GetParchaDetailNew call.
            Me.InvokeAsync("GetParchaDetailNew", New Object() {serIp, serDb, serUs, serPsw}, Me.GetParchaDetailNewOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetParchaDetailNewOperationCompleted(ByVal arg As Object)
            ' Exits when no handler listens.
            If (Not (Me.GetParchaDetailNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetParchaDetailNewCompleted with the forwarded results.
                RaiseEvent GetParchaDetailNewCompleted(Me, New GetParchaDetailNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor-host.example/v1/GetParchaDetailJson", RequestNamespace:="https://api.vendor-host.example/v1/", ResponseNamespace:="https://api.vendor-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetParchaDetailJson(ByVal mystrs As String) As System.Data.DataSet
            ' Takes one string named mystrs and returns a DataSet. The element name sent is
            ' mystrs, not strs or myjson, so it must match what the service expects for this
            ' operation.
            Dim results() As Object = Me.Invoke("GetParchaDetailJson", New Object() {mystrs})
            ' Casts the reply to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetParchaDetailJsonAsync(ByVal mystrs As String)
            ' Forwards mystrs with a Nothing userState.
            Me.GetParchaDetailJsonAsync(mystrs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetParchaDetailJsonAsync(ByVal mystrs As String, ByVal userState As Object)
            ' Caches the GetParchaDetailJson callback.
            If (Me.GetParchaDetailJsonOperationCompleted Is Nothing) Then
                Me.GetParchaDetailJsonOperationCompleted = AddressOf Me.OnGetParchaDetailJsonOperationCompleted
            End If
            ' mystrs is the only element.
            Me.InvokeAsync("GetParchaDetailJson", New Object() {mystrs}, Me.GetParchaDetailJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetParchaDetailJsonOperationCompleted(ByVal arg As Object)
            ' Skips event construction when nothing is subscribed.
            If (Not (Me.GetParchaDetailJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the results on to GetParchaDetailJsonCompleted handlers.
                RaiseEvent GetParchaDetailJsonCompleted(Me, New GetParchaDetailJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor-host.example/v1/GetRDreport", RequestNamespace:="https://api.vendor-host.example/v1/", ResponseNamespace:="https://api.vendor-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRDreport(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String) As System.Data.DataSet
            ' datestr is the fifth element, at index 4, after the four ser values. It travels as
            ' text, and this method does no date parsing or formatting, so the caller's string
            ' reaches the service unchanged.
            Dim results() As Object = Me.Invoke("GetRDreport", New Object() {serIp, serDb, serUs, serPsw, datestr})
            ' Returns the DataSet report reply, or Nothing when the reply carries no value.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetRDreportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String)
            ' Forwards five values plus a Nothing userState.
            Me.GetRDreportAsync(serIp, serDb, serUs, serPsw, datestr, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetRDreportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String, ByVal userState As Object)
            ' Caches the GetRDreport callback.
            If (Me.GetRDreportOperationCompleted Is Nothing) Then
                Me.GetRDreportOperationCompleted = AddressOf Me.OnGetRDreportOperationCompleted
            End If
            ' The five-element array matches the order of the blocking GetRDreport call.
            Me.InvokeAsync("GetRDreport", New Object() {serIp, serDb, serUs, serPsw, datestr}, Me.GetRDreportOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRDreportOperationCompleted(ByVal arg As Object)
            ' Returns without action when GetRDreportCompleted has no handlers.
            If (Not (Me.GetRDreportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards Error and Cancelled so handlers can tell a failed report request from
                ' an empty one.
                RaiseEvent GetRDreportCompleted(Me, New GetRDreportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor-host.example/v1/GetRDreport_Json", RequestNamespace:="https://api.vendor-host.example/v1/", ResponseNamespace:="https://api.vendor-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRDreport_Json(ByVal myJson As String) As System.Data.DataSet
            ' The single parameter is named myJson with a capital J, which becomes the request
            ' element name. It differs from myjson in the other operations and must not be
            ' normalized without matching the service.
            Dim results() As Object = Me.Invoke("GetRDreport_Json", New Object() {myJson})
            ' Casts the reply to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetRDreport_JsonAsync(ByVal myJson As String)
            ' Forwards myJson with a Nothing userState.
            Me.GetRDreport_JsonAsync(myJson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetRDreport_JsonAsync(ByVal myJson As String, ByVal userState As Object)
            ' Caches the GetRDreport_Json callback.
            If (Me.GetRDreport_JsonOperationCompleted Is Nothing) Then
                Me.GetRDreport_JsonOperationCompleted = AddressOf Me.OnGetRDreport_JsonOperationCompleted
            End If
            ' Sends the single myJson value.
            Me.InvokeAsync("GetRDreport_Json", New Object() {myJson}, Me.GetRDreport_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRDreport_JsonOperationCompleted(ByVal arg As Object)
            ' Exits when no handler is attached.
            If (Not (Me.GetRDreport_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetRDreport_JsonCompleted with the forwarded values.
                RaiseEvent GetRDreport_JsonCompleted(Me, New GetRDreport_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor-host.example/v1/GetDiscountReport", RequestNamespace:="https://api.vendor-host.example/v1/", ResponseNamespace:="https://api.vendor-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDiscountReport(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String) As System.Data.DataSet
            ' Same five-parameter shape as GetRDreport, with datestr at index 4, but under the
            ' operation name GetDiscountReport.
            Dim results() As Object = Me.Invoke("GetDiscountReport", New Object() {serIp, serDb, serUs, serPsw, datestr})
            ' Returns the DataSet reply as deserialized.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDiscountReportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String)
            ' Forwards the five values plus a Nothing userState.
            Me.GetDiscountReportAsync(serIp, serDb, serUs, serPsw, datestr, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDiscountReportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String, ByVal userState As Object)
            ' Caches the GetDiscountReport callback in its own field on first asynchronous use.
            If (Me.GetDiscountReportOperationCompleted Is Nothing) Then
                Me.GetDiscountReportOperationCompleted = AddressOf Me.OnGetDiscountReportOperationCompleted
            End If
            ' Starts the request with the same five-element array as the blocking call and returns
            ' immediately, leaving delivery of the outcome to the cached callback.
            Me.InvokeAsync("GetDiscountReport", New Object() {serIp, serDb, serUs, serPsw, datestr}, Me.GetDiscountReportOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
