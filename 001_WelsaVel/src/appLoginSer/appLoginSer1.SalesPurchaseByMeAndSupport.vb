' Client-side proxy operations that send SOAP requests to a remote web service and return
' DataSets, strings or object arrays. Most operations come as three parts: a blocking function
' built on Invoke, a pair of Async overloads built on InvokeAsync, and a private completion
' handler. The short Async overload always forwards to the long one with a Nothing user state. The
' long overload fills a per-operation callback field on first use and reuses it afterwards. When
' the call ends, the handler wraps the library's InvokeCompletedEventArgs in an operation-specific
' args object and raises the matching Completed event only if something has subscribed to it. All
' operations go through the same inherited SoapHttpClientProtocol instance, so they share its
' endpoint, timeout and credential settings.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub GetSalesPurchaseSummaryAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String)
            ' Forwarding Nothing as the user state means the completion event carries no caller
            ' token. Two overlapping calls made this way cannot be told apart in the handler, and
            ' neither can be targeted individually through CancelAsync with a state object.
            Me.GetSalesPurchaseSummaryAsync(serIp, serDb, serUs, serPsw, typ, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSalesPurchaseSummaryAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal userState As Object)
            ' The delegate is created only on the first async call of this operation. Every later
            ' call reuses the stored field, so repeated calls do not allocate a new callback, and
            ' overlapping calls all share the same handler.
            If (Me.GetSalesPurchaseSummaryOperationCompleted Is Nothing) Then
                ' The field holds a delegate bound to this instance's private handler. The handler
                ' therefore runs against the same proxy object that started the call and raises
                ' that object's event.
                Me.GetSalesPurchaseSummaryOperationCompleted = AddressOf Me.OnGetSalesPurchaseSummaryOperationCompleted
            End If
            ' InvokeAsync returns without waiting for the result. The name string must match a
            ' method of this class that carries the SOAP attribute, because the library reads that
            ' method's metadata to build the request. The array must list the values in that
            ' method's parameter order.
            Me.InvokeAsync("GetSalesPurchaseSummary", New Object() {serIp, serDb, serUs, serPsw, typ}, Me.GetSalesPurchaseSummaryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This is the callback that InvokeAsync is given. The library posts it through the
        ''' synchronization context captured at the start of the call, so in a UI application the
        ''' event usually arrives on the thread that began the request.
        ''' </summary>
        Private Sub OnGetSalesPurchaseSummaryOperationCompleted(ByVal arg As Object)
            ' VB backs each event with a hidden field named after the event plus "Event". That
            ' field is Nothing while there are no subscribers, and in that case the finished
            ' result, including any error, is dropped without notice.
            If (Not (Me.GetSalesPurchaseSummaryCompletedEvent) Is Nothing) Then
                ' The cast holds because the library always hands an InvokeCompletedEventArgs to
                ' callbacks registered through InvokeAsync. Error is set when the call failed, and
                ' Cancelled is set when it was cancelled before completing.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values are copied into the operation's own event-args type, so
                ' subscribers get a type specific to this call rather than the generic library
                ' args.
                RaiseEvent GetSalesPurchaseSummaryCompleted(Me, New GetSalesPurchaseSummaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/GetSalesPurchaseByMe", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSalesPurchaseByMe(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String) As System.Data.DataSet
            ' Invoke blocks until the server replies or the request times out, and a SOAP fault
            ' from the server surfaces as a thrown SoapException. The results array holds the
            ' return value first, followed by any ByRef values; this method has none, so the array
            ' has exactly one element.
            Dim results() As Object = Me.Invoke("GetSalesPurchaseByMe", New Object() {serIp, serDb, serUs, serPsw, typ})
            ' CType gives Nothing when the response carries no DataSet. It throws
            ' InvalidCastException if the deserialized value is some other type, so callers should
            ' test the returned DataSet for Nothing before reading its tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSalesPurchaseByMeAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String)
            ' This is the same forwarding pattern as the other short overloads. Callers who need
            ' to match replies to requests must use the longer overload and pass their own state
            ' object.
            Me.GetSalesPurchaseByMeAsync(serIp, serDb, serUs, serPsw, typ, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSalesPurchaseByMeAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal userState As Object)
            ' This field belongs only to GetSalesPurchaseByMe. Keeping a separate field per
            ' operation stops one operation's handler from catching another operation's
            ' completion.
            If (Me.GetSalesPurchaseByMeOperationCompleted Is Nothing) Then
                Me.GetSalesPurchaseByMeOperationCompleted = AddressOf Me.OnGetSalesPurchaseByMeOperationCompleted
            End If
            ' The order of the five values here must stay identical to the order in the
            ' synchronous GetSalesPurchaseByMe call. Every argument is a String, so swapping two
            ' of them would still compile but would send the wrong values.
            Me.InvokeAsync("GetSalesPurchaseByMe", New Object() {serIp, serDb, serUs, serPsw, typ}, Me.GetSalesPurchaseByMeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' A missing subscriber is the only case in which the handler does nothing. Errors and
        ''' cancellations are still reported to any subscriber as part of the event args.
        ''' </summary>
        Private Sub OnGetSalesPurchaseByMeOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSalesPurchaseByMeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array is passed through unchanged. Reading the DataSet out of it is
                ' left to the event-args type.
                RaiseEvent GetSalesPurchaseByMeCompleted(Me, New GetSalesPurchaseByMeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/GetInventoryVoucherByMe", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInventoryVoucherByMe(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String) As System.Data.DataSet
            ' The fifth value here is voucher, whereas typ fills that slot in the neighbouring
            ' sales calls. The four ser values always fill the first four positions in the same
            ' order.
            Dim results() As Object = Me.Invoke("GetInventoryVoucherByMe", New Object() {serIp, serDb, serUs, serPsw, voucher})
            ' The result is cast the same way as in the other DataSet operations, so a Nothing
            ' reply reaches the caller as Nothing rather than as an empty DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetInventoryVoucherByMeAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String)
            Me.GetInventoryVoucherByMeAsync(serIp, serDb, serUs, serPsw, voucher, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetInventoryVoucherByMeAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String, ByVal userState As Object)
            ' This operation uses the same lazy wiring pattern. Clearing this field is not needed
            ' between calls, because the handler it points to keeps no per-call data.
            If (Me.GetInventoryVoucherByMeOperationCompleted Is Nothing) Then
                Me.GetInventoryVoucherByMeOperationCompleted = AddressOf Me.OnGetInventoryVoucherByMeOperationCompleted
            End If
            ' The request carries the same five positional values as the synchronous
            ' GetInventoryVoucherByMe. The array must be rebuilt on each call so each request gets
            ' its own copy of the arguments.
            Me.InvokeAsync("GetInventoryVoucherByMe", New Object() {serIp, serDb, serUs, serPsw, voucher}, Me.GetInventoryVoucherByMeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetInventoryVoucherByMeOperationCompleted(ByVal arg As Object)
            ' Subscribers can detach between the start of a call and its completion. In that case
            ' this test fails and the reply is discarded.
            If (Not (Me.GetInventoryVoucherByMeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetInventoryVoucherByMeCompleted(Me, New GetInventoryVoucherByMeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/GetSalesPurchase_OnlyLedger", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSalesPurchase_OnlyLedger(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal custId As String) As System.Data.DataSet
            ' Six values go out, with custId last. For example, the call
            ' GetSalesPurchase_OnlyLedger(a, b, c, d, "S", "42") sends typ "S" in position five
            ' and custId "42" in position six.
            Dim results() As Object = Me.Invoke("GetSalesPurchase_OnlyLedger", New Object() {serIp, serDb, serUs, serPsw, typ, custId})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSalesPurchase_OnlyLedgerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal custId As String)
            ' The short overload passes custId through unchanged and then a Nothing user state.
            Me.GetSalesPurchase_OnlyLedgerAsync(serIp, serDb, serUs, serPsw, typ, custId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSalesPurchase_OnlyLedgerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal custId As String, ByVal userState As Object)
            ' The callback field for this operation is filled once and shared by every later
            ' GetSalesPurchase_OnlyLedgerAsync call on this instance.
            If (Me.GetSalesPurchase_OnlyLedgerOperationCompleted Is Nothing) Then
                Me.GetSalesPurchase_OnlyLedgerOperationCompleted = AddressOf Me.OnGetSalesPurchase_OnlyLedgerOperationCompleted
            End If
            ' The argument list must match the synchronous version value for value, because both
            ' are serialized against the same attributed method's parameters.
            Me.InvokeAsync("GetSalesPurchase_OnlyLedger", New Object() {serIp, serDb, serUs, serPsw, typ, custId}, Me.GetSalesPurchase_OnlyLedgerOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesPurchase_OnlyLedgerOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the handler exits before the cast, so a failed call with nobody
            ' listening produces no exception on the client.
            If (Not (Me.GetSalesPurchase_OnlyLedgerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSalesPurchase_OnlyLedgerCompleted(Me, New GetSalesPurchase_OnlyLedgerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/GetReceipts_OnlyLedger", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetReceipts_OnlyLedger(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal custId As String) As System.Data.DataSet
            ' dFrom and dTo are plain strings, so no date parsing or range check happens on the
            ' client. Whatever text is passed is sent unchanged, and an invalid or reversed range
            ' can only be rejected by the server.
            Dim results() As Object = Me.Invoke("GetReceipts_OnlyLedger", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo, custId})
            ' Any failure while sending or reading the reply throws out of Invoke before this cast
            ' runs. The cast is reached only when the server returned a response.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetReceipts_OnlyLedgerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal custId As String)
            ' The seven values are forwarded in the same order, followed by Nothing for the user
            ' state.
            Me.GetReceipts_OnlyLedgerAsync(serIp, serDb, serUs, serPsw, dFrom, dTo, custId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetReceipts_OnlyLedgerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal custId As String, ByVal userState As Object)
            ' This is the lazy callback setup for GetReceipts_OnlyLedger, following the same
            ' pattern as the other operations.
            If (Me.GetReceipts_OnlyLedgerOperationCompleted Is Nothing) Then
                Me.GetReceipts_OnlyLedgerOperationCompleted = AddressOf Me.OnGetReceipts_OnlyLedgerOperationCompleted
            End If
            ' The call sends seven values: the four ser strings, the date pair, and then custId.
            ' Keep this order aligned with the synchronous GetReceipts_OnlyLedger.
            Me.InvokeAsync("GetReceipts_OnlyLedger", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo, custId}, Me.GetReceipts_OnlyLedgerOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetReceipts_OnlyLedgerOperationCompleted(ByVal arg As Object)
            ' The reply is dropped when nothing is subscribed to GetReceipts_OnlyLedgerCompleted.
            If (Not (Me.GetReceipts_OnlyLedgerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetReceipts_OnlyLedgerCompleted(Me, New GetReceipts_OnlyLedgerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/GetPDC_OnlyLedger", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPDC_OnlyLedger(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal custId As String) As System.Data.DataSet
            ' The parameter shape is identical to GetReceipts_OnlyLedger. Only the operation name
            ' differs, so each name string must point at its own attributed method.
            Dim results() As Object = Me.Invoke("GetPDC_OnlyLedger", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo, custId})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPDC_OnlyLedgerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal custId As String)
            ' The short overload forwards the date range and custId as given.
            Me.GetPDC_OnlyLedgerAsync(serIp, serDb, serUs, serPsw, dFrom, dTo, custId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPDC_OnlyLedgerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal custId As String, ByVal userState As Object)
            ' GetPDC_OnlyLedger has its own callback field, so its completions are never routed to
            ' the receipts handler even though the arguments look the same.
            If (Me.GetPDC_OnlyLedgerOperationCompleted Is Nothing) Then
                Me.GetPDC_OnlyLedgerOperationCompleted = AddressOf Me.OnGetPDC_OnlyLedgerOperationCompleted
            End If
            ' The request is identical in layout to the receipts request. A mistyped name here
            ' would send the PDC arguments to a different server method.
            Me.InvokeAsync("GetPDC_OnlyLedger", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo, custId}, Me.GetPDC_OnlyLedgerOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPDC_OnlyLedgerOperationCompleted(ByVal arg As Object)
            ' As in every handler, a reply that arrives with no listener is discarded silently.
            If (Not (Me.GetPDC_OnlyLedgerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPDC_OnlyLedgerCompleted(Me, New GetPDC_OnlyLedgerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/GetModifyAuthenticationBySuperWiser", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetModifyAuthenticationBySuperWiser(ByVal myjson As String) As String
            ' A single string is the whole payload, and it is sent exactly as given. The client
            ' does not build or check the JSON text, so malformed input only fails on the server.
            Dim results() As Object = Me.Invoke("GetModifyAuthenticationBySuperWiser", New Object() {myjson})
            ' The reply is a String rather than a DataSet. A Nothing result comes back as Nothing,
            ' so callers should check for it before parsing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetModifyAuthenticationBySuperWiserAsync(ByVal myjson As String)
            ' The short overload forwards the JSON text with a Nothing user state.
            Me.GetModifyAuthenticationBySuperWiserAsync(myjson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetModifyAuthenticationBySuperWiserAsync(ByVal myjson As String, ByVal userState As Object)
            ' This is the lazy callback setup for GetModifyAuthenticationBySuperWiser.
            If (Me.GetModifyAuthenticationBySuperWiserOperationCompleted Is Nothing) Then
                Me.GetModifyAuthenticationBySuperWiserOperationCompleted = AddressOf Me.OnGetModifyAuthenticationBySuperWiserOperationCompleted
            End If
            ' The request array has exactly one element, matching the single parameter of the
            ' synchronous method.
            Me.InvokeAsync("GetModifyAuthenticationBySuperWiser", New Object() {myjson}, Me.GetModifyAuthenticationBySuperWiserOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetModifyAuthenticationBySuperWiserOperationCompleted(ByVal arg As Object)
            ' Completion is raised only when something is subscribed to
            ' GetModifyAuthenticationBySuperWiserCompleted.
            If (Not (Me.GetModifyAuthenticationBySuperWiserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetModifyAuthenticationBySuperWiserCompleted(Me, New GetModifyAuthenticationBySuperWiserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/GetOnlineCustomers", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetOnlineCustomers(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As System.Data.DataSet
            ' Only the four ser values are sent. There is no filter argument, so any narrowing of
            ' the result happens on the server.
            Dim results() As Object = Me.Invoke("GetOnlineCustomers", New Object() {serIp, serDb, serUs, serPsw})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetOnlineCustomersAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            ' The short overload forwards the four values with a Nothing user state.
            Me.GetOnlineCustomersAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetOnlineCustomersAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            ' GetOnlineCustomers gets its own lazily created callback field.
            If (Me.GetOnlineCustomersOperationCompleted Is Nothing) Then
                Me.GetOnlineCustomersOperationCompleted = AddressOf Me.OnGetOnlineCustomersOperationCompleted
            End If
            ' The argument array for this operation has four elements.
            Me.InvokeAsync("GetOnlineCustomers", New Object() {serIp, serDb, serUs, serPsw}, Me.GetOnlineCustomersOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetOnlineCustomersOperationCompleted(ByVal arg As Object)
            ' The reply is dropped when there is no subscriber.
            If (Not (Me.GetOnlineCustomersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetOnlineCustomersCompleted(Me, New GetOnlineCustomersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/DesignGraphs", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DesignGraphs(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As System.Data.DataSet
            ' This call has the same four-value signature as GetOnlineCustomers. Only the name
            ' string selects which server method runs.
            Dim results() As Object = Me.Invoke("DesignGraphs", New Object() {serIp, serDb, serUs, serPsw})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DesignGraphsAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            ' Forwards to the longer overload with Nothing as the user state.
            Me.DesignGraphsAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DesignGraphsAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            ' DesignGraphs follows the same lazy callback pattern.
            If (Me.DesignGraphsOperationCompleted Is Nothing) Then
                Me.DesignGraphsOperationCompleted = AddressOf Me.OnDesignGraphsOperationCompleted
            End If
            ' The array layout matches the synchronous DesignGraphs call.
            Me.InvokeAsync("DesignGraphs", New Object() {serIp, serDb, serUs, serPsw}, Me.DesignGraphsOperationCompleted, userState)
        End Sub
        
        Private Sub OnDesignGraphsOperationCompleted(ByVal arg As Object)
            ' Completion is ignored when there is no listener.
            If (Not (Me.DesignGraphsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DesignGraphsCompleted(Me, New DesignGraphsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/getVersion", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getVersion(ByVal id As Integer, ByVal AppId As Integer) As String
            ' Both Integer arguments are boxed into the object array. They are serialized as
            ' numbers, so unlike the string operations a value of the wrong kind fails at compile
            ' time.
            Dim results() As Object = Me.Invoke("getVersion", New Object() {id, AppId})
            ' The reply is a String. Whatever text the server returns is passed to the caller
            ' without conversion.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getVersionAsync(ByVal id As Integer, ByVal AppId As Integer)
            ' Forwards id and AppId with a Nothing user state.
            Me.getVersionAsync(id, AppId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getVersionAsync(ByVal id As Integer, ByVal AppId As Integer, ByVal userState As Object)
            ' getVersion has its own callback field, filled on first use.
            If (Me.getVersionOperationCompleted Is Nothing) Then
                Me.getVersionOperationCompleted = AddressOf Me.OngetVersionOperationCompleted
            End If
            ' The order is id first and AppId second, the same as in the synchronous method.
            Me.InvokeAsync("getVersion", New Object() {id, AppId}, Me.getVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OngetVersionOperationCompleted(ByVal arg As Object)
            ' The result is discarded when nothing is subscribed to getVersionCompleted.
            If (Not (Me.getVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getVersionCompleted(Me, New getVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/GetCustomers_Array", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomers_Array(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As Object()
            ' The operation has the same four-value input as GetOnlineCustomers but asks for an
            ' array result instead of a DataSet.
            Dim results() As Object = Me.Invoke("GetCustomers_Array", New Object() {serIp, serDb, serUs, serPsw})
            ' The first result is cast to an Object array. Callers must still cast each element,
            ' and a Nothing reply yields Nothing rather than an empty array.
            Return CType(results(0),Object())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCustomers_ArrayAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            ' Forwards the four values with a Nothing user state.
            Me.GetCustomers_ArrayAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCustomers_ArrayAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            ' This is the lazy callback setup for GetCustomers_Array.
            If (Me.GetCustomers_ArrayOperationCompleted Is Nothing) Then
                Me.GetCustomers_ArrayOperationCompleted = AddressOf Me.OnGetCustomers_ArrayOperationCompleted
            End If
            ' The four values are sent in the same order as the synchronous call.
            Me.InvokeAsync("GetCustomers_Array", New Object() {serIp, serDb, serUs, serPsw}, Me.GetCustomers_ArrayOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCustomers_ArrayOperationCompleted(ByVal arg As Object)
            ' The reply is dropped when there is no subscriber.
            If (Not (Me.GetCustomers_ArrayCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCustomers_ArrayCompleted(Me, New GetCustomers_ArrayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/mySupport", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mySupport(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String, ByVal typefrom As String, ByVal idfrom As String, ByVal tomob As String, ByVal totype As String, ByVal toid As String, ByVal msgtext As String, ByVal msgimage As String, ByVal msgdt As String) As String
            ' This is the longest argument list, with fifteen strings. Because every parameter is
            ' a String, a reordered or shifted argument still compiles, so any change to the
            ' signature must be mirrored exactly here and in both Async overloads.
            Dim results() As Object = Me.Invoke("mySupport", New Object() {serIp, serDb, serUs, serPsw, loginid, branch, mobfrom, typefrom, idfrom, tomob, totype, toid, msgtext, msgimage, msgdt})
            ' A String reply is returned as is, and a Nothing reply reaches the caller as Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub mySupportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String, ByVal typefrom As String, ByVal idfrom As String, ByVal tomob As String, ByVal totype As String, ByVal toid As String, ByVal msgtext As String, ByVal msgimage As String, ByVal msgdt As String)
            ' All fifteen values are forwarded in order, with Nothing appended as the sixteenth
            ' argument for the user state.
            Me.mySupportAsync(serIp, serDb, serUs, serPsw, loginid, branch, mobfrom, typefrom, idfrom, tomob, totype, toid, msgtext, msgimage, msgdt, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub mySupportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String, ByVal typefrom As String, ByVal idfrom As String, ByVal tomob As String, ByVal totype As String, ByVal toid As String, ByVal msgtext As String, ByVal msgimage As String, ByVal msgdt As String, ByVal userState As Object)
            ' mySupport gets its own callback field, created on the first async call.
            If (Me.mySupportOperationCompleted Is Nothing) Then
                Me.mySupportOperationCompleted = AddressOf Me.OnmySupportOperationCompleted
            End If
            ' This array must match the array in the synchronous mySupport element for element.
            ' Both lists are fifteen long, and a mismatch silently sends values to the wrong
            ' server parameters.
            Me.InvokeAsync("mySupport", New Object() {serIp, serDb, serUs, serPsw, loginid, branch, mobfrom, typefrom, idfrom, tomob, totype, toid, msgtext, msgimage, msgdt}, Me.mySupportOperationCompleted, userState)
        End Sub
        
        Private Sub OnmySupportOperationCompleted(ByVal arg As Object)
            ' Completion is raised only when something is subscribed to mySupportCompleted.
            If (Not (Me.mySupportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent mySupportCompleted(Me, New mySupportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/MySupportJson", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MySupportJson(ByVal strs As String) As String
            ' This is a single-string alternative to the fifteen-argument mySupport. All the
            ' content travels inside strs, and the client does not check it.
            Dim results() As Object = Me.Invoke("MySupportJson", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub MySupportJsonAsync(ByVal strs As String)
            ' Forwards strs with a Nothing user state.
            Me.MySupportJsonAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub MySupportJsonAsync(ByVal strs As String, ByVal userState As Object)
            ' MySupportJson has its own lazily set callback field, separate from the one for
            ' mySupport.
            If (Me.MySupportJsonOperationCompleted Is Nothing) Then
                Me.MySupportJsonOperationCompleted = AddressOf Me.OnMySupportJsonOperationCompleted
            End If
            ' The request array holds exactly one element.
            Me.InvokeAsync("MySupportJson", New Object() {strs}, Me.MySupportJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnMySupportJsonOperationCompleted(ByVal arg As Object)
            ' The reply is dropped when there is no subscriber.
            If (Not (Me.MySupportJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MySupportJsonCompleted(Me, New MySupportJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/GetMySupport", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMySupport(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String, ByVal mobto As String) As System.Data.DataSet
            ' Eight values are sent: the four ser strings, then loginid, branch, mobfrom and mobto
            ' in that order.
            Dim results() As Object = Me.Invoke("GetMySupport", New Object() {serIp, serDb, serUs, serPsw, loginid, branch, mobfrom, mobto})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMySupportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String, ByVal mobto As String)
            ' The short overload forwards all eight values and then a Nothing user state.
            Me.GetMySupportAsync(serIp, serDb, serUs, serPsw, loginid, branch, mobfrom, mobto, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMySupportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String, ByVal mobto As String, ByVal userState As Object)
            ' GetMySupport gets its own lazily created callback field.
            If (Me.GetMySupportOperationCompleted Is Nothing) Then
                Me.GetMySupportOperationCompleted = AddressOf Me.OnGetMySupportOperationCompleted
            End If
            ' The argument order must match the synchronous GetMySupport, because every value is a
            ' String and a swap would not be caught by the compiler.
            Me.InvokeAsync("GetMySupport", New Object() {serIp, serDb, serUs, serPsw, loginid, branch, mobfrom, mobto}, Me.GetMySupportOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMySupportOperationCompleted(ByVal arg As Object)
            ' Completion is ignored when nothing is listening.
            If (Not (Me.GetMySupportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMySupportCompleted(Me, New GetMySupportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.vendor.example/v1/GetMySupportJson", RequestNamespace:="https://api.vendor.example/v1/", ResponseNamespace:="https://api.vendor.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMySupportJson(ByVal strs As String) As System.Data.DataSet
            ' This is the single-string counterpart of GetMySupport, and it returns a DataSet. A
            ' Nothing reply reaches the caller as Nothing.
            Dim results() As Object = Me.Invoke("GetMySupportJson", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMySupportJsonAsync(ByVal strs As String)
            ' Forwards strs with a Nothing user state.
            Me.GetMySupportJsonAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMySupportJsonAsync(ByVal strs As String, ByVal userState As Object)
            ' This is the last operation's callback field, set on the first GetMySupportJsonAsync
            ' call.
            If (Me.GetMySupportJsonOperationCompleted Is Nothing) Then
                Me.GetMySupportJsonOperationCompleted = AddressOf Me.OnGetMySupportJsonOperationCompleted
            End If
            ' The request array holds the one strs value, matching the synchronous signature.
            Me.InvokeAsync("GetMySupportJson", New Object() {strs}, Me.GetMySupportJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMySupportJsonOperationCompleted(ByVal arg As Object)
            ' The reply is discarded when nothing is subscribed to GetMySupportJsonCompleted.
            If (Not (Me.GetMySupportJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMySupportJsonCompleted(Me, New GetMySupportJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
