' Passes calls from the application to named SOAP operations on a remote web service, giving each
' operation a blocking form and an event-based asynchronous form. The blocking function hands its
' arguments to the inherited Invoke, which sends a document-literal wrapped request and returns
' the reply values as an object array; element 0 is then cast to String or DataSet. The
' asynchronous pair works in two steps: the short overload supplies Nothing as userState, and the
' long overload creates a per-operation callback delegate on first use and passes it to
' InvokeAsync. When the call ends, the matching private On…OperationCompleted sub unpacks the
' outcome and raises that operation's Completed event. A handler must be attached before the call
' finishes, because the outcome, including any error, is otherwise discarded.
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
        ''' Completion callback for the EWB_EINV_Balance asynchronous call. InvokeAsync hands it the
        ''' outcome as a plain Object. It is posted through the synchronization context captured
        ''' when the call started, so where that context belongs to a UI, handlers run on the thread
        ''' that began the call.
        ''' </summary>
        Private Sub OnEWB_EINV_BalanceOperationCompleted(ByVal arg As Object)
            ' Tests the event's backing field, which VB names with an Event suffix. With no
            ' handler attached, nothing is raised, and a failed call's exception is lost without
            ' notice.
            If (Not (Me.EWB_EINV_BalanceCompletedEvent) Is Nothing) Then
                ' The cast relies on arg being the InvokeCompletedEventArgs that InvokeAsync
                ' supplies. Any other object would throw InvalidCastException here, and since the
                ' sub is Private, only the stored delegate reaches it.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies the four parts into the operation-specific args type. Results is the same
                ' reply array the blocking form reads. Error holds the SoapException or transport
                ' exception if the call failed. Cancelled is set when CancelAsync was called with
                ' this call's userState, which is passed back unchanged.
                RaiseEvent EWB_EINV_BalanceCompleted(Me, New EWB_EINV_BalanceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpcloud.example/v1/sendFCMData", RequestNamespace:="https://api.erpcloud.example/v1/", ResponseNamespace:="https://api.erpcloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function sendFCMData(ByVal mymsg As String, ByVal imgname As String, ByVal title As String, ByVal loginid As String, ByVal branch As String, ByVal tomobile As String, ByVal totype As String, ByVal payloadtype As String) As String
            ' Invoke finds the operation by this string among the class's methods that carry
            ' SoapDocumentMethodAttribute, so the string must stay equal to the function's own
            ' name. The array order must match the parameter list, because wrapped literal style
            ' writes each value as a child element named after its parameter. For example,
            ' swapping tomobile and totype in the array would send the mobile value under the
            ' totype element. The call blocks until a reply arrives or Timeout lapses.
            Dim results() As Object = Me.Invoke("sendFCMData", New Object() {mymsg, imgname, title, loginid, branch, tomobile, totype, payloadtype})
            ' results(0) is the operation's return value, and any out values would follow it. If
            ' the reply has no result element, or a nil one, this yields Nothing rather than an
            ' empty string, so callers should test for both.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub sendFCMDataAsync(ByVal mymsg As String, ByVal imgname As String, ByVal title As String, ByVal loginid As String, ByVal branch As String, ByVal tomobile As String, ByVal totype As String, ByVal payloadtype As String)
            ' Convenience overload. The completion event's UserState will be Nothing, so handlers
            ' cannot tell overlapping sendFCMData calls apart by it.
            Me.sendFCMDataAsync(mymsg, imgname, title, loginid, branch, tomobile, totype, payloadtype, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub sendFCMDataAsync(ByVal mymsg As String, ByVal imgname As String, ByVal title As String, ByVal loginid As String, ByVal branch As String, ByVal tomobile As String, ByVal totype As String, ByVal payloadtype As String, ByVal userState As Object)
            ' The delegate is built on the first asynchronous call and reused by later ones on
            ' this instance. Every call therefore routes through the same private handler, and no
            ' new delegate is allocated per request.
            If (Me.sendFCMDataOperationCompleted Is Nothing) Then
                Me.sendFCMDataOperationCompleted = AddressOf Me.OnsendFCMDataOperationCompleted
            End If
            ' Returns at once without waiting for the server. The eight values go in the same
            ' order as in the blocking form. The stored callback runs once when the call ends with
            ' a reply, a fault or a cancellation, and userState rides along to the event args.
            Me.InvokeAsync("sendFCMData", New Object() {mymsg, imgname, title, loginid, branch, tomobile, totype, payloadtype}, Me.sendFCMDataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs after InvokeAsync finishes a sendFCMData request. Its only job is to turn the
        ''' generic outcome into a sendFCMDataCompleted event.
        ''' </summary>
        Private Sub OnsendFCMDataOperationCompleted(ByVal arg As Object)
            ' No attached handler means no event, so a caller who subscribes only after starting
            ' the call can miss a fast reply.
            If (Not (Me.sendFCMDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The result string stays inside Results. A handler should check Error and
                ' Cancelled first, because Results carries no reply value when the call failed.
                RaiseEvent sendFCMDataCompleted(Me, New sendFCMDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpcloud.example/v1/SendFCMDataNew", RequestNamespace:="https://api.erpcloud.example/v1/", ResponseNamespace:="https://api.erpcloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendFCMDataNew(ByVal strs As String) As String
            ' Single-argument operation. strs travels as the one child element of the
            ' SendFCMDataNew wrapper, and the proxy does not inspect or validate its content
            ' before sending.
            Dim results() As Object = Me.Invoke("SendFCMDataNew", New Object() {strs})
            ' Nothing comes back when the reply's result element is absent or nil. A server fault
            ' never reaches this line, because Invoke throws first.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SendFCMDataNewAsync(ByVal strs As String)
            ' Supplies Nothing as userState, so only the event handler, not any token, identifies
            ' this call's outcome.
            Me.SendFCMDataNewAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendFCMDataNewAsync(ByVal strs As String, ByVal userState As Object)
            ' Builds the callback delegate once and keeps it for later SendFCMDataNew calls on the
            ' same proxy.
            If (Me.SendFCMDataNewOperationCompleted Is Nothing) Then
                Me.SendFCMDataNewOperationCompleted = AddressOf Me.OnSendFCMDataNewOperationCompleted
            End If
            ' Non-blocking counterpart of the call above. The argument array must keep the same
            ' single element, or the request no longer matches the operation's parameter list.
            Me.InvokeAsync("SendFCMDataNew", New Object() {strs}, Me.SendFCMDataNewOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendFCMDataNewOperationCompleted(ByVal arg As Object)
            ' If SendFCMDataNewCompleted has no subscribers, the outcome is dropped, including any
            ' exception.
            If (Not (Me.SendFCMDataNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendFCMDataNewCompleted(Me, New SendFCMDataNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpcloud.example/v1/SendFCMData_RenrelixPaymentfromWaves", RequestNamespace:="https://api.erpcloud.example/v1/", ResponseNamespace:="https://api.erpcloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendFCMData_RenrelixPaymentfromWaves(ByVal strs As String) As String
            ' Same single-string shape as SendFCMDataNew but a different operation name. Invoke
            ' selects the operation by this exact string, so the two cannot be swapped by changing
            ' only the string.
            Dim results() As Object = Me.Invoke("SendFCMData_RenrelixPaymentfromWaves", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SendFCMData_RenrelixPaymentfromWavesAsync(ByVal strs As String)
            ' Short overload. The completion event will report Nothing as UserState.
            Me.SendFCMData_RenrelixPaymentfromWavesAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendFCMData_RenrelixPaymentfromWavesAsync(ByVal strs As String, ByVal userState As Object)
            ' First call stores the callback, and later calls reuse it. The stored delegate is
            ' what ties this operation's InvokeAsync to its private completion sub.
            If (Me.SendFCMData_RenrelixPaymentfromWavesOperationCompleted Is Nothing) Then
                Me.SendFCMData_RenrelixPaymentfromWavesOperationCompleted = AddressOf Me.OnSendFCMData_RenrelixPaymentfromWavesOperationCompleted
            End If
            ' Returns immediately. The request is sent in the background, and the outcome arrives
            ' later through the stored callback.
            Me.InvokeAsync("SendFCMData_RenrelixPaymentfromWaves", New Object() {strs}, Me.SendFCMData_RenrelixPaymentfromWavesOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendFCMData_RenrelixPaymentfromWavesOperationCompleted(ByVal arg As Object)
            ' Raises SendFCMData_RenrelixPaymentfromWavesCompleted only when something is
            ' listening. Otherwise the reply or error is discarded.
            If (Not (Me.SendFCMData_RenrelixPaymentfromWavesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendFCMData_RenrelixPaymentfromWavesCompleted(Me, New SendFCMData_RenrelixPaymentfromWavesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpcloud.example/v1/WOTPVerifyPermission", RequestNamespace:="https://api.erpcloud.example/v1/", ResponseNamespace:="https://api.erpcloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WOTPVerifyPermission(ByVal myjson As String) As String
            ' Sends myjson as the operation's only argument. The proxy passes it as an ordinary
            ' string, so any JSON syntax in it is escaped as XML text rather than parsed.
            Dim results() As Object = Me.Invoke("WOTPVerifyPermission", New Object() {myjson})
            ' Returns the reply string unchanged, or Nothing when the result element is missing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub WOTPVerifyPermissionAsync(ByVal myjson As String)
            ' Supplies Nothing as userState. Use the two-argument overload to tell concurrent
            ' WOTPVerifyPermission calls apart in the handler.
            Me.WOTPVerifyPermissionAsync(myjson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub WOTPVerifyPermissionAsync(ByVal myjson As String, ByVal userState As Object)
            ' Caches the callback delegate so repeated asynchronous WOTPVerifyPermission calls
            ' share one handler.
            If (Me.WOTPVerifyPermissionOperationCompleted Is Nothing) Then
                Me.WOTPVerifyPermissionOperationCompleted = AddressOf Me.OnWOTPVerifyPermissionOperationCompleted
            End If
            ' Non-blocking form. A transport failure or server fault is not thrown here; it shows
            ' up later in the completion event's Error.
            Me.InvokeAsync("WOTPVerifyPermission", New Object() {myjson}, Me.WOTPVerifyPermissionOperationCompleted, userState)
        End Sub
        
        Private Sub OnWOTPVerifyPermissionOperationCompleted(ByVal arg As Object)
            ' The event is raised only when WOTPVerifyPermissionCompleted has a subscriber at
            ' completion time.
            If (Not (Me.WOTPVerifyPermissionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent WOTPVerifyPermissionCompleted(Me, New WOTPVerifyPermissionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpcloud.example/v1/WM_LoginList", RequestNamespace:="https://api.erpcloud.example/v1/", ResponseNamespace:="https://api.erpcloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WM_LoginList(ByVal mystr As String) As System.Data.DataSet
            ' Unlike the string operations above, this one's reply is read as a DataSet. The
            ' serializer rebuilds it from the schema and rows carried in the response.
            Dim results() As Object = Me.Invoke("WM_LoginList", New Object() {mystr})
            ' The CType cast gives Nothing when the reply holds no DataSet, so check before
            ' touching Tables. A reply of another type would make the cast throw
            ' InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub WM_LoginListAsync(ByVal mystr As String)
            ' Short overload, with Nothing passed as userState.
            Me.WM_LoginListAsync(mystr, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub WM_LoginListAsync(ByVal mystr As String, ByVal userState As Object)
            ' Creates the WM_LoginList callback on first use and reuses it afterward.
            If (Me.WM_LoginListOperationCompleted Is Nothing) Then
                Me.WM_LoginListOperationCompleted = AddressOf Me.OnWM_LoginListOperationCompleted
            End If
            ' Starts the request without blocking. The DataSet, once deserialized, reaches
            ' handlers through Results in the completion event.
            Me.InvokeAsync("WM_LoginList", New Object() {mystr}, Me.WM_LoginListOperationCompleted, userState)
        End Sub
        
        Private Sub OnWM_LoginListOperationCompleted(ByVal arg As Object)
            ' With no WM_LoginListCompleted subscriber, the deserialized DataSet is discarded.
            If (Not (Me.WM_LoginListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent WM_LoginListCompleted(Me, New WM_LoginListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpcloud.example/v1/GetEVSANO_LicDetail", RequestNamespace:="https://api.erpcloud.example/v1/", ResponseNamespace:="https://api.erpcloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetEVSANO_LicDetail(ByVal strs As String) As String
            ' String-in, string-out operation. The argument goes as the single child element and
            ' the reply comes back as text.
            Dim results() As Object = Me.Invoke("GetEVSANO_LicDetail", New Object() {strs})
            ' Nothing when the response has no result element, otherwise the server's string as
            ' sent.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetEVSANO_LicDetailAsync(ByVal strs As String)
            ' Convenience overload; the completion event's UserState will be Nothing.
            Me.GetEVSANO_LicDetailAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetEVSANO_LicDetailAsync(ByVal strs As String, ByVal userState As Object)
            ' Caches the delegate so every GetEVSANO_LicDetail asynchronous call lands in the same
            ' private sub.
            If (Me.GetEVSANO_LicDetailOperationCompleted Is Nothing) Then
                Me.GetEVSANO_LicDetailOperationCompleted = AddressOf Me.OnGetEVSANO_LicDetailOperationCompleted
            End If
            ' Returns at once. Errors surface later through the event's Error rather than being
            ' thrown here.
            Me.InvokeAsync("GetEVSANO_LicDetail", New Object() {strs}, Me.GetEVSANO_LicDetailOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetEVSANO_LicDetailOperationCompleted(ByVal arg As Object)
            ' Raises GetEVSANO_LicDetailCompleted only if it has a subscriber.
            If (Not (Me.GetEVSANO_LicDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetEVSANO_LicDetailCompleted(Me, New GetEVSANO_LicDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpcloud.example/v1/GetPurchaseFrom_EVSANO", RequestNamespace:="https://api.erpcloud.example/v1/", ResponseNamespace:="https://api.erpcloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPurchaseFrom_EVSANO(ByVal strs As String) As System.Data.DataSet
            ' Another DataSet operation. The reply's schema decides the tables and columns, and
            ' the proxy adds no checks of its own.
            Dim results() As Object = Me.Invoke("GetPurchaseFrom_EVSANO", New Object() {strs})
            ' Gives Nothing when the server returns no DataSet. Code reading Tables(0) must handle
            ' that and also a DataSet with zero tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPurchaseFrom_EVSANOAsync(ByVal strs As String)
            ' Short overload, with Nothing passed as userState.
            Me.GetPurchaseFrom_EVSANOAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPurchaseFrom_EVSANOAsync(ByVal strs As String, ByVal userState As Object)
            ' Stores the callback on first use, and later calls reuse it.
            If (Me.GetPurchaseFrom_EVSANOOperationCompleted Is Nothing) Then
                Me.GetPurchaseFrom_EVSANOOperationCompleted = AddressOf Me.OnGetPurchaseFrom_EVSANOOperationCompleted
            End If
            ' Non-blocking form. The DataSet is delivered through the completion event.
            Me.InvokeAsync("GetPurchaseFrom_EVSANO", New Object() {strs}, Me.GetPurchaseFrom_EVSANOOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPurchaseFrom_EVSANOOperationCompleted(ByVal arg As Object)
            ' No subscriber means the result is dropped.
            If (Not (Me.GetPurchaseFrom_EVSANOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPurchaseFrom_EVSANOCompleted(Me, New GetPurchaseFrom_EVSANOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpcloud.example/v1/GetPurchaseFrom_EVSANO_Json", RequestNamespace:="https://api.erpcloud.example/v1/", ResponseNamespace:="https://api.erpcloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPurchaseFrom_EVSANO_Json(ByVal strs As String) As String
            ' This returns the same kind of purchase request as GetPurchaseFrom_EVSANO, but as a
            ' string instead of a DataSet. Callers parse it themselves.
            Dim results() As Object = Me.Invoke("GetPurchaseFrom_EVSANO_Json", New Object() {strs})
            ' The reply is taken as a single string with no further processing here, and it is
            ' Nothing when absent.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPurchaseFrom_EVSANO_JsonAsync(ByVal strs As String)
            ' Short overload; the completion event's UserState will be Nothing.
            Me.GetPurchaseFrom_EVSANO_JsonAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPurchaseFrom_EVSANO_JsonAsync(ByVal strs As String, ByVal userState As Object)
            ' Creates the callback the first time this operation is started asynchronously.
            If (Me.GetPurchaseFrom_EVSANO_JsonOperationCompleted Is Nothing) Then
                Me.GetPurchaseFrom_EVSANO_JsonOperationCompleted = AddressOf Me.OnGetPurchaseFrom_EVSANO_JsonOperationCompleted
            End If
            ' Runs in the background. The returned string later appears in Results of the
            ' completion event.
            Me.InvokeAsync("GetPurchaseFrom_EVSANO_Json", New Object() {strs}, Me.GetPurchaseFrom_EVSANO_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPurchaseFrom_EVSANO_JsonOperationCompleted(ByVal arg As Object)
            ' Fires GetPurchaseFrom_EVSANO_JsonCompleted only when it is subscribed.
            If (Not (Me.GetPurchaseFrom_EVSANO_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPurchaseFrom_EVSANO_JsonCompleted(Me, New GetPurchaseFrom_EVSANO_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpcloud.example/v1/GetNewMrpListFrom_EVSANO", RequestNamespace:="https://api.erpcloud.example/v1/", ResponseNamespace:="https://api.erpcloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNewMrpListFrom_EVSANO(ByVal strs As String) As String
            ' Single string argument and a string reply, sent to the operation named by this exact
            ' string.
            Dim results() As Object = Me.Invoke("GetNewMrpListFrom_EVSANO", New Object() {strs})
            ' Nothing if the reply lacks a result element.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetNewMrpListFrom_EVSANOAsync(ByVal strs As String)
            ' Supplies Nothing as userState.
            Me.GetNewMrpListFrom_EVSANOAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetNewMrpListFrom_EVSANOAsync(ByVal strs As String, ByVal userState As Object)
            ' Delegate created once per proxy instance for this operation.
            If (Me.GetNewMrpListFrom_EVSANOOperationCompleted Is Nothing) Then
                Me.GetNewMrpListFrom_EVSANOOperationCompleted = AddressOf Me.OnGetNewMrpListFrom_EVSANOOperationCompleted
            End If
            ' Returns before the server answers. A fault is reported through the event's Error.
            Me.InvokeAsync("GetNewMrpListFrom_EVSANO", New Object() {strs}, Me.GetNewMrpListFrom_EVSANOOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetNewMrpListFrom_EVSANOOperationCompleted(ByVal arg As Object)
            ' The event is skipped when no handler is attached.
            If (Not (Me.GetNewMrpListFrom_EVSANOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNewMrpListFrom_EVSANOCompleted(Me, New GetNewMrpListFrom_EVSANOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpcloud.example/v1/UploadMyTrans_WelsaVel", RequestNamespace:="https://api.erpcloud.example/v1/", ResponseNamespace:="https://api.erpcloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadMyTrans_WelsaVel(ByVal strs As String) As String
            ' Blocking call. The caller's thread waits for the full round trip, or until Timeout
            ' lapses, before the reply string is returned.
            Dim results() As Object = Me.Invoke("UploadMyTrans_WelsaVel", New Object() {strs})
            ' Nothing if the reply carries no result element.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UploadMyTrans_WelsaVelAsync(ByVal strs As String)
            ' Short overload; the completion event's UserState will be Nothing.
            Me.UploadMyTrans_WelsaVelAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UploadMyTrans_WelsaVelAsync(ByVal strs As String, ByVal userState As Object)
            ' First asynchronous call stores the callback, and later calls reuse it.
            If (Me.UploadMyTrans_WelsaVelOperationCompleted Is Nothing) Then
                Me.UploadMyTrans_WelsaVelOperationCompleted = AddressOf Me.OnUploadMyTrans_WelsaVelOperationCompleted
            End If
            ' Non-blocking variant. Exceptions travel to the event instead of being thrown here.
            Me.InvokeAsync("UploadMyTrans_WelsaVel", New Object() {strs}, Me.UploadMyTrans_WelsaVelOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadMyTrans_WelsaVelOperationCompleted(ByVal arg As Object)
            ' Raised only with a subscriber present.
            If (Not (Me.UploadMyTrans_WelsaVelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadMyTrans_WelsaVelCompleted(Me, New UploadMyTrans_WelsaVelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpcloud.example/v1/GetMyTrans_WelsaVel", RequestNamespace:="https://api.erpcloud.example/v1/", ResponseNamespace:="https://api.erpcloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMyTrans_WelsaVel(ByVal strs As String) As String
            ' Same string-in, string-out shape as UploadMyTrans_WelsaVel, but Invoke targets a
            ' separate operation by name.
            Dim results() As Object = Me.Invoke("GetMyTrans_WelsaVel", New Object() {strs})
            ' Nothing if the reply is empty or nil.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMyTrans_WelsaVelAsync(ByVal strs As String)
            ' Short overload, with Nothing passed as userState.
            Me.GetMyTrans_WelsaVelAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMyTrans_WelsaVelAsync(ByVal strs As String, ByVal userState As Object)
            ' Callback cached after the first asynchronous call.
            If (Me.GetMyTrans_WelsaVelOperationCompleted Is Nothing) Then
                Me.GetMyTrans_WelsaVelOperationCompleted = AddressOf Me.OnGetMyTrans_WelsaVelOperationCompleted
            End If
            ' Returns immediately. The reply string arrives later through the completion event.
            Me.InvokeAsync("GetMyTrans_WelsaVel", New Object() {strs}, Me.GetMyTrans_WelsaVelOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMyTrans_WelsaVelOperationCompleted(ByVal arg As Object)
            ' The outcome is dropped without a GetMyTrans_WelsaVelCompleted subscriber.
            If (Not (Me.GetMyTrans_WelsaVelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMyTrans_WelsaVelCompleted(Me, New GetMyTrans_WelsaVelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpcloud.example/v1/DeleteMyTrans_WelsaVel", RequestNamespace:="https://api.erpcloud.example/v1/", ResponseNamespace:="https://api.erpcloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteMyTrans_WelsaVel(ByVal strs As String) As String
            ' A timeout or dropped connection leaves the server-side deletion in an unknown state.
            ' Check with GetMyTrans_WelsaVel before repeating it.
            Dim results() As Object = Me.Invoke("DeleteMyTrans_WelsaVel", New Object() {strs})
            ' Nothing when the result element is absent. Transport and server faults are thrown by
            ' Invoke before this line runs.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteMyTrans_WelsaVelAsync(ByVal strs As String)
            ' Short overload; the completion event's UserState will be Nothing.
            Me.DeleteMyTrans_WelsaVelAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteMyTrans_WelsaVelAsync(ByVal strs As String, ByVal userState As Object)
            ' Stores the callback on first use.
            If (Me.DeleteMyTrans_WelsaVelOperationCompleted Is Nothing) Then
                Me.DeleteMyTrans_WelsaVelOperationCompleted = AddressOf Me.OnDeleteMyTrans_WelsaVelOperationCompleted
            End If
            ' Background form of the call above. Its outcome, including failure, is known only
            ' from the completion event's Error and Cancelled.
            Me.InvokeAsync("DeleteMyTrans_WelsaVel", New Object() {strs}, Me.DeleteMyTrans_WelsaVelOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteMyTrans_WelsaVelOperationCompleted(ByVal arg As Object)
            ' Without a DeleteMyTrans_WelsaVelCompleted subscriber, nothing reports whether the
            ' call succeeded.
            If (Not (Me.DeleteMyTrans_WelsaVelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteMyTrans_WelsaVelCompleted(Me, New DeleteMyTrans_WelsaVelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpcloud.example/v1/GetPurchaseFrom_WelsaVel", RequestNamespace:="https://api.erpcloud.example/v1/", ResponseNamespace:="https://api.erpcloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPurchaseFrom_WelsaVel(ByVal strs As String) As System.Data.DataSet
            ' DataSet reply, rebuilt by the serializer from the response's schema and data.
            Dim results() As Object = Me.Invoke("GetPurchaseFrom_WelsaVel", New Object() {strs})
            ' Nothing if no DataSet came back, and InvalidCastException if the reply holds another
            ' type.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPurchaseFrom_WelsaVelAsync(ByVal strs As String)
            ' Short overload, with Nothing passed as userState.
            Me.GetPurchaseFrom_WelsaVelAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPurchaseFrom_WelsaVelAsync(ByVal strs As String, ByVal userState As Object)
            ' Caches the callback delegate for this operation.
            If (Me.GetPurchaseFrom_WelsaVelOperationCompleted Is Nothing) Then
                Me.GetPurchaseFrom_WelsaVelOperationCompleted = AddressOf Me.OnGetPurchaseFrom_WelsaVelOperationCompleted
            End If
            ' Starts the request without blocking. The DataSet reaches handlers through the
            ' completion event.
            Me.InvokeAsync("GetPurchaseFrom_WelsaVel", New Object() {strs}, Me.GetPurchaseFrom_WelsaVelOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPurchaseFrom_WelsaVelOperationCompleted(ByVal arg As Object)
            ' Raised only with a subscriber attached.
            If (Not (Me.GetPurchaseFrom_WelsaVelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPurchaseFrom_WelsaVelCompleted(Me, New GetPurchaseFrom_WelsaVelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpcloud.example/v1/SetAppInvoiceDetailsTo_EVSANO", RequestNamespace:="https://api.erpcloud.example/v1/", ResponseNamespace:="https://api.erpcloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetAppInvoiceDetailsTo_EVSANO(ByVal strs As String) As String
            ' Single string argument sent to the SetAppInvoiceDetailsTo_EVSANO operation. It is
            ' distinct from SetInvoiceDetailsTo_EVSANO below, even though the signatures match.
            Dim results() As Object = Me.Invoke("SetAppInvoiceDetailsTo_EVSANO", New Object() {strs})
            ' Nothing if the reply has no result element.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetAppInvoiceDetailsTo_EVSANOAsync(ByVal strs As String)
            ' Short overload; the completion event's UserState will be Nothing.
            Me.SetAppInvoiceDetailsTo_EVSANOAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetAppInvoiceDetailsTo_EVSANOAsync(ByVal strs As String, ByVal userState As Object)
            ' Stores the callback on the first asynchronous call.
            If (Me.SetAppInvoiceDetailsTo_EVSANOOperationCompleted Is Nothing) Then
                Me.SetAppInvoiceDetailsTo_EVSANOOperationCompleted = AddressOf Me.OnSetAppInvoiceDetailsTo_EVSANOOperationCompleted
            End If
            ' Returns at once. Faults arrive through the event's Error.
            Me.InvokeAsync("SetAppInvoiceDetailsTo_EVSANO", New Object() {strs}, Me.SetAppInvoiceDetailsTo_EVSANOOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetAppInvoiceDetailsTo_EVSANOOperationCompleted(ByVal arg As Object)
            ' No subscriber means the outcome is discarded.
            If (Not (Me.SetAppInvoiceDetailsTo_EVSANOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetAppInvoiceDetailsTo_EVSANOCompleted(Me, New SetAppInvoiceDetailsTo_EVSANOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpcloud.example/v1/SetInvoiceDetailsTo_EVSANO", RequestNamespace:="https://api.erpcloud.example/v1/", ResponseNamespace:="https://api.erpcloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetInvoiceDetailsTo_EVSANO(ByVal strs As String) As String
            ' Same signature as SetAppInvoiceDetailsTo_EVSANO. Only this operation string decides
            ' which remote operation runs, so keep the two strings distinct.
            Dim results() As Object = Me.Invoke("SetInvoiceDetailsTo_EVSANO", New Object() {strs})
            ' Nothing if the reply lacks a result element.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetInvoiceDetailsTo_EVSANOAsync(ByVal strs As String)
            ' Supplies Nothing as userState.
            Me.SetInvoiceDetailsTo_EVSANOAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetInvoiceDetailsTo_EVSANOAsync(ByVal strs As String, ByVal userState As Object)
            ' Delegate created once and reused for later calls.
            If (Me.SetInvoiceDetailsTo_EVSANOOperationCompleted Is Nothing) Then
                Me.SetInvoiceDetailsTo_EVSANOOperationCompleted = AddressOf Me.OnSetInvoiceDetailsTo_EVSANOOperationCompleted
            End If
            ' Non-blocking form. The reply string appears later in the completion event's Results.
            Me.InvokeAsync("SetInvoiceDetailsTo_EVSANO", New Object() {strs}, Me.SetInvoiceDetailsTo_EVSANOOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetInvoiceDetailsTo_EVSANOOperationCompleted(ByVal arg As Object)
            ' SetInvoiceDetailsTo_EVSANOCompleted is raised only when a handler is attached;
            ' otherwise the outcome, including any error, is lost.
            If (Not (Me.SetInvoiceDetailsTo_EVSANOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetInvoiceDetailsTo_EVSANOCompleted(Me, New SetInvoiceDetailsTo_EVSANOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
