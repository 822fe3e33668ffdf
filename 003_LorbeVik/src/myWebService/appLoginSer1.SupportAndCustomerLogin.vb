' Sends fifteen SOAP operations from a client to one web service and returns each reply as either
' a DataSet or a String. Every operation has the same shape. A blocking method calls the base
' class's Invoke and casts the first result. A pair of Async overloads creates one completion
' delegate on first use and passes it to InvokeAsync. A private handler turns the finished call
' into a typed Completed event. All arguments travel as strings in wrapped document/literal bodies
' under a single namespace, and an Async caller must attach the matching Completed handler before
' the call finishes, because the handler drops the outcome when none is attached.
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
        ''' The first attribute argument is the SOAPAction value put in the HTTP header.
        ''' RequestNamespace and ResponseNamespace set the XML namespace of the wrapper element
        ''' named after the operation. Wrapped turns each parameter into a child element named after
        ''' the VB parameter, so renaming strs changes the element name the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erpservice.example/GetMySupportListJson", RequestNamespace:="https://erpservice.example/", ResponseNamespace:="https://erpservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMySupportListJson(ByVal strs As String) As System.Data.DataSet
            ' Invoke finds this method's SOAP attributes by the name passed here, so the string
            ' must match the method name exactly. It serializes the array against the parameter
            ' list, sends the request and blocks until a reply arrives; a SOAP fault surfaces as a
            ' SoapException thrown from this line.
            Dim results() As Object = Me.Invoke("GetMySupportListJson", New Object() {strs})
            ' The method has no ByRef parameters, so the reply array carries only the return
            ' value, at index 0, already deserialized as a DataSet. CType on a Nothing element
            ' yields Nothing rather than an exception, so callers should test the DataSet before
            ' reading its tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState. Calls started this way cannot be
        ''' told apart by their state object in the Completed handler.
        ''' </summary>
        Public Overloads Sub GetMySupportListJsonAsync(ByVal strs As String)
            Me.GetMySupportListJsonAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call and returns at once without waiting for the network. userState comes
        ''' back unchanged in the event arguments, so a caller with several calls in flight can
        ''' match each reply to its request.
        ''' </summary>
        Public Overloads Sub GetMySupportListJsonAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate is built only on the first asynchronous call and the same instance is
            ' reused for every later one on this proxy.
            If (Me.GetMySupportListJsonOperationCompleted Is Nothing) Then
                Me.GetMySupportListJsonOperationCompleted = AddressOf Me.OnGetMySupportListJsonOperationCompleted
            End If
            ' InvokeAsync serializes the same one-element array as the blocking path. On
            ' completion it calls the delegate with an InvokeCompletedEventArgs, posted through
            ' the synchronization context captured at this call, so a UI-thread caller receives
            ' the event on its own thread.
            Me.InvokeAsync("GetMySupportListJson", New Object() {strs}, Me.GetMySupportListJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the finished call from InvokeAsync. arg is an InvokeCompletedEventArgs on this
        ''' path, which is why the direct CType is used without a type test.
        ''' </summary>
        Private Sub OnGetMySupportListJsonOperationCompleted(ByVal arg As Object)
            ' GetMySupportListJsonCompletedEvent is the hidden backing field VB creates for the
            ' event. It is Nothing while no handler is attached, and in that case the reply, the
            ' error and the cancellation flag are discarded without a trace.
            If (Not (Me.GetMySupportListJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed event
                ' arguments. When the call fails, Error holds the exception instead of it being
                ' thrown at whoever called the Async method.
                RaiseEvent GetMySupportListJsonCompleted(Me, New GetMySupportListJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding settings as the other operations; only the action URI and the wrapper
        ''' element name differ, and both come from SetMySupportStatus.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erpservice.example/SetMySupportStatus", RequestNamespace:="https://erpservice.example/", ResponseNamespace:="https://erpservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetMySupportStatus(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal myid As String, ByVal sts As String) As String
            ' Array order must mirror the parameter list, because element i is written under the
            ' i-th parameter's name. Swapping myid and sts here would still compile but send each
            ' value under the other's element. loginid is lowercase in this operation, so the
            ' element sent is loginid rather than the loginId used by the others.
            Dim results() As Object = Me.Invoke("SetMySupportStatus", New Object() {serIp, serDb, serUs, serPsw, loginid, branch, myid, sts})
            ' The service's String is returned as received; the client does no parsing or status
            ' check on it.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SetMySupportStatusAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal myid As String, ByVal sts As String)
            ' Passing Nothing as the ninth argument routes to the userState overload below.
            Me.SetMySupportStatusAsync(serIp, serDb, serUs, serPsw, loginid, branch, myid, sts, Nothing)
        End Sub
        
        Public Overloads Sub SetMySupportStatusAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal myid As String, ByVal sts As String, ByVal userState As Object)
            If (Me.SetMySupportStatusOperationCompleted Is Nothing) Then
                Me.SetMySupportStatusOperationCompleted = AddressOf Me.OnSetMySupportStatusOperationCompleted
            End If
            ' All eight strings are forwarded in the same order as in the blocking call, so both
            ' paths produce identical request bodies.
            Me.InvokeAsync("SetMySupportStatus", New Object() {serIp, serDb, serUs, serPsw, loginid, branch, myid, sts}, Me.SetMySupportStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetMySupportStatusOperationCompleted(ByVal arg As Object)
            ' Checks for subscribers before casting, so no event-args object is built when nobody
            ' is listening.
            If (Not (Me.SetMySupportStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The full Results array is handed over, not only the String at index 0.
                RaiseEvent SetMySupportStatusCompleted(Me, New SetMySupportStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-parameter operation with a String reply; its layout matches GetMySupportListJson,
        ''' but it returns text instead of a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erpservice.example/GetMyMessage", RequestNamespace:="https://erpservice.example/", ResponseNamespace:="https://erpservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMyMessage(ByVal sts As String) As String
            ' One-element array: sts is sent as the only child of the GetMyMessage wrapper
            ' element.
            Dim results() As Object = Me.Invoke("GetMyMessage", New Object() {sts})
            ' Explicit cast of the deserialized value to String. With Option Strict Off an
            ' implicit conversion would also compile, but the cast keeps the conversion visible.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetMyMessageAsync(ByVal sts As String)
            ' Nothing stands in for userState when the caller has no state to attach.
            Me.GetMyMessageAsync(sts, Nothing)
        End Sub
        
        Public Overloads Sub GetMyMessageAsync(ByVal sts As String, ByVal userState As Object)
            If (Me.GetMyMessageOperationCompleted Is Nothing) Then
                Me.GetMyMessageOperationCompleted = AddressOf Me.OnGetMyMessageOperationCompleted
            End If
            ' The delegate passed here is the field set just above rather than a fresh AddressOf,
            ' so event routing does not depend on how many times this method has run.
            Me.InvokeAsync("GetMyMessage", New Object() {sts}, Me.GetMyMessageOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMyMessageOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to GetMyMessageCompleted, the text reply is lost.
            If (Not (Me.GetMyMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Cancelled flag is passed through so a handler can tell a call stopped
                ' through the base class's cancellation from one that failed or succeeded.
                RaiseEvent GetMyMessageCompleted(Me, New GetMyMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameter shape and String reply as GetMyMessage; only the operation name sent to
        ''' the service differs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erpservice.example/GetAppShareMessage", RequestNamespace:="https://erpservice.example/", ResponseNamespace:="https://erpservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAppShareMessage(ByVal sts As String) As String
            ' The literal "GetAppShareMessage" selects both the metadata lookup and the wrapper
            ' element, so it must stay in step with the method name above.
            Dim results() As Object = Me.Invoke("GetAppShareMessage", New Object() {sts})
            ' Returns the deserialized String directly; an absent value comes back as Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetAppShareMessageAsync(ByVal sts As String)
            Me.GetAppShareMessageAsync(sts, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same sequence as the other Async overloads: ensure the callback exists, then queue the
        ''' call.
        ''' </summary>
        Public Overloads Sub GetAppShareMessageAsync(ByVal sts As String, ByVal userState As Object)
            ' A Nothing field means this proxy has not yet started a GetAppShareMessage call
            ' asynchronously.
            If (Me.GetAppShareMessageOperationCompleted Is Nothing) Then
                Me.GetAppShareMessageOperationCompleted = AddressOf Me.OnGetAppShareMessageOperationCompleted
            End If
            Me.InvokeAsync("GetAppShareMessage", New Object() {sts}, Me.GetAppShareMessageOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAppShareMessageOperationCompleted(ByVal arg As Object)
            ' The event's backing field is read at completion time, not when the call started, so
            ' a handler attached after starting but before the reply still receives it.
            If (Not (Me.GetAppShareMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event sender is this proxy instance, letting one handler serve several
                ' proxies.
                RaiseEvent GetAppShareMessageCompleted(Me, New GetAppShareMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SoapHeaderAttribute names the User1Value member of this proxy. Before sending, the value
        ''' held in that member is written into the SOAP Header, making this the only operation here
        ''' whose request carries a header. Set User1Value before calling either the blocking or the
        ''' Async form.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erpservice.example/MyPrintSetups", RequestNamespace:="https://erpservice.example/", ResponseNamespace:="https://erpservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MyPrintSetups(ByVal myjson As String) As String
            ' myjson travels as an ordinary XML string element; the proxy neither inspects nor
            ' validates its contents.
            Dim results() As Object = Me.Invoke("MyPrintSetups", New Object() {myjson})
            ' The reply is a String; any structure inside it is left for the caller to interpret.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MyPrintSetupsAsync(ByVal myjson As String)
            ' Delegates to the two-argument overload with no user state.
            Me.MyPrintSetupsAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub MyPrintSetupsAsync(ByVal myjson As String, ByVal userState As Object)
            ' The header from User1Value is attached on this asynchronous path as well, because
            ' InvokeAsync reads the same method attributes as Invoke.
            If (Me.MyPrintSetupsOperationCompleted Is Nothing) Then
                Me.MyPrintSetupsOperationCompleted = AddressOf Me.OnMyPrintSetupsOperationCompleted
            End If
            ' The header value is read when the request is built, so changing User1Value after
            ' this line does not alter a call already queued.
            Me.InvokeAsync("MyPrintSetups", New Object() {myjson}, Me.MyPrintSetupsOperationCompleted, userState)
        End Sub
        
        Private Sub OnMyPrintSetupsOperationCompleted(ByVal arg As Object)
            ' An unsubscribed MyPrintSetupsCompleted event means the outcome, including any
            ' SoapException in Error, is silently dropped.
            If (Not (Me.MyPrintSetupsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, when set, carries whatever went wrong in sending or in the service's
                ' response.
                RaiseEvent MyPrintSetupsCompleted(Me, New MyPrintSetupsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Seven-string operation with a String reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erpservice.example/logSManSet", RequestNamespace:="https://erpservice.example/", ResponseNamespace:="https://erpservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function logSManSet(ByVal loginId As String, ByVal mobileno As String, ByVal smanid As String, ByVal sname As String, ByVal scity As String, ByVal mylat As String, ByVal mylong As String) As String
            ' Positions are loginId 0, mobileno 1, smanid 2, sname 3, scity 4, mylat 5, mylong 6.
            ' mylat and mylong are sent as text, and nothing here converts or formats them as
            ' numbers.
            Dim results() As Object = Me.Invoke("logSManSet", New Object() {loginId, mobileno, smanid, sname, scity, mylat, mylong})
            ' The returned String is passed through untouched.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub logSManSetAsync(ByVal loginId As String, ByVal mobileno As String, ByVal smanid As String, ByVal sname As String, ByVal scity As String, ByVal mylat As String, ByVal mylong As String)
            ' Eight-argument call into the userState overload, with Nothing as the last argument.
            Me.logSManSetAsync(loginId, mobileno, smanid, sname, scity, mylat, mylong, Nothing)
        End Sub
        
        Public Overloads Sub logSManSetAsync(ByVal loginId As String, ByVal mobileno As String, ByVal smanid As String, ByVal sname As String, ByVal scity As String, ByVal mylat As String, ByVal mylong As String, ByVal userState As Object)
            If (Me.logSManSetOperationCompleted Is Nothing) Then
                ' The handler is bound once per proxy and reused for every later logSManSet call.
                Me.logSManSetOperationCompleted = AddressOf Me.OnlogSManSetOperationCompleted
            End If
            ' Same seven-element array as the blocking call; reordering it without reordering the
            ' parameters would break the element-name mapping.
            Me.InvokeAsync("logSManSet", New Object() {loginId, mobileno, smanid, sname, scity, mylat, mylong}, Me.logSManSetOperationCompleted, userState)
        End Sub
        
        Private Sub OnlogSManSetOperationCompleted(ByVal arg As Object)
            ' Raising is skipped when logSManSetCompleted has no handler.
            If (Not (Me.logSManSetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent logSManSetCompleted(Me, New logSManSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four-string query that returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erpservice.example/logSManGet", RequestNamespace:="https://erpservice.example/", ResponseNamespace:="https://erpservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function logSManGet(ByVal loginId As String, ByVal mobileno As String, ByVal smanid As String, ByVal edate As String) As System.Data.DataSet
            ' loginId, mobileno and smanid take the same first three positions as in logSManSet,
            ' with edate fourth. edate is a plain string, so no date conversion happens on the
            ' client.
            Dim results() As Object = Me.Invoke("logSManGet", New Object() {loginId, mobileno, smanid, edate})
            ' The deserialized DataSet is returned as is; an empty result is whatever tables the
            ' service sent, possibly none.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub logSManGetAsync(ByVal loginId As String, ByVal mobileno As String, ByVal smanid As String, ByVal edate As String)
            ' Nothing is supplied as userState to reach the full overload.
            Me.logSManGetAsync(loginId, mobileno, smanid, edate, Nothing)
        End Sub
        
        Public Overloads Sub logSManGetAsync(ByVal loginId As String, ByVal mobileno As String, ByVal smanid As String, ByVal edate As String, ByVal userState As Object)
            If (Me.logSManGetOperationCompleted Is Nothing) Then
                Me.logSManGetOperationCompleted = AddressOf Me.OnlogSManGetOperationCompleted
            End If
            ' Queues the four values in the same order as the blocking call.
            Me.InvokeAsync("logSManGet", New Object() {loginId, mobileno, smanid, edate}, Me.logSManGetOperationCompleted, userState)
        End Sub
        
        Private Sub OnlogSManGetOperationCompleted(ByVal arg As Object)
            ' The check prevents building event arguments no handler would ever see.
            If (Not (Me.logSManGetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results still holds the DataSet at index 0 inside the array passed along.
                RaiseEvent logSManGetCompleted(Me, New logSManGetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes six strings named info1 to info6; in a wrapped body they are sent as elements with
        ''' exactly those names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erpservice.example/loginSalesMan", RequestNamespace:="https://erpservice.example/", ResponseNamespace:="https://erpservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function loginSalesMan(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String) As System.Data.DataSet
            ' Each infoN lands at index N-1; info1 is at 0 and info6 at 5.
            Dim results() As Object = Me.Invoke("loginSalesMan", New Object() {info1, info2, info3, info4, info5, info6})
            ' The reply is a DataSet, and this method adds no success check, so the caller reads
            ' the outcome from its tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub loginSalesManAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String)
            ' Thin wrapper supplying Nothing as the seventh argument.
            Me.loginSalesManAsync(info1, info2, info3, info4, info5, info6, Nothing)
        End Sub
        
        Public Overloads Sub loginSalesManAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String, ByVal userState As Object)
            ' A Nothing field means the first asynchronous loginSalesMan call on this proxy has
            ' not happened yet.
            If (Me.loginSalesManOperationCompleted Is Nothing) Then
                Me.loginSalesManOperationCompleted = AddressOf Me.OnloginSalesManOperationCompleted
            End If
            ' Six values are queued, and the call returns before any reply arrives.
            Me.InvokeAsync("loginSalesMan", New Object() {info1, info2, info3, info4, info5, info6}, Me.loginSalesManOperationCompleted, userState)
        End Sub
        
        Private Sub OnloginSalesManOperationCompleted(ByVal arg As Object)
            ' If no code subscribes to loginSalesManCompleted, the DataSet and any error are
            ' thrown away.
            If (Not (Me.loginSalesManCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event arguments get the raw Results array plus the error, cancellation
                ' and state details.
                RaiseEvent loginSalesManCompleted(Me, New loginSalesManCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same six-string signature and DataSet reply as loginSalesMan, but sent to the
        ''' loginCustomer operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erpservice.example/loginCustomer", RequestNamespace:="https://erpservice.example/", ResponseNamespace:="https://erpservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function loginCustomer(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String) As System.Data.DataSet
            ' The operation name string and the info1 to info6 array together form the request;
            ' both must agree with the signature above.
            Dim results() As Object = Me.Invoke("loginCustomer", New Object() {info1, info2, info3, info4, info5, info6})
            ' Casts index 0 to DataSet; no other elements exist because there are no ByRef
            ' parameters.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub loginCustomerAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String)
            ' Supplies Nothing for userState.
            Me.loginCustomerAsync(info1, info2, info3, info4, info5, info6, Nothing)
        End Sub
        
        Public Overloads Sub loginCustomerAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String, ByVal userState As Object)
            ' The delegate is bound once, on the first call, and kept afterwards.
            If (Me.loginCustomerOperationCompleted Is Nothing) Then
                Me.loginCustomerOperationCompleted = AddressOf Me.OnloginCustomerOperationCompleted
            End If
            ' The completion callback and user state go to the base class alongside the six
            ' arguments.
            Me.InvokeAsync("loginCustomer", New Object() {info1, info2, info3, info4, info5, info6}, Me.loginCustomerOperationCompleted, userState)
        End Sub
        
        Private Sub OnloginCustomerOperationCompleted(ByVal arg As Object)
            ' Reads the event's backing field to see whether any handler is attached.
            If (Not (Me.loginCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards all four completion details to subscribers of loginCustomerCompleted.
                RaiseEvent loginCustomerCompleted(Me, New loginCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same six-string signature as loginCustomer; the two differ only in operation name, so a
        ''' call sent to the wrong one would not be caught by the compiler.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erpservice.example/loginCustomer_OnlyLedger", RequestNamespace:="https://erpservice.example/", ResponseNamespace:="https://erpservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function loginCustomer_OnlyLedger(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String) As System.Data.DataSet
            ' "loginCustomer_OnlyLedger" must match the method name, including the underscore, for
            ' Invoke to find the attributes above.
            Dim results() As Object = Me.Invoke("loginCustomer_OnlyLedger", New Object() {info1, info2, info3, info4, info5, info6})
            ' Returns the DataSet from index 0 of the reply.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub loginCustomer_OnlyLedgerAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String)
            ' Adds Nothing as the user state and forwards.
            Me.loginCustomer_OnlyLedgerAsync(info1, info2, info3, info4, info5, info6, Nothing)
        End Sub
        
        Public Overloads Sub loginCustomer_OnlyLedgerAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String, ByVal userState As Object)
            If (Me.loginCustomer_OnlyLedgerOperationCompleted Is Nothing) Then
                Me.loginCustomer_OnlyLedgerOperationCompleted = AddressOf Me.OnloginCustomer_OnlyLedgerOperationCompleted
            End If
            ' Queues the six info values under the loginCustomer_OnlyLedger action.
            Me.InvokeAsync("loginCustomer_OnlyLedger", New Object() {info1, info2, info3, info4, info5, info6}, Me.loginCustomer_OnlyLedgerOperationCompleted, userState)
        End Sub
        
        Private Sub OnloginCustomer_OnlyLedgerOperationCompleted(ByVal arg As Object)
            ' Skips raising when no one listens to loginCustomer_OnlyLedgerCompleted.
            If (Not (Me.loginCustomer_OnlyLedgerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent loginCustomer_OnlyLedgerCompleted(Me, New loginCustomer_OnlyLedgerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One of six operations whose first six parameters are serIp, serDb, serUs, serPsw, a
        ''' login id and branch, in that order; this one adds custCode and accType.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erpservice.example/GetLedgersOrder", RequestNamespace:="https://erpservice.example/", ResponseNamespace:="https://erpservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLedgersOrder(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custCode As String, ByVal accType As String) As System.Data.DataSet
            ' custCode is at index 6 and accType at index 7, after the six shared leading values.
            Dim results() As Object = Me.Invoke("GetLedgersOrder", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custCode, accType})
            ' The DataSet reply is returned unchanged.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetLedgersOrderAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custCode As String, ByVal accType As String)
            ' Completes the argument list with Nothing for userState.
            Me.GetLedgersOrderAsync(serIp, serDb, serUs, serPsw, loginId, branch, custCode, accType, Nothing)
        End Sub
        
        Public Overloads Sub GetLedgersOrderAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custCode As String, ByVal accType As String, ByVal userState As Object)
            If (Me.GetLedgersOrderOperationCompleted Is Nothing) Then
                Me.GetLedgersOrderOperationCompleted = AddressOf Me.OnGetLedgersOrderOperationCompleted
            End If
            ' Eight values are queued together with the shared callback and the caller's state.
            Me.InvokeAsync("GetLedgersOrder", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custCode, accType}, Me.GetLedgersOrderOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLedgersOrderOperationCompleted(ByVal arg As Object)
            ' No event args are created unless GetLedgersOrderCompleted has a handler.
            If (Not (Me.GetLedgersOrderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLedgersOrderCompleted(Me, New GetLedgersOrderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Seven-string operation: the six shared leading values plus stock.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erpservice.example/GetItemsOrder", RequestNamespace:="https://erpservice.example/", ResponseNamespace:="https://erpservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsOrder(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal stock As String) As System.Data.DataSet
            ' stock is the only value beyond the shared six, at index 6.
            Dim results() As Object = Me.Invoke("GetItemsOrder", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, stock})
            ' Casts the single returned value to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetItemsOrderAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal stock As String)
            ' Passes Nothing as userState.
            Me.GetItemsOrderAsync(serIp, serDb, serUs, serPsw, loginId, branch, stock, Nothing)
        End Sub
        
        Public Overloads Sub GetItemsOrderAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal stock As String, ByVal userState As Object)
            If (Me.GetItemsOrderOperationCompleted Is Nothing) Then
                Me.GetItemsOrderOperationCompleted = AddressOf Me.OnGetItemsOrderOperationCompleted
            End If
            ' Same array as the blocking form, sent under the GetItemsOrder action.
            Me.InvokeAsync("GetItemsOrder", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, stock}, Me.GetItemsOrderOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemsOrderOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the completion is dropped.
            If (Not (Me.GetItemsOrderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemsOrderCompleted(Me, New GetItemsOrderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Extends GetItemsOrder's parameters with code, for eight strings in total.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erpservice.example/GetItemsBatch", RequestNamespace:="https://erpservice.example/", ResponseNamespace:="https://erpservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsBatch(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal stock As String, ByVal code As String) As System.Data.DataSet
            ' code follows stock, at index 7.
            Dim results() As Object = Me.Invoke("GetItemsBatch", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, stock, code})
            ' DataSet reply at index 0.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetItemsBatchAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal stock As String, ByVal code As String)
            ' Nothing stands in for userState.
            Me.GetItemsBatchAsync(serIp, serDb, serUs, serPsw, loginId, branch, stock, code, Nothing)
        End Sub
        
        Public Overloads Sub GetItemsBatchAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal stock As String, ByVal code As String, ByVal userState As Object)
            If (Me.GetItemsBatchOperationCompleted Is Nothing) Then
                Me.GetItemsBatchOperationCompleted = AddressOf Me.OnGetItemsBatchOperationCompleted
            End If
            ' Eight strings plus callback and state go to InvokeAsync.
            Me.InvokeAsync("GetItemsBatch", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, stock, code}, Me.GetItemsBatchOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemsBatchOperationCompleted(ByVal arg As Object)
            ' Raises GetItemsBatchCompleted only when a handler exists.
            If (Not (Me.GetItemsBatchCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemsBatchCompleted(Me, New GetItemsBatchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Eleven-string operation: the shared six, then custId, code, sph, cyl and addd.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erpservice.example/GetItems_Rate", RequestNamespace:="https://erpservice.example/", ResponseNamespace:="https://erpservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItems_Rate(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal code As String, ByVal sph As String, ByVal cyl As String, ByVal addd As String) As System.Data.DataSet
            ' Positions after the shared six are custId 6, code 7, sph 8, cyl 9 and addd 10. All
            ' of them are strings, so any number formatting is fixed by the caller.
            Dim results() As Object = Me.Invoke("GetItems_Rate", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, code, sph, cyl, addd})
            ' Returns the DataSet at index 0.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetItems_RateAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal code As String, ByVal sph As String, ByVal cyl As String, ByVal addd As String)
            ' Twelfth argument Nothing selects the userState overload.
            Me.GetItems_RateAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, code, sph, cyl, addd, Nothing)
        End Sub
        
        Public Overloads Sub GetItems_RateAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal code As String, ByVal sph As String, ByVal cyl As String, ByVal addd As String, ByVal userState As Object)
            If (Me.GetItems_RateOperationCompleted Is Nothing) Then
                Me.GetItems_RateOperationCompleted = AddressOf Me.OnGetItems_RateOperationCompleted
            End If
            ' Queues the same eleven-element array as the blocking method.
            Me.InvokeAsync("GetItems_Rate", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, code, sph, cyl, addd}, Me.GetItems_RateOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItems_RateOperationCompleted(ByVal arg As Object)
            ' No GetItems_RateCompleted handler means the result is discarded.
            If (Not (Me.GetItems_RateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItems_RateCompleted(Me, New GetItems_RateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Largest request here, with twenty-seven strings and a String reply. After the shared six
        ''' come custId, eDate, orderNo, patName, patMobile and Remark, then two mirrored groups of
        ''' seven (Code, Dia, Sph, Cyl, Axis, Add, Qty) for the r and l prefixes, and finally fCode.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erpservice.example/UpdateMainFile", RequestNamespace:="https://erpservice.example/", ResponseNamespace:="https://erpservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateMainFile(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal patName As String, ByVal patMobile As String, ByVal Remark As String, ByVal rCode As String, ByVal rDia As String, ByVal rSph As String, ByVal rCyl As String, ByVal rAxis As String, ByVal rAdd As String, ByVal rQty As String, ByVal lCode As String, ByVal lDia As String, ByVal lSph As String, ByVal lCyl As String, ByVal lAxis As String, ByVal lAdd As String, ByVal lQty As String, ByVal fCode As String) As String
            ' Index map: custId 6 to Remark 11, rCode 12 to rQty 18, lCode 19 to lQty 25, fCode
            ' 26. Each l field sits exactly seven places after its r twin, for example rSph 14 and
            ' lSph 21, so adding a field to one group shifts every later index.
            Dim results() As Object = Me.Invoke("UpdateMainFile", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, patName, patMobile, Remark, rCode, rDia, rSph, rCyl, rAxis, rAdd, rQty, lCode, lDia, lSph, lCyl, lAxis, lAdd, lQty, fCode})
            ' The service's String answer is returned without interpretation.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdateMainFileAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal patName As String, ByVal patMobile As String, ByVal Remark As String, ByVal rCode As String, ByVal rDia As String, ByVal rSph As String, ByVal rCyl As String, ByVal rAxis As String, ByVal rAdd As String, ByVal rQty As String, ByVal lCode As String, ByVal lDia As String, ByVal lSph As String, ByVal lCyl As String, ByVal lAxis As String, ByVal lAdd As String, ByVal lQty As String, ByVal fCode As String)
            ' Forwards all twenty-seven values and appends Nothing as the twenty-eighth argument,
            ' userState.
            Me.UpdateMainFileAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, patName, patMobile, Remark, rCode, rDia, rSph, rCyl, rAxis, rAdd, rQty, lCode, lDia, lSph, lCyl, lAxis, lAdd, lQty, fCode, Nothing)
        End Sub
        
        Public Overloads Sub UpdateMainFileAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal patName As String, ByVal patMobile As String, ByVal Remark As String, ByVal rCode As String, ByVal rDia As String, ByVal rSph As String, ByVal rCyl As String, ByVal rAxis As String, ByVal rAdd As String, ByVal rQty As String, ByVal lCode As String, ByVal lDia As String, ByVal lSph As String, ByVal lCyl As String, ByVal lAxis As String, ByVal lAdd As String, ByVal lQty As String, ByVal fCode As String, ByVal userState As Object)
            If (Me.UpdateMainFileOperationCompleted Is Nothing) Then
                Me.UpdateMainFileOperationCompleted = AddressOf Me.OnUpdateMainFileOperationCompleted
            End If
            ' The asynchronous array must match the blocking one element for element, since both
            ' are written against the same parameter names.
            Me.InvokeAsync("UpdateMainFile", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, patName, patMobile, Remark, rCode, rDia, rSph, rCyl, rAxis, rAdd, rQty, lCode, lDia, lSph, lCyl, lAxis, lAdd, lQty, fCode}, Me.UpdateMainFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateMainFileOperationCompleted(ByVal arg As Object)
            ' Raising is skipped when UpdateMainFileCompleted has no subscriber, so the String
            ' reply and any error are lost.
            If (Not (Me.UpdateMainFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the Results array, the error, the cancellation flag and the
                ' user state from this last operation.
                RaiseEvent UpdateMainFileCompleted(Me, New UpdateMainFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
