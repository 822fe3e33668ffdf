' Client-side SOAP calls for fifteen remote operations, each offered as a blocking function and as
' an event-based asynchronous call. Every blocking function packs its arguments, in parameter
' order, into an object array, passes it with the operation's own name to the inherited Invoke,
' and casts the first returned value to DataSet or String. Both Async overloads end in one worker
' that creates and caches a SendOrPostCallback in the operation's private field on first use, then
' starts InvokeAsync. When the call finishes, the matching private On...OperationCompleted handler
' repackages the outcome and raises the public ...Completed event, but only if a handler is
' attached. Six operations send the same leading six arguments, serIp through branch, in the same
' order.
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
        ''' One cached completion delegate per operation, each Nothing until the first Async call of
        ''' its own operation fills it. The delegate is then reused, so later calls still reach the
        ''' same private handler. Each field is read and written only inside its own operation's
        ''' Async overload.
        ''' </summary>
        Private GetMySupportListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMySupportListJsonOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetMySupportStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMyMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAppShareMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by MyPrintSetupsAsync, the only operation in this class whose method also carries
        ''' a SOAP header attribute.
        ''' </summary>
        Private MyPrintSetupsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private logSManSetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private logSManGetOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The login delegates at this line and the next two are kept apart, so each completion
        ''' reaches only its own event even though the three operations share one parameter list.
        ''' </summary>
        Private loginSalesManOperationCompleted As System.Threading.SendOrPostCallback
        
        Private loginCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private loginCustomer_OnlyLedgerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLedgersOrderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetItemsOrderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetItemsBatchOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetItems_RateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Marks GetMySupportList as a document/literal SOAP operation. Wrapped style puts the
        ''' seven parameters as child elements of a request element named after the operation, in
        ''' the shared request namespace, and the reply is read from an element in the same
        ''' namespace. The first attribute argument is the SOAP action sent with the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-api.example/v1/GetMySupportList", RequestNamespace:="https://erp-api.example/v1/", ResponseNamespace:="https://erp-api.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMySupportList(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String) As System.Data.DataSet
            ' Invoke looks up this method by the name given, reads its attributes to build the
            ' envelope, and blocks until the reply arrives or the call fails. The array must keep
            ' the declared parameter order: serIp goes to index 0 and mobfrom to index 6. A SOAP
            ' fault returned by the service surfaces as an exception here.
            Dim results() As Object = Me.Invoke("GetMySupportList", New Object() {serIp, serDb, serUs, serPsw, loginid, branch, mobfrom})
            ' Index 0 of results holds the operation's return value. With no out parameters, it is
            ' the only element used here.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so handlers of GetMySupportListCompleted cannot tell this
        ''' call apart from other calls started the same way.
        ''' </summary>
        Public Overloads Sub GetMySupportListAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String)
            Me.GetMySupportListAsync(serIp, serDb, serUs, serPsw, loginid, branch, mobfrom, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once without waiting for the reply. The same userState object comes back on
        ''' the completion event, so callers can match results to requests. It is also the token
        ''' that the inherited CancelAsync takes to cancel this call.
        ''' </summary>
        Public Overloads Sub GetMySupportListAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String, ByVal userState As Object)
            ' Lazy creation keeps a single delegate instance for every GetMySupportList async call
            ' on this proxy.
            If (Me.GetMySupportListOperationCompleted Is Nothing) Then
                Me.GetMySupportListOperationCompleted = AddressOf Me.OnGetMySupportListOperationCompleted
            End If
            ' InvokeAsync sends the request in the background and later invokes the cached
            ' callback. A transport or SOAP failure is not thrown here; it is delivered in the
            ' completion arguments.
            Me.InvokeAsync("GetMySupportList", New Object() {serIp, serDb, serUs, serPsw, loginid, branch, mobfrom}, Me.GetMySupportListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when an asynchronous GetMySupportList call ends, whether it succeeded, failed or
        ''' was cancelled. arg is always the InvokeCompletedEventArgs built by the base class.
        ''' </summary>
        Private Sub OnGetMySupportListOperationCompleted(ByVal arg As Object)
            ' GetMySupportListCompletedEvent is the hidden delegate field that Visual Basic
            ' creates for the GetMySupportListCompleted event. When it is Nothing, no handler is
            ' attached, so the reply is dropped without any event args being built.
            If (Not (Me.GetMySupportListCompletedEvent) Is Nothing) Then
                ' The cast succeeds only because this handler is invoked solely through the
                ' InvokeAsync call of this operation.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are handed on unchanged. Whatever
                ' failure or cancellation the base class recorded therefore reaches the subscriber
                ' through the new event args.
                RaiseEvent GetMySupportListCompleted(Me, New GetMySupportListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding as the other operations. The difference is that this operation takes one
        ''' string, strs, instead of a list of separate fields.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-api.example/v1/GetMySupportListJson", RequestNamespace:="https://erp-api.example/v1/", ResponseNamespace:="https://erp-api.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMySupportListJson(ByVal strs As String) As System.Data.DataSet
            ' A one-element argument array; strs is sent as the sole child of the request element.
            Dim results() As Object = Me.Invoke("GetMySupportListJson", New Object() {strs})
            ' The reply is read as a DataSet, as in GetMySupportList, even though only one string
            ' was sent.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Shorthand that forwards Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetMySupportListJsonAsync(ByVal strs As String)
            Me.GetMySupportListJsonAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetMySupportListJsonAsync(ByVal strs As String, ByVal userState As Object)
            ' First use of GetMySupportListJsonAsync creates the delegate; every later call reuses
            ' it.
            If (Me.GetMySupportListJsonOperationCompleted Is Nothing) Then
                Me.GetMySupportListJsonOperationCompleted = AddressOf Me.OnGetMySupportListJsonOperationCompleted
            End If
            ' Only strs travels in the request. userState stays on the client side and returns in
            ' the completion arguments.
            Me.InvokeAsync("GetMySupportListJson", New Object() {strs}, Me.GetMySupportListJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMySupportListJsonOperationCompleted(ByVal arg As Object)
            ' Skips event construction entirely when no one subscribes to
            ' GetMySupportListJsonCompleted.
            If (Not (Me.GetMySupportListJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMySupportListJsonCompleted(Me, New GetMySupportListJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A write-style operation that answers with a String rather than a DataSet. Its first six
        ''' parameters match GetMySupportList, and myid and sts follow them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-api.example/v1/SetMySupportStatus", RequestNamespace:="https://erp-api.example/v1/", ResponseNamespace:="https://erp-api.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetMySupportStatus(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal myid As String, ByVal sts As String) As String
            ' Eight arguments in declared order: index 6 is myid and index 7 is sts. Swapping
            ' those two would send each value under the other element name's position.
            Dim results() As Object = Me.Invoke("SetMySupportStatus", New Object() {serIp, serDb, serUs, serPsw, loginid, branch, myid, sts})
            ' CType to String. A reply element with no value gives Nothing, not an empty string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SetMySupportStatusAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal myid As String, ByVal sts As String)
            ' Forwards to the full overload with no userState.
            Me.SetMySupportStatusAsync(serIp, serDb, serUs, serPsw, loginid, branch, myid, sts, Nothing)
        End Sub
        
        ''' <summary>
        ''' Two overlapping calls can be told apart only by giving each a distinct userState.
        ''' </summary>
        Public Overloads Sub SetMySupportStatusAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal myid As String, ByVal sts As String, ByVal userState As Object)
            If (Me.SetMySupportStatusOperationCompleted Is Nothing) Then
                Me.SetMySupportStatusOperationCompleted = AddressOf Me.OnSetMySupportStatusOperationCompleted
            End If
            ' Reuses the cached delegate, so the completion always lands in
            ' OnSetMySupportStatusOperationCompleted.
            Me.InvokeAsync("SetMySupportStatus", New Object() {serIp, serDb, serUs, serPsw, loginid, branch, myid, sts}, Me.SetMySupportStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetMySupportStatusOperationCompleted(ByVal arg As Object)
            ' Nothing is raised if SetMySupportStatusCompleted has no handler.
            If (Not (Me.SetMySupportStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The String result stays inside invokeArgs.Results; the event args wrap that
                ' array unchanged.
                RaiseEvent SetMySupportStatusCompleted(Me, New SetMySupportStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single string, sts, and returns a String. It has the same shape as
        ''' GetAppShareMessage below; only the operation name and SOAP action differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-api.example/v1/GetMyMessage", RequestNamespace:="https://erp-api.example/v1/", ResponseNamespace:="https://erp-api.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMyMessage(ByVal sts As String) As String
            ' The name passed to Invoke must match this method's name exactly, because Invoke
            ' locates the method's SOAP attributes by that name.
            Dim results() As Object = Me.Invoke("GetMyMessage", New Object() {sts})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience form with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetMyMessageAsync(ByVal sts As String)
            Me.GetMyMessageAsync(sts, Nothing)
        End Sub
        
        Public Overloads Sub GetMyMessageAsync(ByVal sts As String, ByVal userState As Object)
            ' Delegate creation happens once per proxy instance for this operation.
            If (Me.GetMyMessageOperationCompleted Is Nothing) Then
                Me.GetMyMessageOperationCompleted = AddressOf Me.OnGetMyMessageOperationCompleted
            End If
            ' The one-element array sends sts as the only request parameter.
            Me.InvokeAsync("GetMyMessage", New Object() {sts}, Me.GetMyMessageOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMyMessageOperationCompleted(ByVal arg As Object)
            ' Skips the event when GetMyMessageCompleted has no subscribers.
            If (Not (Me.GetMyMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMyMessageCompleted(Me, New GetMyMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same signature as GetMyMessage. The operation name in the attribute and in the Invoke
        ''' call is what routes the request to a different remote operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-api.example/v1/GetAppShareMessage", RequestNamespace:="https://erp-api.example/v1/", ResponseNamespace:="https://erp-api.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAppShareMessage(ByVal sts As String) As String
            ' Because the signatures match, copying this line with the wrong name string would
            ' silently call GetMyMessage instead.
            Dim results() As Object = Me.Invoke("GetAppShareMessage", New Object() {sts})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetAppShareMessageAsync(ByVal sts As String)
            Me.GetAppShareMessageAsync(sts, Nothing)
        End Sub
        
        Public Overloads Sub GetAppShareMessageAsync(ByVal sts As String, ByVal userState As Object)
            ' A separate cached delegate from GetMyMessage, so completions of the two similar
            ' calls reach their own events.
            If (Me.GetAppShareMessageOperationCompleted Is Nothing) Then
                Me.GetAppShareMessageOperationCompleted = AddressOf Me.OnGetAppShareMessageOperationCompleted
            End If
            ' Sends sts alone; the cached callback routes the completion to
            ' OnGetAppShareMessageOperationCompleted.
            Me.InvokeAsync("GetAppShareMessage", New Object() {sts}, Me.GetAppShareMessageOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAppShareMessageOperationCompleted(ByVal arg As Object)
            ' Unsubscribed completions are dropped here.
            If (Not (Me.GetAppShareMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAppShareMessageCompleted(Me, New GetAppShareMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAP header attribute names the class member User1Value. Whatever that member holds
        ''' at call time is serialized into the request's SOAP header. If it is Nothing, no header
        ''' is sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-api.example/v1/MyPrintSetups", RequestNamespace:="https://erp-api.example/v1/", ResponseNamespace:="https://erp-api.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MyPrintSetups(ByVal myjson As String) As String
            ' The header comes from instance state, not from the argument array, which carries
            ' only myjson. Changing User1Value between calls therefore changes what each later
            ' call sends.
            Dim results() As Object = Me.Invoke("MyPrintSetups", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with no userState; the header is still taken from User1Value when the call
        ''' starts.
        ''' </summary>
        Public Overloads Sub MyPrintSetupsAsync(ByVal myjson As String)
            Me.MyPrintSetupsAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' The asynchronous path reads the same User1Value member, so it must be set before this
        ''' overload runs.
        ''' </summary>
        Public Overloads Sub MyPrintSetupsAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.MyPrintSetupsOperationCompleted Is Nothing) Then
                Me.MyPrintSetupsOperationCompleted = AddressOf Me.OnMyPrintSetupsOperationCompleted
            End If
            ' Sends myjson as the single body parameter; the header travels alongside it.
            Me.InvokeAsync("MyPrintSetups", New Object() {myjson}, Me.MyPrintSetupsOperationCompleted, userState)
        End Sub
        
        Private Sub OnMyPrintSetupsOperationCompleted(ByVal arg As Object)
            ' Skips raising MyPrintSetupsCompleted when no handler is attached.
            If (Not (Me.MyPrintSetupsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MyPrintSetupsCompleted(Me, New MyPrintSetupsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Seven string parameters, led by loginId rather than by the serIp group used elsewhere.
        ''' mylat and mylong are sent as strings, so any number formatting is the caller's choice.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-api.example/v1/logSManSet", RequestNamespace:="https://erp-api.example/v1/", ResponseNamespace:="https://erp-api.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function logSManSet(ByVal loginId As String, ByVal mobileno As String, ByVal smanid As String, ByVal sname As String, ByVal scity As String, ByVal mylat As String, ByVal mylong As String) As String
            ' Argument order must follow the signature: index 0 loginId, index 5 mylat, index 6
            ' mylong. Swapping the last two would send each value under the other's element.
            Dim results() As Object = Me.Invoke("logSManSet", New Object() {loginId, mobileno, smanid, sname, scity, mylat, mylong})
            ' Returns the String reply, or Nothing if the response element carries no value.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards to the worker with Nothing as userState.
        ''' </summary>
        Public Overloads Sub logSManSetAsync(ByVal loginId As String, ByVal mobileno As String, ByVal smanid As String, ByVal sname As String, ByVal scity As String, ByVal mylat As String, ByVal mylong As String)
            Me.logSManSetAsync(loginId, mobileno, smanid, sname, scity, mylat, mylong, Nothing)
        End Sub
        
        Public Overloads Sub logSManSetAsync(ByVal loginId As String, ByVal mobileno As String, ByVal smanid As String, ByVal sname As String, ByVal scity As String, ByVal mylat As String, ByVal mylong As String, ByVal userState As Object)
            ' The first asynchronous logSManSet call creates the delegate; later calls reuse it.
            If (Me.logSManSetOperationCompleted Is Nothing) Then
                Me.logSManSetOperationCompleted = AddressOf Me.OnlogSManSetOperationCompleted
            End If
            ' The request starts in the background; failures arrive later in the completion
            ' arguments, not as exceptions here.
            Me.InvokeAsync("logSManSet", New Object() {loginId, mobileno, smanid, sname, scity, mylat, mylong}, Me.logSManSetOperationCompleted, userState)
        End Sub
        
        Private Sub OnlogSManSetOperationCompleted(ByVal arg As Object)
            ' No event args are built when logSManSetCompleted has no subscriber.
            If (Not (Me.logSManSetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent logSManSetCompleted(Me, New logSManSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four parameters, sharing loginId, mobileno and smanid with logSManSet and adding edate.
        ''' It returns a DataSet instead of a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-api.example/v1/logSManGet", RequestNamespace:="https://erp-api.example/v1/", ResponseNamespace:="https://erp-api.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function logSManGet(ByVal loginId As String, ByVal mobileno As String, ByVal smanid As String, ByVal edate As String) As System.Data.DataSet
            ' A four-element array: loginId, mobileno, smanid, edate.
            Dim results() As Object = Me.Invoke("logSManGet", New Object() {loginId, mobileno, smanid, edate})
            ' The reply is deserialized as a DataSet; a missing value gives Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Shorthand passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub logSManGetAsync(ByVal loginId As String, ByVal mobileno As String, ByVal smanid As String, ByVal edate As String)
            Me.logSManGetAsync(loginId, mobileno, smanid, edate, Nothing)
        End Sub
        
        Public Overloads Sub logSManGetAsync(ByVal loginId As String, ByVal mobileno As String, ByVal smanid As String, ByVal edate As String, ByVal userState As Object)
            ' The cached delegate is specific to logSManGet and is not shared with logSManSet.
            If (Me.logSManGetOperationCompleted Is Nothing) Then
                Me.logSManGetOperationCompleted = AddressOf Me.OnlogSManGetOperationCompleted
            End If
            ' Sends the four values positionally; edate goes as a plain string.
            Me.InvokeAsync("logSManGet", New Object() {loginId, mobileno, smanid, edate}, Me.logSManGetOperationCompleted, userState)
        End Sub
        
        Private Sub OnlogSManGetOperationCompleted(ByVal arg As Object)
            ' The event is raised only if logSManGetCompleted has handlers.
            If (Not (Me.logSManGetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent logSManGetCompleted(Me, New logSManGetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six generically named string parameters, info1 to info6. loginCustomer and
        ''' loginCustomer_OnlyLedger have exactly the same signature, so only the operation name
        ''' sets the three apart.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-api.example/v1/loginSalesMan", RequestNamespace:="https://erp-api.example/v1/", ResponseNamespace:="https://erp-api.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function loginSalesMan(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String) As System.Data.DataSet
            ' The values travel positionally as six elements. info1 lands at index 0 and info6 at
            ' index 5, and nothing here checks their contents.
            Dim results() As Object = Me.Invoke("loginSalesMan", New Object() {info1, info2, info3, info4, info5, info6})
            ' Returns the DataSet reply. The shape of its tables is set by the service, not by
            ' this proxy.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub loginSalesManAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String)
            Me.loginSalesManAsync(info1, info2, info3, info4, info5, info6, Nothing)
        End Sub
        
        Public Overloads Sub loginSalesManAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String, ByVal userState As Object)
            ' Separate delegate per login operation keeps completions from reaching the wrong
            ' event.
            If (Me.loginSalesManOperationCompleted Is Nothing) Then
                Me.loginSalesManOperationCompleted = AddressOf Me.OnloginSalesManOperationCompleted
            End If
            ' Starts the call without blocking; the outcome arrives through
            ' loginSalesManCompleted.
            Me.InvokeAsync("loginSalesMan", New Object() {info1, info2, info3, info4, info5, info6}, Me.loginSalesManOperationCompleted, userState)
        End Sub
        
        Private Sub OnloginSalesManOperationCompleted(ByVal arg As Object)
            ' Completion is discarded when loginSalesManCompleted has no subscriber.
            If (Not (Me.loginSalesManCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent loginSalesManCompleted(Me, New loginSalesManCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same six-string shape as loginSalesMan. Only the operation name and SOAP action differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-api.example/v1/loginCustomer", RequestNamespace:="https://erp-api.example/v1/", ResponseNamespace:="https://erp-api.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function loginCustomer(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String) As System.Data.DataSet
            ' Because the argument list matches the other two login operations, the name string is
            ' the only thing deciding which remote operation runs.
            Dim results() As Object = Me.Invoke("loginCustomer", New Object() {info1, info2, info3, info4, info5, info6})
            ' The DataSet reply is cast directly; a value of any other type would make the cast
            ' throw.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience form with no userState.
        ''' </summary>
        Public Overloads Sub loginCustomerAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String)
            Me.loginCustomerAsync(info1, info2, info3, info4, info5, info6, Nothing)
        End Sub
        
        Public Overloads Sub loginCustomerAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String, ByVal userState As Object)
            ' Lazily sets up the loginCustomer completion delegate.
            If (Me.loginCustomerOperationCompleted Is Nothing) Then
                Me.loginCustomerOperationCompleted = AddressOf Me.OnloginCustomerOperationCompleted
            End If
            ' Sends info1 to info6 in order.
            Me.InvokeAsync("loginCustomer", New Object() {info1, info2, info3, info4, info5, info6}, Me.loginCustomerOperationCompleted, userState)
        End Sub
        
        Private Sub OnloginCustomerOperationCompleted(ByVal arg As Object)
            ' Raises loginCustomerCompleted only when a handler is attached.
            If (Not (Me.loginCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent loginCustomerCompleted(Me, New loginCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Third operation with the same six string parameters. Both its name and its SOAP action
        ''' must stay in step with the string passed to Invoke below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-api.example/v1/loginCustomer_OnlyLedger", RequestNamespace:="https://erp-api.example/v1/", ResponseNamespace:="https://erp-api.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function loginCustomer_OnlyLedger(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String) As System.Data.DataSet
            ' The name string here must equal the method name, underscore included, or Invoke
            ' cannot find the method's SOAP attributes.
            Dim results() As Object = Me.Invoke("loginCustomer_OnlyLedger", New Object() {info1, info2, info3, info4, info5, info6})
            ' Returns the DataSet from index 0 of the results.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub loginCustomer_OnlyLedgerAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String)
            Me.loginCustomer_OnlyLedgerAsync(info1, info2, info3, info4, info5, info6, Nothing)
        End Sub
        
        Public Overloads Sub loginCustomer_OnlyLedgerAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String, ByVal userState As Object)
            ' Creates this operation's own delegate on first use.
            If (Me.loginCustomer_OnlyLedgerOperationCompleted Is Nothing) Then
                Me.loginCustomer_OnlyLedgerOperationCompleted = AddressOf Me.OnloginCustomer_OnlyLedgerOperationCompleted
            End If
            ' Same six positional values as the other login calls, sent to this operation.
            Me.InvokeAsync("loginCustomer_OnlyLedger", New Object() {info1, info2, info3, info4, info5, info6}, Me.loginCustomer_OnlyLedgerOperationCompleted, userState)
        End Sub
        
        Private Sub OnloginCustomer_OnlyLedgerOperationCompleted(ByVal arg As Object)
            ' Skips the event when no one subscribes to loginCustomer_OnlyLedgerCompleted.
            If (Not (Me.loginCustomer_OnlyLedgerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent loginCustomer_OnlyLedgerCompleted(Me, New loginCustomer_OnlyLedgerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the six shared leading parameters, then custCode and accType.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-api.example/v1/GetLedgersOrder", RequestNamespace:="https://erp-api.example/v1/", ResponseNamespace:="https://erp-api.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLedgersOrder(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custCode As String, ByVal accType As String) As System.Data.DataSet
            ' Eight elements: custCode at index 6 and accType at index 7. Both are strings, so any
            ' coding of the account type is left to the caller.
            Dim results() As Object = Me.Invoke("GetLedgersOrder", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custCode, accType})
            ' The DataSet reply is returned as is.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetLedgersOrderAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custCode As String, ByVal accType As String)
            Me.GetLedgersOrderAsync(serIp, serDb, serUs, serPsw, loginId, branch, custCode, accType, Nothing)
        End Sub
        
        Public Overloads Sub GetLedgersOrderAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custCode As String, ByVal accType As String, ByVal userState As Object)
            ' One delegate per proxy for GetLedgersOrder completions.
            If (Me.GetLedgersOrderOperationCompleted Is Nothing) Then
                Me.GetLedgersOrderOperationCompleted = AddressOf Me.OnGetLedgersOrderOperationCompleted
            End If
            ' Starts the eight-argument request in the background.
            Me.InvokeAsync("GetLedgersOrder", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custCode, accType}, Me.GetLedgersOrderOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLedgersOrderOperationCompleted(ByVal arg As Object)
            ' No event when GetLedgersOrderCompleted has no handler.
            If (Not (Me.GetLedgersOrderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLedgersOrderCompleted(Me, New GetLedgersOrderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the six shared leading parameters plus stock, for seven in all.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-api.example/v1/GetItemsOrder", RequestNamespace:="https://erp-api.example/v1/", ResponseNamespace:="https://erp-api.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsOrder(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal stock As String) As System.Data.DataSet
            ' Seven arguments with stock last at index 6. GetItemsBatch below sends the same list
            ' with code appended.
            Dim results() As Object = Me.Invoke("GetItemsOrder", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, stock})
            ' Casts index 0 to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Shorthand form with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetItemsOrderAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal stock As String)
            Me.GetItemsOrderAsync(serIp, serDb, serUs, serPsw, loginId, branch, stock, Nothing)
        End Sub
        
        Public Overloads Sub GetItemsOrderAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal stock As String, ByVal userState As Object)
            ' Creates the GetItemsOrder delegate on the first asynchronous call.
            If (Me.GetItemsOrderOperationCompleted Is Nothing) Then
                Me.GetItemsOrderOperationCompleted = AddressOf Me.OnGetItemsOrderOperationCompleted
            End If
            ' Sends the seven values in signature order.
            Me.InvokeAsync("GetItemsOrder", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, stock}, Me.GetItemsOrderOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemsOrderOperationCompleted(ByVal arg As Object)
            ' Skips raising when GetItemsOrderCompleted is unsubscribed.
            If (Not (Me.GetItemsOrderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemsOrderCompleted(Me, New GetItemsOrderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same leading seven parameters as GetItemsOrder, with code added as the eighth.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-api.example/v1/GetItemsBatch", RequestNamespace:="https://erp-api.example/v1/", ResponseNamespace:="https://erp-api.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsBatch(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal stock As String, ByVal code As String) As System.Data.DataSet
            ' code sits at index 7. Leaving it out would shorten the array to GetItemsOrder's
            ' layout and no longer match this method's eight parameters.
            Dim results() As Object = Me.Invoke("GetItemsBatch", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, stock, code})
            ' Returns the DataSet from the first result slot.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetItemsBatchAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal stock As String, ByVal code As String)
            Me.GetItemsBatchAsync(serIp, serDb, serUs, serPsw, loginId, branch, stock, code, Nothing)
        End Sub
        
        Public Overloads Sub GetItemsBatchAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal stock As String, ByVal code As String, ByVal userState As Object)
            ' Lazily creates the GetItemsBatch completion delegate.
            If (Me.GetItemsBatchOperationCompleted Is Nothing) Then
                Me.GetItemsBatchOperationCompleted = AddressOf Me.OnGetItemsBatchOperationCompleted
            End If
            ' Background call with eight positional values.
            Me.InvokeAsync("GetItemsBatch", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, stock, code}, Me.GetItemsBatchOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemsBatchOperationCompleted(ByVal arg As Object)
            ' Raises GetItemsBatchCompleted only when handlers exist.
            If (Not (Me.GetItemsBatchCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemsBatchCompleted(Me, New GetItemsBatchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The widest call here, with eleven strings. After the shared six come custId and code,
        ''' then sph, cyl and addd, all passed as text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-api.example/v1/GetItems_Rate", RequestNamespace:="https://erp-api.example/v1/", ResponseNamespace:="https://erp-api.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItems_Rate(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal code As String, ByVal sph As String, ByVal cyl As String, ByVal addd As String) As System.Data.DataSet
            ' The eleven-element order is fixed by the signature: custId is index 6, code index 7,
            ' sph index 8, cyl index 9 and addd index 10. For example, a caller's sph value of
            ' "-1.25" is sent unchanged as the ninth element.
            Dim results() As Object = Me.Invoke("GetItems_Rate", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, code, sph, cyl, addd})
            ' The DataSet reply is returned uncast beyond DataSet; the meaning of its tables is
            ' set by the service.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards the eleven values with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetItems_RateAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal code As String, ByVal sph As String, ByVal cyl As String, ByVal addd As String)
            Me.GetItems_RateAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, code, sph, cyl, addd, Nothing)
        End Sub
        
        ''' <summary>
        ''' Example: a first call with userState "rowA" finds GetItems_RateOperationCompleted still
        ''' Nothing, creates the delegate and starts the call. When it completes, the handler below
        ''' receives UserState "rowA" and passes it into the event args.
        ''' </summary>
        Public Overloads Sub GetItems_RateAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal code As String, ByVal sph As String, ByVal cyl As String, ByVal addd As String, ByVal userState As Object)
            ' Only the first asynchronous call creates the delegate; later calls skip this branch.
            If (Me.GetItems_RateOperationCompleted Is Nothing) Then
                Me.GetItems_RateOperationCompleted = AddressOf Me.OnGetItems_RateOperationCompleted
            End If
            ' The request runs in the background, and every argument keeps the same position as in
            ' the blocking GetItems_Rate.
            Me.InvokeAsync("GetItems_Rate", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, code, sph, cyl, addd}, Me.GetItems_RateOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItems_RateOperationCompleted(ByVal arg As Object)
            ' When GetItems_RateCompleted has no handlers, the finished call's results are not
            ' passed on anywhere.
            If (Not (Me.GetItems_RateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results, Error, Cancelled and UserState through unchanged, so subscribers
                ' see any failure or cancellation of the eleven-argument request.
                RaiseEvent GetItems_RateCompleted(Me, New GetItems_RateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
