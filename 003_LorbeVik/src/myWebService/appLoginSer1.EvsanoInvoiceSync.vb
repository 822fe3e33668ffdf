' Client-side SOAP proxy methods on appLoginSer1 that call remote operations, each sending one
' string argument named strs and receiving a String, a DataSet or a Boolean. Most operations come
' in three forms: a blocking function that calls the base Invoke and casts the first result slot,
' a one-argument Async sub that forwards with Nothing as userState, and a two-argument Async sub
' that calls InvokeAsync. Each Async path shares one per-operation callback field, built lazily,
' whose private handler raises that operation's Completed event with the results, error,
' cancellation flag and userState. The name strings passed to Invoke and InvokeAsync must equal
' the proxy method names, and each SoapDocumentMethod attribute fixes the SOAPAction, XML
' namespaces, literal use and wrapped parameters on the wire. Option Strict Off lets the casts
' from Object narrow at run time.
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
        ''' The first attribute argument becomes the SOAPAction header the server dispatches on.
        ''' Wrapped style with Literal use sends one element named after the operation, with a child
        ''' element named after the parameter, so renaming strs changes the XML sent even though
        ''' callers still compile.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetEVSANO_LicDetail", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetEVSANO_LicDetail(ByVal strs As String) As String
            ' Invoke blocks this thread until the reply arrives or the base Timeout runs out. It
            ' looks up this method's serialization settings by the name string, so the string must
            ' stay equal to the function name. A SOAP fault surfaces as a SoapException and a
            ' transport failure as a WebException, never as a return value.
            Dim results() As Object = Me.Invoke("GetEVSANO_LicDetail", New Object() {strs})
            ' Invoke puts the return value first, followed by any ByRef outputs; with a single
            ' ByVal argument the array has exactly one slot. If the reply carries no value,
            ' results(0) is Nothing and so is the returned String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as userState means this call's Completed event carries Nothing in
        ''' UserState, so a handler serving several overlapping calls cannot tell them apart; use
        ''' the two-argument overload when that matters.
        ''' </summary>
        Public Overloads Sub GetEVSANO_LicDetailAsync(ByVal strs As String)
            Me.GetEVSANO_LicDetailAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once; the outcome arrives only through the GetEVSANO_LicDetailCompleted
        ''' event. userState comes back untouched in the event arguments, and it is also the value
        ''' the base CancelAsync takes to cancel this particular call.
        ''' </summary>
        Public Overloads Sub GetEVSANO_LicDetailAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate is built on first use and then kept in the field, so every later async
            ' call of this operation reuses the same callback instance instead of allocating a new
            ' one.
            If (Me.GetEVSANO_LicDetailOperationCompleted Is Nothing) Then
                Me.GetEVSANO_LicDetailOperationCompleted = AddressOf Me.OnGetEVSANO_LicDetailOperationCompleted
            End If
            ' InvokeAsync captures the caller's synchronization context and posts the callback
            ' there when the call ends. In a Windows Forms or WPF app the handler therefore runs
            ' on the thread that started the call, and a blocked UI thread delays it.
            Me.InvokeAsync("GetEVSANO_LicDetail", New Object() {strs}, Me.GetEVSANO_LicDetailOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per async call, whether it succeeded, failed or was cancelled. arg is the
        ''' InvokeCompletedEventArgs the base class builds for the callback.
        ''' </summary>
        Private Sub OnGetEVSANO_LicDetailOperationCompleted(ByVal arg As Object)
            ' GetEVSANO_LicDetailCompletedEvent is the hidden backing field VB creates for the
            ' event, so this test finds out whether any handler is attached. When none is, the
            ' result and any Error are dropped and nothing is thrown.
            If (Not (Me.GetEVSANO_LicDetailCompletedEvent) Is Nothing) Then
                ' The callback parameter is typed Object because SendOrPostCallback takes Object,
                ' so the base class's event arguments must be cast back before their parts can be
                ' read.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values the base class reported go in the same order to the new event
                ' arguments. On failure Error holds the exception the blocking call would have
                ' thrown, and after CancelAsync Cancelled is True, so handlers check both before
                ' using the result.
                RaiseEvent GetEVSANO_LicDetailCompleted(Me, New GetEVSANO_LicDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding as the other operations, but the reply element is deserialized into a
        ''' DataSet from the schema and rows the server wrote, so the tables and columns callers see
        ''' are set by the server rather than by this proxy.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetPurchaseFrom_EVSANO", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPurchaseFrom_EVSANO(ByVal strs As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetPurchaseFrom_EVSANO", New Object() {strs})
            ' Casting the Object slot to DataSet yields Nothing when the slot is Nothing and
            ' raises InvalidCastException when it holds any other type.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState, so GetPurchaseFrom_EVSANOCompleted handlers see
        ''' Nothing in UserState for calls started here.
        ''' </summary>
        Public Overloads Sub GetPurchaseFrom_EVSANOAsync(ByVal strs As String)
            Me.GetPurchaseFrom_EVSANOAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' This operation keeps its own callback field, so its completions raise only
        ''' GetPurchaseFrom_EVSANOCompleted, even while calls to other operations on the same proxy
        ''' instance are in flight.
        ''' </summary>
        Public Overloads Sub GetPurchaseFrom_EVSANOAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetPurchaseFrom_EVSANOOperationCompleted Is Nothing) Then
                Me.GetPurchaseFrom_EVSANOOperationCompleted = AddressOf Me.OnGetPurchaseFrom_EVSANOOperationCompleted
            End If
            Me.InvokeAsync("GetPurchaseFrom_EVSANO", New Object() {strs}, Me.GetPurchaseFrom_EVSANOOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPurchaseFrom_EVSANOOperationCompleted(ByVal arg As Object)
            ' The event fires only when a handler is subscribed; the DataSet, if any, reaches that
            ' handler inside the Results array of the event arguments.
            If (Not (Me.GetPurchaseFrom_EVSANOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPurchaseFrom_EVSANOCompleted(Me, New GetPurchaseFrom_EVSANOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This takes the same single string as GetPurchaseFrom_EVSANO but returns a String instead
        ''' of a DataSet. The proxy does no JSON parsing, so the caller has to parse the text
        ''' itself.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetPurchaseFrom_EVSANO_Json", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPurchaseFrom_EVSANO_Json(ByVal strs As String) As String
            ' The argument travels as text inside the wrapped element, and the serializer escapes
            ' XML special characters in it, so callers pass raw text and not pre-escaped markup.
            Dim results() As Object = Me.Invoke("GetPurchaseFrom_EVSANO_Json", New Object() {strs})
            ' A reply with no value gives Nothing here, which a JSON parser will not accept, so
            ' callers test for Nothing before parsing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetPurchaseFrom_EVSANO_JsonAsync(ByVal strs As String)
            Me.GetPurchaseFrom_EVSANO_JsonAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetPurchaseFrom_EVSANO_JsonAsync(ByVal strs As String, ByVal userState As Object)
            ' Same lazy creation as the other operations: the first async call stores the
            ' delegate, and later calls reuse it.
            If (Me.GetPurchaseFrom_EVSANO_JsonOperationCompleted Is Nothing) Then
                Me.GetPurchaseFrom_EVSANO_JsonOperationCompleted = AddressOf Me.OnGetPurchaseFrom_EVSANO_JsonOperationCompleted
            End If
            ' The name string must equal GetPurchaseFrom_EVSANO_Json exactly; the similar
            ' GetPurchaseFrom_EVSANO name would run the DataSet operation instead.
            Me.InvokeAsync("GetPurchaseFrom_EVSANO_Json", New Object() {strs}, Me.GetPurchaseFrom_EVSANO_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPurchaseFrom_EVSANO_JsonOperationCompleted(ByVal arg As Object)
            ' With no subscriber the returned text is discarded, so a caller that needs the result
            ' must attach GetPurchaseFrom_EVSANO_JsonCompleted before starting the call.
            If (Not (Me.GetPurchaseFrom_EVSANO_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPurchaseFrom_EVSANO_JsonCompleted(Me, New GetPurchaseFrom_EVSANO_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetNewMrpListFrom_EVSANO", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNewMrpListFrom_EVSANO(ByVal strs As String) As String
            ' Blocks until the reply arrives; a SOAP fault throws here, so a returned String, even
            ' Nothing, means the server answered without a fault.
            Dim results() As Object = Me.Invoke("GetNewMrpListFrom_EVSANO", New Object() {strs})
            ' Under Option Strict Off this cast is checked at run time, and the slot is expected
            ' to hold a String as the serializer produced it from the reply.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetNewMrpListFrom_EVSANOAsync(ByVal strs As String)
            Me.GetNewMrpListFrom_EVSANOAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetNewMrpListFrom_EVSANOAsync(ByVal strs As String, ByVal userState As Object)
            ' The cached delegate binds to this instance, so completions always report this proxy
            ' as the event sender.
            If (Me.GetNewMrpListFrom_EVSANOOperationCompleted Is Nothing) Then
                Me.GetNewMrpListFrom_EVSANOOperationCompleted = AddressOf Me.OnGetNewMrpListFrom_EVSANOOperationCompleted
            End If
            ' The call starts on a background request and this sub returns before any network work
            ' is done; errors do not surface here but in the Completed event's Error.
            Me.InvokeAsync("GetNewMrpListFrom_EVSANO", New Object() {strs}, Me.GetNewMrpListFrom_EVSANOOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetNewMrpListFrom_EVSANOOperationCompleted(ByVal arg As Object)
            ' Skipped entirely when GetNewMrpListFrom_EVSANOCompleted has no handler.
            If (Not (Me.GetNewMrpListFrom_EVSANOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNewMrpListFrom_EVSANOCompleted(Me, New GetNewMrpListFrom_EVSANOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UploadMyTrans_WelsaVel", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadMyTrans_WelsaVel(ByVal strs As String) As String
            ' A server failure reported as a SOAP fault throws here instead of returning, so
            ' callers get a String only when the server replied normally.
            Dim results() As Object = Me.Invoke("UploadMyTrans_WelsaVel", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UploadMyTrans_WelsaVelAsync(ByVal strs As String)
            Me.UploadMyTrans_WelsaVelAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub UploadMyTrans_WelsaVelAsync(ByVal strs As String, ByVal userState As Object)
            ' First async use of UploadMyTrans_WelsaVel stores the callback; the field is then
            ' reused for every later call of this operation.
            If (Me.UploadMyTrans_WelsaVelOperationCompleted Is Nothing) Then
                Me.UploadMyTrans_WelsaVelOperationCompleted = AddressOf Me.OnUploadMyTrans_WelsaVelOperationCompleted
            End If
            ' Several calls may be in flight at once; only the userState handed back in the event
            ' tells their completions apart.
            Me.InvokeAsync("UploadMyTrans_WelsaVel", New Object() {strs}, Me.UploadMyTrans_WelsaVelOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadMyTrans_WelsaVelOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to UploadMyTrans_WelsaVelCompleted, the outcome of an async
            ' upload, including a failure, goes unseen.
            If (Not (Me.UploadMyTrans_WelsaVelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadMyTrans_WelsaVelCompleted(Me, New UploadMyTrans_WelsaVelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/DeleteMyTrans_WelsaVel", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteMyTrans_WelsaVel(ByVal strs As String) As String
            ' Blocking form; the string the server returns is passed to the caller unchanged, and
            ' its meaning is decided by the server.
            Dim results() As Object = Me.Invoke("DeleteMyTrans_WelsaVel", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DeleteMyTrans_WelsaVelAsync(ByVal strs As String)
            Me.DeleteMyTrans_WelsaVelAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub DeleteMyTrans_WelsaVelAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazy callback creation, as with the other operations.
            If (Me.DeleteMyTrans_WelsaVelOperationCompleted Is Nothing) Then
                Me.DeleteMyTrans_WelsaVelOperationCompleted = AddressOf Me.OnDeleteMyTrans_WelsaVelOperationCompleted
            End If
            ' DeleteMyTrans_WelsaVel is sent as its own SOAP action, distinct from
            ' UploadMyTrans_WelsaVel, although both take and return a single string.
            Me.InvokeAsync("DeleteMyTrans_WelsaVel", New Object() {strs}, Me.DeleteMyTrans_WelsaVelOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteMyTrans_WelsaVelOperationCompleted(ByVal arg As Object)
            ' Event raised only with a subscriber; the handler receives the results, error,
            ' cancellation flag and userState of this call.
            If (Not (Me.DeleteMyTrans_WelsaVelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteMyTrans_WelsaVelCompleted(Me, New DeleteMyTrans_WelsaVelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This returns a DataSet, like GetPurchaseFrom_EVSANO, and the same Nothing check applies
        ''' to its result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetPurchaseFrom_WelsaVel", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPurchaseFrom_WelsaVel(ByVal strs As String) As System.Data.DataSet
            ' Blocks until the reply arrives; the DataSet is rebuilt from the reply's schema and
            ' rows.
            Dim results() As Object = Me.Invoke("GetPurchaseFrom_WelsaVel", New Object() {strs})
            ' A reply slot that is Nothing yields Nothing, and a non-DataSet slot throws
            ' InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetPurchaseFrom_WelsaVelAsync(ByVal strs As String)
            Me.GetPurchaseFrom_WelsaVelAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetPurchaseFrom_WelsaVelAsync(ByVal strs As String, ByVal userState As Object)
            ' Builds and caches the completion delegate on the first async call of
            ' GetPurchaseFrom_WelsaVel.
            If (Me.GetPurchaseFrom_WelsaVelOperationCompleted Is Nothing) Then
                Me.GetPurchaseFrom_WelsaVelOperationCompleted = AddressOf Me.OnGetPurchaseFrom_WelsaVelOperationCompleted
            End If
            Me.InvokeAsync("GetPurchaseFrom_WelsaVel", New Object() {strs}, Me.GetPurchaseFrom_WelsaVelOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPurchaseFrom_WelsaVelOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the fetched DataSet is discarded along with any error.
            If (Not (Me.GetPurchaseFrom_WelsaVelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPurchaseFrom_WelsaVelCompleted(Me, New GetPurchaseFrom_WelsaVelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SetAppInvoiceDetailsTo_EVSANO", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetAppInvoiceDetailsTo_EVSANO(ByVal strs As String) As String
            ' SetAppInvoiceDetailsTo_EVSANO is a separate SOAP action from
            ' SetInvoiceDetailsTo_EVSANO, so choosing between the two changes which server
            ' operation runs even though both signatures match.
            Dim results() As Object = Me.Invoke("SetAppInvoiceDetailsTo_EVSANO", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SetAppInvoiceDetailsTo_EVSANOAsync(ByVal strs As String)
            Me.SetAppInvoiceDetailsTo_EVSANOAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub SetAppInvoiceDetailsTo_EVSANOAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazy creation of this operation's completion delegate.
            If (Me.SetAppInvoiceDetailsTo_EVSANOOperationCompleted Is Nothing) Then
                Me.SetAppInvoiceDetailsTo_EVSANOOperationCompleted = AddressOf Me.OnSetAppInvoiceDetailsTo_EVSANOOperationCompleted
            End If
            Me.InvokeAsync("SetAppInvoiceDetailsTo_EVSANO", New Object() {strs}, Me.SetAppInvoiceDetailsTo_EVSANOOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetAppInvoiceDetailsTo_EVSANOOperationCompleted(ByVal arg As Object)
            ' Event raised only when SetAppInvoiceDetailsTo_EVSANOCompleted has a handler.
            If (Not (Me.SetAppInvoiceDetailsTo_EVSANOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetAppInvoiceDetailsTo_EVSANOCompleted(Me, New SetAppInvoiceDetailsTo_EVSANOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SetInvoiceDetailsTo_EVSANO", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetInvoiceDetailsTo_EVSANO(ByVal strs As String) As String
            ' Blocking call; the argument is sent as one escaped text element, and the server's
            ' string reply is returned as is.
            Dim results() As Object = Me.Invoke("SetInvoiceDetailsTo_EVSANO", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SetInvoiceDetailsTo_EVSANOAsync(ByVal strs As String)
            Me.SetInvoiceDetailsTo_EVSANOAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub SetInvoiceDetailsTo_EVSANOAsync(ByVal strs As String, ByVal userState As Object)
            ' Builds and caches the completion delegate on first async use.
            If (Me.SetInvoiceDetailsTo_EVSANOOperationCompleted Is Nothing) Then
                Me.SetInvoiceDetailsTo_EVSANOOperationCompleted = AddressOf Me.OnSetInvoiceDetailsTo_EVSANOOperationCompleted
            End If
            Me.InvokeAsync("SetInvoiceDetailsTo_EVSANO", New Object() {strs}, Me.SetInvoiceDetailsTo_EVSANOOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetInvoiceDetailsTo_EVSANOOperationCompleted(ByVal arg As Object)
            ' Event raised only when SetInvoiceDetailsTo_EVSANOCompleted has a handler.
            If (Not (Me.SetInvoiceDetailsTo_EVSANOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetInvoiceDetailsTo_EVSANOCompleted(Me, New SetInvoiceDetailsTo_EVSANOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetPriceListFrom_EVSANO", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPriceListFrom_EVSANO(ByVal strs As String) As System.Data.DataSet
            ' The price list returns as a DataSet whose layout the server defines; callers read
            ' tables by the names the server gives them.
            Dim results() As Object = Me.Invoke("GetPriceListFrom_EVSANO", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetPriceListFrom_EVSANOAsync(ByVal strs As String)
            Me.GetPriceListFrom_EVSANOAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetPriceListFrom_EVSANOAsync(ByVal strs As String, ByVal userState As Object)
            ' Builds and caches the completion delegate on first async use.
            If (Me.GetPriceListFrom_EVSANOOperationCompleted Is Nothing) Then
                Me.GetPriceListFrom_EVSANOOperationCompleted = AddressOf Me.OnGetPriceListFrom_EVSANOOperationCompleted
            End If
            Me.InvokeAsync("GetPriceListFrom_EVSANO", New Object() {strs}, Me.GetPriceListFrom_EVSANOOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPriceListFrom_EVSANOOperationCompleted(ByVal arg As Object)
            ' Event raised only with a subscriber; the DataSet reaches the handler inside Results.
            If (Not (Me.GetPriceListFrom_EVSANOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPriceListFrom_EVSANOCompleted(Me, New GetPriceListFrom_EVSANOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetClosingStockFrom_EVSANO", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetClosingStockFrom_EVSANO(ByVal strs As String) As String
            ' The closing stock returns as text, not as a DataSet, so any structure in it has to
            ' be parsed by the caller.
            Dim results() As Object = Me.Invoke("GetClosingStockFrom_EVSANO", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetClosingStockFrom_EVSANOAsync(ByVal strs As String)
            Me.GetClosingStockFrom_EVSANOAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetClosingStockFrom_EVSANOAsync(ByVal strs As String, ByVal userState As Object)
            ' Builds and caches the completion delegate on first async use.
            If (Me.GetClosingStockFrom_EVSANOOperationCompleted Is Nothing) Then
                Me.GetClosingStockFrom_EVSANOOperationCompleted = AddressOf Me.OnGetClosingStockFrom_EVSANOOperationCompleted
            End If
            Me.InvokeAsync("GetClosingStockFrom_EVSANO", New Object() {strs}, Me.GetClosingStockFrom_EVSANOOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetClosingStockFrom_EVSANOOperationCompleted(ByVal arg As Object)
            ' Event raised only when GetClosingStockFrom_EVSANOCompleted has a handler.
            If (Not (Me.GetClosingStockFrom_EVSANOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetClosingStockFrom_EVSANOCompleted(Me, New GetClosingStockFrom_EVSANOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UpdateEVSANO_ItemListForBarcodes", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateEVSANO_ItemListForBarcodes(ByVal strs As String) As System.Data.DataSet
            ' Sends one string and gets a DataSet back, so the call both sends an update and reads
            ' back data in one round trip.
            Dim results() As Object = Me.Invoke("UpdateEVSANO_ItemListForBarcodes", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub UpdateEVSANO_ItemListForBarcodesAsync(ByVal strs As String)
            Me.UpdateEVSANO_ItemListForBarcodesAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub UpdateEVSANO_ItemListForBarcodesAsync(ByVal strs As String, ByVal userState As Object)
            ' Builds and caches the completion delegate on first async use.
            If (Me.UpdateEVSANO_ItemListForBarcodesOperationCompleted Is Nothing) Then
                Me.UpdateEVSANO_ItemListForBarcodesOperationCompleted = AddressOf Me.OnUpdateEVSANO_ItemListForBarcodesOperationCompleted
            End If
            Me.InvokeAsync("UpdateEVSANO_ItemListForBarcodes", New Object() {strs}, Me.UpdateEVSANO_ItemListForBarcodesOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateEVSANO_ItemListForBarcodesOperationCompleted(ByVal arg As Object)
            ' Event raised only when UpdateEVSANO_ItemListForBarcodesCompleted has a handler.
            If (Not (Me.UpdateEVSANO_ItemListForBarcodesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateEVSANO_ItemListForBarcodesCompleted(Me, New UpdateEVSANO_ItemListForBarcodesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetInvoiceDetailsFrom_EVSANO", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInvoiceDetailsFrom_EVSANO(ByVal strs As String) As System.Data.DataSet
            ' Blocking call returning the server's invoice details as a DataSet; Nothing comes
            ' back when the reply has no value.
            Dim results() As Object = Me.Invoke("GetInvoiceDetailsFrom_EVSANO", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetInvoiceDetailsFrom_EVSANOAsync(ByVal strs As String)
            Me.GetInvoiceDetailsFrom_EVSANOAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetInvoiceDetailsFrom_EVSANOAsync(ByVal strs As String, ByVal userState As Object)
            ' Builds and caches the completion delegate on first async use.
            If (Me.GetInvoiceDetailsFrom_EVSANOOperationCompleted Is Nothing) Then
                Me.GetInvoiceDetailsFrom_EVSANOOperationCompleted = AddressOf Me.OnGetInvoiceDetailsFrom_EVSANOOperationCompleted
            End If
            Me.InvokeAsync("GetInvoiceDetailsFrom_EVSANO", New Object() {strs}, Me.GetInvoiceDetailsFrom_EVSANOOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetInvoiceDetailsFrom_EVSANOOperationCompleted(ByVal arg As Object)
            ' Event raised only when GetInvoiceDetailsFrom_EVSANOCompleted has a handler.
            If (Not (Me.GetInvoiceDetailsFrom_EVSANOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetInvoiceDetailsFrom_EVSANOCompleted(Me, New GetInvoiceDetailsFrom_EVSANOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This returns a DataSet as well. It is a separate SOAP action from
        ''' UpdateEVSANO_ItemListForBarcodes, so the two cannot be swapped without changing what the
        ''' server runs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UpdateEVSANO_BarcodesToItemList", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateEVSANO_BarcodesToItemList(ByVal strs As String) As System.Data.DataSet
            ' The DataSet reply is cast like the others; a Nothing slot passes through as Nothing.
            Dim results() As Object = Me.Invoke("UpdateEVSANO_BarcodesToItemList", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub UpdateEVSANO_BarcodesToItemListAsync(ByVal strs As String)
            Me.UpdateEVSANO_BarcodesToItemListAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub UpdateEVSANO_BarcodesToItemListAsync(ByVal strs As String, ByVal userState As Object)
            ' Builds and caches the completion delegate on first async use.
            If (Me.UpdateEVSANO_BarcodesToItemListOperationCompleted Is Nothing) Then
                Me.UpdateEVSANO_BarcodesToItemListOperationCompleted = AddressOf Me.OnUpdateEVSANO_BarcodesToItemListOperationCompleted
            End If
            Me.InvokeAsync("UpdateEVSANO_BarcodesToItemList", New Object() {strs}, Me.UpdateEVSANO_BarcodesToItemListOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateEVSANO_BarcodesToItemListOperationCompleted(ByVal arg As Object)
            ' Event raised only when UpdateEVSANO_BarcodesToItemListCompleted has a handler.
            If (Not (Me.UpdateEVSANO_BarcodesToItemListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateEVSANO_BarcodesToItemListCompleted(Me, New UpdateEVSANO_BarcodesToItemListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/CreateCompany", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateCompany(ByVal strs As String) As String
            ' Blocking call; the server's string reply, or Nothing when the reply has no value,
            ' goes straight back to the caller.
            Dim results() As Object = Me.Invoke("CreateCompany", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateCompanyAsync(ByVal strs As String)
            Me.CreateCompanyAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub CreateCompanyAsync(ByVal strs As String, ByVal userState As Object)
            ' Builds and caches the completion delegate on first async use.
            If (Me.CreateCompanyOperationCompleted Is Nothing) Then
                Me.CreateCompanyOperationCompleted = AddressOf Me.OnCreateCompanyOperationCompleted
            End If
            Me.InvokeAsync("CreateCompany", New Object() {strs}, Me.CreateCompanyOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateCompanyOperationCompleted(ByVal arg As Object)
            ' With no handler on CreateCompanyCompleted, the result of an async CreateCompany call
            ' is discarded.
            If (Not (Me.CreateCompanyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateCompanyCompleted(Me, New CreateCompanyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only operation here that returns a Boolean, so the reply element is read as an XML
        ''' boolean and not as text or a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UpdateException_Json", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateException_Json(ByVal strs As String) As Boolean
            Dim results() As Object = Me.Invoke("UpdateException_Json", New Object() {strs})
            ' Under Option Strict Off the Object slot converts at run time, and a Nothing slot
            ' converts to False, so an absent value and a false reply look the same to the caller.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub UpdateException_JsonAsync(ByVal strs As String)
            ' Forwards with Nothing as userState, so completion handlers for calls started here
            ' see Nothing in UserState.
            Me.UpdateException_JsonAsync(strs, Nothing)
        End Sub
        
    End Class
    
End Namespace
