' Acts as a SOAP client for a remote service whose operations each return a DataSet, offering
' every operation as a blocking call and as an event-based asynchronous call. A blocking function
' packs its arguments into an object array in declared order, passes it to the inherited Invoke
' and casts the first result back to DataSet. Each pair of async overloads funnels into the longer
' one, which creates a per-operation completion delegate on first use and hands it with the
' caller's userState to InvokeAsync. When the request ends, the matching private handler wraps the
' base-class result in an operation-specific event-args object and raises that operation's
' Completed event, but only if a handler is attached. Most operations take the leading strings
' serIp, serDb, serUs and serPsw plus filters, while the _Json operations take one string, myjson,
' instead.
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
        ''' The attribute sets the wire format. Its first argument becomes the SOAPAction header.
        ''' Literal use sends plain XML with no encoding type markers. Wrapped style nests every
        ''' parameter under one element named after the operation in RequestNamespace, and the reply
        ''' is read from ResponseNamespace. Any change to these strings must still match the
        ''' service's contract, or the server will not recognise the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing.example/GetReceipts", RequestNamespace:="https://billing.example/", ResponseNamespace:="https://billing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetReceipts(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String) As System.Data.DataSet
            ' Invoke finds this method's SOAP metadata by the name string, so the literal must
            ' stay equal to the function name. The array is serialized by position, so its six
            ' items must keep the order of the declared parameters. The call blocks until the
            ' reply arrives, and a SOAP fault or a transport failure is thrown from here as an
            ' exception.
            Dim results() As Object = Me.Invoke("GetReceipts", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo})
            ' Invoke returns the return value at index 0, followed by any ByRef values. These
            ' operations have no ByRef values, so only index 0 is read. CType of Nothing yields
            ' Nothing, so an empty return reaches the caller as a null DataSet, not as an error.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This short overload forwards with userState set to Nothing, so calls started this way
        ''' all carry the same state and cannot be told apart by UserState in the completion args.
        ''' </summary>
        Public Overloads Sub GetReceiptsAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String)
            Me.GetReceiptsAsync(serIp, serDb, serUs, serPsw, dFrom, dTo, Nothing)
        End Sub
        
        ''' <summary>
        ''' This overload does the actual start of the asynchronous call; the shorter overload only
        ''' supplies a default userState.
        ''' </summary>
        Public Overloads Sub GetReceiptsAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal userState As Object)
            ' The completion delegate is built on the first async call only and reused on every
            ' later call. Each operation keeps its own delegate field, so completions never cross
            ' between operations.
            If (Me.GetReceiptsOperationCompleted Is Nothing) Then
                Me.GetReceiptsOperationCompleted = AddressOf Me.OnGetReceiptsOperationCompleted
            End If
            ' The call returns at once while the base class runs the request in the background.
            ' When the request ends, the base class calls the delegate through the synchronization
            ' context captured here, so handlers of a proxy created on a UI thread run back on
            ' that thread. userState is not sent to the service; it only comes back in the
            ' completion args.
            Me.InvokeAsync("GetReceipts", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo}, Me.GetReceiptsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base class's completion object for a GetReceipts request and turns it into
        ''' the public GetReceiptsCompleted event.
        ''' </summary>
        Private Sub OnGetReceiptsOperationCompleted(ByVal arg As Object)
            ' GetReceiptsCompletedEvent is the hidden delegate field that Visual Basic creates for
            ' the GetReceiptsCompleted event. It is Nothing while no handler is attached, and in
            ' that case the result, any error and the cancellation flag are all dropped.
            If (Not (Me.GetReceiptsCompletedEvent) Is Nothing) Then
                ' The cast assumes the base class passes an InvokeCompletedEventArgs; any other
                ' object would throw InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values are passed on unchanged. Results holds the raw response array,
                ' Error is set when the call failed, Cancelled is set when it was cancelled, and
                ' UserState is whatever was given to GetReceiptsAsync.
                RaiseEvent GetReceiptsCompleted(Me, New GetReceiptsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The binding settings match GetReceipts; only the SOAPAction and the wrapper element name
        ''' GetEntryBooks differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing.example/GetEntryBooks", RequestNamespace:="https://billing.example/", ResponseNamespace:="https://billing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetEntryBooks(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal typ As String) As System.Data.DataSet
            ' Seven values go out here, with typ last. For example,
            ' GetEntryBooks("s","d","u","p","f","t","x") sends a GetEntryBooks element whose
            ' children serIp through typ carry "s" to "x" in that order, because serialization
            ' follows array positions.
            Dim results() As Object = Me.Invoke("GetEntryBooks", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo, typ})
            ' A missing return value comes back as Nothing, so callers should test the DataSet
            ' before reading its tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Every call started through this overload has Nothing as its userState, because the
        ''' overload passes Nothing on.
        ''' </summary>
        Public Overloads Sub GetEntryBooksAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal typ As String)
            Me.GetEntryBooksAsync(serIp, serDb, serUs, serPsw, dFrom, dTo, typ, Nothing)
        End Sub
        
        ''' <summary>
        ''' typ sits between dTo and userState, matching the parameter order of the blocking
        ''' GetEntryBooks.
        ''' </summary>
        Public Overloads Sub GetEntryBooksAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal typ As String, ByVal userState As Object)
            ' The field is checked on every call but assigned only while it is still empty. The
            ' first GetEntryBooksAsync call stores the delegate, and a second call finds it set
            ' and reuses it.
            If (Me.GetEntryBooksOperationCompleted Is Nothing) Then
                Me.GetEntryBooksOperationCompleted = AddressOf Me.OnGetEntryBooksOperationCompleted
            End If
            ' This array must line up item for item with the array in GetEntryBooks, since both
            ' are serialized against the same method metadata.
            Me.InvokeAsync("GetEntryBooks", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo, typ}, Me.GetEntryBooksOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when a request started by GetEntryBooksAsync has finished, whether it succeeded,
        ''' failed or was cancelled.
        ''' </summary>
        Private Sub OnGetEntryBooksOperationCompleted(ByVal arg As Object)
            ' When nothing listens to GetEntryBooksCompleted, no event-args object is built and
            ' the outcome is dropped.
            If (Not (Me.GetEntryBooksCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive Error and Cancelled alongside Results and should check them
                ' before using the result.
                RaiseEvent GetEntryBooksCompleted(Me, New GetEntryBooksCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAPAction and the wrapper element are GetPDC; the other settings match the rest of
        ''' this class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing.example/GetPDC", RequestNamespace:="https://billing.example/", ResponseNamespace:="https://billing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetPDC(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String) As System.Data.DataSet
            ' Uses the same six-value layout as GetReceipts: serIp, serDb, serUs, serPsw, dFrom,
            ' dTo.
            Dim results() As Object = Me.Invoke("GetPDC", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo})
            ' The result is cast, not converted, so a reply of any type other than DataSet would
            ' throw InvalidCastException here.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetPDCAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String)
            ' Defaults userState to Nothing. For example, GetPDCAsync(a, b, c, d, e, f) becomes
            ' GetPDCAsync(a, b, c, d, e, f, Nothing).
            Me.GetPDCAsync(serIp, serDb, serUs, serPsw, dFrom, dTo, Nothing)
        End Sub
        
        Public Overloads Sub GetPDCAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal userState As Object)
            ' After the first call this check costs only one comparison, since the field is filled
            ' here and not cleared in the shown code.
            If (Me.GetPDCOperationCompleted Is Nothing) Then
                Me.GetPDCOperationCompleted = AddressOf Me.OnGetPDCOperationCompleted
            End If
            ' Unlike GetPDC, this does not wait for the service. A failed request is reported
            ' later through Error in the GetPDCCompleted args, not thrown to the caller of
            ' GetPDCAsync.
            Me.InvokeAsync("GetPDC", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo}, Me.GetPDCOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPDCOperationCompleted(ByVal arg As Object)
            ' RaiseEvent already does nothing when no handler is attached, so this test mainly
            ' avoids casting and allocating event args that nobody would read.
            If (Not (Me.GetPDCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' GetPDCCompletedEventArgs receives the same four values as the other completion
                ' args in this class, in the same order.
                RaiseEvent GetPDCCompleted(Me, New GetPDCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The wrapper element here is GetInventoryVoucher, so its children are serIp, serDb,
        ''' serUs, serPsw and voucher.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing.example/GetInventoryVoucher", RequestNamespace:="https://billing.example/", ResponseNamespace:="https://billing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetInventoryVoucher(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String) As System.Data.DataSet
            ' Five values are sent: the four leading strings and voucher. Unlike the range
            ' queries, there is no dFrom or dTo.
            Dim results() As Object = Me.Invoke("GetInventoryVoucher", New Object() {serIp, serDb, serUs, serPsw, voucher})
            ' As elsewhere, only index 0 of the results is used.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetInventoryVoucherAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String)
            ' Forwards with userState set to Nothing.
            Me.GetInventoryVoucherAsync(serIp, serDb, serUs, serPsw, voucher, Nothing)
        End Sub
        
        ''' <summary>
        ''' The parameter list mirrors GetInventoryVoucher plus userState.
        ''' </summary>
        Public Overloads Sub GetInventoryVoucherAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String, ByVal userState As Object)
            If (Me.GetInventoryVoucherOperationCompleted Is Nothing) Then
                ' AddressOf binds the handler to this instance, so completions are raised as
                ' events of the same proxy that started the call.
                Me.GetInventoryVoucherOperationCompleted = AddressOf Me.OnGetInventoryVoucherOperationCompleted
            End If
            ' Sends the same five values as the blocking GetInventoryVoucher; keep the two arrays
            ' in step when parameters change.
            Me.InvokeAsync("GetInventoryVoucher", New Object() {serIp, serDb, serUs, serPsw, voucher}, Me.GetInventoryVoucherOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetInventoryVoucherOperationCompleted(ByVal arg As Object)
            ' GetInventoryVoucherCompletedEvent stays Nothing until a handler is added to
            ' GetInventoryVoucherCompleted.
            If (Not (Me.GetInventoryVoucherCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The sender passed to handlers is this proxy, so a handler shared across
                ' operations can still reach the instance that made the call.
                RaiseEvent GetInventoryVoucherCompleted(Me, New GetInventoryVoucherCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAPAction ends in _Json, and the wrapped request carries a single child element,
        ''' myjson.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing.example/GetInventoryVoucher_Json", RequestNamespace:="https://billing.example/", ResponseNamespace:="https://billing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetInventoryVoucher_Json(ByVal myjson As String) As System.Data.DataSet
            ' Only one value is sent. myjson goes out as an ordinary string element; this code
            ' neither builds nor checks its contents, so whatever the caller passes reaches the
            ' service as it is.
            Dim results() As Object = Me.Invoke("GetInventoryVoucher_Json", New Object() {myjson})
            ' The return type is still DataSet, read from index 0 like the operations that take
            ' separate arguments.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetInventoryVoucher_JsonAsync(ByVal myjson As String)
            ' Forwards with userState set to Nothing.
            Me.GetInventoryVoucher_JsonAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub GetInventoryVoucher_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' This operation has its own delegate field, separate from GetInventoryVoucher's, so
            ' the two completion events fire independently even when both calls are outstanding.
            If (Me.GetInventoryVoucher_JsonOperationCompleted Is Nothing) Then
                Me.GetInventoryVoucher_JsonOperationCompleted = AddressOf Me.OnGetInventoryVoucher_JsonOperationCompleted
            End If
            ' The one-item array matches the single myjson parameter of GetInventoryVoucher_Json.
            Me.InvokeAsync("GetInventoryVoucher_Json", New Object() {myjson}, Me.GetInventoryVoucher_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetInventoryVoucher_JsonOperationCompleted(ByVal arg As Object)
            ' Nothing is done when GetInventoryVoucher_JsonCompleted has no handler.
            If (Not (Me.GetInventoryVoucher_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is passed to GetInventoryVoucher_JsonCompletedEventArgs as
                ' it is; nothing is cast to DataSet at this point.
                RaiseEvent GetInventoryVoucher_JsonCompleted(Me, New GetInventoryVoucher_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is a distinct operation with its own SOAPAction and wrapper element, even though
        ''' its arguments have the same shape as GetInventoryVoucher's.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing.example/GetAccountingVoucher", RequestNamespace:="https://billing.example/", ResponseNamespace:="https://billing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetAccountingVoucher(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String) As System.Data.DataSet
            ' The arguments are serIp, serDb, serUs, serPsw and voucher, in that order; reordering
            ' them would send each value under another element's name.
            Dim results() As Object = Me.Invoke("GetAccountingVoucher", New Object() {serIp, serDb, serUs, serPsw, voucher})
            ' If the service returns no DataSet, the caller receives Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetAccountingVoucherAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String)
            ' Forwards with userState set to Nothing.
            Me.GetAccountingVoucherAsync(serIp, serDb, serUs, serPsw, voucher, Nothing)
        End Sub
        
        Public Overloads Sub GetAccountingVoucherAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String, ByVal userState As Object)
            ' The delegate is created lazily, once per proxy instance, for this operation only.
            If (Me.GetAccountingVoucherOperationCompleted Is Nothing) Then
                Me.GetAccountingVoucherOperationCompleted = AddressOf Me.OnGetAccountingVoucherOperationCompleted
            End If
            ' Starts the request and returns at once; the outcome arrives through
            ' GetAccountingVoucherCompleted.
            Me.InvokeAsync("GetAccountingVoucher", New Object() {serIp, serDb, serUs, serPsw, voucher}, Me.GetAccountingVoucherOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAccountingVoucherOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when no handler is attached to
            ' GetAccountingVoucherCompleted.
            If (Not (Me.GetAccountingVoucherCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState reach the handler unchanged, as in every other
                ' completion handler here.
                RaiseEvent GetAccountingVoucherCompleted(Me, New GetAccountingVoucherCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The wrapper element GetSalesPurchase has five children, with typ after the four leading
        ''' strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing.example/GetSalesPurchase", RequestNamespace:="https://billing.example/", ResponseNamespace:="https://billing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetSalesPurchase(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String) As System.Data.DataSet
            ' typ is the only filter here; there is no date or range value.
            Dim results() As Object = Me.Invoke("GetSalesPurchase", New Object() {serIp, serDb, serUs, serPsw, typ})
            ' A null result is passed through as Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSalesPurchaseAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String)
            ' Forwards with userState set to Nothing.
            Me.GetSalesPurchaseAsync(serIp, serDb, serUs, serPsw, typ, Nothing)
        End Sub
        
        Public Overloads Sub GetSalesPurchaseAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal userState As Object)
            ' This field is separate from the one used by GetSalesPurchase_Json, so each operation
            ' keeps its own completion path.
            If (Me.GetSalesPurchaseOperationCompleted Is Nothing) Then
                Me.GetSalesPurchaseOperationCompleted = AddressOf Me.OnGetSalesPurchaseOperationCompleted
            End If
            ' The array matches the one in GetSalesPurchase; userState stays on the client.
            Me.InvokeAsync("GetSalesPurchase", New Object() {serIp, serDb, serUs, serPsw, typ}, Me.GetSalesPurchaseOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesPurchaseOperationCompleted(ByVal arg As Object)
            ' The outcome is dropped if GetSalesPurchaseCompleted has no handler.
            If (Not (Me.GetSalesPurchaseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base-class results for GetSalesPurchaseCompleted handlers.
                RaiseEvent GetSalesPurchaseCompleted(Me, New GetSalesPurchaseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the single-string counterpart of GetSalesPurchase, with its own SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing.example/GetSalesPurchase_Json", RequestNamespace:="https://billing.example/", ResponseNamespace:="https://billing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetSalesPurchase_Json(ByVal myjson As String) As System.Data.DataSet
            ' Sends myjson as the only child of the GetSalesPurchase_Json element, without
            ' inspecting it.
            Dim results() As Object = Me.Invoke("GetSalesPurchase_Json", New Object() {myjson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSalesPurchase_JsonAsync(ByVal myjson As String)
            ' Forwards with userState set to Nothing.
            Me.GetSalesPurchase_JsonAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub GetSalesPurchase_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' The delegate is built on first use and then reused.
            If (Me.GetSalesPurchase_JsonOperationCompleted Is Nothing) Then
                Me.GetSalesPurchase_JsonOperationCompleted = AddressOf Me.OnGetSalesPurchase_JsonOperationCompleted
            End If
            ' Returns at once; completion is raised later as GetSalesPurchase_JsonCompleted.
            Me.InvokeAsync("GetSalesPurchase_Json", New Object() {myjson}, Me.GetSalesPurchase_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesPurchase_JsonOperationCompleted(ByVal arg As Object)
            ' The completion is skipped when GetSalesPurchase_JsonCompleted has no handler.
            If (Not (Me.GetSalesPurchase_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSalesPurchase_JsonCompleted(Me, New GetSalesPurchase_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The wrapper element here is GetSalesPurchaseForDay, with children serIp, serDb, serUs,
        ''' serPsw, typ and dt.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing.example/GetSalesPurchaseForDay", RequestNamespace:="https://billing.example/", ResponseNamespace:="https://billing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetSalesPurchaseForDay(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal dt As String) As System.Data.DataSet
            ' Position decides which element each value lands in.
            ' GetSalesPurchaseForDay("s","d","u","p","x","y") sends "x" as typ and "y" as dt;
            ' swapping the last two items would send "y" as typ. dt is sent as the caller's
            ' string, with no parsing here.
            Dim results() As Object = Me.Invoke("GetSalesPurchaseForDay", New Object() {serIp, serDb, serUs, serPsw, typ, dt})
            ' Only index 0 is read and cast.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSalesPurchaseForDayAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal dt As String)
            ' Forwards with userState set to Nothing.
            Me.GetSalesPurchaseForDayAsync(serIp, serDb, serUs, serPsw, typ, dt, Nothing)
        End Sub
        
        Public Overloads Sub GetSalesPurchaseForDayAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal dt As String, ByVal userState As Object)
            ' The field is filled on the first call and reused afterwards.
            If (Me.GetSalesPurchaseForDayOperationCompleted Is Nothing) Then
                Me.GetSalesPurchaseForDayOperationCompleted = AddressOf Me.OnGetSalesPurchaseForDayOperationCompleted
            End If
            ' Keep this array in the same order as in GetSalesPurchaseForDay.
            Me.InvokeAsync("GetSalesPurchaseForDay", New Object() {serIp, serDb, serUs, serPsw, typ, dt}, Me.GetSalesPurchaseForDayOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesPurchaseForDayOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when GetSalesPurchaseForDayCompleted has no handler.
            If (Not (Me.GetSalesPurchaseForDayCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers of GetSalesPurchaseForDayCompleted receive Results, Error, Cancelled
                ' and UserState from the base class unchanged.
                RaiseEvent GetSalesPurchaseForDayCompleted(Me, New GetSalesPurchaseForDayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the single-string counterpart of GetSalesPurchaseForDay.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing.example/GetSalesPurchaseForDay_Json", RequestNamespace:="https://billing.example/", ResponseNamespace:="https://billing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetSalesPurchaseForDay_Json(ByVal myjson As String) As System.Data.DataSet
            ' The whole request rides in myjson; typ and dt are not separate elements here.
            Dim results() As Object = Me.Invoke("GetSalesPurchaseForDay_Json", New Object() {myjson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSalesPurchaseForDay_JsonAsync(ByVal myjson As String)
            ' Forwards with userState set to Nothing.
            Me.GetSalesPurchaseForDay_JsonAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub GetSalesPurchaseForDay_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' The delegate is created once per proxy instance.
            If (Me.GetSalesPurchaseForDay_JsonOperationCompleted Is Nothing) Then
                Me.GetSalesPurchaseForDay_JsonOperationCompleted = AddressOf Me.OnGetSalesPurchaseForDay_JsonOperationCompleted
            End If
            ' Starts the request without waiting for it.
            Me.InvokeAsync("GetSalesPurchaseForDay_Json", New Object() {myjson}, Me.GetSalesPurchaseForDay_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesPurchaseForDay_JsonOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when GetSalesPurchaseForDay_JsonCompleted has no handler.
            If (Not (Me.GetSalesPurchaseForDay_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSalesPurchaseForDay_JsonCompleted(Me, New GetSalesPurchaseForDay_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The wrapper element here is GetSalesPurchaseForMonth, with mth taking the place that dt
        ''' has in the day operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing.example/GetSalesPurchaseForMonth", RequestNamespace:="https://billing.example/", ResponseNamespace:="https://billing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetSalesPurchaseForMonth(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal mth As String) As System.Data.DataSet
            ' mth is the sixth value and is sent as the caller's string, with no parsing or range
            ' check in this code.
            Dim results() As Object = Me.Invoke("GetSalesPurchaseForMonth", New Object() {serIp, serDb, serUs, serPsw, typ, mth})
            ' A missing result comes back as Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSalesPurchaseForMonthAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal mth As String)
            ' Forwards with userState set to Nothing.
            Me.GetSalesPurchaseForMonthAsync(serIp, serDb, serUs, serPsw, typ, mth, Nothing)
        End Sub
        
        Public Overloads Sub GetSalesPurchaseForMonthAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal mth As String, ByVal userState As Object)
            ' The delegate is created on the first asynchronous call only.
            If (Me.GetSalesPurchaseForMonthOperationCompleted Is Nothing) Then
                Me.GetSalesPurchaseForMonthOperationCompleted = AddressOf Me.OnGetSalesPurchaseForMonthOperationCompleted
            End If
            ' This array must mirror the one in GetSalesPurchaseForMonth, item for item.
            Me.InvokeAsync("GetSalesPurchaseForMonth", New Object() {serIp, serDb, serUs, serPsw, typ, mth}, Me.GetSalesPurchaseForMonthOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesPurchaseForMonthOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when GetSalesPurchaseForMonthCompleted has no handler.
            If (Not (Me.GetSalesPurchaseForMonthCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the base-class results on to GetSalesPurchaseForMonthCompleted handlers.
                RaiseEvent GetSalesPurchaseForMonthCompleted(Me, New GetSalesPurchaseForMonthCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the single-string counterpart of GetSalesPurchaseForMonth.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing.example/GetSalesPurchaseForMonth_Json", RequestNamespace:="https://billing.example/", ResponseNamespace:="https://billing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetSalesPurchaseForMonth_Json(ByVal myjson As String) As System.Data.DataSet
            ' Sends only myjson.
            Dim results() As Object = Me.Invoke("GetSalesPurchaseForMonth_Json", New Object() {myjson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSalesPurchaseForMonth_JsonAsync(ByVal myjson As String)
            ' Forwards with userState set to Nothing.
            Me.GetSalesPurchaseForMonth_JsonAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub GetSalesPurchaseForMonth_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' This operation has its own field, separate from the one used by
            ' GetSalesPurchaseForMonth.
            If (Me.GetSalesPurchaseForMonth_JsonOperationCompleted Is Nothing) Then
                Me.GetSalesPurchaseForMonth_JsonOperationCompleted = AddressOf Me.OnGetSalesPurchaseForMonth_JsonOperationCompleted
            End If
            ' Starts the request and returns without waiting.
            Me.InvokeAsync("GetSalesPurchaseForMonth_Json", New Object() {myjson}, Me.GetSalesPurchaseForMonth_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesPurchaseForMonth_JsonOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when GetSalesPurchaseForMonth_JsonCompleted has no
            ' handler.
            If (Not (Me.GetSalesPurchaseForMonth_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSalesPurchaseForMonth_JsonCompleted(Me, New GetSalesPurchaseForMonth_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes the most arguments in the class: the four leading strings, then
        ''' typ, dt and discount.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing.example/GetSalesDiscounted", RequestNamespace:="https://billing.example/", ResponseNamespace:="https://billing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetSalesDiscounted(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal dt As String, ByVal discount As String) As System.Data.DataSet
            ' discount is declared as a String and goes out as text, so no numeric conversion or
            ' validation happens on this side. The seven items must stay in the declared order.
            Dim results() As Object = Me.Invoke("GetSalesDiscounted", New Object() {serIp, serDb, serUs, serPsw, typ, dt, discount})
            ' As with the other operations, only index 0 is read and cast.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSalesDiscountedAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal dt As String, ByVal discount As String)
            ' Forwards with userState set to Nothing.
            Me.GetSalesDiscountedAsync(serIp, serDb, serUs, serPsw, typ, dt, discount, Nothing)
        End Sub
        
        Public Overloads Sub GetSalesDiscountedAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal dt As String, ByVal discount As String, ByVal userState As Object)
            ' The delegate is built on the first call and reused afterwards.
            If (Me.GetSalesDiscountedOperationCompleted Is Nothing) Then
                Me.GetSalesDiscountedOperationCompleted = AddressOf Me.OnGetSalesDiscountedOperationCompleted
            End If
            ' The array mirrors GetSalesDiscounted, with userState kept on the client.
            Me.InvokeAsync("GetSalesDiscounted", New Object() {serIp, serDb, serUs, serPsw, typ, dt, discount}, Me.GetSalesDiscountedOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesDiscountedOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when GetSalesDiscountedCompleted has no handler.
            If (Not (Me.GetSalesDiscountedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base-class results for GetSalesDiscountedCompleted handlers.
                RaiseEvent GetSalesDiscountedCompleted(Me, New GetSalesDiscountedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the single-string counterpart of GetSalesDiscounted.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing.example/GetSalesDiscounted_Json", RequestNamespace:="https://billing.example/", ResponseNamespace:="https://billing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetSalesDiscounted_Json(ByVal myjson As String) As System.Data.DataSet
            ' typ, dt and discount are not sent separately here; only myjson goes out.
            Dim results() As Object = Me.Invoke("GetSalesDiscounted_Json", New Object() {myjson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSalesDiscounted_JsonAsync(ByVal myjson As String)
            ' Forwards with userState set to Nothing.
            Me.GetSalesDiscounted_JsonAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub GetSalesDiscounted_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' This operation has its own delegate field, separate from the one used by
            ' GetSalesDiscounted.
            If (Me.GetSalesDiscounted_JsonOperationCompleted Is Nothing) Then
                Me.GetSalesDiscounted_JsonOperationCompleted = AddressOf Me.OnGetSalesDiscounted_JsonOperationCompleted
            End If
            ' Starts the request without waiting for it.
            Me.InvokeAsync("GetSalesDiscounted_Json", New Object() {myjson}, Me.GetSalesDiscounted_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesDiscounted_JsonOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when GetSalesDiscounted_JsonCompleted has no handler.
            If (Not (Me.GetSalesDiscounted_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSalesDiscounted_JsonCompleted(Me, New GetSalesDiscounted_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The wrapper element here is GetSalesPurchaseSummary, with typ as the only filter; this
        ''' operation has no single-string counterpart.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing.example/GetSalesPurchaseSummary", RequestNamespace:="https://billing.example/", ResponseNamespace:="https://billing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetSalesPurchaseSummary(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String) As System.Data.DataSet
            ' Five values are sent: the four leading strings and typ.
            Dim results() As Object = Me.Invoke("GetSalesPurchaseSummary", New Object() {serIp, serDb, serUs, serPsw, typ})
            ' Nothing is returned as Nothing, not as an error.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSalesPurchaseSummaryAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String)
            ' Forwards with userState set to Nothing.
            Me.GetSalesPurchaseSummaryAsync(serIp, serDb, serUs, serPsw, typ, Nothing)
        End Sub
        
        Public Overloads Sub GetSalesPurchaseSummaryAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal userState As Object)
            ' The delegate is created once and reused.
            If (Me.GetSalesPurchaseSummaryOperationCompleted Is Nothing) Then
                Me.GetSalesPurchaseSummaryOperationCompleted = AddressOf Me.OnGetSalesPurchaseSummaryOperationCompleted
            End If
            ' Returns at once; the outcome arrives through GetSalesPurchaseSummaryCompleted.
            Me.InvokeAsync("GetSalesPurchaseSummary", New Object() {serIp, serDb, serUs, serPsw, typ}, Me.GetSalesPurchaseSummaryOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesPurchaseSummaryOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when GetSalesPurchaseSummaryCompleted has no handler.
            If (Not (Me.GetSalesPurchaseSummaryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the same four values as every other completion event in this
                ' class.
                RaiseEvent GetSalesPurchaseSummaryCompleted(Me, New GetSalesPurchaseSummaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
