' Client-side proxy that sends SOAP requests to a remote billing service about invoice status,
' challans, ledgers, accounting vouchers, customer records and table queries, and hands back
' strings or DataSets. Most operations come in four linked parts: a blocking function that calls
' Invoke, a short async overload that passes Nothing as userState, a full async overload that
' creates a completion delegate once and calls InvokeAsync, and a private callback that wraps the
' base class's InvokeCompletedEventArgs in an operation-specific args object and raises that
' operation's Completed event. The delegate fields and events are shared per operation across all
' calls on one proxy instance. An async result reaches the caller only if a handler is subscribed
' to the matching event before the reply arrives.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub UpdateException_JsonAsync(ByVal strs As String, ByVal userState As Object)
            ' The completion delegate is created on the first async call only and then cached in
            ' the field, so repeated calls reuse one delegate instead of allocating a new one each
            ' time.
            If (Me.UpdateException_JsonOperationCompleted Is Nothing) Then
                ' AddressOf binds the callback to this instance, so the reply is raised as an
                ' event on the same proxy object that started the call.
                Me.UpdateException_JsonOperationCompleted = AddressOf Me.OnUpdateException_JsonOperationCompleted
            End If
            ' InvokeAsync returns at once while the request runs in the background. The callback
            ' is later marshalled through the synchronization context captured when the call
            ' began. userState travels unchanged into the completion args and is the key the base
            ' class uses to track and cancel this call, so concurrent calls need distinct values.
            Me.InvokeAsync("UpdateException_Json", New Object() {strs}, Me.UpdateException_JsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called by the base class when an async request ends, whether by success, fault or
        ''' cancellation. The argument arrives typed as Object because the delegate is a generic
        ''' send-or-post callback.
        ''' </summary>
        Private Sub OnUpdateException_JsonOperationCompleted(ByVal arg As Object)
            ' UpdateException_JsonCompletedEvent is the hidden backing field VB generates for the
            ' event. It is Nothing when no handler is attached, and in that case the reply,
            ' including any error it carries, is silently dropped.
            If (Not (Me.UpdateException_JsonCompletedEvent) Is Nothing) Then
                ' The cast relies on the base class always passing its own completion args here; a
                ' different object would raise InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied through as they are. A failed
                ' call therefore does not throw here; its exception sits in Error for the handler
                ' to inspect before it reads any result.
                RaiseEvent UpdateException_JsonCompleted(Me, New UpdateException_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-host.example/UpdateStatusOfInvoice", RequestNamespace:="https://billing-host.example/", ResponseNamespace:="https://billing-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateStatusOfInvoice(ByVal myJson As String) As String
            ' Invoke blocks the calling thread until the reply arrives. It builds a wrapped,
            ' literal SOAP body from the attribute above and locates that attribute through the
            ' name string, so the string and the method name must stay identical. A server fault
            ' surfaces as a thrown SoapException and a network failure as a WebException, never as
            ' a returned value.
            Dim results() As Object = Me.Invoke("UpdateStatusOfInvoice", New Object() {myJson})
            ' results(0) is the operation's return value. Later slots would only exist for ByRef
            ' parameters, and this method has none. CType just narrows the Object to String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateStatusOfInvoiceAsync(ByVal myJson As String)
            ' Forwards with Nothing as the state token. Only one such call can be told apart in
            ' its completion event, so use the two-argument overload with distinct tokens when
            ' several status updates may be outstanding.
            Me.UpdateStatusOfInvoiceAsync(myJson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateStatusOfInvoiceAsync(ByVal myJson As String, ByVal userState As Object)
            ' Example: the first call to UpdateStatusOfInvoiceAsync("{...}") finds the field
            ' Nothing and fills it. A second call skips the assignment and reuses the same
            ' delegate.
            If (Me.UpdateStatusOfInvoiceOperationCompleted Is Nothing) Then
                ' The delegate must be set before InvokeAsync runs, or the base class would have
                ' no callback and UpdateStatusOfInvoiceCompleted would never fire.
                Me.UpdateStatusOfInvoiceOperationCompleted = AddressOf Me.OnUpdateStatusOfInvoiceOperationCompleted
            End If
            ' The single-element array must mirror the synchronous method's parameter list. The
            ' serializer maps array positions to the wrapper element's children by order, not by
            ' name.
            Me.InvokeAsync("UpdateStatusOfInvoice", New Object() {myJson}, Me.UpdateStatusOfInvoiceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished UpdateStatusOfInvoice request and turns the generic completion
        ''' into the typed event.
        ''' </summary>
        Private Sub OnUpdateStatusOfInvoiceOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the returned string is discarded, so handlers must be attached
            ' before the async call is started.
            If (Not (Me.UpdateStatusOfInvoiceCompletedEvent) Is Nothing) Then
                ' The base class supplies InvokeCompletedEventArgs here, so the narrowing cast
                ' matches the object it receives.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args receive the raw Results array, and the string sits at index 0
                ' just as in the blocking version. Check Error and Cancelled first, because
                ' Results is not meaningful after a fault.
                RaiseEvent UpdateStatusOfInvoiceCompleted(Me, New UpdateStatusOfInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-host.example/GetStatusOfInvoice", RequestNamespace:="https://billing-host.example/", ResponseNamespace:="https://billing-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetStatusOfInvoice(ByVal myJson As String) As System.Data.DataSet
            ' Sends the JSON text as one string parameter and waits for the reply. The response
            ' element is deserialized into a DataSet, with each table the service returns becoming
            ' a DataTable.
            Dim results() As Object = Me.Invoke("GetStatusOfInvoice", New Object() {myJson})
            ' The cast only narrows the deserialized object; it does not copy or reshape the
            ' DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetStatusOfInvoiceAsync(ByVal myJson As String)
            ' Nothing as userState leaves the completion event unable to tell this request from
            ' another concurrent one that also used Nothing.
            Me.GetStatusOfInvoiceAsync(myJson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetStatusOfInvoiceAsync(ByVal myJson As String, ByVal userState As Object)
            ' The cached field makes repeated GetStatusOfInvoiceAsync calls share one callback
            ' delegate.
            If (Me.GetStatusOfInvoiceOperationCompleted Is Nothing) Then
                ' Bound to this instance's handler, which raises GetStatusOfInvoiceCompleted.
                Me.GetStatusOfInvoiceOperationCompleted = AddressOf Me.OnGetStatusOfInvoiceOperationCompleted
            End If
            ' The operation name and parameter array follow the same rules as the blocking call.
            ' Only the transport is asynchronous, and the message on the wire is the same.
            Me.InvokeAsync("GetStatusOfInvoice", New Object() {myJson}, Me.GetStatusOfInvoiceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for GetStatusOfInvoice. The DataSet, if any, is inside the Results
        ''' array carried by arg.
        ''' </summary>
        Private Sub OnGetStatusOfInvoiceOperationCompleted(ByVal arg As Object)
            ' The check skips the RaiseEvent when no one listens, so an unobserved failure leaves
            ' no trace.
            If (Not (Me.GetStatusOfInvoiceCompletedEvent) Is Nothing) Then
                ' The cast gives typed access to Results, Error, Cancelled and UserState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler reads the DataSet from the typed args. Cancelled is true when the
                ' call was stopped through CancelAsync with this call's userState.
                RaiseEvent GetStatusOfInvoiceCompleted(Me, New GetStatusOfInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-host.example/Get_MasterOrders_Challan", RequestNamespace:="https://billing-host.example/", ResponseNamespace:="https://billing-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_MasterOrders_Challan(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String) As System.Data.DataSet
            ' The seven strings go out in the order serIp, serDb, serUs, serPsw, loginId, branch,
            ' custId. The service reads them as named elements built positionally from this array,
            ' so reordering the array would bind values to the wrong names.
            Dim results() As Object = Me.Invoke("Get_MasterOrders_Challan", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId})
            ' The returned DataSet carries whatever tables the service returned, and this proxy
            ' does not inspect them.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Get_MasterOrders_ChallanAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String)
            ' All seven values are forwarded unchanged, with Nothing added as the eighth argument
            ' for userState.
            Me.Get_MasterOrders_ChallanAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Get_MasterOrders_ChallanAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal userState As Object)
            ' One delegate is created per proxy instance on the first call and reused for every
            ' later Get_MasterOrders_ChallanAsync call.
            If (Me.Get_MasterOrders_ChallanOperationCompleted Is Nothing) Then
                ' The handler is bound to this proxy instance and raises
                ' Get_MasterOrders_ChallanCompleted.
                Me.Get_MasterOrders_ChallanOperationCompleted = AddressOf Me.OnGet_MasterOrders_ChallanOperationCompleted
            End If
            ' The array has the same seven positions as the blocking version. userState is passed
            ' separately, not inside the array, so it never reaches the server.
            Me.InvokeAsync("Get_MasterOrders_Challan", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId}, Me.Get_MasterOrders_ChallanOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for Get_MasterOrders_Challan. It raises the typed event only when a handler is
        ''' attached.
        ''' </summary>
        Private Sub OnGet_MasterOrders_ChallanOperationCompleted(ByVal arg As Object)
            ' A missing subscriber drops the DataSet and any error without notice.
            If (Not (Me.Get_MasterOrders_ChallanCompletedEvent) Is Nothing) Then
                ' Narrows the generic argument to the base class's completion args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four completion values are copied into the typed args, so a handler sees the
                ' same Error or Cancelled state the base class recorded.
                RaiseEvent Get_MasterOrders_ChallanCompleted(Me, New Get_MasterOrders_ChallanCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-host.example/Get_SecondryOrders_Challan", RequestNamespace:="https://billing-host.example/", ResponseNamespace:="https://billing-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_SecondryOrders_Challan(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal voucher As String) As System.Data.DataSet
            ' Same seven leading values as Get_MasterOrders_Challan, plus voucher as the eighth
            ' element. That last position must stay last to match the declared parameter order.
            Dim results() As Object = Me.Invoke("Get_SecondryOrders_Challan", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, voucher})
            ' The reply is deserialized into a DataSet. Here CType performs no conversion beyond
            ' the cast.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Get_SecondryOrders_ChallanAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal voucher As String)
            ' Forwards all eight values and adds Nothing as userState.
            Me.Get_SecondryOrders_ChallanAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, voucher, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Get_SecondryOrders_ChallanAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal voucher As String, ByVal userState As Object)
            ' The delegate is cached after the first Get_SecondryOrders_ChallanAsync call.
            If (Me.Get_SecondryOrders_ChallanOperationCompleted Is Nothing) Then
                ' Bound to OnGet_SecondryOrders_ChallanOperationCompleted on this instance.
                Me.Get_SecondryOrders_ChallanOperationCompleted = AddressOf Me.OnGet_SecondryOrders_ChallanOperationCompleted
            End If
            ' Eight elements in the same order as the blocking method, with userState kept outside
            ' the SOAP message.
            Me.InvokeAsync("Get_SecondryOrders_Challan", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, voucher}, Me.Get_SecondryOrders_ChallanOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for Get_SecondryOrders_Challan.
        ''' </summary>
        Private Sub OnGet_SecondryOrders_ChallanOperationCompleted(ByVal arg As Object)
            ' No handler means no notification, even when the request failed.
            If (Not (Me.Get_SecondryOrders_ChallanCompletedEvent) Is Nothing) Then
                ' The cast matches the completion args the base class hands to this callback.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler receives the DataSet through the typed args, and also Error when the
                ' server faulted.
                RaiseEvent Get_SecondryOrders_ChallanCompleted(Me, New Get_SecondryOrders_ChallanCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-host.example/Update_Challan_To_Bill", RequestNamespace:="https://billing-host.example/", ResponseNamespace:="https://billing-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Update_Challan_To_Bill(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal vouchers As String) As String
            ' vouchers travels as a single string in the eighth position. Any list it holds is
            ' packed by the caller, because this proxy sends the text exactly as given.
            Dim results() As Object = Me.Invoke("Update_Challan_To_Bill", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, vouchers})
            ' The service's string reply is returned as is, and any meaning carried in it is left
            ' for the caller to interpret.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Update_Challan_To_BillAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal vouchers As String)
            ' Adds Nothing as the ninth argument, which leaves concurrent Update_Challan_To_Bill
            ' calls indistinguishable in their completion events.
            Me.Update_Challan_To_BillAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, vouchers, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Update_Challan_To_BillAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal vouchers As String, ByVal userState As Object)
            ' The delegate is created once, on the first Update_Challan_To_BillAsync call.
            If (Me.Update_Challan_To_BillOperationCompleted Is Nothing) Then
                ' Bound to this instance so Update_Challan_To_BillCompleted is raised on the
                ' caller's proxy.
                Me.Update_Challan_To_BillOperationCompleted = AddressOf Me.OnUpdate_Challan_To_BillOperationCompleted
            End If
            ' The array mirrors the eight synchronous parameters in order.
            Me.InvokeAsync("Update_Challan_To_Bill", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, vouchers}, Me.Update_Challan_To_BillOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for the async Update_Challan_To_Bill request.
        ''' </summary>
        Private Sub OnUpdate_Challan_To_BillOperationCompleted(ByVal arg As Object)
            ' The result string is lost if nothing is subscribed.
            If (Not (Me.Update_Challan_To_BillCompletedEvent) Is Nothing) Then
                ' The base class supplies InvokeCompletedEventArgs, so the cast matches what
                ' arrives.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A fault appears in Error instead of being thrown, so the handler decides how to
                ' report it.
                RaiseEvent Update_Challan_To_BillCompleted(Me, New Update_Challan_To_BillCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-host.example/Update_Challan_To_Bill_json", RequestNamespace:="https://billing-host.example/", ResponseNamespace:="https://billing-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Update_Challan_To_Bill_json(ByVal myjson As String) As String
            ' The JSON form of the challan-to-bill update sends one string in place of the eight
            ' separate values, and this proxy neither builds nor checks that JSON.
            Dim results() As Object = Me.Invoke("Update_Challan_To_Bill_json", New Object() {myjson})
            ' The reply string is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Update_Challan_To_Bill_jsonAsync(ByVal myjson As String)
            ' Passes Nothing as userState to the full overload.
            Me.Update_Challan_To_Bill_jsonAsync(myjson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Update_Challan_To_Bill_jsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' The delegate is cached after the first Update_Challan_To_Bill_jsonAsync call.
            If (Me.Update_Challan_To_Bill_jsonOperationCompleted Is Nothing) Then
                ' Routes completion to this instance's handler.
                Me.Update_Challan_To_Bill_jsonOperationCompleted = AddressOf Me.OnUpdate_Challan_To_Bill_jsonOperationCompleted
            End If
            ' The single JSON string is the only SOAP parameter, and userState stays local to the
            ' client.
            Me.InvokeAsync("Update_Challan_To_Bill_json", New Object() {myjson}, Me.Update_Challan_To_Bill_jsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for Update_Challan_To_Bill_json.
        ''' </summary>
        Private Sub OnUpdate_Challan_To_Bill_jsonOperationCompleted(ByVal arg As Object)
            ' Skips raising when no handler is attached, which drops the reply.
            If (Not (Me.Update_Challan_To_Bill_jsonCompletedEvent) Is Nothing) Then
                ' Narrowing cast to the base class's completion args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler reads the string reply from the typed args after checking Error and
                ' Cancelled.
                RaiseEvent Update_Challan_To_Bill_jsonCompleted(Me, New Update_Challan_To_Bill_jsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-host.example/GetLedgers_WithStatus", RequestNamespace:="https://billing-host.example/", ResponseNamespace:="https://billing-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLedgers_WithStatus(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String) As System.Data.DataSet
            ' Six strings are sent, the same as the challan calls without custId, and the ledger
            ' rows come back as a DataSet.
            Dim results() As Object = Me.Invoke("GetLedgers_WithStatus", New Object() {serIp, serDb, serUs, serPsw, loginId, branch})
            ' Casts the deserialized reply to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetLedgers_WithStatusAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String)
            ' Forwards the six values and appends Nothing as userState.
            Me.GetLedgers_WithStatusAsync(serIp, serDb, serUs, serPsw, loginId, branch, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetLedgers_WithStatusAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal userState As Object)
            ' The callback delegate is created lazily and reused for later
            ' GetLedgers_WithStatusAsync calls.
            If (Me.GetLedgers_WithStatusOperationCompleted Is Nothing) Then
                ' Bound to OnGetLedgers_WithStatusOperationCompleted on this proxy.
                Me.GetLedgers_WithStatusOperationCompleted = AddressOf Me.OnGetLedgers_WithStatusOperationCompleted
            End If
            ' Six elements in the synchronous parameter order.
            Me.InvokeAsync("GetLedgers_WithStatus", New Object() {serIp, serDb, serUs, serPsw, loginId, branch}, Me.GetLedgers_WithStatusOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for GetLedgers_WithStatus.
        ''' </summary>
        Private Sub OnGetLedgers_WithStatusOperationCompleted(ByVal arg As Object)
            ' No subscriber means the DataSet is discarded.
            If (Not (Me.GetLedgers_WithStatusCompletedEvent) Is Nothing) Then
                ' The cast matches the object the base class passes in.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies all completion data into GetLedgers_WithStatusCompletedEventArgs.
                RaiseEvent GetLedgers_WithStatusCompleted(Me, New GetLedgers_WithStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-host.example/GetTables_Json", RequestNamespace:="https://billing-host.example/", ResponseNamespace:="https://billing-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTables_Json(ByVal myjson As String) As String
            ' Sends one JSON string and returns the service's reply as a string, not as a DataSet,
            ' even though the operation concerns tables.
            Dim results() As Object = Me.Invoke("GetTables_Json", New Object() {myjson})
            ' Returns the reply text unchanged. Turning it into tables is left to the caller.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetTables_JsonAsync(ByVal myjson As String)
            ' Passes Nothing as the state token.
            Me.GetTables_JsonAsync(myjson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetTables_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' The delegate is cached on the first GetTables_JsonAsync call.
            If (Me.GetTables_JsonOperationCompleted Is Nothing) Then
                ' Routes the reply to this instance's handler.
                Me.GetTables_JsonOperationCompleted = AddressOf Me.OnGetTables_JsonOperationCompleted
            End If
            ' The JSON string goes out as the only parameter.
            Me.InvokeAsync("GetTables_Json", New Object() {myjson}, Me.GetTables_JsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for GetTables_Json.
        ''' </summary>
        Private Sub OnGetTables_JsonOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is attached.
            If (Not (Me.GetTables_JsonCompletedEvent) Is Nothing) Then
                ' Narrowing cast to InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler gets the reply string, or the fault in Error.
                RaiseEvent GetTables_JsonCompleted(Me, New GetTables_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-host.example/UpdateMainFile_AccountingVoucher", RequestNamespace:="https://billing-host.example/", ResponseNamespace:="https://billing-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateMainFile_AccountingVoucher(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal userId As String, ByVal voucherType As String, ByVal eDate As String, ByVal voucherNo As String, ByVal chqNo As String, ByVal BankName As String, ByVal bankbranch As String, ByVal Remark As String, ByVal vouchersDetail As String) As String
            ' Fifteen strings are sent in a fixed order. eDate is a String, so no date formatting
            ' happens here and the server receives exactly the text the caller built.
            ' vouchersDetail is sent last as one packed string.
            Dim results() As Object = Me.Invoke("UpdateMainFile_AccountingVoucher", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, userId, voucherType, eDate, voucherNo, chqNo, BankName, bankbranch, Remark, vouchersDetail})
            ' The service's string reply is returned as is.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateMainFile_AccountingVoucherAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal userId As String, ByVal voucherType As String, ByVal eDate As String, ByVal voucherNo As String, ByVal chqNo As String, ByVal BankName As String, ByVal bankbranch As String, ByVal Remark As String, ByVal vouchersDetail As String)
            ' Forwards all fifteen values unchanged and adds Nothing as the sixteenth argument.
            Me.UpdateMainFile_AccountingVoucherAsync(serIp, serDb, serUs, serPsw, loginId, branch, userId, voucherType, eDate, voucherNo, chqNo, BankName, bankbranch, Remark, vouchersDetail, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateMainFile_AccountingVoucherAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal userId As String, ByVal voucherType As String, ByVal eDate As String, ByVal voucherNo As String, ByVal chqNo As String, ByVal BankName As String, ByVal bankbranch As String, ByVal Remark As String, ByVal vouchersDetail As String, ByVal userState As Object)
            ' One cached delegate serves every UpdateMainFile_AccountingVoucherAsync call on this
            ' proxy.
            If (Me.UpdateMainFile_AccountingVoucherOperationCompleted Is Nothing) Then
                ' Bound to this instance's completion handler.
                Me.UpdateMainFile_AccountingVoucherOperationCompleted = AddressOf Me.OnUpdateMainFile_AccountingVoucherOperationCompleted
            End If
            ' The fifteen-element array must keep the exact order of the synchronous signature.
            ' Swapping two adjacent strings such as chqNo and BankName would compile but send each
            ' value under the other's name.
            Me.InvokeAsync("UpdateMainFile_AccountingVoucher", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, userId, voucherType, eDate, voucherNo, chqNo, BankName, bankbranch, Remark, vouchersDetail}, Me.UpdateMainFile_AccountingVoucherOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for the async accounting-voucher update.
        ''' </summary>
        Private Sub OnUpdateMainFile_AccountingVoucherOperationCompleted(ByVal arg As Object)
            ' Without a handler the reply and any error are dropped.
            If (Not (Me.UpdateMainFile_AccountingVoucherCompletedEvent) Is Nothing) Then
                ' Casts the generic argument to the base class's completion args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Completion values are copied into the typed args so the handler can check Error
                ' before reading the reply.
                RaiseEvent UpdateMainFile_AccountingVoucherCompleted(Me, New UpdateMainFile_AccountingVoucherCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-host.example/UpdateMainFile_AccountingVoucher_json", RequestNamespace:="https://billing-host.example/", ResponseNamespace:="https://billing-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateMainFile_AccountingVoucher_json(ByVal myJson As String) As String
            ' JSON variant of the voucher update, which replaces the fifteen separate values with
            ' one string.
            Dim results() As Object = Me.Invoke("UpdateMainFile_AccountingVoucher_json", New Object() {myJson})
            ' The reply string is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateMainFile_AccountingVoucher_jsonAsync(ByVal myJson As String)
            ' Forwards with Nothing as userState.
            Me.UpdateMainFile_AccountingVoucher_jsonAsync(myJson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateMainFile_AccountingVoucher_jsonAsync(ByVal myJson As String, ByVal userState As Object)
            ' The delegate is created once per proxy and then reused.
            If (Me.UpdateMainFile_AccountingVoucher_jsonOperationCompleted Is Nothing) Then
                ' Routes the completion to this instance.
                Me.UpdateMainFile_AccountingVoucher_jsonOperationCompleted = AddressOf Me.OnUpdateMainFile_AccountingVoucher_jsonOperationCompleted
            End If
            ' Sends the one JSON string, and userState stays on the client.
            Me.InvokeAsync("UpdateMainFile_AccountingVoucher_json", New Object() {myJson}, Me.UpdateMainFile_AccountingVoucher_jsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for UpdateMainFile_AccountingVoucher_json.
        ''' </summary>
        Private Sub OnUpdateMainFile_AccountingVoucher_jsonOperationCompleted(ByVal arg As Object)
            ' No subscriber means no notification.
            If (Not (Me.UpdateMainFile_AccountingVoucher_jsonCompletedEvent) Is Nothing) Then
                ' The cast matches the base class's completion args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args carry the reply string at Results(0).
                RaiseEvent UpdateMainFile_AccountingVoucher_jsonCompleted(Me, New UpdateMainFile_AccountingVoucher_jsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-host.example/Check_InvoiceNo", RequestNamespace:="https://billing-host.example/", ResponseNamespace:="https://billing-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Check_InvoiceNo(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal invno As String, ByVal stype As String) As String
            ' Nine strings are sent: the six shared connection and login values, then custId,
            ' invno and stype. The string reply is returned exactly as the service sends it.
            Dim results() As Object = Me.Invoke("Check_InvoiceNo", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, invno, stype})
            ' Narrows the returned Object to String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Check_InvoiceNoAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal invno As String, ByVal stype As String)
            ' Appends Nothing as the tenth argument for userState.
            Me.Check_InvoiceNoAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, invno, stype, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Check_InvoiceNoAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal invno As String, ByVal stype As String, ByVal userState As Object)
            ' The delegate is cached after the first Check_InvoiceNoAsync call.
            If (Me.Check_InvoiceNoOperationCompleted Is Nothing) Then
                ' Bound to OnCheck_InvoiceNoOperationCompleted on this instance.
                Me.Check_InvoiceNoOperationCompleted = AddressOf Me.OnCheck_InvoiceNoOperationCompleted
            End If
            ' Nine elements in the synchronous parameter order.
            Me.InvokeAsync("Check_InvoiceNo", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, invno, stype}, Me.Check_InvoiceNoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for the async invoice-number check.
        ''' </summary>
        Private Sub OnCheck_InvoiceNoOperationCompleted(ByVal arg As Object)
            ' The check result is lost when no handler is attached.
            If (Not (Me.Check_InvoiceNoCompletedEvent) Is Nothing) Then
                ' Narrowing cast to the completion args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler reads the reply string from the typed args, or the fault from Error.
                RaiseEvent Check_InvoiceNoCompleted(Me, New Check_InvoiceNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-host.example/Update_NewCustomerfromApp", RequestNamespace:="https://billing-host.example/", ResponseNamespace:="https://billing-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Update_NewCustomerfromApp(ByVal myJson As String) As String
            ' Sends one JSON string and returns the service's string reply.
            Dim results() As Object = Me.Invoke("Update_NewCustomerfromApp", New Object() {myJson})
            ' Narrowing cast only, with no other conversion.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Update_NewCustomerfromAppAsync(ByVal myJson As String)
            ' Forwards with Nothing as userState.
            Me.Update_NewCustomerfromAppAsync(myJson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Update_NewCustomerfromAppAsync(ByVal myJson As String, ByVal userState As Object)
            ' The delegate is created lazily and cached.
            If (Me.Update_NewCustomerfromAppOperationCompleted Is Nothing) Then
                ' Routes the completion to this instance's handler.
                Me.Update_NewCustomerfromAppOperationCompleted = AddressOf Me.OnUpdate_NewCustomerfromAppOperationCompleted
            End If
            ' The JSON string is the only SOAP parameter.
            Me.InvokeAsync("Update_NewCustomerfromApp", New Object() {myJson}, Me.Update_NewCustomerfromAppOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for Update_NewCustomerfromApp.
        ''' </summary>
        Private Sub OnUpdate_NewCustomerfromAppOperationCompleted(ByVal arg As Object)
            ' The event is raised only if someone subscribed.
            If (Not (Me.Update_NewCustomerfromAppCompletedEvent) Is Nothing) Then
                ' Casts to the base class's completion args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies the four completion values into the typed args.
                RaiseEvent Update_NewCustomerfromAppCompleted(Me, New Update_NewCustomerfromAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-host.example/Insert_NewBusinessfromApp", RequestNamespace:="https://billing-host.example/", ResponseNamespace:="https://billing-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Insert_NewBusinessfromApp(ByVal myJson As String) As String
            ' Sends one JSON string for the new-business insert and returns the reply string.
            Dim results() As Object = Me.Invoke("Insert_NewBusinessfromApp", New Object() {myJson})
            ' Narrows the result to String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Insert_NewBusinessfromAppAsync(ByVal myJson As String)
            ' Passes Nothing as the state token.
            Me.Insert_NewBusinessfromAppAsync(myJson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Insert_NewBusinessfromAppAsync(ByVal myJson As String, ByVal userState As Object)
            ' The delegate is cached on the first Insert_NewBusinessfromAppAsync call.
            If (Me.Insert_NewBusinessfromAppOperationCompleted Is Nothing) Then
                ' Bound to this instance's handler.
                Me.Insert_NewBusinessfromAppOperationCompleted = AddressOf Me.OnInsert_NewBusinessfromAppOperationCompleted
            End If
            ' The single JSON string goes out, and userState does not.
            Me.InvokeAsync("Insert_NewBusinessfromApp", New Object() {myJson}, Me.Insert_NewBusinessfromAppOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for Insert_NewBusinessfromApp.
        ''' </summary>
        Private Sub OnInsert_NewBusinessfromAppOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the reply is discarded.
            If (Not (Me.Insert_NewBusinessfromAppCompletedEvent) Is Nothing) Then
                ' Narrowing cast to InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler checks Error and Cancelled, then reads the reply string.
                RaiseEvent Insert_NewBusinessfromAppCompleted(Me, New Insert_NewBusinessfromAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-host.example/Get_WeldaLioCustomerInfo", RequestNamespace:="https://billing-host.example/", ResponseNamespace:="https://billing-host.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_WeldaLioCustomerInfo(ByVal strs As String) As System.Data.DataSet
            ' Sends strs as the only parameter and deserializes the reply into a DataSet.
            Dim results() As Object = Me.Invoke("Get_WeldaLioCustomerInfo", New Object() {strs})
            ' Casts the deserialized reply to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Get_WeldaLioCustomerInfoAsync(ByVal strs As String)
            ' Forwards with Nothing as userState.
            Me.Get_WeldaLioCustomerInfoAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Get_WeldaLioCustomerInfoAsync(ByVal strs As String, ByVal userState As Object)
            ' As in the other operations, the delegate is created on the first call only and
            ' reused afterwards.
            If (Me.Get_WeldaLioCustomerInfoOperationCompleted Is Nothing) Then
                ' Binds the completion to OnGet_WeldaLioCustomerInfoOperationCompleted on this
                ' instance.
                Me.Get_WeldaLioCustomerInfoOperationCompleted = AddressOf Me.OnGet_WeldaLioCustomerInfoOperationCompleted
            End If
            ' The operation name must equal the blocking method's name,
            ' Get_WeldaLioCustomerInfo, because the base class looks up the SOAP description
            ' by that name.
            Me.InvokeAsync("Get_WeldaLioCustomerInfo", New Object() {strs}, Me.Get_WeldaLioCustomerInfoOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
