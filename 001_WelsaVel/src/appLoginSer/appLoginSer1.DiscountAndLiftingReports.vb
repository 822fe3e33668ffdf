' Exposes report operations of a remote SOAP service as client methods on the proxy class; each
' operation is offered as a blocking call, an event-based asynchronous call, or both. A blocking
' call packs its arguments into an object array in declared order, passes it to the base class
' Invoke, and casts the first returned element to a DataSet or a String. An asynchronous call
' creates a callback delegate once, keeps it in a per-operation field, and starts the request with
' InvokeAsync. When the response arrives, the matching private handler wraps the base completion
' data in an operation-specific event-args object and raises that operation's Completed event.
' Endpoint, timeout and credentials come from the inherited SoapHttpClientProtocol settings, so
' every call in this class shares them.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Runs when an asynchronous GetDiscountReport request finishes. The event's backing field
        ''' is Nothing while no handler is attached, and in that case the result is dropped without
        ''' building any event arguments. The cast relies on InvokeAsync always handing its callback
        ''' an InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OnGetDiscountReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDiscountReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the raw return values in order. Error carries any exception,
                ' including a SOAP fault, and Cancelled is set after CancelAsync with the matching
                ' user state, so handlers have to check both before they read a result.
                RaiseEvent GetDiscountReportCompleted(Me, New GetDiscountReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/GetDiscountReport_Json", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDiscountReport_Json(ByVal strs As String) As System.Data.DataSet
            ' Invoke blocks the calling thread until the response arrives. It finds this method's
            ' SOAP metadata by the name string and builds a wrapped, literal body whose single
            ' child element carries strs. A server fault is thrown here as a SoapException and a
            ' transport failure as a WebException, so no value is returned in either case.
            Dim results() As Object = Me.Invoke("GetDiscountReport_Json", New Object() {strs})
            ' In wrapped style, results(0) is the operation's return value. CType throws
            ' InvalidCastException if the deserialized value is not a DataSet, and a Nothing
            ' element gives back Nothing rather than an empty DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDiscountReport_JsonAsync(ByVal strs As String)
            ' Forwarding Nothing as userState makes the completion report Nothing as its
            ' UserState. A caller who starts several of these requests at once then cannot tell
            ' the completions apart, and cannot cancel just one of them by a token.
            Me.GetDiscountReport_JsonAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDiscountReport_JsonAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate is built on first use and then kept in the field, so later calls reuse
            ' the same instance. For example, two calls in a row create one delegate and start two
            ' independent requests, each completing through the same handler.
            If (Me.GetDiscountReport_JsonOperationCompleted Is Nothing) Then
                Me.GetDiscountReport_JsonOperationCompleted = AddressOf Me.OnGetDiscountReport_JsonOperationCompleted
            End If
            ' InvokeAsync returns at once. The base class captures the caller's synchronization
            ' context, so the callback and the Completed event run on that context, for instance
            ' the UI thread of a forms application, instead of on a worker thread. userState
            ' travels unchanged to the event args.
            Me.InvokeAsync("GetDiscountReport_Json", New Object() {strs}, Me.GetDiscountReport_JsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetDiscountReport_Json. It skips all work when nobody subscribes,
        ''' and otherwise passes the base Results array, whose index 0 is the returned DataSet, into
        ''' the typed event args.
        ''' </summary>
        Private Sub OnGetDiscountReport_JsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDiscountReport_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args receive the same four values the base class reported, so a failed
                ' call still raises the event, with Error set instead of a usable result.
                RaiseEvent GetDiscountReport_JsonCompleted(Me, New GetDiscountReport_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/GetDiscountReport_NewJson", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDiscountReport_NewJson(ByVal strs As String) As String
            ' Same request shape as GetDiscountReport_Json: one string wrapped in a single
            ' element. The response element here is read as text, though, not as a DataSet.
            Dim results() As Object = Me.Invoke("GetDiscountReport_NewJson", New Object() {strs})
            ' The report comes back as a plain string, and any parsing is left to the caller. A
            ' Nothing element casts to Nothing without error, so callers should test for it before
            ' they parse.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDiscountReport_NewJsonAsync(ByVal strs As String)
            ' Delegates with a Nothing token, which ties the outcome to the operation name only
            ' and not to any particular request.
            Me.GetDiscountReport_NewJsonAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDiscountReport_NewJsonAsync(ByVal strs As String, ByVal userState As Object)
            ' The field is tested before assignment so that repeated asynchronous calls do not
            ' allocate a new delegate each time. If the assignment moved after InvokeAsync, the
            ' first request would start with a Nothing callback.
            If (Me.GetDiscountReport_NewJsonOperationCompleted Is Nothing) Then
                Me.GetDiscountReport_NewJsonOperationCompleted = AddressOf Me.OnGetDiscountReport_NewJsonOperationCompleted
            End If
            ' The operation name string must equal the method name exactly, because the base class
            ' looks up its SOAP metadata under that name. A mismatch fails before any request is
            ' sent.
            Me.InvokeAsync("GetDiscountReport_NewJson", New Object() {strs}, Me.GetDiscountReport_NewJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetDiscountReport_NewJsonCompleted only when a handler is attached. Results(0)
        ''' here is a String, matching the blocking form.
        ''' </summary>
        Private Sub OnGetDiscountReport_NewJsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDiscountReport_NewJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDiscountReport_NewJsonCompleted(Me, New GetDiscountReport_NewJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/GetDiscountReport_NewJson_GroupWise", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDiscountReport_NewJson_GroupWise(ByVal strs As String) As String
            ' The group-wise variant sends the same single-string request as
            ' GetDiscountReport_NewJson and differs only in the remote operation it names. Both
            ' return text.
            Dim results() As Object = Me.Invoke("GetDiscountReport_NewJson_GroupWise", New Object() {strs})
            ' A non-string response element would make this cast throw InvalidCastException on the
            ' calling thread.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDiscountReport_NewJson_GroupWiseAsync(ByVal strs As String)
            ' Convenience overload with no user state; see the two-argument form for how the
            ' request starts.
            Me.GetDiscountReport_NewJson_GroupWiseAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDiscountReport_NewJson_GroupWiseAsync(ByVal strs As String, ByVal userState As Object)
            ' The callback field for this operation is separate from those of the other
            ' operations, so completions of different operations never share a handler even when
            ' they overlap in time.
            If (Me.GetDiscountReport_NewJson_GroupWiseOperationCompleted Is Nothing) Then
                Me.GetDiscountReport_NewJson_GroupWiseOperationCompleted = AddressOf Me.OnGetDiscountReport_NewJson_GroupWiseOperationCompleted
            End If
            ' The single-element argument array mirrors the blocking call. Any request started
            ' here completes through OnGetDiscountReport_NewJson_GroupWiseOperationCompleted.
            Me.InvokeAsync("GetDiscountReport_NewJson_GroupWise", New Object() {strs}, Me.GetDiscountReport_NewJson_GroupWiseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the base completion for the group-wise report. The string result is passed through
        ''' untouched in the Results array.
        ''' </summary>
        Private Sub OnGetDiscountReport_NewJson_GroupWiseOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDiscountReport_NewJson_GroupWiseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDiscountReport_NewJson_GroupWiseCompleted(Me, New GetDiscountReport_NewJson_GroupWiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/GetDiscountReport_OLD", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDiscountReport_OLD(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String) As System.Data.DataSet
            ' Five strings are sent positionally as serIp, serDb, serUs, serPsw and datestr. The
            ' array order must match the parameter order, because each value is serialized under
            ' the parameter name in the same position; swapping serDb and serUs here would send
            ' each value under the other's element name.
            Dim results() As Object = Me.Invoke("GetDiscountReport_OLD", New Object() {serIp, serDb, serUs, serPsw, datestr})
            ' The DataSet is rebuilt from the response XML. An empty result set still comes back
            ' as a DataSet object, whereas a nil response element becomes Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDiscountReport_OLDAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String)
            ' Passes all five values through unchanged and appends Nothing as the token. For
            ' example, GetDiscountReport_OLDAsync("a","b","c","d","e") becomes a six-argument call
            ' whose last argument is Nothing.
            Me.GetDiscountReport_OLDAsync(serIp, serDb, serUs, serPsw, datestr, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDiscountReport_OLDAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String, ByVal userState As Object)
            ' Lazily binds the handler as the other operations do. The field belongs to this
            ' object, so all asynchronous calls on one proxy instance share it.
            If (Me.GetDiscountReport_OLDOperationCompleted Is Nothing) Then
                Me.GetDiscountReport_OLDOperationCompleted = AddressOf Me.OnGetDiscountReport_OLDOperationCompleted
            End If
            ' The argument array has the same positional order as the blocking form, so the server
            ' receives identical elements however the call is made.
            Me.InvokeAsync("GetDiscountReport_OLD", New Object() {serIp, serDb, serUs, serPsw, datestr}, Me.GetDiscountReport_OLDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetDiscountReport_OLD. It forwards Error, Cancelled and UserState
        ''' unchanged, so a handler can match the result to the token given in the six-argument
        ''' overload.
        ''' </summary>
        Private Sub OnGetDiscountReport_OLDOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDiscountReport_OLDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDiscountReport_OLDCompleted(Me, New GetDiscountReport_OLDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/GetUserCollectionReport", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserCollectionReport(ByVal strs As String) As System.Data.DataSet
            ' Single-string request whose response is deserialized into a DataSet. A fault or
            ' transport error surfaces as an exception from Invoke, and nothing is returned.
            Dim results() As Object = Me.Invoke("GetUserCollectionReport", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUserCollectionReportAsync(ByVal strs As String)
            ' Token-less form of the asynchronous user-collection report call.
            Me.GetUserCollectionReportAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUserCollectionReportAsync(ByVal strs As String, ByVal userState As Object)
            ' First use binds OnGetUserCollectionReportOperationCompleted. Later calls find the
            ' field already set and skip the assignment.
            If (Me.GetUserCollectionReportOperationCompleted Is Nothing) Then
                Me.GetUserCollectionReportOperationCompleted = AddressOf Me.OnGetUserCollectionReportOperationCompleted
            End If
            ' The request is sent in the background, and the Completed event later reports success
            ' or failure through its Error property instead of throwing here.
            Me.InvokeAsync("GetUserCollectionReport", New Object() {strs}, Me.GetUserCollectionReportOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Skips all work when GetUserCollectionReportCompleted has no subscribers. Otherwise it
        ''' wraps the base results in the typed event args.
        ''' </summary>
        Private Sub OnGetUserCollectionReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserCollectionReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUserCollectionReportCompleted(Me, New GetUserCollectionReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/getDispatchReport", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDispatchReport(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String) As System.Data.DataSet
            ' The lowercase first letter is part of the operation name and must stay as written,
            ' because Invoke finds the method's SOAP metadata by this exact string. The five
            ' positional values follow the same order as in GetDiscountReport_OLD.
            Dim results() As Object = Me.Invoke("getDispatchReport", New Object() {serIp, serDb, serUs, serPsw, datestr})
            ' Returns the dispatch data as a DataSet. The cast fails with InvalidCastException if
            ' the response element is not a DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getDispatchReportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String)
            ' Adds a Nothing token after the five positional values and delegates to the full
            ' overload.
            Me.getDispatchReportAsync(serIp, serDb, serUs, serPsw, datestr, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getDispatchReportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String, ByVal userState As Object)
            ' The field name keeps the operation's lowercase spelling, so it must stay paired with
            ' OngetDispatchReportOperationCompleted when either is renamed.
            If (Me.getDispatchReportOperationCompleted Is Nothing) Then
                Me.getDispatchReportOperationCompleted = AddressOf Me.OngetDispatchReportOperationCompleted
            End If
            ' Same five-element array as the blocking call. The completion arrives on the context
            ' captured at this point.
            Me.InvokeAsync("getDispatchReport", New Object() {serIp, serDb, serUs, serPsw, datestr}, Me.getDispatchReportOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for getDispatchReport. It passes the base Results array on, with the
        ''' DataSet at index 0 when the call succeeded.
        ''' </summary>
        Private Sub OngetDispatchReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.getDispatchReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getDispatchReportCompleted(Me, New getDispatchReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/getDispatchReport_Json", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDispatchReport_Json(ByVal myJson As String) As System.Data.DataSet
            ' Sends the whole request as one string named myJson instead of five separate values.
            ' The response is still a DataSet.
            Dim results() As Object = Me.Invoke("getDispatchReport_Json", New Object() {myJson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getDispatchReport_JsonAsync(ByVal myJson As String)
            ' No user state is attached, so UserState in the completion is Nothing.
            Me.getDispatchReport_JsonAsync(myJson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getDispatchReport_JsonAsync(ByVal myJson As String, ByVal userState As Object)
            ' Binds the handler once per proxy instance. Concurrent calls all complete through
            ' this same delegate and are told apart only by their userState.
            If (Me.getDispatchReport_JsonOperationCompleted Is Nothing) Then
                Me.getDispatchReport_JsonOperationCompleted = AddressOf Me.OngetDispatchReport_JsonOperationCompleted
            End If
            ' InvokeAsync does not block. Errors from this request surface later in the event's
            ' Error property, not as an exception at this point.
            Me.InvokeAsync("getDispatchReport_Json", New Object() {myJson}, Me.getDispatchReport_JsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getDispatchReport_JsonCompleted only when a handler is attached, so unobserved
        ''' completions are discarded.
        ''' </summary>
        Private Sub OngetDispatchReport_JsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.getDispatchReport_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getDispatchReport_JsonCompleted(Me, New getDispatchReport_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/GetBillsNotSaveInInventoryJson", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBillsNotSaveInInventoryJson(ByVal mystrs As String) As System.Data.DataSet
            ' The single argument is named mystrs, and that name becomes the request's child
            ' element in the wrapped body, so the local name must not change independently of the
            ' remote parameter.
            Dim results() As Object = Me.Invoke("GetBillsNotSaveInInventoryJson", New Object() {mystrs})
            ' A successful call yields the response deserialized as a DataSet. A nil element
            ' yields Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetBillsNotSaveInInventoryJsonAsync(ByVal mystrs As String)
            ' Forwards with a Nothing token to the two-argument overload.
            Me.GetBillsNotSaveInInventoryJsonAsync(mystrs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetBillsNotSaveInInventoryJsonAsync(ByVal mystrs As String, ByVal userState As Object)
            ' Delegate creation happens on the first asynchronous call only. The field then stays
            ' set for the proxy's lifetime.
            If (Me.GetBillsNotSaveInInventoryJsonOperationCompleted Is Nothing) Then
                Me.GetBillsNotSaveInInventoryJsonOperationCompleted = AddressOf Me.OnGetBillsNotSaveInInventoryJsonOperationCompleted
            End If
            ' Starts the request. OnGetBillsNotSaveInInventoryJsonOperationCompleted receives the
            ' outcome on the captured context.
            Me.InvokeAsync("GetBillsNotSaveInInventoryJson", New Object() {mystrs}, Me.GetBillsNotSaveInInventoryJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base completion into GetBillsNotSaveInInventoryJsonCompletedEventArgs when
        ''' a subscriber exists.
        ''' </summary>
        Private Sub OnGetBillsNotSaveInInventoryJsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetBillsNotSaveInInventoryJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetBillsNotSaveInInventoryJsonCompleted(Me, New GetBillsNotSaveInInventoryJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/GetWineStoreLiftingReport", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWineStoreLiftingReport(ByVal strs As String) As String
            ' Single-string request that returns text rather than a DataSet, like the NewJson
            ' discount reports.
            Dim results() As Object = Me.Invoke("GetWineStoreLiftingReport", New Object() {strs})
            ' The string result is handed back as it arrived. Callers decide how to interpret or
            ' parse it.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetWineStoreLiftingReportAsync(ByVal strs As String)
            ' Token-less overload; starting two of these at once gives completions that cannot be
            ' told apart by UserState.
            Me.GetWineStoreLiftingReportAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetWineStoreLiftingReportAsync(ByVal strs As String, ByVal userState As Object)
            ' Ensures OnGetWineStoreLiftingReportOperationCompleted is bound before the first
            ' asynchronous request starts.
            If (Me.GetWineStoreLiftingReportOperationCompleted Is Nothing) Then
                Me.GetWineStoreLiftingReportOperationCompleted = AddressOf Me.OnGetWineStoreLiftingReportOperationCompleted
            End If
            ' The argument array and operation name match the blocking call, so both forms hit the
            ' same remote operation with the same body.
            Me.InvokeAsync("GetWineStoreLiftingReport", New Object() {strs}, Me.GetWineStoreLiftingReportOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetWineStoreLiftingReportCompleted with the text result in Results, or with Error
        ''' set when the call failed.
        ''' </summary>
        Private Sub OnGetWineStoreLiftingReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWineStoreLiftingReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWineStoreLiftingReportCompleted(Me, New GetWineStoreLiftingReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/GetWineStoreLiftingReport_Manuf", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWineStoreLiftingReport_Manuf(ByVal strs As String) As String
            ' Same wire shape as GetWineStoreLiftingReport, but aimed at a separate remote
            ' operation with its own name and SOAP action.
            Dim results() As Object = Me.Invoke("GetWineStoreLiftingReport_Manuf", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetWineStoreLiftingReport_ManufAsync(ByVal strs As String)
            ' Delegates with a Nothing token.
            Me.GetWineStoreLiftingReport_ManufAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetWineStoreLiftingReport_ManufAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazily binds this operation's own completion handler; it is not shared with
            ' GetWineStoreLiftingReport.
            If (Me.GetWineStoreLiftingReport_ManufOperationCompleted Is Nothing) Then
                Me.GetWineStoreLiftingReport_ManufOperationCompleted = AddressOf Me.OnGetWineStoreLiftingReport_ManufOperationCompleted
            End If
            ' Queues the request without blocking. The outcome, including any fault, is reported
            ' through the Completed event.
            Me.InvokeAsync("GetWineStoreLiftingReport_Manuf", New Object() {strs}, Me.GetWineStoreLiftingReport_ManufOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Skips event creation when nobody listens, and otherwise forwards all four base values.
        ''' </summary>
        Private Sub OnGetWineStoreLiftingReport_ManufOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWineStoreLiftingReport_ManufCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWineStoreLiftingReport_ManufCompleted(Me, New GetWineStoreLiftingReport_ManufCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/GetWineStoreLiftingReport_Manuf_Total", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWineStoreLiftingReport_Manuf_Total(ByVal strs As String) As String
            ' The _Total operation takes one string and returns one string. Any cast failure is
            ' thrown on the calling thread after the response arrives.
            Dim results() As Object = Me.Invoke("GetWineStoreLiftingReport_Manuf_Total", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetWineStoreLiftingReport_Manuf_TotalAsync(ByVal strs As String)
            ' Passes Nothing as the user state to the full overload.
            Me.GetWineStoreLiftingReport_Manuf_TotalAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetWineStoreLiftingReport_Manuf_TotalAsync(ByVal strs As String, ByVal userState As Object)
            ' The field is checked and set before each request, so the delegate exists by the time
            ' InvokeAsync needs it.
            If (Me.GetWineStoreLiftingReport_Manuf_TotalOperationCompleted Is Nothing) Then
                Me.GetWineStoreLiftingReport_Manuf_TotalOperationCompleted = AddressOf Me.OnGetWineStoreLiftingReport_Manuf_TotalOperationCompleted
            End If
            ' Starts the asynchronous request with the same single-element array the blocking form
            ' uses.
            Me.InvokeAsync("GetWineStoreLiftingReport_Manuf_Total", New Object() {strs}, Me.GetWineStoreLiftingReport_Manuf_TotalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetWineStoreLiftingReport_Manuf_TotalCompleted with the base results, or does
        ''' nothing when no handler is attached.
        ''' </summary>
        Private Sub OnGetWineStoreLiftingReport_Manuf_TotalOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWineStoreLiftingReport_Manuf_TotalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWineStoreLiftingReport_Manuf_TotalCompleted(Me, New GetWineStoreLiftingReport_Manuf_TotalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/GetItemTransaction", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemTransaction(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String) As System.Data.DataSet
            ' The item identifier is sent as a string in fifth position, after the four values
            ' shared with the other five-argument operations. Order matters in the same way as in
            ' GetDiscountReport_OLD.
            Dim results() As Object = Me.Invoke("GetItemTransaction", New Object() {serIp, serDb, serUs, serPsw, id})
            ' Returns the transaction rows as a DataSet. InvalidCastException is thrown if the
            ' response is of another type.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetItemTransactionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String)
            ' Completes the argument list with a Nothing token.
            Me.GetItemTransactionAsync(serIp, serDb, serUs, serPsw, id, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetItemTransactionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String, ByVal userState As Object)
            ' Binds OnGetItemTransactionOperationCompleted on first use only.
            If (Me.GetItemTransactionOperationCompleted Is Nothing) Then
                Me.GetItemTransactionOperationCompleted = AddressOf Me.OnGetItemTransactionOperationCompleted
            End If
            ' Five positional values go out in the same order as the blocking call. Any
            ' misordering would be serialized under the wrong element names.
            Me.InvokeAsync("GetItemTransaction", New Object() {serIp, serDb, serUs, serPsw, id}, Me.GetItemTransactionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the base completion for GetItemTransaction and raises the typed event when a
        ''' handler exists.
        ''' </summary>
        Private Sub OnGetItemTransactionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItemTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemTransactionCompleted(Me, New GetItemTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/GetItemTransactionBatch", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemTransactionBatch(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String, ByVal batch As String) As System.Data.DataSet
            ' Adds batch as a sixth positional value after id. Keeping the array in parameter
            ' order is what places each value under its own element name.
            Dim results() As Object = Me.Invoke("GetItemTransactionBatch", New Object() {serIp, serDb, serUs, serPsw, id, batch})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetItemTransactionBatchAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String, ByVal batch As String)
            ' Seven-argument call whose last argument is Nothing; for example, id "10" and batch
            ' "B1" travel in positions five and six.
            Me.GetItemTransactionBatchAsync(serIp, serDb, serUs, serPsw, id, batch, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetItemTransactionBatchAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String, ByVal batch As String, ByVal userState As Object)
            ' The lazily created delegate is reused by every later batch call on this proxy.
            If (Me.GetItemTransactionBatchOperationCompleted Is Nothing) Then
                Me.GetItemTransactionBatchOperationCompleted = AddressOf Me.OnGetItemTransactionBatchOperationCompleted
            End If
            ' Six-element array, matching the blocking form one for one.
            Me.InvokeAsync("GetItemTransactionBatch", New Object() {serIp, serDb, serUs, serPsw, id, batch}, Me.GetItemTransactionBatchOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetItemTransactionBatchCompleted with the base results when someone has
        ''' subscribed.
        ''' </summary>
        Private Sub OnGetItemTransactionBatchOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItemTransactionBatchCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemTransactionBatchCompleted(Me, New GetItemTransactionBatchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/GetReOrderReport", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetReOrderReport(ByVal strs As String) As System.Data.DataSet
            ' One string in, one DataSet out. A server fault is thrown as a SoapException before
            ' any value is returned.
            Dim results() As Object = Me.Invoke("GetReOrderReport", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetReOrderReportAsync(ByVal strs As String)
            ' Convenience overload with no user state.
            Me.GetReOrderReportAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetReOrderReportAsync(ByVal strs As String, ByVal userState As Object)
            ' Binds OnGetReOrderReportOperationCompleted once and keeps it in the field for later
            ' calls.
            If (Me.GetReOrderReportOperationCompleted Is Nothing) Then
                Me.GetReOrderReportOperationCompleted = AddressOf Me.OnGetReOrderReportOperationCompleted
            End If
            ' Non-blocking start of the request; the completion arrives on the captured
            ' synchronization context.
            Me.InvokeAsync("GetReOrderReport", New Object() {strs}, Me.GetReOrderReportOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts and raises the reorder report completion only when a handler is attached.
        ''' </summary>
        Private Sub OnGetReOrderReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetReOrderReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetReOrderReportCompleted(Me, New GetReOrderReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/GetItemTransaction_json", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemTransaction_json(ByVal myjson As String) As System.Data.DataSet
            ' Sends the item query as a single string named myjson instead of the five positional
            ' values used by GetItemTransaction. The result is again a DataSet.
            Dim results() As Object = Me.Invoke("GetItemTransaction_json", New Object() {myjson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetItemTransaction_jsonAsync(ByVal myjson As String)
            ' Delegates with a Nothing token, so UserState in the completion is Nothing.
            Me.GetItemTransaction_jsonAsync(myjson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetItemTransaction_jsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' Creates the completion delegate on first use; later calls skip this branch.
            If (Me.GetItemTransaction_jsonOperationCompleted Is Nothing) Then
                Me.GetItemTransaction_jsonOperationCompleted = AddressOf Me.OnGetItemTransaction_jsonOperationCompleted
            End If
            ' The single-element array mirrors the blocking form, so both reach the same remote
            ' operation with the same body.
            Me.InvokeAsync("GetItemTransaction_json", New Object() {myjson}, Me.GetItemTransaction_jsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetItemTransaction_jsonCompleted with the base results, or returns quietly when
        ''' there are no subscribers.
        ''' </summary>
        Private Sub OnGetItemTransaction_jsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItemTransaction_jsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemTransaction_jsonCompleted(Me, New GetItemTransaction_jsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/GetItemTransactionBatch_json", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemTransactionBatch_json(ByVal myjson As String) As System.Data.DataSet
            ' Batch counterpart of GetItemTransaction_json. It blocks the calling thread until the
            ' response or an exception arrives.
            Dim results() As Object = Me.Invoke("GetItemTransactionBatch_json", New Object() {myjson})
            ' Casts the first result to a DataSet; a response of any other type throws
            ' InvalidCastException here.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
    End Class
    
End Namespace
