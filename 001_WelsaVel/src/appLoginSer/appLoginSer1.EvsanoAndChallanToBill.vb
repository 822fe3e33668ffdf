' Wraps a remote SOAP service so callers can run each of its operations either blocking or in the
' background. Every operation follows one pattern. An attributed function packs its string
' arguments into an object array, passes them to the inherited Invoke with the operation name, and
' casts the first reply element to a DataSet, String or Boolean. An Async pair starts the same
' request through InvokeAsync, and a private handler turns the finished call into a typed
' Completed event. The instance keeps one lazily built callback per operation, and a reply that
' arrives while its event has no subscriber is dropped.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The first attribute value is sent as the SOAPAction header. The two namespaces qualify
        ''' the request and response wrapper elements. Literal use sends plain XML without SOAP
        ''' encoding, and Wrapped style nests the parameters inside one element named for the
        ''' operation. These settings must agree with what the service expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.soap-service.example/v1/GetPriceListFrom_EVSANO", RequestNamespace:="https://api.soap-service.example/v1/", ResponseNamespace:="https://api.soap-service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPriceListFrom_EVSANO(ByVal strs As String) As System.Data.DataSet
            ' Invoke finds this method through the name string, builds the SOAP body from the
            ' array, and blocks until the reply is parsed. A SOAP fault is thrown to the caller as
            ' SoapException, and a transport failure as WebException.
            Dim results() As Object = Me.Invoke("GetPriceListFrom_EVSANO", New Object() {strs})
            ' The return value sits at index zero of the reply array. The cast yields Nothing if
            ' no value was deserialized, and it throws InvalidCastException if the element has
            ' another type.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as the state means every event from this overload carries a null
        ''' UserState, so overlapping calls can't be told apart in the handler.
        ''' </summary>
        Public Overloads Sub GetPriceListFrom_EVSANOAsync(ByVal strs As String)
            Me.GetPriceListFrom_EVSANOAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once; the outcome arrives later through GetPriceListFrom_EVSANOCompleted, so
        ''' subscribe to that event before calling.
        ''' </summary>
        Public Overloads Sub GetPriceListFrom_EVSANOAsync(ByVal strs As String, ByVal userState As Object)
            ' The callback delegate is built on first use and stored in the field, so later calls
            ' reuse one instance instead of creating a new one each time.
            If (Me.GetPriceListFrom_EVSANOOperationCompleted Is Nothing) Then
                Me.GetPriceListFrom_EVSANOOperationCompleted = AddressOf Me.OnGetPriceListFrom_EVSANOOperationCompleted
            End If
            ' InvokeAsync captures the current synchronization context and sends the request in
            ' the background. It then posts the callback through that context, so a call started
            ' on a UI thread completes on that UI thread. Failures are not thrown here; they
            ' travel in the completion arguments.
            Me.InvokeAsync("GetPriceListFrom_EVSANO", New Object() {strs}, Me.GetPriceListFrom_EVSANOOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs that the base class passes to the callback
        ''' registered above, which is why it is cast without a type check.
        ''' </summary>
        Private Sub OnGetPriceListFrom_EVSANOOperationCompleted(ByVal arg As Object)
            ' GetPriceListFrom_EVSANOCompletedEvent is the hidden delegate field that VB creates
            ' for the event. It is Nothing when no handler is attached, and then the reply,
            ' including any error, is discarded without notice.
            If (Not (Me.GetPriceListFrom_EVSANOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied across unchanged. A handler
                ' should check Error and Cancelled before using the result, because a failed or
                ' cancelled call has no reply value.
                RaiseEvent GetPriceListFrom_EVSANOCompleted(Me, New GetPriceListFrom_EVSANOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The binding settings match every other operation here; only the action value differs,
        ''' and it must name GetClosingStockFrom_EVSANO.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.soap-service.example/v1/GetClosingStockFrom_EVSANO", RequestNamespace:="https://api.soap-service.example/v1/", ResponseNamespace:="https://api.soap-service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetClosingStockFrom_EVSANO(ByVal strs As String) As String
            ' The single element of the array maps by position to the single parameter, strs.
            Dim results() As Object = Me.Invoke("GetClosingStockFrom_EVSANO", New Object() {strs})
            ' The string is returned as received; a missing reply element gives Nothing rather
            ' than an empty string, so callers should test for both.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards to the two-argument overload with no user state.
        ''' </summary>
        Public Overloads Sub GetClosingStockFrom_EVSANOAsync(ByVal strs As String)
            Me.GetClosingStockFrom_EVSANOAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Several requests may be outstanding at once. They all report through the same callback
        ''' and event, and only UserState tells their replies apart.
        ''' </summary>
        Public Overloads Sub GetClosingStockFrom_EVSANOAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetClosingStockFrom_EVSANOOperationCompleted Is Nothing) Then
                Me.GetClosingStockFrom_EVSANOOperationCompleted = AddressOf Me.OnGetClosingStockFrom_EVSANOOperationCompleted
            End If
            ' The operation name here must stay identical to the one in
            ' GetClosingStockFrom_EVSANO, or the background call would look up the wrong metadata.
            Me.InvokeAsync("GetClosingStockFrom_EVSANO", New Object() {strs}, Me.GetClosingStockFrom_EVSANOOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetClosingStockFrom_EVSANOOperationCompleted(ByVal arg As Object)
            ' Testing the backing field first avoids building event arguments when nobody listens.
            If (Not (Me.GetClosingStockFrom_EVSANOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The reply string is wrapped as it is; interpreting its content is left to the
                ' handler.
                RaiseEvent GetClosingStockFrom_EVSANOCompleted(Me, New GetClosingStockFrom_EVSANOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action value carries the operation name UpdateEVSANO_ItemListForBarcodes, and the
        ''' service uses it to pick the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.soap-service.example/v1/UpdateEVSANO_ItemListForBarcodes", RequestNamespace:="https://api.soap-service.example/v1/", ResponseNamespace:="https://api.soap-service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateEVSANO_ItemListForBarcodes(ByVal strs As String) As System.Data.DataSet
            ' Invoke finds the SOAP metadata through this string, so it must match
            ' UpdateEVSANO_ItemListForBarcodes exactly.
            Dim results() As Object = Me.Invoke("UpdateEVSANO_ItemListForBarcodes", New Object() {strs})
            ' The DataSet is built on the client from the XML in the response, so edits to it stay
            ' local unless they are sent back through another call.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' The single-argument form passes Nothing as the user state.
        ''' </summary>
        Public Overloads Sub UpdateEVSANO_ItemListForBarcodesAsync(ByVal strs As String)
            Me.UpdateEVSANO_ItemListForBarcodesAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub UpdateEVSANO_ItemListForBarcodesAsync(ByVal strs As String, ByVal userState As Object)
            ' Same lazy setup as the other operations: the delegate is created once per proxy
            ' instance.
            If (Me.UpdateEVSANO_ItemListForBarcodesOperationCompleted Is Nothing) Then
                Me.UpdateEVSANO_ItemListForBarcodesOperationCompleted = AddressOf Me.OnUpdateEVSANO_ItemListForBarcodesOperationCompleted
            End If
            ' The name and argument array must stay in step with the blocking
            ' UpdateEVSANO_ItemListForBarcodes, so that both forms send the same message.
            Me.InvokeAsync("UpdateEVSANO_ItemListForBarcodes", New Object() {strs}, Me.UpdateEVSANO_ItemListForBarcodesOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateEVSANO_ItemListForBarcodesOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the finished call is dropped, even if it failed.
            If (Not (Me.UpdateEVSANO_ItemListForBarcodesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is handed over, and the DataSet sits at its index zero.
                RaiseEvent UpdateEVSANO_ItemListForBarcodesCompleted(Me, New UpdateEVSANO_ItemListForBarcodesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Operation GetInvoiceDetailsFrom_EVSANO uses the same namespace and wrapped literal
        ''' layout as the rest.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.soap-service.example/v1/GetInvoiceDetailsFrom_EVSANO", RequestNamespace:="https://api.soap-service.example/v1/", ResponseNamespace:="https://api.soap-service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInvoiceDetailsFrom_EVSANO(ByVal strs As String) As System.Data.DataSet
            ' A single string argument is sent, as in the other one-parameter operations.
            Dim results() As Object = Me.Invoke("GetInvoiceDetailsFrom_EVSANO", New Object() {strs})
            ' A reply of another type fails here with InvalidCastException, not inside Invoke.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' No user state, so the Completed handler receives Nothing in UserState.
        ''' </summary>
        Public Overloads Sub GetInvoiceDetailsFrom_EVSANOAsync(ByVal strs As String)
            Me.GetInvoiceDetailsFrom_EVSANOAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetInvoiceDetailsFrom_EVSANOAsync(ByVal strs As String, ByVal userState As Object)
            ' Only the first call assigns the field; the check keeps later calls from replacing
            ' the delegate.
            If (Me.GetInvoiceDetailsFrom_EVSANOOperationCompleted Is Nothing) Then
                Me.GetInvoiceDetailsFrom_EVSANOOperationCompleted = AddressOf Me.OnGetInvoiceDetailsFrom_EVSANOOperationCompleted
            End If
            ' Calling CancelAsync on this proxy with the same userState marks the operation as
            ' cancelled, and the handler then sees Cancelled set.
            Me.InvokeAsync("GetInvoiceDetailsFrom_EVSANO", New Object() {strs}, Me.GetInvoiceDetailsFrom_EVSANOOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetInvoiceDetailsFrom_EVSANOOperationCompleted(ByVal arg As Object)
            ' The handler runs on the context captured when the call started.
            If (Not (Me.GetInvoiceDetailsFrom_EVSANOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A fresh event-args object is built for each completed call.
                RaiseEvent GetInvoiceDetailsFrom_EVSANOCompleted(Me, New GetInvoiceDetailsFrom_EVSANOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action value is keyed to UpdateEVSANO_BarcodesToItemList, the near twin of
        ''' UpdateEVSANO_ItemListForBarcodes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.soap-service.example/v1/UpdateEVSANO_BarcodesToItemList", RequestNamespace:="https://api.soap-service.example/v1/", ResponseNamespace:="https://api.soap-service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateEVSANO_BarcodesToItemList(ByVal strs As String) As System.Data.DataSet
            ' The name string must equal the function name character for character. It differs
            ' from UpdateEVSANO_ItemListForBarcodes only in word order, so the two are easy to
            ' swap by mistake.
            Dim results() As Object = Me.Invoke("UpdateEVSANO_BarcodesToItemList", New Object() {strs})
            ' A DataSet reply, cast from the first element of the reply array.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a null user state.
        ''' </summary>
        Public Overloads Sub UpdateEVSANO_BarcodesToItemListAsync(ByVal strs As String)
            Me.UpdateEVSANO_BarcodesToItemListAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub UpdateEVSANO_BarcodesToItemListAsync(ByVal strs As String, ByVal userState As Object)
            ' The field is populated once and reused for every later call.
            If (Me.UpdateEVSANO_BarcodesToItemListOperationCompleted Is Nothing) Then
                Me.UpdateEVSANO_BarcodesToItemListOperationCompleted = AddressOf Me.OnUpdateEVSANO_BarcodesToItemListOperationCompleted
            End If
            ' This name string must match the blocking method's name too, not the similar
            ' UpdateEVSANO_ItemListForBarcodes.
            Me.InvokeAsync("UpdateEVSANO_BarcodesToItemList", New Object() {strs}, Me.UpdateEVSANO_BarcodesToItemListOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateEVSANO_BarcodesToItemListOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the result is not delivered anywhere.
            If (Not (Me.UpdateEVSANO_BarcodesToItemListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors reach the caller only through the Error property here, never as a thrown
                ' exception.
                RaiseEvent UpdateEVSANO_BarcodesToItemListCompleted(Me, New UpdateEVSANO_BarcodesToItemListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Operation CreateCompany takes one string and returns one string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.soap-service.example/v1/CreateCompany", RequestNamespace:="https://api.soap-service.example/v1/", ResponseNamespace:="https://api.soap-service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateCompany(ByVal strs As String) As String
            ' The returned string is whatever the service sent; this method does no checking of
            ' its content.
            Dim results() As Object = Me.Invoke("CreateCompany", New Object() {strs})
            ' Nothing comes back if the reply element is absent.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts CreateCompany without a user state.
        ''' </summary>
        Public Overloads Sub CreateCompanyAsync(ByVal strs As String)
            Me.CreateCompanyAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub CreateCompanyAsync(ByVal strs As String, ByVal userState As Object)
            ' The callback is created on the first asynchronous CreateCompany call only.
            If (Me.CreateCompanyOperationCompleted Is Nothing) Then
                Me.CreateCompanyOperationCompleted = AddressOf Me.OnCreateCompanyOperationCompleted
            End If
            ' The request runs in the background; the calling thread continues at once.
            Me.InvokeAsync("CreateCompany", New Object() {strs}, Me.CreateCompanyOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateCompanyOperationCompleted(ByVal arg As Object)
            ' The reply is ignored when no handler is attached to CreateCompanyCompleted.
            If (Not (Me.CreateCompanyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string reply stays inside Results until the handler reads it.
                RaiseEvent CreateCompanyCompleted(Me, New CreateCompanyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Operation UpdateException_Json returns a Boolean rather than a string or a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.soap-service.example/v1/UpdateException_Json", RequestNamespace:="https://api.soap-service.example/v1/", ResponseNamespace:="https://api.soap-service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateException_Json(ByVal strs As String) As Boolean
            ' A fault from the service still surfaces as an exception here, so a False result only
            ' ever comes from a completed call.
            Dim results() As Object = Me.Invoke("UpdateException_Json", New Object() {strs})
            ' A Nothing element converts to False, so a missing reply looks the same as a real
            ' False from the service.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Nothing becomes the user state.
        ''' </summary>
        Public Overloads Sub UpdateException_JsonAsync(ByVal strs As String)
            Me.UpdateException_JsonAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub UpdateException_JsonAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate is built once per instance.
            If (Me.UpdateException_JsonOperationCompleted Is Nothing) Then
                Me.UpdateException_JsonOperationCompleted = AddressOf Me.OnUpdateException_JsonOperationCompleted
            End If
            ' The outcome is delivered only through UpdateException_JsonCompleted.
            Me.InvokeAsync("UpdateException_Json", New Object() {strs}, Me.UpdateException_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateException_JsonOperationCompleted(ByVal arg As Object)
            ' No handler means the Boolean reply is lost.
            If (Not (Me.UpdateException_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Here the Boolean stays boxed in Results, unlike the synchronous path, which
                ' converts it.
                RaiseEvent UpdateException_JsonCompleted(Me, New UpdateException_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter name takes part in the message format for this operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.soap-service.example/v1/UpdateStatusOfInvoice", RequestNamespace:="https://api.soap-service.example/v1/", ResponseNamespace:="https://api.soap-service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateStatusOfInvoice(ByVal myJson As String) As String
            ' In wrapped style each parameter's name becomes its XML element name, so renaming
            ' myJson would change the message the service receives.
            Dim results() As Object = Me.Invoke("UpdateStatusOfInvoice", New Object() {myJson})
            ' The string reply is returned unchanged; Nothing if it is absent.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a null user state.
        ''' </summary>
        Public Overloads Sub UpdateStatusOfInvoiceAsync(ByVal myJson As String)
            Me.UpdateStatusOfInvoiceAsync(myJson, Nothing)
        End Sub
        
        Public Overloads Sub UpdateStatusOfInvoiceAsync(ByVal myJson As String, ByVal userState As Object)
            ' Lazy, one-time creation of the completion delegate.
            If (Me.UpdateStatusOfInvoiceOperationCompleted Is Nothing) Then
                Me.UpdateStatusOfInvoiceOperationCompleted = AddressOf Me.OnUpdateStatusOfInvoiceOperationCompleted
            End If
            ' The request carries the same myJson element as the blocking form.
            Me.InvokeAsync("UpdateStatusOfInvoice", New Object() {myJson}, Me.UpdateStatusOfInvoiceOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateStatusOfInvoiceOperationCompleted(ByVal arg As Object)
            ' The reply is dropped when UpdateStatusOfInvoiceCompleted has no subscriber.
            If (Not (Me.UpdateStatusOfInvoiceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState pass through untouched.
                RaiseEvent UpdateStatusOfInvoiceCompleted(Me, New UpdateStatusOfInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetStatusOfInvoice also takes a myJson element but returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.soap-service.example/v1/GetStatusOfInvoice", RequestNamespace:="https://api.soap-service.example/v1/", ResponseNamespace:="https://api.soap-service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetStatusOfInvoice(ByVal myJson As String) As System.Data.DataSet
            ' One argument, sent under the element name myJson.
            Dim results() As Object = Me.Invoke("GetStatusOfInvoice", New Object() {myJson})
            ' The cast is unchecked, so another reply type fails here at run time.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' No user state is attached.
        ''' </summary>
        Public Overloads Sub GetStatusOfInvoiceAsync(ByVal myJson As String)
            Me.GetStatusOfInvoiceAsync(myJson, Nothing)
        End Sub
        
        Public Overloads Sub GetStatusOfInvoiceAsync(ByVal myJson As String, ByVal userState As Object)
            If (Me.GetStatusOfInvoiceOperationCompleted Is Nothing) Then
                Me.GetStatusOfInvoiceOperationCompleted = AddressOf Me.OnGetStatusOfInvoiceOperationCompleted
            End If
            ' The background request mirrors the blocking GetStatusOfInvoice.
            Me.InvokeAsync("GetStatusOfInvoice", New Object() {myJson}, Me.GetStatusOfInvoiceOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetStatusOfInvoiceOperationCompleted(ByVal arg As Object)
            ' Skipped entirely when no one listens.
            If (Not (Me.GetStatusOfInvoiceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet reply travels inside Results.
                RaiseEvent GetStatusOfInvoiceCompleted(Me, New GetStatusOfInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Get_MasterOrders_Challan sends seven separate string parameters instead of one packed
        ''' string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.soap-service.example/v1/Get_MasterOrders_Challan", RequestNamespace:="https://api.soap-service.example/v1/", ResponseNamespace:="https://api.soap-service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_MasterOrders_Challan(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String) As System.Data.DataSet
            ' Invoke pairs the array values with the method's parameters by position. With seven
            ' strings of the same type, a wrong order still compiles and silently sends values
            ' under the wrong element names.
            Dim results() As Object = Me.Invoke("Get_MasterOrders_Challan", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId})
            ' The DataSet reply is taken from index zero.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub Get_MasterOrders_ChallanAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String)
            ' The seven values are forwarded in the same order, with Nothing as state.
            Me.Get_MasterOrders_ChallanAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, Nothing)
        End Sub
        
        Public Overloads Sub Get_MasterOrders_ChallanAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal userState As Object)
            ' The delegate is created once and reused.
            If (Me.Get_MasterOrders_ChallanOperationCompleted Is Nothing) Then
                Me.Get_MasterOrders_ChallanOperationCompleted = AddressOf Me.OnGet_MasterOrders_ChallanOperationCompleted
            End If
            ' This array must list the seven values in the same order as the blocking call's
            ' array.
            Me.InvokeAsync("Get_MasterOrders_Challan", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId}, Me.Get_MasterOrders_ChallanOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_MasterOrders_ChallanOperationCompleted(ByVal arg As Object)
            ' The event fires only when a handler is attached.
            If (Not (Me.Get_MasterOrders_ChallanCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All completion details are copied into the typed args.
                RaiseEvent Get_MasterOrders_ChallanCompleted(Me, New Get_MasterOrders_ChallanCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Get_SecondryOrders_Challan takes the seven values of Get_MasterOrders_Challan plus
        ''' voucher, in that order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.soap-service.example/v1/Get_SecondryOrders_Challan", RequestNamespace:="https://api.soap-service.example/v1/", ResponseNamespace:="https://api.soap-service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_SecondryOrders_Challan(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal voucher As String) As System.Data.DataSet
            ' voucher must be the eighth element so that it lines up with the last parameter.
            Dim results() As Object = Me.Invoke("Get_SecondryOrders_Challan", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, voucher})
            ' The cast yields a DataSet, or Nothing if no value came back.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub Get_SecondryOrders_ChallanAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal voucher As String)
            ' All eight values are passed on unchanged, with no user state.
            Me.Get_SecondryOrders_ChallanAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, voucher, Nothing)
        End Sub
        
        Public Overloads Sub Get_SecondryOrders_ChallanAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal voucher As String, ByVal userState As Object)
            ' First-use creation of the callback.
            If (Me.Get_SecondryOrders_ChallanOperationCompleted Is Nothing) Then
                Me.Get_SecondryOrders_ChallanOperationCompleted = AddressOf Me.OnGet_SecondryOrders_ChallanOperationCompleted
            End If
            ' This array has the same eight-value order as the blocking call.
            Me.InvokeAsync("Get_SecondryOrders_Challan", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, voucher}, Me.Get_SecondryOrders_ChallanOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_SecondryOrders_ChallanOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the result is discarded.
            If (Not (Me.Get_SecondryOrders_ChallanCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler gets the raw completion data wrapped in typed arguments.
                RaiseEvent Get_SecondryOrders_ChallanCompleted(Me, New Get_SecondryOrders_ChallanCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Update_Challan_To_Bill has the same eight-parameter shape, but the last one is vouchers,
        ''' and it returns a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.soap-service.example/v1/Update_Challan_To_Bill", RequestNamespace:="https://api.soap-service.example/v1/", ResponseNamespace:="https://api.soap-service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Update_Challan_To_Bill(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal vouchers As String) As String
            ' The element names, including vouchers, come from the parameter names, so they must
            ' match the service's names exactly.
            Dim results() As Object = Me.Invoke("Update_Challan_To_Bill", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, vouchers})
            ' Nothing is returned if the service sends no value.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Update_Challan_To_BillAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal vouchers As String)
            ' Forwards the eight values with Nothing as state.
            Me.Update_Challan_To_BillAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, vouchers, Nothing)
        End Sub
        
        Public Overloads Sub Update_Challan_To_BillAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal vouchers As String, ByVal userState As Object)
            ' The delegate is assigned once per instance.
            If (Me.Update_Challan_To_BillOperationCompleted Is Nothing) Then
                Me.Update_Challan_To_BillOperationCompleted = AddressOf Me.OnUpdate_Challan_To_BillOperationCompleted
            End If
            ' Same eight values, same order, sent in the background.
            Me.InvokeAsync("Update_Challan_To_Bill", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, vouchers}, Me.Update_Challan_To_BillOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdate_Challan_To_BillOperationCompleted(ByVal arg As Object)
            ' The reply is lost if Update_Challan_To_BillCompleted has no handler.
            If (Not (Me.Update_Challan_To_BillCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors appear only in the Error property of the event arguments.
                RaiseEvent Update_Challan_To_BillCompleted(Me, New Update_Challan_To_BillCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Update_Challan_To_Bill_json sends one string in place of the eight separate fields.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.soap-service.example/v1/Update_Challan_To_Bill_json", RequestNamespace:="https://api.soap-service.example/v1/", ResponseNamespace:="https://api.soap-service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Update_Challan_To_Bill_json(ByVal myjson As String) As String
            ' This parameter is spelled myjson in lower case, and XML element names are
            ' case-sensitive, so it must not be changed to match the myJson used elsewhere.
            Dim results() As Object = Me.Invoke("Update_Challan_To_Bill_json", New Object() {myjson})
            ' The string reply is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Null user state.
        ''' </summary>
        Public Overloads Sub Update_Challan_To_Bill_jsonAsync(ByVal myjson As String)
            Me.Update_Challan_To_Bill_jsonAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub Update_Challan_To_Bill_jsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' Lazy one-time setup of the callback.
            If (Me.Update_Challan_To_Bill_jsonOperationCompleted Is Nothing) Then
                Me.Update_Challan_To_Bill_jsonOperationCompleted = AddressOf Me.OnUpdate_Challan_To_Bill_jsonOperationCompleted
            End If
            ' The element is again named myjson, matching the blocking form.
            Me.InvokeAsync("Update_Challan_To_Bill_json", New Object() {myjson}, Me.Update_Challan_To_Bill_jsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdate_Challan_To_Bill_jsonOperationCompleted(ByVal arg As Object)
            ' Dropped when no one subscribes.
            If (Not (Me.Update_Challan_To_Bill_jsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The completion data is copied as it is.
                RaiseEvent Update_Challan_To_Bill_jsonCompleted(Me, New Update_Challan_To_Bill_jsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetLedgers_WithStatus takes the first six of the challan parameters, without custId.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.soap-service.example/v1/GetLedgers_WithStatus", RequestNamespace:="https://api.soap-service.example/v1/", ResponseNamespace:="https://api.soap-service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLedgers_WithStatus(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String) As System.Data.DataSet
            ' The six values are paired with the parameters by position, in declaration order.
            Dim results() As Object = Me.Invoke("GetLedgers_WithStatus", New Object() {serIp, serDb, serUs, serPsw, loginId, branch})
            ' The DataSet reply comes from index zero.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetLedgers_WithStatusAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String)
            ' Forwards the six values with Nothing as state.
            Me.GetLedgers_WithStatusAsync(serIp, serDb, serUs, serPsw, loginId, branch, Nothing)
        End Sub
        
        Public Overloads Sub GetLedgers_WithStatusAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal userState As Object)
            ' The callback is created on first use.
            If (Me.GetLedgers_WithStatusOperationCompleted Is Nothing) Then
                Me.GetLedgers_WithStatusOperationCompleted = AddressOf Me.OnGetLedgers_WithStatusOperationCompleted
            End If
            ' This array must keep the same six-value order as the blocking call.
            Me.InvokeAsync("GetLedgers_WithStatus", New Object() {serIp, serDb, serUs, serPsw, loginId, branch}, Me.GetLedgers_WithStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLedgers_WithStatusOperationCompleted(ByVal arg As Object)
            ' The event is skipped when it has no handler.
            If (Not (Me.GetLedgers_WithStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through unchanged.
                RaiseEvent GetLedgers_WithStatusCompleted(Me, New GetLedgers_WithStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetTables_Json takes a single myjson string and returns a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.soap-service.example/v1/GetTables_Json", RequestNamespace:="https://api.soap-service.example/v1/", ResponseNamespace:="https://api.soap-service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTables_Json(ByVal myjson As String) As String
            ' The parameter element is named myjson, in lower case.
            Dim results() As Object = Me.Invoke("GetTables_Json", New Object() {myjson})
            ' Nothing is returned if the reply element is missing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetTables_JsonAsync(ByVal myjson As String)
            ' No user state is attached.
            Me.GetTables_JsonAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub GetTables_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' The delegate is built once per instance.
            If (Me.GetTables_JsonOperationCompleted Is Nothing) Then
                Me.GetTables_JsonOperationCompleted = AddressOf Me.OnGetTables_JsonOperationCompleted
            End If
            ' The background request matches the blocking GetTables_Json.
            Me.InvokeAsync("GetTables_Json", New Object() {myjson}, Me.GetTables_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTables_JsonOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the reply is discarded.
            If (Not (Me.GetTables_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler reads the string from Results after checking Error and Cancelled.
                RaiseEvent GetTables_JsonCompleted(Me, New GetTables_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
