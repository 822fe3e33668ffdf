' Exposes remote SOAP operations through a client proxy, and each of them returns a
' System.Data.DataSet, either from a blocking call or through an event-based asynchronous call. A
' blocking method packs its arguments into an object array, passes it with the operation name to
' the inherited Invoke, and converts the first returned value to a DataSet. An asynchronous pair
' works differently: the short overload forwards to the one taking userState, which creates a
' completion delegate once, caches it in a per-operation field, and starts InvokeAsync. When the
' reply comes back, a private handler copies the InvokeCompletedEventArgs into an
' operation-specific event-args object and raises the matching Completed event. Most operations
' take four server strings plus filter strings, while the _Json variants take a single text
' payload. Option Strict Off allows late binding here, but every result is still converted with an
' explicit CType.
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
        ''' Passes Nothing as userState, so the Completed event carries no caller token, and
        ''' overlapping calls of this operation cannot be told apart by their state.
        ''' </summary>
        Public Overloads Sub GetItemTransactionBatch_jsonAsync(ByVal myjson As String)
            Me.GetItemTransactionBatch_jsonAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once without a result. The reply is delivered only through the
        ''' GetItemTransactionBatch_jsonCompleted event, so attach a handler before calling; if no
        ''' handler is attached, the completion handler drops the reply.
        ''' </summary>
        Public Overloads Sub GetItemTransactionBatch_jsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' The delegate is built only the first time and then kept in the field, so later calls
            ' of this operation reuse one callback instead of creating a new delegate on each
            ' call.
            If (Me.GetItemTransactionBatch_jsonOperationCompleted Is Nothing) Then
                Me.GetItemTransactionBatch_jsonOperationCompleted = AddressOf Me.OnGetItemTransactionBatch_jsonOperationCompleted
            End If
            ' The base class finds the operation by this name among the SOAP-attributed methods of
            ' this class and matches the array positionally to that method's parameters. The
            ' string and the element order must therefore match that declaration exactly.
            Me.InvokeAsync("GetItemTransactionBatch_json", New Object() {myjson}, Me.GetItemTransactionBatch_jsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called by the base class when InvokeAsync finishes, whether the call succeeded, raised a
        ''' fault or was cancelled. arg is always the InvokeCompletedEventArgs the base class built
        ''' for that call.
        ''' </summary>
        Private Sub OnGetItemTransactionBatch_jsonOperationCompleted(ByVal arg As Object)
            ' Reads the hidden backing field that Visual Basic generates for the event. With no
            ' subscribers, the cast and the new args object are skipped, and the reply is
            ' discarded.
            If (Not (Me.GetItemTransactionBatch_jsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event is raised through the synchronization context captured when
                ' InvokeAsync started, so a UI caller's handlers run on its UI thread. Handlers
                ' should test Error and Cancelled before they use Results, because a failed or
                ' cancelled call has no reply to read.
                RaiseEvent GetItemTransactionBatch_jsonCompleted(Me, New GetItemTransactionBatch_jsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The first argument becomes the SOAPAction header, not the endpoint; the address comes
        ''' from the inherited Url property. With literal use and the Wrapped style, the request
        ''' body is one element named after the operation that holds one child per parameter, named
        ''' and ordered like the parameters. Renaming or reordering a parameter therefore changes
        ''' the message the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetReceipts", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetReceipts(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String) As System.Data.DataSet
            ' Blocks until the reply arrives or the inherited Timeout expires. A SOAP fault
            ' surfaces as a SoapException and an HTTP failure as a WebException, and both
            ' propagate to the caller unhandled. The array has six entries: indexes 0 to 3 are the
            ' server strings, 4 is dFrom and 5 is dTo.
            Dim results() As Object = Me.Invoke("GetReceipts", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo})
            ' results(0) holds the operation's return value. If the reply's value is Nothing,
            ' CType returns Nothing rather than an empty DataSet; any other type throws
            ' InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Same six arguments as the blocking GetReceipts, in the same order. userState is Nothing,
        ''' so CancelAsync(Nothing) is the only way to cancel this call.
        ''' </summary>
        Public Overloads Sub GetReceiptsAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String)
            Me.GetReceiptsAsync(serIp, serDb, serUs, serPsw, dFrom, dTo, Nothing)
        End Sub
        
        ''' <summary>
        ''' A distinct userState lets the caller match each GetReceiptsCompleted event to its
        ''' request and cancel only that request through the inherited CancelAsync. After
        ''' cancellation, the event still fires, with Cancelled set to True.
        ''' </summary>
        Public Overloads Sub GetReceiptsAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal userState As Object)
            If (Me.GetReceiptsOperationCompleted Is Nothing) Then
                Me.GetReceiptsOperationCompleted = AddressOf Me.OnGetReceiptsOperationCompleted
            End If
            ' The array repeats the order used by the blocking method. Swapping dFrom and dTo here
            ' would compile, but each value would be sent under the other's element name.
            Me.InvokeAsync("GetReceipts", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo}, Me.GetReceiptsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The same pattern as the other completion handlers: nothing happens unless
        ''' GetReceiptsCompleted has a subscriber, and the base-class results are forwarded
        ''' unchanged.
        ''' </summary>
        Private Sub OnGetReceiptsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetReceiptsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetReceiptsCompleted(Me, New GetReceiptsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same binding and namespace as GetReceipts and differs only by a seventh string,
        ''' typ, which is sent last in the wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetEntryBooks", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetEntryBooks(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal typ As String) As System.Data.DataSet
            ' Seven entries: for example, with typ set to "S", the array is serIp, serDb, serUs,
            ' serPsw, dFrom, dTo, "S", and each value is serialized as a child element named after
            ' its parameter.
            Dim results() As Object = Me.Invoke("GetEntryBooks", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo, typ})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards all seven strings unchanged and adds Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetEntryBooksAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal typ As String)
            Me.GetEntryBooksAsync(serIp, serDb, serUs, serPsw, dFrom, dTo, typ, Nothing)
        End Sub
        
        Public Overloads Sub GetEntryBooksAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal typ As String, ByVal userState As Object)
            If (Me.GetEntryBooksOperationCompleted Is Nothing) Then
                Me.GetEntryBooksOperationCompleted = AddressOf Me.OnGetEntryBooksOperationCompleted
            End If
            ' The array must have exactly the seven entries of GetEntryBooks in the declared
            ' order. An extra or missing entry does not match the method's parameter list, and the
            ' call fails instead of sending a request.
            Me.InvokeAsync("GetEntryBooks", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo, typ}, Me.GetEntryBooksOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetEntryBooksOperationCompleted(ByVal arg As Object)
            ' Does nothing if GetEntryBooksCompleted has no handler attached; otherwise it passes
            ' Results, Error, Cancelled and UserState to the new args object in that order.
            If (Not (Me.GetEntryBooksCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetEntryBooksCompleted(Me, New GetEntryBooksCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same six strings as GetReceipts; only the operation name and SOAPAction
        ''' differ, so both requests have the same parameter elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetPDC", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPDC(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String) As System.Data.DataSet
            ' No validation happens on the client: empty or malformed date strings are sent as
            ' given, and any rejection comes back from the server as a SoapException.
            Dim results() As Object = Me.Invoke("GetPDC", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetPDCAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String)
            Me.GetPDCAsync(serIp, serDb, serUs, serPsw, dFrom, dTo, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completion field for this operation is separate from the others, so calls of
        ''' different operations can run at the same time, and each reports only through its own
        ''' event.
        ''' </summary>
        Public Overloads Sub GetPDCAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal userState As Object)
            If (Me.GetPDCOperationCompleted Is Nothing) Then
                Me.GetPDCOperationCompleted = AddressOf Me.OnGetPDCOperationCompleted
            End If
            ' The same six-element layout as the blocking GetPDC call.
            Me.InvokeAsync("GetPDC", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo}, Me.GetPDCOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPDCOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPDCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPDCCompleted(Me, New GetPDCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Identifies a single record by the voucher string instead of a date range, after the same
        ''' four server strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetInventoryVoucher", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInventoryVoucher(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String) As System.Data.DataSet
            ' Five entries; voucher is at index 4 and is sent exactly as given.
            Dim results() As Object = Me.Invoke("GetInventoryVoucher", New Object() {serIp, serDb, serUs, serPsw, voucher})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetInventoryVoucherAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String)
            Me.GetInventoryVoucherAsync(serIp, serDb, serUs, serPsw, voucher, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completion delegate is cached in GetInventoryVoucherOperationCompleted, so only the
        ''' first call here assigns it.
        ''' </summary>
        Public Overloads Sub GetInventoryVoucherAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String, ByVal userState As Object)
            If (Me.GetInventoryVoucherOperationCompleted Is Nothing) Then
                Me.GetInventoryVoucherOperationCompleted = AddressOf Me.OnGetInventoryVoucherOperationCompleted
            End If
            ' The array is built fresh on each call, so changing the caller's variables after this
            ' line does not change what is sent.
            Me.InvokeAsync("GetInventoryVoucher", New Object() {serIp, serDb, serUs, serPsw, voucher}, Me.GetInventoryVoucherOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetInventoryVoucherOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetInventoryVoucherCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetInventoryVoucherCompleted(Me, New GetInventoryVoucherCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Carries everything in the single myjson string. This class neither parses nor checks it,
        ''' and the server alone interprets its contents.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetInventoryVoucher_Json", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInventoryVoucher_Json(ByVal myjson As String) As System.Data.DataSet
            ' A single-element array; a Nothing myjson is passed to the serializer as is, and this
            ' method adds no check.
            Dim results() As Object = Me.Invoke("GetInventoryVoucher_Json", New Object() {myjson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetInventoryVoucher_JsonAsync(ByVal myjson As String)
            Me.GetInventoryVoucher_JsonAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' The JSON variant keeps its own completion field and event, independent of the non-JSON
        ''' GetInventoryVoucher ones, so subscribing to one does not receive replies of the other.
        ''' </summary>
        Public Overloads Sub GetInventoryVoucher_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.GetInventoryVoucher_JsonOperationCompleted Is Nothing) Then
                Me.GetInventoryVoucher_JsonOperationCompleted = AddressOf Me.OnGetInventoryVoucher_JsonOperationCompleted
            End If
            ' The operation name here must match GetInventoryVoucher_Json exactly, including case
            ' and underscore, because the base class looks the method up by this string.
            Me.InvokeAsync("GetInventoryVoucher_Json", New Object() {myjson}, Me.GetInventoryVoucher_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetInventoryVoucher_JsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetInventoryVoucher_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetInventoryVoucher_JsonCompleted(Me, New GetInventoryVoucher_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has the same five-parameter shape as GetInventoryVoucher but calls a different remote
        ''' operation, so results for the same voucher string come from a separate server method.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetAccountingVoucher", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAccountingVoucher(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String) As System.Data.DataSet
            ' voucher is at index 4, after serPsw, matching the declared parameter order.
            Dim results() As Object = Me.Invoke("GetAccountingVoucher", New Object() {serIp, serDb, serUs, serPsw, voucher})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetAccountingVoucherAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String)
            Me.GetAccountingVoucherAsync(serIp, serDb, serUs, serPsw, voucher, Nothing)
        End Sub
        
        Public Overloads Sub GetAccountingVoucherAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String, ByVal userState As Object)
            If (Me.GetAccountingVoucherOperationCompleted Is Nothing) Then
                Me.GetAccountingVoucherOperationCompleted = AddressOf Me.OnGetAccountingVoucherOperationCompleted
            End If
            ' Starts the call and returns immediately. Any exception from the remote call comes
            ' back later in the event's Error property, not as an exception at this call.
            Me.InvokeAsync("GetAccountingVoucher", New Object() {serIp, serDb, serUs, serPsw, voucher}, Me.GetAccountingVoucherOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAccountingVoucherOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAccountingVoucherCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAccountingVoucherCompleted(Me, New GetAccountingVoucherCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Filters by typ alone, with no date or period argument, after the four server strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetSalesPurchase", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSalesPurchase(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String) As System.Data.DataSet
            ' Five entries, with typ at index 4.
            Dim results() As Object = Me.Invoke("GetSalesPurchase", New Object() {serIp, serDb, serUs, serPsw, typ})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSalesPurchaseAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String)
            Me.GetSalesPurchaseAsync(serIp, serDb, serUs, serPsw, typ, Nothing)
        End Sub
        
        Public Overloads Sub GetSalesPurchaseAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal userState As Object)
            If (Me.GetSalesPurchaseOperationCompleted Is Nothing) Then
                Me.GetSalesPurchaseOperationCompleted = AddressOf Me.OnGetSalesPurchaseOperationCompleted
            End If
            ' The same five-element layout as the blocking call. GetSalesPurchaseCompleted
            ' receives the result only if it had a handler when the reply arrived.
            Me.InvokeAsync("GetSalesPurchase", New Object() {serIp, serDb, serUs, serPsw, typ}, Me.GetSalesPurchaseOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesPurchaseOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSalesPurchaseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSalesPurchaseCompleted(Me, New GetSalesPurchaseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has a JSON payload counterpart of GetSalesPurchase; this code does not convert between
        ''' the two argument styles.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetSalesPurchase_Json", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSalesPurchase_Json(ByVal myjson As String) As System.Data.DataSet
            ' As with the other _Json calls, the DataSet comes from results(0) and is Nothing if
            ' the reply value was empty.
            Dim results() As Object = Me.Invoke("GetSalesPurchase_Json", New Object() {myjson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSalesPurchase_JsonAsync(ByVal myjson As String)
            Me.GetSalesPurchase_JsonAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub GetSalesPurchase_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.GetSalesPurchase_JsonOperationCompleted Is Nothing) Then
                Me.GetSalesPurchase_JsonOperationCompleted = AddressOf Me.OnGetSalesPurchase_JsonOperationCompleted
            End If
            Me.InvokeAsync("GetSalesPurchase_Json", New Object() {myjson}, Me.GetSalesPurchase_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesPurchase_JsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSalesPurchase_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSalesPurchase_JsonCompleted(Me, New GetSalesPurchase_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Adds a dt string after typ; it is sent as text, so the caller controls its format
        ''' entirely.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetSalesPurchaseForDay", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSalesPurchaseForDay(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal dt As String) As System.Data.DataSet
            ' Six entries: server strings at 0 to 3, typ at 4, dt at 5. Swapping typ and dt here
            ' would go unnoticed by the compiler.
            Dim results() As Object = Me.Invoke("GetSalesPurchaseForDay", New Object() {serIp, serDb, serUs, serPsw, typ, dt})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSalesPurchaseForDayAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal dt As String)
            Me.GetSalesPurchaseForDayAsync(serIp, serDb, serUs, serPsw, typ, dt, Nothing)
        End Sub
        
        Public Overloads Sub GetSalesPurchaseForDayAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal dt As String, ByVal userState As Object)
            If (Me.GetSalesPurchaseForDayOperationCompleted Is Nothing) Then
                Me.GetSalesPurchaseForDayOperationCompleted = AddressOf Me.OnGetSalesPurchaseForDayOperationCompleted
            End If
            ' Mirrors the blocking call's argument order exactly, so the same inputs produce the
            ' same request.
            Me.InvokeAsync("GetSalesPurchaseForDay", New Object() {serIp, serDb, serUs, serPsw, typ, dt}, Me.GetSalesPurchaseForDayOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesPurchaseForDayOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSalesPurchaseForDayCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSalesPurchaseForDayCompleted(Me, New GetSalesPurchaseForDayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The day operation's payload form; the single string replaces the typ and dt arguments of
        ''' GetSalesPurchaseForDay.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetSalesPurchaseForDay_Json", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSalesPurchaseForDay_Json(ByVal myjson As String) As System.Data.DataSet
            ' Uses the remote operation name GetSalesPurchaseForDay_Json, not
            ' GetSalesPurchaseForDay, so the two are separate server calls.
            Dim results() As Object = Me.Invoke("GetSalesPurchaseForDay_Json", New Object() {myjson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSalesPurchaseForDay_JsonAsync(ByVal myjson As String)
            Me.GetSalesPurchaseForDay_JsonAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub GetSalesPurchaseForDay_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.GetSalesPurchaseForDay_JsonOperationCompleted Is Nothing) Then
                Me.GetSalesPurchaseForDay_JsonOperationCompleted = AddressOf Me.OnGetSalesPurchaseForDay_JsonOperationCompleted
            End If
            Me.InvokeAsync("GetSalesPurchaseForDay_Json", New Object() {myjson}, Me.GetSalesPurchaseForDay_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesPurchaseForDay_JsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSalesPurchaseForDay_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSalesPurchaseForDay_JsonCompleted(Me, New GetSalesPurchaseForDay_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as GetSalesPurchaseForDay, except the last string is mth; its element name in
        ''' the request is mth.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetSalesPurchaseForMonth", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSalesPurchaseForMonth(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal mth As String) As System.Data.DataSet
            ' mth is at index 5, after typ at index 4.
            Dim results() As Object = Me.Invoke("GetSalesPurchaseForMonth", New Object() {serIp, serDb, serUs, serPsw, typ, mth})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSalesPurchaseForMonthAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal mth As String)
            Me.GetSalesPurchaseForMonthAsync(serIp, serDb, serUs, serPsw, typ, mth, Nothing)
        End Sub
        
        Public Overloads Sub GetSalesPurchaseForMonthAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal mth As String, ByVal userState As Object)
            If (Me.GetSalesPurchaseForMonthOperationCompleted Is Nothing) Then
                Me.GetSalesPurchaseForMonthOperationCompleted = AddressOf Me.OnGetSalesPurchaseForMonthOperationCompleted
            End If
            ' Uses its own cached delegate, GetSalesPurchaseForMonthOperationCompleted, so month
            ' and day calls never share a completion path.
            Me.InvokeAsync("GetSalesPurchaseForMonth", New Object() {serIp, serDb, serUs, serPsw, typ, mth}, Me.GetSalesPurchaseForMonthOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesPurchaseForMonthOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSalesPurchaseForMonthCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSalesPurchaseForMonthCompleted(Me, New GetSalesPurchaseForMonthCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the month request as one JSON string, like the other _Json operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetSalesPurchaseForMonth_Json", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSalesPurchaseForMonth_Json(ByVal myjson As String) As System.Data.DataSet
            ' Passes myjson as the only element, so the request wrapper contains a single myjson
            ' child.
            Dim results() As Object = Me.Invoke("GetSalesPurchaseForMonth_Json", New Object() {myjson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSalesPurchaseForMonth_JsonAsync(ByVal myjson As String)
            Me.GetSalesPurchaseForMonth_JsonAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub GetSalesPurchaseForMonth_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.GetSalesPurchaseForMonth_JsonOperationCompleted Is Nothing) Then
                Me.GetSalesPurchaseForMonth_JsonOperationCompleted = AddressOf Me.OnGetSalesPurchaseForMonth_JsonOperationCompleted
            End If
            Me.InvokeAsync("GetSalesPurchaseForMonth_Json", New Object() {myjson}, Me.GetSalesPurchaseForMonth_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesPurchaseForMonth_JsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSalesPurchaseForMonth_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSalesPurchaseForMonth_JsonCompleted(Me, New GetSalesPurchaseForMonth_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The widest non-JSON operation here: seven strings, with discount sent after typ and dt;
        ''' the value is text, and this code does no numeric conversion.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetSalesDiscounted", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSalesDiscounted(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal dt As String, ByVal discount As String) As System.Data.DataSet
            ' For example, typ "S", dt "D" and discount "10" end up at indexes 4, 5 and 6, after
            ' the four server strings.
            Dim results() As Object = Me.Invoke("GetSalesDiscounted", New Object() {serIp, serDb, serUs, serPsw, typ, dt, discount})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSalesDiscountedAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal dt As String, ByVal discount As String)
            Me.GetSalesDiscountedAsync(serIp, serDb, serUs, serPsw, typ, dt, discount, Nothing)
        End Sub
        
        Public Overloads Sub GetSalesDiscountedAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal dt As String, ByVal discount As String, ByVal userState As Object)
            If (Me.GetSalesDiscountedOperationCompleted Is Nothing) Then
                Me.GetSalesDiscountedOperationCompleted = AddressOf Me.OnGetSalesDiscountedOperationCompleted
            End If
            ' All seven arguments must keep the blocking call's order, or discount and dt would
            ' arrive under each other's element names.
            Me.InvokeAsync("GetSalesDiscounted", New Object() {serIp, serDb, serUs, serPsw, typ, dt, discount}, Me.GetSalesDiscountedOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesDiscountedOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSalesDiscountedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSalesDiscountedCompleted(Me, New GetSalesDiscountedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The JSON counterpart of GetSalesDiscounted. Its completion field and event are separate
        ''' from those of the seven-argument form.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetSalesDiscounted_Json", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSalesDiscounted_Json(ByVal myjson As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetSalesDiscounted_Json", New Object() {myjson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSalesDiscounted_JsonAsync(ByVal myjson As String)
            Me.GetSalesDiscounted_JsonAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub GetSalesDiscounted_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.GetSalesDiscounted_JsonOperationCompleted Is Nothing) Then
                Me.GetSalesDiscounted_JsonOperationCompleted = AddressOf Me.OnGetSalesDiscounted_JsonOperationCompleted
            End If
            Me.InvokeAsync("GetSalesDiscounted_Json", New Object() {myjson}, Me.GetSalesDiscounted_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSalesDiscounted_JsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSalesDiscounted_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSalesDiscounted_JsonCompleted(Me, New GetSalesDiscounted_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same five arguments as GetSalesPurchase but calls a separate summary operation
        ''' on the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetSalesPurchaseSummary", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSalesPurchaseSummary(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String) As System.Data.DataSet
            ' Blocks like the other synchronous calls; typ is at index 4, and the DataSet is read
            ' from results(0).
            Dim results() As Object = Me.Invoke("GetSalesPurchaseSummary", New Object() {serIp, serDb, serUs, serPsw, typ})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
    End Class
    
End Namespace
