' Client proxy that calls a SOAP web service over HTTP for a clock value, usage recording, balance
' lookup, several login variants, a ledger QR update, app-login management, home-screen data and
' user powers. Each remote operation is exposed three ways. A blocking function calls Invoke and
' casts the first result. Two Async overloads start a non-blocking call, and the shorter one
' forwards Nothing as the user state. A private handler turns the library's completion args into
' an operation-specific args object and raises the matching Completed event. Each operation keeps
' one completion delegate, created on its first async call and reused afterwards. Attach handlers
' to a Completed event before calling its Async method, or the result is dropped.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The SOAPAction value and the request and response namespaces in this attribute must
        ''' match the service contract. Literal use with Wrapped style sends the arguments as plain
        ''' XML child elements inside a wrapper element named after the operation. The parameter
        ''' names therefore become element names on the wire, and renaming a parameter changes the
        ''' request the service sees.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/Get_DateTimeCurrent", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_DateTimeCurrent(ByVal info As String) As String
            ' Invoke looks up this method's SOAP metadata by the name passed in, so the string
            ' must stay identical to the method's own name. It serializes the argument array,
            ' blocks until the response arrives, and throws rather than returning on failure, for
            ' example a SoapException when the service replies with a fault.
            Dim results() As Object = Me.Invoke("Get_DateTimeCurrent", New Object() {info})
            ' Index 0 of the returned array holds the operation's return value. A nil return
            ' element comes back as Nothing, which CType passes through as a null string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the same call with no user state, so a completion handler cannot tell overlapping
        ''' calls of this operation apart.
        ''' </summary>
        Public Overloads Sub Get_DateTimeCurrentAsync(ByVal info As String)
            Me.Get_DateTimeCurrentAsync(info, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once; the result arrives later through the Get_DateTimeCurrentCompleted
        ''' event. The userState object is handed back unchanged in the event args, which lets a
        ''' handler match a completion to the call that started it.
        ''' </summary>
        Public Overloads Sub Get_DateTimeCurrentAsync(ByVal info As String, ByVal userState As Object)
            ' The completion delegate is built on the first asynchronous call. Every later call of
            ' this operation on the same proxy instance reuses it.
            If (Me.Get_DateTimeCurrentOperationCompleted Is Nothing) Then
                Me.Get_DateTimeCurrentOperationCompleted = AddressOf Me.OnGet_DateTimeCurrentOperationCompleted
            End If
            ' InvokeAsync sends the request without blocking. When it finishes, the library calls
            ' the stored delegate through the synchronization context captured at start, so in a
            ' UI application the handler runs on the UI thread.
            Me.InvokeAsync("Get_DateTimeCurrent", New Object() {info}, Me.Get_DateTimeCurrentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The delegate signature takes a single Object, so the library's completion args arrive
        ''' untyped and are cast below.
        ''' </summary>
        Private Sub OnGet_DateTimeCurrentOperationCompleted(ByVal arg As Object)
            ' Get_DateTimeCurrentCompletedEvent is the backing delegate field that Visual Basic
            ' creates for the event. When no handler is attached, the completion is discarded and
            ' the args object is never built.
            If (Not (Me.Get_DateTimeCurrentCompletedEvent) Is Nothing) Then
                ' The library passes an InvokeCompletedEventArgs to the callback it was given in
                ' InvokeAsync, so this cast matches what the call above registered.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through untouched. When Error
                ' is set or Cancelled is true, Results carries no usable value, so handlers should
                ' check those two first.
                RaiseEvent Get_DateTimeCurrentCompleted(Me, New Get_DateTimeCurrentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped-literal binding as the clock call, but with two arguments serialized as
        ''' separate child elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/Set_ApiConsumeEWB", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Set_ApiConsumeEWB(ByVal info1 As String, ByVal info2 As String) As String
            ' The serializer pairs array positions with the method's declared parameters. The
            ' array order must therefore stay info1 then info2; swapping them sends each value
            ' under the wrong element.
            Dim results() As Object = Me.Invoke("Set_ApiConsumeEWB", New Object() {info1, info2})
            ' The reply is a single string; a nil reply becomes Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state, so a handler sees no state to tell concurrent calls
        ''' apart.
        ''' </summary>
        Public Overloads Sub Set_ApiConsumeEWBAsync(ByVal info1 As String, ByVal info2 As String)
            Me.Set_ApiConsumeEWBAsync(info1, info2, Nothing)
        End Sub
        
        ''' <summary>
        ''' Any object can be passed as userState; it is not sent to the service, only returned in
        ''' the completion args.
        ''' </summary>
        Public Overloads Sub Set_ApiConsumeEWBAsync(ByVal info1 As String, ByVal info2 As String, ByVal userState As Object)
            ' Lazily creates this operation's own delegate. Each operation has a separate one, so
            ' completions of different operations are never routed to the wrong event.
            If (Me.Set_ApiConsumeEWBOperationCompleted Is Nothing) Then
                Me.Set_ApiConsumeEWBOperationCompleted = AddressOf Me.OnSet_ApiConsumeEWBOperationCompleted
            End If
            ' The operation name and argument order here must match the blocking
            ' Set_ApiConsumeEWB, since both resolve the same SOAP metadata by name.
            Me.InvokeAsync("Set_ApiConsumeEWB", New Object() {info1, info2}, Me.Set_ApiConsumeEWBOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous Set_ApiConsumeEWB call finishes, whether it succeeded, failed
        ''' or was cancelled.
        ''' </summary>
        Private Sub OnSet_ApiConsumeEWBOperationCompleted(ByVal arg As Object)
            ' Skips all work when nobody subscribed to Set_ApiConsumeEWBCompleted.
            If (Not (Me.Set_ApiConsumeEWBCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw completion data in the operation-specific args type so subscribers
                ' get an args object for this call.
                RaiseEvent Set_ApiConsumeEWBCompleted(Me, New Set_ApiConsumeEWBCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another two-string operation with the same namespaces and binding style as the one
        ''' above.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/Set_ApiConsumeEInvoice", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Set_ApiConsumeEInvoice(ByVal info1 As String, ByVal info2 As String) As String
            ' A transport error or service fault surfaces here as an exception, not as a returned
            ' string.
            Dim results() As Object = Me.Invoke("Set_ApiConsumeEInvoice", New Object() {info1, info2})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shorthand overload that supplies no user state.
        ''' </summary>
        Public Overloads Sub Set_ApiConsumeEInvoiceAsync(ByVal info1 As String, ByVal info2 As String)
            Me.Set_ApiConsumeEInvoiceAsync(info1, info2, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion is reported only through Set_ApiConsumeEInvoiceCompleted; this method itself
        ''' returns nothing.
        ''' </summary>
        Public Overloads Sub Set_ApiConsumeEInvoiceAsync(ByVal info1 As String, ByVal info2 As String, ByVal userState As Object)
            If (Me.Set_ApiConsumeEInvoiceOperationCompleted Is Nothing) Then
                Me.Set_ApiConsumeEInvoiceOperationCompleted = AddressOf Me.OnSet_ApiConsumeEInvoiceOperationCompleted
            End If
            ' The same info1, info2 order as the blocking call is kept so both paths send an
            ' identical request body.
            Me.InvokeAsync("Set_ApiConsumeEInvoice", New Object() {info1, info2}, Me.Set_ApiConsumeEInvoiceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the asynchronous Set_ApiConsumeEInvoice call.
        ''' </summary>
        Private Sub OnSet_ApiConsumeEInvoiceOperationCompleted(ByVal arg As Object)
            If (Not (Me.Set_ApiConsumeEInvoiceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled from the library are forwarded as is. A failed call still
                ' raises the event instead of throwing on this thread.
                RaiseEvent Set_ApiConsumeEInvoiceCompleted(Me, New Set_ApiConsumeEInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-argument operation returning a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/Get_ApiUserBalance", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_ApiUserBalance(ByVal info1 As String) As String
            ' Blocks the calling thread for the whole HTTP round trip, so avoid calling it on a UI
            ' thread; the Async pair below exists for that case.
            Dim results() As Object = Me.Invoke("Get_ApiUserBalance", New Object() {info1})
            ' The string is returned exactly as the service sent it, with no parsing here.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards to the state-taking overload with Nothing.
        ''' </summary>
        Public Overloads Sub Get_ApiUserBalanceAsync(ByVal info1 As String)
            Me.Get_ApiUserBalanceAsync(info1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses its own completion delegate and event, independent of the other operations on this
        ''' proxy.
        ''' </summary>
        Public Overloads Sub Get_ApiUserBalanceAsync(ByVal info1 As String, ByVal userState As Object)
            If (Me.Get_ApiUserBalanceOperationCompleted Is Nothing) Then
                Me.Get_ApiUserBalanceOperationCompleted = AddressOf Me.OnGet_ApiUserBalanceOperationCompleted
            End If
            ' The operation name string must match the method attribute's operation for the
            ' request to be built.
            Me.InvokeAsync("Get_ApiUserBalance", New Object() {info1}, Me.Get_ApiUserBalanceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished Get_ApiUserBalance async call.
        ''' </summary>
        Private Sub OnGet_ApiUserBalanceOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_ApiUserBalanceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands subscribers the outcome, including any error or cancellation, through
                ' Get_ApiUserBalanceCompleted.
                RaiseEvent Get_ApiUserBalanceCompleted(Me, New Get_ApiUserBalanceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six string arguments wrapped as six child elements. Unlike the operations above, the
        ''' response is deserialized into a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/login", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function login(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String) As System.Data.DataSet
            ' All six values are sent positionally. Passing Nothing for one of them serializes
            ' that argument according to the wrapped-literal rules rather than failing locally.
            Dim results() As Object = Me.Invoke("login", New Object() {info1, info2, info3, info4, info5, info6})
            ' CType throws InvalidCastException if the first result is some other type, and yields
            ' Nothing when the response element is nil.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload with the same six arguments and no user state.
        ''' </summary>
        Public Overloads Sub loginAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String)
            Me.loginAsync(info1, info2, info3, info4, info5, info6, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the six-argument call without blocking; the DataSet arrives through
        ''' loginCompleted.
        ''' </summary>
        Public Overloads Sub loginAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String, ByVal userState As Object)
            ' The delegate is created once per proxy instance and kept for later login calls.
            If (Me.loginOperationCompleted Is Nothing) Then
                Me.loginOperationCompleted = AddressOf Me.OnloginOperationCompleted
            End If
            ' The argument array must stay in the same order as the blocking login call so the
            ' service sees the same request.
            Me.InvokeAsync("login", New Object() {info1, info2, info3, info4, info5, info6}, Me.loginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for asynchronous login; it reads nothing from the DataSet itself.
        ''' </summary>
        Private Sub OnloginOperationCompleted(ByVal arg As Object)
            ' loginCompletedEvent is the event's hidden backing field and is Nothing until a
            ' handler is attached.
            If (Not (Me.loginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet stays inside Results; the args type built here is what subscribers
                ' read.
                RaiseEvent loginCompleted(Me, New loginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-string operation whose response is a DataSet. It uses the same wrapped element
        ''' naming as the others, so the parameter name strs is the element name sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/LoginJson", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginJson(ByVal strs As String) As System.Data.DataSet
            ' The one argument is sent as the only element in the wrapper.
            Dim results() As Object = Me.Invoke("LoginJson", New Object() {strs})
            ' Same DataSet cast rule as login: a wrong type throws, and a nil element gives
            ' Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Shorthand that passes no user state.
        ''' </summary>
        Public Overloads Sub LoginJsonAsync(ByVal strs As String)
            Me.LoginJsonAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking LoginJson; pass a distinct userState per call if several may overlap.
        ''' </summary>
        Public Overloads Sub LoginJsonAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.LoginJsonOperationCompleted Is Nothing) Then
                Me.LoginJsonOperationCompleted = AddressOf Me.OnLoginJsonOperationCompleted
            End If
            ' InvokeAsync returns before the request completes, so strs must not be relied on
            ' being read at a later time.
            Me.InvokeAsync("LoginJson", New Object() {strs}, Me.LoginJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for the asynchronous LoginJson call.
        ''' </summary>
        Private Sub OnLoginJsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the context captured when LoginJsonAsync was called.
                RaiseEvent LoginJsonCompleted(Me, New LoginJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two named arguments, mobileno and deviceid, which become the element names in the
        ''' wrapped request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/loginList", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function loginList(ByVal mobileno As String, ByVal deviceid As String) As System.Data.DataSet
            ' mobileno is first and deviceid second, matching the declaration order the serializer
            ' uses.
            Dim results() As Object = Me.Invoke("loginList", New Object() {mobileno, deviceid})
            ' Returns the deserialized DataSet or Nothing for a nil response.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards both arguments plus a Nothing user state.
        ''' </summary>
        Public Overloads Sub loginListAsync(ByVal mobileno As String, ByVal deviceid As String)
            Me.loginListAsync(mobileno, deviceid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Result delivery goes through loginListCompleted only.
        ''' </summary>
        Public Overloads Sub loginListAsync(ByVal mobileno As String, ByVal deviceid As String, ByVal userState As Object)
            If (Me.loginListOperationCompleted Is Nothing) Then
                Me.loginListOperationCompleted = AddressOf Me.OnloginListOperationCompleted
            End If
            ' Must use the same operation name and argument order as the blocking loginList.
            Me.InvokeAsync("loginList", New Object() {mobileno, deviceid}, Me.loginListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when an asynchronous loginList call ends in any way.
        ''' </summary>
        Private Sub OnloginListOperationCompleted(ByVal arg As Object)
            If (Not (Me.loginListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds loginListCompletedEventArgs only after confirming a subscriber exists.
                RaiseEvent loginListCompleted(Me, New loginListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-string call returning a DataSet, like LoginJson but for a separate remote
        ''' operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/LoginListJson", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginListJson(ByVal strs As String) As System.Data.DataSet
            ' Blocks until the service answers or the request fails with an exception.
            Dim results() As Object = Me.Invoke("LoginListJson", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' No-user-state overload.
        ''' </summary>
        Public Overloads Sub LoginListJsonAsync(ByVal strs As String)
            Me.LoginListJsonAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts LoginListJson without blocking the caller.
        ''' </summary>
        Public Overloads Sub LoginListJsonAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.LoginListJsonOperationCompleted Is Nothing) Then
                Me.LoginListJsonOperationCompleted = AddressOf Me.OnLoginListJsonOperationCompleted
            End If
            ' The result is reported later through LoginListJsonCompleted.
            Me.InvokeAsync("LoginListJson", New Object() {strs}, Me.LoginListJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for LoginListJson.
        ''' </summary>
        Private Sub OnLoginListJsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginListJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the library's outcome fields unchanged.
                RaiseEvent LoginListJsonCompleted(Me, New LoginListJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another single-string operation returning a DataSet, under its own SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/LoginTokenWise", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginTokenWise(ByVal strs As String) As System.Data.DataSet
            ' The request is sent synchronously, and faults become exceptions here.
            Dim results() As Object = Me.Invoke("LoginTokenWise", New Object() {strs})
            ' Casts the first result to DataSet; any other type throws.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Shorthand overload with no user state.
        ''' </summary>
        Public Overloads Sub LoginTokenWiseAsync(ByVal strs As String)
            Me.LoginTokenWiseAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of LoginTokenWise; its delegate and event are separate from the other login
        ''' calls.
        ''' </summary>
        Public Overloads Sub LoginTokenWiseAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.LoginTokenWiseOperationCompleted Is Nothing) Then
                Me.LoginTokenWiseOperationCompleted = AddressOf Me.OnLoginTokenWiseOperationCompleted
            End If
            ' Uses the same operation name as the blocking method so both share one SOAP
            ' description.
            Me.InvokeAsync("LoginTokenWise", New Object() {strs}, Me.LoginTokenWiseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when LoginTokenWise completes asynchronously.
        ''' </summary>
        Private Sub OnLoginTokenWiseOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginTokenWiseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers of LoginTokenWiseCompleted receive results, error, cancellation flag
                ' and user state.
                RaiseEvent LoginTokenWiseCompleted(Me, New LoginTokenWiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-string operation whose reply is a plain string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/SetLedgerQrJson", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetLedgerQrJson(ByVal strs As String) As String
            ' Serializes strs into the wrapper and waits for the reply.
            Dim results() As Object = Me.Invoke("SetLedgerQrJson", New Object() {strs})
            ' Returns the reply string unchanged, or Nothing if the element is nil.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state.
        ''' </summary>
        Public Overloads Sub SetLedgerQrJsonAsync(ByVal strs As String)
            Me.SetLedgerQrJsonAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form; the reply arrives through SetLedgerQrJsonCompleted.
        ''' </summary>
        Public Overloads Sub SetLedgerQrJsonAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.SetLedgerQrJsonOperationCompleted Is Nothing) Then
                Me.SetLedgerQrJsonOperationCompleted = AddressOf Me.OnSetLedgerQrJsonOperationCompleted
            End If
            ' The callback stored above is reused by every SetLedgerQrJson async call on this
            ' instance.
            Me.InvokeAsync("SetLedgerQrJson", New Object() {strs}, Me.SetLedgerQrJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the asynchronous SetLedgerQrJson call.
        ''' </summary>
        Private Sub OnSetLedgerQrJsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetLedgerQrJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the outcome in the operation's own args type before raising the event.
                RaiseEvent SetLedgerQrJsonCompleted(Me, New SetLedgerQrJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single string in, single string out, under its own SOAPAction and the shared namespaces.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/CreateCustomerSalesMan_AppLogin", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateCustomerSalesMan_AppLogin(ByVal strs As String) As String
            ' The operation name must equal the method name for Invoke to find the attribute
            ' above.
            Dim results() As Object = Me.Invoke("CreateCustomerSalesMan_AppLogin", New Object() {strs})
            ' Returns the service's reply string without inspection.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shorthand overload with no user state.
        ''' </summary>
        Public Overloads Sub CreateCustomerSalesMan_AppLoginAsync(ByVal strs As String)
            Me.CreateCustomerSalesMan_AppLoginAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call asynchronously; completions arrive through
        ''' CreateCustomerSalesMan_AppLoginCompleted.
        ''' </summary>
        Public Overloads Sub CreateCustomerSalesMan_AppLoginAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.CreateCustomerSalesMan_AppLoginOperationCompleted Is Nothing) Then
                Me.CreateCustomerSalesMan_AppLoginOperationCompleted = AddressOf Me.OnCreateCustomerSalesMan_AppLoginOperationCompleted
            End If
            ' Request contents are identical to the blocking form.
            Me.InvokeAsync("CreateCustomerSalesMan_AppLogin", New Object() {strs}, Me.CreateCustomerSalesMan_AppLoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs after the asynchronous create call finishes.
        ''' </summary>
        Private Sub OnCreateCustomerSalesMan_AppLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateCustomerSalesMan_AppLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes failure and cancellation through to subscribers instead of throwing.
                RaiseEvent CreateCustomerSalesMan_AppLoginCompleted(Me, New CreateCustomerSalesMan_AppLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-string operation returning a string, bound to its own SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/DeleteCustomerSalesMan_AppLogin", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteCustomerSalesMan_AppLogin(ByVal strs As String) As String
            ' Blocks for the round trip; a fault throws here.
            Dim results() As Object = Me.Invoke("DeleteCustomerSalesMan_AppLogin", New Object() {strs})
            ' A nil reply comes back as Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with no user state.
        ''' </summary>
        Public Overloads Sub DeleteCustomerSalesMan_AppLoginAsync(ByVal strs As String)
            Me.DeleteCustomerSalesMan_AppLoginAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form with a caller-supplied state object echoed back on completion.
        ''' </summary>
        Public Overloads Sub DeleteCustomerSalesMan_AppLoginAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.DeleteCustomerSalesMan_AppLoginOperationCompleted Is Nothing) Then
                Me.DeleteCustomerSalesMan_AppLoginOperationCompleted = AddressOf Me.OnDeleteCustomerSalesMan_AppLoginOperationCompleted
            End If
            ' Uses the dedicated completion delegate set up just above.
            Me.InvokeAsync("DeleteCustomerSalesMan_AppLogin", New Object() {strs}, Me.DeleteCustomerSalesMan_AppLoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback invoked by the library when the delete call ends.
        ''' </summary>
        Private Sub OnDeleteCustomerSalesMan_AppLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteCustomerSalesMan_AppLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only reached when DeleteCustomerSalesMan_AppLoginCompleted has a handler.
                RaiseEvent DeleteCustomerSalesMan_AppLoginCompleted(Me, New DeleteCustomerSalesMan_AppLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-string status query returning a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetStatusCustomerSalesMan_AppLogin", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetStatusCustomerSalesMan_AppLogin(ByVal strs As String) As String
            ' Sends strs as the only wrapped element and waits for the reply.
            Dim results() As Object = Me.Invoke("GetStatusCustomerSalesMan_AppLogin", New Object() {strs})
            ' Returns the first result as a string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' No-user-state overload.
        ''' </summary>
        Public Overloads Sub GetStatusCustomerSalesMan_AppLoginAsync(ByVal strs As String)
            Me.GetStatusCustomerSalesMan_AppLoginAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Result delivery goes through GetStatusCustomerSalesMan_AppLoginCompleted.
        ''' </summary>
        Public Overloads Sub GetStatusCustomerSalesMan_AppLoginAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetStatusCustomerSalesMan_AppLoginOperationCompleted Is Nothing) Then
                Me.GetStatusCustomerSalesMan_AppLoginOperationCompleted = AddressOf Me.OnGetStatusCustomerSalesMan_AppLoginOperationCompleted
            End If
            ' The argument array and operation name mirror the blocking call.
            Me.InvokeAsync("GetStatusCustomerSalesMan_AppLogin", New Object() {strs}, Me.GetStatusCustomerSalesMan_AppLoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for the asynchronous status query.
        ''' </summary>
        Private Sub OnGetStatusCustomerSalesMan_AppLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetStatusCustomerSalesMan_AppLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the library's fields unchanged.
                RaiseEvent GetStatusCustomerSalesMan_AppLoginCompleted(Me, New GetStatusCustomerSalesMan_AppLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' List variant of the status query: still one string in and one string out, but a separate
        ''' remote operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetListStatusCustomerSalesMan_AppLogin", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListStatusCustomerSalesMan_AppLogin(ByVal strs As String) As String
            ' Blocks until the reply or an exception.
            Dim results() As Object = Me.Invoke("GetListStatusCustomerSalesMan_AppLogin", New Object() {strs})
            ' The string reply is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state.
        ''' </summary>
        Public Overloads Sub GetListStatusCustomerSalesMan_AppLoginAsync(ByVal strs As String)
            Me.GetListStatusCustomerSalesMan_AppLoginAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form; overlapping calls should pass distinct userState objects to tell them
        ''' apart.
        ''' </summary>
        Public Overloads Sub GetListStatusCustomerSalesMan_AppLoginAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetListStatusCustomerSalesMan_AppLoginOperationCompleted Is Nothing) Then
                Me.GetListStatusCustomerSalesMan_AppLoginOperationCompleted = AddressOf Me.OnGetListStatusCustomerSalesMan_AppLoginOperationCompleted
            End If
            ' Uses this operation's own delegate, so its completions never reach another
            ' operation's event.
            Me.InvokeAsync("GetListStatusCustomerSalesMan_AppLogin", New Object() {strs}, Me.GetListStatusCustomerSalesMan_AppLoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the list status call completes.
        ''' </summary>
        Private Sub OnGetListStatusCustomerSalesMan_AppLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListStatusCustomerSalesMan_AppLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only if a subscriber exists.
                RaiseEvent GetListStatusCustomerSalesMan_AppLoginCompleted(Me, New GetListStatusCustomerSalesMan_AppLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-string operation returning a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetHomeData", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetHomeData(ByVal strs As String) As String
            ' The request is built from this method's attribute, found by the name string.
            Dim results() As Object = Me.Invoke("GetHomeData", New Object() {strs})
            ' The reply string is returned unparsed.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shorthand overload without user state.
        ''' </summary>
        Public Overloads Sub GetHomeDataAsync(ByVal strs As String)
            Me.GetHomeDataAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts GetHomeData without blocking; the reply arrives through GetHomeDataCompleted.
        ''' </summary>
        Public Overloads Sub GetHomeDataAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetHomeDataOperationCompleted Is Nothing) Then
                Me.GetHomeDataOperationCompleted = AddressOf Me.OnGetHomeDataOperationCompleted
            End If
            ' Same operation name and argument as the blocking call.
            Me.InvokeAsync("GetHomeData", New Object() {strs}, Me.GetHomeDataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback for the asynchronous GetHomeData call.
        ''' </summary>
        Private Sub OnGetHomeDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetHomeDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards Results, Error, Cancelled and UserState untouched.
                RaiseEvent GetHomeDataCompleted(Me, New GetHomeDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as GetHomeData, one string in and one out, but a distinct remote operation
        ''' with its own SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetHomeDataNew", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetHomeDataNew(ByVal strs As String) As String
            ' Synchronous round trip; faults throw.
            Dim results() As Object = Me.Invoke("GetHomeDataNew", New Object() {strs})
            ' Returns the reply string or Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with no user state.
        ''' </summary>
        Public Overloads Sub GetHomeDataNewAsync(ByVal strs As String)
            Me.GetHomeDataNewAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form with its own completion delegate and event.
        ''' </summary>
        Public Overloads Sub GetHomeDataNewAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetHomeDataNewOperationCompleted Is Nothing) Then
                Me.GetHomeDataNewOperationCompleted = AddressOf Me.OnGetHomeDataNewOperationCompleted
            End If
            ' Sends the same request as the blocking GetHomeDataNew.
            Me.InvokeAsync("GetHomeDataNew", New Object() {strs}, Me.GetHomeDataNewOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetHomeDataNew.
        ''' </summary>
        Private Sub OnGetHomeDataNewOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetHomeDataNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers of GetHomeDataNewCompleted receive the outcome, including any error.
                RaiseEvent GetHomeDataNewCompleted(Me, New GetHomeDataNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-string operation returning a string, bound like the others.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetUserPowersForEdit", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserPowersForEdit(ByVal strs As String) As String
            ' Blocks until the service replies or the call throws.
            Dim results() As Object = Me.Invoke("GetUserPowersForEdit", New Object() {strs})
            ' Returns the first result as a string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that starts the call with a Nothing user state.
        ''' </summary>
        Public Overloads Sub GetUserPowersForEditAsync(ByVal strs As String)
            Me.GetUserPowersForEditAsync(strs, Nothing)
        End Sub
        
    End Class
    
End Namespace
