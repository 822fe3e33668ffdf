' Turns operations of a SOAP web service into plain method calls on top of the
' SoapHttpClientProtocol base class. Most operations follow one pattern. A synchronous function
' calls Invoke and casts the first result element. One or two Async overloads lead to a version
' that takes userState. A private handler turns the raw InvokeCompletedEventArgs into a typed
' Completed event. Async results reach callers only through that event, so a handler must be
' attached before the Async call is made. The operation name passed as a string must match a
' method carrying the SOAP attribute, because the base class reads the request metadata from that
' method.
Namespace myWebService

    Partial Public Class appLoginSer1
        Inherits Global.System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Returns at once without waiting for the server; the outcome of RemoveAppUser arrives
        ''' later through the RemoveAppUserCompleted event. userState comes back unchanged as
        ''' UserState in the event args, which lets a caller with several requests in flight tell
        ''' which one finished.
        ''' </summary>
        Public Overloads Sub RemoveAppUserAsync(ByVal strs As String, ByVal userState As Object)
            ' The callback delegate is built on the first async call and stored in the field, so
            ' later calls reuse the same delegate instead of making a new one each time.
            If (Me.RemoveAppUserOperationCompleted Is Nothing) Then
                Me.RemoveAppUserOperationCompleted = AddressOf Me.OnRemoveAppUserOperationCompleted
            End If
            ' The object array must list the arguments in the same order as the named operation's
            ' parameters, because the base class serializes them by position. The callback is
            ' posted through the synchronization context current at this call, so a UI caller
            ' receives the event on its own thread.
            Me.InvokeAsync("RemoveAppUser", New Object() {strs}, Me.RemoveAppUserOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs when the base class finishes a RemoveAppUser request. arg is typed Object only to
        ''' fit the callback delegate signature, and is cast back below to reach the results.
        ''' </summary>
        Private Sub OnRemoveAppUserOperationCompleted(ByVal arg As Object)
            ' RemoveAppUserCompletedEvent is the event's backing field. When no handler is
            ' attached, the outcome is dropped without the cast or the allocation of event args.
            If (Not (Me.RemoveAppUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded untouched. After a fault
                ' or a cancel, Error or Cancelled is set, so a handler should check them before
                ' using the result.
                RaiseEvent RemoveAppUserCompleted(Me, New RemoveAppUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The attribute supplies the SOAP action and the request and response namespaces. With
        ''' Literal use and the Wrapped style, the arguments sit inside an element named after the
        ''' operation, and each parameter becomes a child element named after that parameter.
        ''' Renaming strs therefore changes the XML the server receives.
        ''' </summary>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/GetUserPowers", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetUserPowers(ByVal strs As String) As String
            ' Invoke blocks until the response is read, and throws on a SOAP fault or transport
            ' error instead of returning. The array it returns holds the return value first,
            ' followed by any out parameters.
            Dim results() As Object = Me.Invoke("GetUserPowers", New Object() {strs})
            ' results(0) is the return value. CType of a nil value gives Nothing, so an empty
            ' reply from the server reaches the caller as Nothing rather than as an empty string.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Passes Nothing as userState, so the completed event carries no token for telling apart
        ''' simultaneous GetUserPowers calls started this way.
        ''' </summary>
        Public Overloads Sub GetUserPowersAsync(ByVal strs As String)
            Me.GetUserPowersAsync(strs, Nothing)
        End Sub

        ''' <summary>
        ''' Sends the same request as the synchronous GetUserPowers, but returns before the reply;
        ''' the string result arrives through the GetUserPowersCompleted event.
        ''' </summary>
        Public Overloads Sub GetUserPowersAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazily creates and caches the callback in the same way as the other operations, so
            ' the first call does slightly more work than later ones.
            If (Me.GetUserPowersOperationCompleted Is Nothing) Then
                Me.GetUserPowersOperationCompleted = AddressOf Me.OnGetUserPowersOperationCompleted
            End If
            ' The string "GetUserPowers" must stay identical to the synchronous method name above,
            ' because the base class looks up the SOAP attribute and the parameter names through
            ' it.
            Me.InvokeAsync("GetUserPowers", New Object() {strs}, Me.GetUserPowersOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Called by the base class once the GetUserPowers reply or error is known; it only adapts
        ''' the generic args to the typed event.
        ''' </summary>
        Private Sub OnGetUserPowersOperationCompleted(ByVal arg As Object)
            ' Skips the work when nobody listens, so an unhandled async call finishes silently,
            ' even when it failed.
            If (Not (Me.GetUserPowersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap the raw Results array; the string result stays at index 0 of
                ' that array.
                RaiseEvent GetUserPowersCompleted(Me, New GetUserPowersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The operation name is spelled as the service exposes it. The method name, the Invoke
        ''' string and the SOAP action have to match character for character, or the request targets
        ''' a different server method.
        ''' </summary>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/GetUpiPaymentResponce", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetUpiPaymentResponce(ByVal strs As String) As String
            ' strs is sent as one string element; the proxy does not inspect or format its
            ' content.
            Dim results() As Object = Me.Invoke("GetUpiPaymentResponce", New Object() {strs})
            ' Returns the server's reply string, or Nothing when the reply is nil.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Passes Nothing as userState and forwards to the two-argument overload below.
        ''' </summary>
        Public Overloads Sub GetUpiPaymentResponceAsync(ByVal strs As String)
            Me.GetUpiPaymentResponceAsync(strs, Nothing)
        End Sub

        ''' <summary>
        ''' Completion of this call is reported only through GetUpiPaymentResponceCompleted; the
        ''' method itself returns nothing about the outcome.
        ''' </summary>
        Public Overloads Sub GetUpiPaymentResponceAsync(ByVal strs As String, ByVal userState As Object)
            ' Stores the callback on first use, and later calls reuse that stored delegate.
            If (Me.GetUpiPaymentResponceOperationCompleted Is Nothing) Then
                Me.GetUpiPaymentResponceOperationCompleted = AddressOf Me.OnGetUpiPaymentResponceOperationCompleted
            End If
            ' The operation string here and in the synchronous GetUpiPaymentResponce must stay
            ' identical.
            Me.InvokeAsync("GetUpiPaymentResponce", New Object() {strs}, Me.GetUpiPaymentResponceOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Receives the finished GetUpiPaymentResponce invocation on the caller's synchronization
        ''' context and relays it.
        ''' </summary>
        Private Sub OnGetUpiPaymentResponceOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the reply and any error are discarded here.
            If (Not (Me.GetUpiPaymentResponceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is forwarded rather than thrown, so a failed async call surfaces only when
                ' a handler reads it.
                RaiseEvent GetUpiPaymentResponceCompleted(Me, New GetUpiPaymentResponceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same wrapped, literal binding as the other operations. The single parameter is
        ''' serialized as an element named strs, so that name has to match what the service expects.
        ''' </summary>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/SetRegisterUpiIntent", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function SetRegisterUpiIntent(ByVal strs As String) As String
            ' Blocks the calling thread for the whole round trip; on a UI thread,
            ' SetRegisterUpiIntentAsync avoids freezing the interface.
            Dim results() As Object = Me.Invoke("SetRegisterUpiIntent", New Object() {strs})
            ' The string reply is cast from results(0); a nil reply comes back as Nothing.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Single-argument form that uses Nothing as userState.
        ''' </summary>
        Public Overloads Sub SetRegisterUpiIntentAsync(ByVal strs As String)
            Me.SetRegisterUpiIntentAsync(strs, Nothing)
        End Sub

        ''' <summary>
        ''' Starts SetRegisterUpiIntent in the background; the reply is delivered through
        ''' SetRegisterUpiIntentCompleted.
        ''' </summary>
        Public Overloads Sub SetRegisterUpiIntentAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.SetRegisterUpiIntentOperationCompleted Is Nothing) Then
                Me.SetRegisterUpiIntentOperationCompleted = AddressOf Me.OnSetRegisterUpiIntentOperationCompleted
            End If
            ' Arguments and callback follow the same layout as the synchronous call, with the
            ' operation name matching SetRegisterUpiIntent.
            Me.InvokeAsync("SetRegisterUpiIntent", New Object() {strs}, Me.SetRegisterUpiIntentOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Converts the generic completion args into the typed event for SetRegisterUpiIntent.
        ''' </summary>
        Private Sub OnSetRegisterUpiIntentOperationCompleted(ByVal arg As Object)
            ' Does nothing when no handler is attached to SetRegisterUpiIntentCompleted.
            If (Not (Me.SetRegisterUpiIntentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetRegisterUpiIntentCompleted(Me, New SetRegisterUpiIntentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Here the parameter is named myjson, so the wire element is myjson rather than strs. The
        ''' proxy passes the string through without parsing it, so the caller is responsible for its
        ''' format.
        ''' </summary>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/SetLtypeAppUser", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function SetLtypeAppUser(ByVal myjson As String) As String
            ' Invoke throws on a fault, so a caller of SetLtypeAppUser must catch exceptions
            ' rather than test the return value for errors.
            Dim results() As Object = Me.Invoke("SetLtypeAppUser", New Object() {myjson})
            ' Returns the server's string reply, or Nothing when the reply is nil.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub SetLtypeAppUserAsync(ByVal myjson As String)
            Me.SetLtypeAppUserAsync(myjson, Nothing)
        End Sub

        ''' <summary>
        ''' The background variant of SetLtypeAppUser; the result arrives through
        ''' SetLtypeAppUserCompleted.
        ''' </summary>
        Public Overloads Sub SetLtypeAppUserAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.SetLtypeAppUserOperationCompleted Is Nothing) Then
                Me.SetLtypeAppUserOperationCompleted = AddressOf Me.OnSetLtypeAppUserOperationCompleted
            End If
            ' The single-element array maps to the myjson parameter of the synchronous method.
            Me.InvokeAsync("SetLtypeAppUser", New Object() {myjson}, Me.SetLtypeAppUserOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Handles completion of SetLtypeAppUser on the caller's synchronization context.
        ''' </summary>
        Private Sub OnSetLtypeAppUserOperationCompleted(ByVal arg As Object)
            ' Leaves the result unobserved when there is no subscriber.
            If (Not (Me.SetLtypeAppUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetLtypeAppUserCompleted(Me, New SetLtypeAppUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The parameter is named mysts, and that name becomes the wire element, unlike the
        ''' operations that use strs.
        ''' </summary>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/GetLedgerStatics", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetLedgerStatics(ByVal mysts As String) As String
            ' One-element argument array, sent as the mysts element.
            Dim results() As Object = Me.Invoke("GetLedgerStatics", New Object() {mysts})
            ' Casts the string reply; a nil reply becomes Nothing.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetLedgerStaticsAsync(ByVal mysts As String)
            Me.GetLedgerStaticsAsync(mysts, Nothing)
        End Sub

        ''' <summary>
        ''' Background form of GetLedgerStatics, reported through GetLedgerStaticsCompleted.
        ''' </summary>
        Public Overloads Sub GetLedgerStaticsAsync(ByVal mysts As String, ByVal userState As Object)
            If (Me.GetLedgerStaticsOperationCompleted Is Nothing) Then
                Me.GetLedgerStaticsOperationCompleted = AddressOf Me.OnGetLedgerStaticsOperationCompleted
            End If
            ' The name string must stay in step with the synchronous GetLedgerStatics.
            Me.InvokeAsync("GetLedgerStatics", New Object() {mysts}, Me.GetLedgerStaticsOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Relays the GetLedgerStatics outcome to subscribers.
        ''' </summary>
        Private Sub OnGetLedgerStaticsOperationCompleted(ByVal arg As Object)
            ' Drops the outcome when no handler is attached.
            If (Not (Me.GetLedgerStaticsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLedgerStaticsCompleted(Me, New GetLedgerStaticsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends mysts to the CreateLedgers operation and returns its string reply. Any meaning of
        ''' that reply is decided by the server, not checked here.
        ''' </summary>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/CreateLedgers", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function CreateLedgers(ByVal mysts As String) As String
            ' Blocks until the server answers or a fault is thrown.
            Dim results() As Object = Me.Invoke("CreateLedgers", New Object() {mysts})
            ' Casts the first result to String.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub CreateLedgersAsync(ByVal mysts As String)
            Me.CreateLedgersAsync(mysts, Nothing)
        End Sub

        ''' <summary>
        ''' Background form of CreateLedgers, reported through CreateLedgersCompleted.
        ''' </summary>
        Public Overloads Sub CreateLedgersAsync(ByVal mysts As String, ByVal userState As Object)
            If (Me.CreateLedgersOperationCompleted Is Nothing) Then
                Me.CreateLedgersOperationCompleted = AddressOf Me.OnCreateLedgersOperationCompleted
            End If
            ' The argument array and name mirror the synchronous CreateLedgers call.
            Me.InvokeAsync("CreateLedgers", New Object() {mysts}, Me.CreateLedgersOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Relays the CreateLedgers completion.
        ''' </summary>
        Private Sub OnCreateLedgersOperationCompleted(ByVal arg As Object)
            ' Drops the completion when nobody listens.
            If (Not (Me.CreateLedgersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateLedgersCompleted(Me, New CreateLedgersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Unlike the string operations above, the reply is deserialized into a DataSet, so the
        ''' caller receives tables and rows instead of text to parse.
        ''' </summary>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/GetLedgers", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetLedgers(ByVal mysts As String) As Global.System.Data.DataSet
            ' Invoke uses the method's DataSet return type to choose how to read the response
            ' body.
            Dim results() As Object = Me.Invoke("GetLedgers", New Object() {mysts})
            ' Returns Nothing when the server sends a nil DataSet, so callers should test for
            ' Nothing before touching its Tables collection.
            Return CType(results(0), Global.System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetLedgersAsync(ByVal mysts As String)
            Me.GetLedgersAsync(mysts, Nothing)
        End Sub

        ''' <summary>
        ''' Background form of GetLedgers; the DataSet arrives through GetLedgersCompleted.
        ''' </summary>
        Public Overloads Sub GetLedgersAsync(ByVal mysts As String, ByVal userState As Object)
            If (Me.GetLedgersOperationCompleted Is Nothing) Then
                Me.GetLedgersOperationCompleted = AddressOf Me.OnGetLedgersOperationCompleted
            End If
            ' The name must match the synchronous GetLedgers so that its DataSet return type is
            ' used when reading the reply.
            Me.InvokeAsync("GetLedgers", New Object() {mysts}, Me.GetLedgersOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Relays the GetLedgers outcome, including the DataSet held in Results.
        ''' </summary>
        Private Sub OnGetLedgersOperationCompleted(ByVal arg As Object)
            ' Drops the DataSet when no handler is attached.
            If (Not (Me.GetLedgersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLedgersCompleted(Me, New GetLedgersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes four strings, serIp, serDb, serUs and serPsw, and returns a DataSet. Each string
        ''' becomes a child element named after its parameter.
        ''' </summary>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/GetCustomers", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetCustomers(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As Global.System.Data.DataSet
            ' Array position maps to parameter position. Element 0 is written as serIp and element
            ' 3 as serPsw, so swapping two entries here sends each value under the wrong element
            ' name.
            Dim results() As Object = Me.Invoke("GetCustomers", New Object() {serIp, serDb, serUs, serPsw})
            ' Casts the first result to DataSet; a nil reply gives Nothing.
            Return CType(results(0), Global.System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Forwards all four strings with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetCustomersAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            Me.GetCustomersAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub

        ''' <summary>
        ''' Background form of GetCustomers; userState is the fifth argument.
        ''' </summary>
        Public Overloads Sub GetCustomersAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            If (Me.GetCustomersOperationCompleted Is Nothing) Then
                Me.GetCustomersOperationCompleted = AddressOf Me.OnGetCustomersOperationCompleted
            End If
            ' Keeps the same four-element order as the synchronous GetCustomers.
            Me.InvokeAsync("GetCustomers", New Object() {serIp, serDb, serUs, serPsw}, Me.GetCustomersOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Relays the GetCustomers completion with its DataSet.
        ''' </summary>
        Private Sub OnGetCustomersOperationCompleted(ByVal arg As Object)
            ' Drops the result when no handler is attached.
            If (Not (Me.GetCustomersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCustomersCompleted(Me, New GetCustomersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same four-string shape as GetCustomers, but aimed at the GetSupplier operation.
        ''' </summary>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/GetSupplier", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetSupplier(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As Global.System.Data.DataSet
            ' Argument order has to follow the parameter list exactly.
            Dim results() As Object = Me.Invoke("GetSupplier", New Object() {serIp, serDb, serUs, serPsw})
            Return CType(results(0), Global.System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetSupplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            Me.GetSupplierAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub

        ''' <summary>
        ''' Background form of GetSupplier.
        ''' </summary>
        Public Overloads Sub GetSupplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            If (Me.GetSupplierOperationCompleted Is Nothing) Then
                Me.GetSupplierOperationCompleted = AddressOf Me.OnGetSupplierOperationCompleted
            End If
            ' The name and array mirror the synchronous GetSupplier.
            Me.InvokeAsync("GetSupplier", New Object() {serIp, serDb, serUs, serPsw}, Me.GetSupplierOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Relays the GetSupplier completion.
        ''' </summary>
        Private Sub OnGetSupplierOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSupplierCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSupplierCompleted(Me, New GetSupplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same four-string shape, aimed at the GetEmployee operation, returning a DataSet.
        ''' </summary>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/GetEmployee", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetEmployee(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As Global.System.Data.DataSet
            ' Positional array, in the same order as the parameters.
            Dim results() As Object = Me.Invoke("GetEmployee", New Object() {serIp, serDb, serUs, serPsw})
            Return CType(results(0), Global.System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetEmployeeAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            Me.GetEmployeeAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub

        ''' <summary>
        ''' Background form of GetEmployee.
        ''' </summary>
        Public Overloads Sub GetEmployeeAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            If (Me.GetEmployeeOperationCompleted Is Nothing) Then
                Me.GetEmployeeOperationCompleted = AddressOf Me.OnGetEmployeeOperationCompleted
            End If
            ' The operation string must stay in step with GetEmployee.
            Me.InvokeAsync("GetEmployee", New Object() {serIp, serDb, serUs, serPsw}, Me.GetEmployeeOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Relays the GetEmployee completion.
        ''' </summary>
        Private Sub OnGetEmployeeOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetEmployeeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetEmployeeCompleted(Me, New GetEmployeeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same four-string shape, aimed at the GetOtherLedgers operation, returning a DataSet.
        ''' </summary>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/GetOtherLedgers", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetOtherLedgers(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As Global.System.Data.DataSet
            ' Positional array, in the same order as the parameters.
            Dim results() As Object = Me.Invoke("GetOtherLedgers", New Object() {serIp, serDb, serUs, serPsw})
            Return CType(results(0), Global.System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetOtherLedgersAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            Me.GetOtherLedgersAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub

        ''' <summary>
        ''' Background form of GetOtherLedgers.
        ''' </summary>
        Public Overloads Sub GetOtherLedgersAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            If (Me.GetOtherLedgersOperationCompleted Is Nothing) Then
                Me.GetOtherLedgersOperationCompleted = AddressOf Me.OnGetOtherLedgersOperationCompleted
            End If
            ' The operation string must stay in step with GetOtherLedgers.
            Me.InvokeAsync("GetOtherLedgers", New Object() {serIp, serDb, serUs, serPsw}, Me.GetOtherLedgersOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Relays the GetOtherLedgers completion.
        ''' </summary>
        Private Sub OnGetOtherLedgersOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetOtherLedgersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetOtherLedgersCompleted(Me, New GetOtherLedgersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Adds a fifth string, callnumber, after the four shared ones. It must stay last in both
        ''' the signature and the argument array.
        ''' </summary>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/GetCustomersBalance", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetCustomersBalance(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal callnumber As String) As Global.System.Data.DataSet
            ' Five-element array: index 4 is serialized as callnumber.
            Dim results() As Object = Me.Invoke("GetCustomersBalance", New Object() {serIp, serDb, serUs, serPsw, callnumber})
            Return CType(results(0), Global.System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Forwards all five values with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetCustomersBalanceAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal callnumber As String)
            Me.GetCustomersBalanceAsync(serIp, serDb, serUs, serPsw, callnumber, Nothing)
        End Sub

        ''' <summary>
        ''' Background form of GetCustomersBalance; userState comes after callnumber.
        ''' </summary>
        Public Overloads Sub GetCustomersBalanceAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal callnumber As String, ByVal userState As Object)
            If (Me.GetCustomersBalanceOperationCompleted Is Nothing) Then
                Me.GetCustomersBalanceOperationCompleted = AddressOf Me.OnGetCustomersBalanceOperationCompleted
            End If
            ' Keeps the five-element order of the synchronous GetCustomersBalance.
            Me.InvokeAsync("GetCustomersBalance", New Object() {serIp, serDb, serUs, serPsw, callnumber}, Me.GetCustomersBalanceOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Relays the GetCustomersBalance completion with its DataSet.
        ''' </summary>
        Private Sub OnGetCustomersBalanceOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCustomersBalanceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCustomersBalanceCompleted(Me, New GetCustomersBalanceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Returns a string reply, not a DataSet, even though the name resembles the ledger queries
        ''' above.
        ''' </summary>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/GetPartyLedger_Monthly", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetPartyLedger_Monthly(ByVal strs As String) As String
            ' Sends strs as the only element.
            Dim results() As Object = Me.Invoke("GetPartyLedger_Monthly", New Object() {strs})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetPartyLedger_MonthlyAsync(ByVal strs As String)
            Me.GetPartyLedger_MonthlyAsync(strs, Nothing)
        End Sub

        ''' <summary>
        ''' Background form of GetPartyLedger_Monthly.
        ''' </summary>
        Public Overloads Sub GetPartyLedger_MonthlyAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetPartyLedger_MonthlyOperationCompleted Is Nothing) Then
                Me.GetPartyLedger_MonthlyOperationCompleted = AddressOf Me.OnGetPartyLedger_MonthlyOperationCompleted
            End If
            ' The name, underscore included, must match the synchronous method.
            Me.InvokeAsync("GetPartyLedger_Monthly", New Object() {strs}, Me.GetPartyLedger_MonthlyOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Relays the GetPartyLedger_Monthly completion.
        ''' </summary>
        Private Sub OnGetPartyLedger_MonthlyOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPartyLedger_MonthlyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPartyLedger_MonthlyCompleted(Me, New GetPartyLedger_MonthlyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' id is typed String, so a numeric key must be converted to text by the caller before the
        ''' call.
        ''' </summary>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/GetTransaction", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetTransaction(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String) As Global.System.Data.DataSet
            ' Five-element array, with id at index 4.
            Dim results() As Object = Me.Invoke("GetTransaction", New Object() {serIp, serDb, serUs, serPsw, id})
            Return CType(results(0), Global.System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetTransactionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String)
            Me.GetTransactionAsync(serIp, serDb, serUs, serPsw, id, Nothing)
        End Sub

        ''' <summary>
        ''' Background form of GetTransaction.
        ''' </summary>
        Public Overloads Sub GetTransactionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String, ByVal userState As Object)
            If (Me.GetTransactionOperationCompleted Is Nothing) Then
                Me.GetTransactionOperationCompleted = AddressOf Me.OnGetTransactionOperationCompleted
            End If
            ' Mirrors the synchronous GetTransaction argument order.
            Me.InvokeAsync("GetTransaction", New Object() {serIp, serDb, serUs, serPsw, id}, Me.GetTransactionOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Relays the GetTransaction completion.
        ''' </summary>
        Private Sub OnGetTransactionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTransactionCompleted(Me, New GetTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same five-string shape as GetTransaction, aimed at GetOutStanding, returning a DataSet.
        ''' </summary>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/GetOutStanding", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetOutStanding(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String) As Global.System.Data.DataSet
            ' Five-element array, with id at index 4.
            Dim results() As Object = Me.Invoke("GetOutStanding", New Object() {serIp, serDb, serUs, serPsw, id})
            Return CType(results(0), Global.System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetOutStandingAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String)
            Me.GetOutStandingAsync(serIp, serDb, serUs, serPsw, id, Nothing)
        End Sub

        ''' <summary>
        ''' Background form of GetOutStanding.
        ''' </summary>
        Public Overloads Sub GetOutStandingAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String, ByVal userState As Object)
            If (Me.GetOutStandingOperationCompleted Is Nothing) Then
                Me.GetOutStandingOperationCompleted = AddressOf Me.OnGetOutStandingOperationCompleted
            End If
            ' The operation string must stay in step with GetOutStanding.
            Me.InvokeAsync("GetOutStanding", New Object() {serIp, serDb, serUs, serPsw, id}, Me.GetOutStandingOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Relays the GetOutStanding completion.
        ''' </summary>
        Private Sub OnGetOutStandingOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetOutStandingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetOutStandingCompleted(Me, New GetOutStandingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Single-string operation returning a string reply.
        ''' </summary>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/GetPartyLedger_OfItem", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetPartyLedger_OfItem(ByVal strs As String) As String
            ' Sends strs as the only element.
            Dim results() As Object = Me.Invoke("GetPartyLedger_OfItem", New Object() {strs})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetPartyLedger_OfItemAsync(ByVal strs As String)
            Me.GetPartyLedger_OfItemAsync(strs, Nothing)
        End Sub

        ''' <summary>
        ''' Background form of GetPartyLedger_OfItem.
        ''' </summary>
        Public Overloads Sub GetPartyLedger_OfItemAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetPartyLedger_OfItemOperationCompleted Is Nothing) Then
                Me.GetPartyLedger_OfItemOperationCompleted = AddressOf Me.OnGetPartyLedger_OfItemOperationCompleted
            End If
            ' The name, underscore included, must match the synchronous method.
            Me.InvokeAsync("GetPartyLedger_OfItem", New Object() {strs}, Me.GetPartyLedger_OfItemOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Relays the GetPartyLedger_OfItem completion.
        ''' </summary>
        Private Sub OnGetPartyLedger_OfItemOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPartyLedger_OfItemCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPartyLedger_OfItemCompleted(Me, New GetPartyLedger_OfItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends strs to AddItem and returns the server's string reply; faults are thrown by Invoke
        ''' rather than returned.
        ''' </summary>
        <Global.System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/AddItem", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function AddItem(ByVal strs As String) As String
            ' Single-element array mapped to the strs parameter.
            Dim results() As Object = Me.Invoke("AddItem", New Object() {strs})
            ' Casts the first result to String; a nil reply gives Nothing.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Passes Nothing as userState to the two-argument AddItemAsync overload.
        ''' </summary>
        Public Overloads Sub AddItemAsync(ByVal strs As String)
            Me.AddItemAsync(strs, Nothing)
        End Sub

    End Class

End Namespace
