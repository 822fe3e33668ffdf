' Exposes a set of remote report and transaction operations as SOAP client calls, mostly in pairs:
' a blocking form that returns a DataSet or a String, and an asynchronous form that reports back
' through an event. A blocking call passes the operation name and an argument array to the
' inherited Invoke, then casts the first reply value to the declared type. An asynchronous call
' first makes sure that operation's completion delegate field is set, then hands that delegate,
' the same arguments and the caller's state to InvokeAsync. When the reply arrives, the delegate
' unpacks the completion arguments and raises the matching Completed event. Each operation uses
' only its own delegate field and event, so operations never share state.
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
        ''' Starts the request without blocking the caller; the five strings travel in the listed
        ''' order, and userState is returned untouched in the completion event so a caller running
        ''' several requests at once can match each reply to its request.
        ''' </summary>
        Public Overloads Sub GetDiscountReportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String, ByVal userState As Object)
            ' The completion delegate is created on the first asynchronous call only and then kept
            ' in the field, so every later call reuses that one instance.
            If (Me.GetDiscountReportOperationCompleted Is Nothing) Then
                Me.GetDiscountReportOperationCompleted = AddressOf Me.OnGetDiscountReportOperationCompleted
            End If
            ' The operation name is the key the base class uses to find this operation's SOAP
            ' settings on the class, so it must match that method name exactly; the array must
            ' hold the values in parameter order because they are written out by position.
            Me.InvokeAsync("GetDiscountReport", New Object() {serIp, serDb, serUs, serPsw, datestr}, Me.GetDiscountReportOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous request finishes, whether it succeeded, failed with an
        ''' exception or SOAP fault, or was cancelled through the base class.
        ''' </summary>
        Private Sub OnGetDiscountReportOperationCompleted(ByVal arg As Object)
            ' GetDiscountReportCompletedEvent is the backing field Visual Basic creates for the
            ' event; it is Nothing while no handler is attached, and in that case the reply is
            ' dropped without building event arguments.
            If (Not (Me.GetDiscountReportCompletedEvent) Is Nothing) Then
                ' InvokeAsync passes this callback the InvokeCompletedEventArgs it created, so the
                ' cast holds; any other object here would raise InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied as they are, so a handler has
                ' to check Error and Cancelled before reading the reply, because a failed or
                ' cancelled call carries no usable result.
                RaiseEvent GetDiscountReportCompleted(Me, New GetDiscountReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAPAction URI and the namespaces must match the service description; with Literal
        ''' use and Wrapped style the request is one element named after the operation, with strs as
        ''' a child element, so renaming the parameter changes what the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/GetDiscountReport_Json", RequestNamespace:="https://service.example/", ResponseNamespace:="https://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDiscountReport_Json(ByVal strs As String) As System.Data.DataSet
            ' Invoke blocks the calling thread until the reply arrives or the proxy's Timeout runs
            ' out; a fault reported by the service surfaces as a SoapException instead of a return
            ' value.
            Dim results() As Object = Me.Invoke("GetDiscountReport_Json", New Object() {strs})
            ' results has the return value at index 0, followed by any out parameters; this
            ' operation has none, so only the first slot is read and cast to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so replies to overlapping calls made through this overload
        ''' cannot be told apart by state in the event handler.
        ''' </summary>
        Public Overloads Sub GetDiscountReport_JsonAsync(ByVal strs As String)
            Me.GetDiscountReport_JsonAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same sequence as the other asynchronous forms: make sure the delegate is set, then queue
        ''' the request with strs as its only argument.
        ''' </summary>
        Public Overloads Sub GetDiscountReport_JsonAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazy setup keeps the delegate creation out of the constructor; the field stays
            ' Nothing until this operation is first called asynchronously.
            If (Me.GetDiscountReport_JsonOperationCompleted Is Nothing) Then
                Me.GetDiscountReport_JsonOperationCompleted = AddressOf Me.OnGetDiscountReport_JsonOperationCompleted
            End If
            ' The one-element array matches the single strs parameter of GetDiscountReport_Json,
            ' which is the method whose attribute supplies the SOAP settings for this name.
            Me.InvokeAsync("GetDiscountReport_Json", New Object() {strs}, Me.GetDiscountReport_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDiscountReport_JsonOperationCompleted(ByVal arg As Object)
            ' When no handler is attached to GetDiscountReport_JsonCompleted, the completed call
            ' is dropped, including any error it carried.
            If (Not (Me.GetDiscountReport_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler gets the raw Results array wrapped in
                ' GetDiscountReport_JsonCompletedEventArgs; for this operation its first element
                ' is the DataSet the blocking form would return.
                RaiseEvent GetDiscountReport_JsonCompleted(Me, New GetDiscountReport_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same single string as GetDiscountReport_Json, but the reply is declared as
        ''' String, so the service's answer is read as text instead of being deserialized into a
        ''' DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/GetDiscountReport_NewJson", RequestNamespace:="https://service.example/", ResponseNamespace:="https://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDiscountReport_NewJson(ByVal strs As String) As String
            ' The request element sent here is GetDiscountReport_NewJson with a strs child, in the
            ' namespace from the attribute above.
            Dim results() As Object = Me.Invoke("GetDiscountReport_NewJson", New Object() {strs})
            ' CType only changes the reference type; if the reply held no value the caller gets
            ' Nothing rather than an empty string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing state so callers that need no correlation can use the shorter
        ''' call.
        ''' </summary>
        Public Overloads Sub GetDiscountReport_NewJsonAsync(ByVal strs As String)
            Me.GetDiscountReport_NewJsonAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Both overloads end up here, so the delegate setup and the InvokeAsync call exist once
        ''' per operation.
        ''' </summary>
        Public Overloads Sub GetDiscountReport_NewJsonAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetDiscountReport_NewJsonOperationCompleted Is Nothing) Then
                Me.GetDiscountReport_NewJsonOperationCompleted = AddressOf Me.OnGetDiscountReport_NewJsonOperationCompleted
            End If
            ' The name passed here has to stay in step with the blocking method's name; a mismatch
            ' makes the base class fail to find the operation's settings.
            Me.InvokeAsync("GetDiscountReport_NewJson", New Object() {strs}, Me.GetDiscountReport_NewJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDiscountReport_NewJsonOperationCompleted(ByVal arg As Object)
            ' The event's backing field is checked before the cast so that unobserved completions
            ' cost nothing beyond this test.
            If (Not (Me.GetDiscountReport_NewJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string reply stays in Results for the handler to read through
                ' GetDiscountReport_NewJsonCompletedEventArgs.
                RaiseEvent GetDiscountReport_NewJsonCompleted(Me, New GetDiscountReport_NewJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another single-string operation with a text reply; its SOAPAction differs from
        ''' GetDiscountReport_NewJson only by the trailing _GroupWise, and that exact value is what
        ''' the service dispatches on.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/GetDiscountReport_NewJson_GroupWise", RequestNamespace:="https://service.example/", ResponseNamespace:="https://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDiscountReport_NewJson_GroupWise(ByVal strs As String) As String
            ' Blocks like the other synchronous calls; the argument array has one slot because the
            ' operation has one parameter.
            Dim results() As Object = Me.Invoke("GetDiscountReport_NewJson_GroupWise", New Object() {strs})
            ' The first reply value is returned as String without further checks on its content.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shorter overload that supplies Nothing for the caller state.
        ''' </summary>
        Public Overloads Sub GetDiscountReport_NewJson_GroupWiseAsync(ByVal strs As String)
            Me.GetDiscountReport_NewJson_GroupWiseAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Calling this again before an earlier request finishes queues a second request; both
        ''' complete through the same delegate and event.
        ''' </summary>
        Public Overloads Sub GetDiscountReport_NewJson_GroupWiseAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate field for this operation is separate from every other operation's, so
            ' setting it here affects no other call.
            If (Me.GetDiscountReport_NewJson_GroupWiseOperationCompleted Is Nothing) Then
                Me.GetDiscountReport_NewJson_GroupWiseOperationCompleted = AddressOf Me.OnGetDiscountReport_NewJson_GroupWiseOperationCompleted
            End If
            ' Arguments, callback and state are handed over together; the base class keeps them
            ' until the reply comes back.
            Me.InvokeAsync("GetDiscountReport_NewJson_GroupWise", New Object() {strs}, Me.GetDiscountReport_NewJson_GroupWiseOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDiscountReport_NewJson_GroupWiseOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the result is discarded after the request completes.
            If (Not (Me.GetDiscountReport_NewJson_GroupWiseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is true when the call was stopped through the base class's cancel
                ' support before a reply arrived; the handler should test it along with Error.
                RaiseEvent GetDiscountReport_NewJson_GroupWiseCompleted(Me, New GetDiscountReport_NewJson_GroupWiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes five separate strings instead of a single combined string; each becomes its own
        ''' child element of the request, named serIp, serDb, serUs, serPsw and datestr.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/GetDiscountReport_OLD", RequestNamespace:="https://service.example/", ResponseNamespace:="https://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDiscountReport_OLD(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String) As System.Data.DataSet
            ' For a call with datestr set to "d", the array {serIp, serDb, serUs, serPsw, "d"} is
            ' written as five elements in that order, and the reply's one value comes back at
            ' index 0.
            Dim results() As Object = Me.Invoke("GetDiscountReport_OLD", New Object() {serIp, serDb, serUs, serPsw, datestr})
            ' A null value in the reply gives Nothing, so callers should test the DataSet before
            ' reading its tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards all five values unchanged and adds a Nothing state.
        ''' </summary>
        Public Overloads Sub GetDiscountReport_OLDAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String)
            Me.GetDiscountReport_OLDAsync(serIp, serDb, serUs, serPsw, datestr, Nothing)
        End Sub
        
        ''' <summary>
        ''' The six-argument form is the one that actually queues the request; userState is not sent
        ''' to the service.
        ''' </summary>
        Public Overloads Sub GetDiscountReport_OLDAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String, ByVal userState As Object)
            If (Me.GetDiscountReport_OLDOperationCompleted Is Nothing) Then
                Me.GetDiscountReport_OLDOperationCompleted = AddressOf Me.OnGetDiscountReport_OLDOperationCompleted
            End If
            ' The same five-element array the blocking form builds, so both forms produce
            ' identical request messages.
            Me.InvokeAsync("GetDiscountReport_OLD", New Object() {serIp, serDb, serUs, serPsw, datestr}, Me.GetDiscountReport_OLDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDiscountReport_OLDOperationCompleted(ByVal arg As Object)
            ' The completion path is skipped entirely when GetDiscountReport_OLDCompleted has no
            ' handlers.
            If (Not (Me.GetDiscountReport_OLDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args object passes the four completion values on to subscribers without
                ' changing them.
                RaiseEvent GetDiscountReport_OLDCompleted(Me, New GetDiscountReport_OLDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-string request with a DataSet reply, sent under the GetUserCollectionReport
        ''' SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/GetUserCollectionReport", RequestNamespace:="https://service.example/", ResponseNamespace:="https://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserCollectionReport(ByVal strs As String) As System.Data.DataSet
            ' The blocking call throws on transport failure or a service fault, so nothing is
            ' returned in those cases.
            Dim results() As Object = Me.Invoke("GetUserCollectionReport", New Object() {strs})
            ' Index 0 is the operation's return value; the cast fails with InvalidCastException if
            ' the reply deserializes to anything other than a DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Nothing as state; use the two-argument overload when the handler needs to know which
        ''' call finished.
        ''' </summary>
        Public Overloads Sub GetUserCollectionReportAsync(ByVal strs As String)
            Me.GetUserCollectionReportAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is built lazily, then the request is queued with strs as its only value.
        ''' </summary>
        Public Overloads Sub GetUserCollectionReportAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetUserCollectionReportOperationCompleted Is Nothing) Then
                Me.GetUserCollectionReportOperationCompleted = AddressOf Me.OnGetUserCollectionReportOperationCompleted
            End If
            ' The operation name here must stay identical to the blocking method's name for the
            ' base class to resolve its SOAP settings.
            Me.InvokeAsync("GetUserCollectionReport", New Object() {strs}, Me.GetUserCollectionReportOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUserCollectionReportOperationCompleted(ByVal arg As Object)
            ' The backing field of GetUserCollectionReportCompleted is Nothing until some code
            ' subscribes.
            If (Not (Me.GetUserCollectionReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error holds the exception when the call failed, and in that case the results
                ' copied here are not a report.
                RaiseEvent GetUserCollectionReportCompleted(Me, New GetUserCollectionReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The lowercase first letter belongs to the contract: the SOAPAction, the Invoke name and
        ''' the completion method name OngetDispatchReportOperationCompleted all use
        ''' getDispatchReport, and changing the case would break the match.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/getDispatchReport", RequestNamespace:="https://service.example/", ResponseNamespace:="https://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDispatchReport(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String) As System.Data.DataSet
            ' The five strings are sent positionally, in the same layout as GetDiscountReport_OLD.
            Dim results() As Object = Me.Invoke("getDispatchReport", New Object() {serIp, serDb, serUs, serPsw, datestr})
            ' Returns the DataSet from slot 0 of the reply values.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Adds a Nothing state and forwards.
        ''' </summary>
        Public Overloads Sub getDispatchReportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String)
            Me.getDispatchReportAsync(serIp, serDb, serUs, serPsw, datestr, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the request after making sure getDispatchReportOperationCompleted points at the
        ''' handler below.
        ''' </summary>
        Public Overloads Sub getDispatchReportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String, ByVal userState As Object)
            If (Me.getDispatchReportOperationCompleted Is Nothing) Then
                Me.getDispatchReportOperationCompleted = AddressOf Me.OngetDispatchReportOperationCompleted
            End If
            ' The name string is case-sensitive and has to read getDispatchReport exactly.
            Me.InvokeAsync("getDispatchReport", New Object() {serIp, serDb, serUs, serPsw, datestr}, Me.getDispatchReportOperationCompleted, userState)
        End Sub
        
        Private Sub OngetDispatchReportOperationCompleted(ByVal arg As Object)
            ' The test on getDispatchReportCompletedEvent prevents building event arguments when
            ' nobody is listening.
            If (Not (Me.getDispatchReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive a getDispatchReportCompletedEventArgs built from the same
                ' four completion values.
                RaiseEvent getDispatchReportCompleted(Me, New getDispatchReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter is named mystrs rather than strs, and that name is the element name on the
        ''' wire; the service's parameter must use the same name for the value to bind.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/GetBillsNotSaveInInventoryJson", RequestNamespace:="https://service.example/", ResponseNamespace:="https://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBillsNotSaveInInventoryJson(ByVal mystrs As String) As System.Data.DataSet
            ' One-element array carrying mystrs; the reply is a DataSet.
            Dim results() As Object = Me.Invoke("GetBillsNotSaveInInventoryJson", New Object() {mystrs})
            ' The cast assumes the service returns a DataSet for this operation.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Shorter form with Nothing as state.
        ''' </summary>
        Public Overloads Sub GetBillsNotSaveInInventoryJsonAsync(ByVal mystrs As String)
            Me.GetBillsNotSaveInInventoryJsonAsync(mystrs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Makes sure the delegate field is set, then starts the request with the single mystrs
        ''' value.
        ''' </summary>
        Public Overloads Sub GetBillsNotSaveInInventoryJsonAsync(ByVal mystrs As String, ByVal userState As Object)
            If (Me.GetBillsNotSaveInInventoryJsonOperationCompleted Is Nothing) Then
                Me.GetBillsNotSaveInInventoryJsonOperationCompleted = AddressOf Me.OnGetBillsNotSaveInInventoryJsonOperationCompleted
            End If
            ' The callback delegate passed here is the one the base class calls once the request
            ' finishes.
            Me.InvokeAsync("GetBillsNotSaveInInventoryJson", New Object() {mystrs}, Me.GetBillsNotSaveInInventoryJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetBillsNotSaveInInventoryJsonOperationCompleted(ByVal arg As Object)
            ' With no handlers attached the completion is ignored.
            If (Not (Me.GetBillsNotSaveInInventoryJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The reply stays in Results for GetBillsNotSaveInInventoryJsonCompletedEventArgs
                ' to expose.
                RaiseEvent GetBillsNotSaveInInventoryJsonCompleted(Me, New GetBillsNotSaveInInventoryJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-string request with a text reply, dispatched by the GetWineStoreLiftingReport
        ''' SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/GetWineStoreLiftingReport", RequestNamespace:="https://service.example/", ResponseNamespace:="https://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWineStoreLiftingReport(ByVal strs As String) As String
            ' Blocks until the service replies or the timeout ends.
            Dim results() As Object = Me.Invoke("GetWineStoreLiftingReport", New Object() {strs})
            ' Returns the reply text, or Nothing if the reply has no value.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Nothing as state, then forwards.
        ''' </summary>
        Public Overloads Sub GetWineStoreLiftingReportAsync(ByVal strs As String)
            Me.GetWineStoreLiftingReportAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the request without blocking; the reply arrives later through
        ''' GetWineStoreLiftingReportCompleted.
        ''' </summary>
        Public Overloads Sub GetWineStoreLiftingReportAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetWineStoreLiftingReportOperationCompleted Is Nothing) Then
                Me.GetWineStoreLiftingReportOperationCompleted = AddressOf Me.OnGetWineStoreLiftingReportOperationCompleted
            End If
            ' The delegate passed here is guaranteed to be set by the check just above.
            Me.InvokeAsync("GetWineStoreLiftingReport", New Object() {strs}, Me.GetWineStoreLiftingReportOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWineStoreLiftingReportOperationCompleted(ByVal arg As Object)
            ' No event arguments are built when GetWineStoreLiftingReportCompleted has no
            ' subscribers.
            If (Not (Me.GetWineStoreLiftingReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers should check Error and Cancelled before reading the string result.
                RaiseEvent GetWineStoreLiftingReportCompleted(Me, New GetWineStoreLiftingReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same request shape as GetWineStoreLiftingReport; only the SOAPAction and the operation
        ''' name differ, and those alone decide which remote operation runs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/GetWineStoreLiftingReport_Manuf", RequestNamespace:="https://service.example/", ResponseNamespace:="https://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWineStoreLiftingReport_Manuf(ByVal strs As String) As String
            ' Sends strs as the only element under the GetWineStoreLiftingReport_Manuf wrapper.
            Dim results() As Object = Me.Invoke("GetWineStoreLiftingReport_Manuf", New Object() {strs})
            ' Returns the first reply value cast to String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Supplies Nothing as the caller state.
        ''' </summary>
        Public Overloads Sub GetWineStoreLiftingReport_ManufAsync(ByVal strs As String)
            Me.GetWineStoreLiftingReport_ManufAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Every asynchronous request of this operation completes through the single delegate kept
        ''' in GetWineStoreLiftingReport_ManufOperationCompleted.
        ''' </summary>
        Public Overloads Sub GetWineStoreLiftingReport_ManufAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetWineStoreLiftingReport_ManufOperationCompleted Is Nothing) Then
                Me.GetWineStoreLiftingReport_ManufOperationCompleted = AddressOf Me.OnGetWineStoreLiftingReport_ManufOperationCompleted
            End If
            ' The name must match the blocking method for the base class to find its SOAP
            ' attribute.
            Me.InvokeAsync("GetWineStoreLiftingReport_Manuf", New Object() {strs}, Me.GetWineStoreLiftingReport_ManufOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWineStoreLiftingReport_ManufOperationCompleted(ByVal arg As Object)
            ' Returns without doing anything if GetWineStoreLiftingReport_ManufCompleted has no
            ' handlers.
            If (Not (Me.GetWineStoreLiftingReport_ManufCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four completion values are passed on to the event arguments without change.
                RaiseEvent GetWineStoreLiftingReport_ManufCompleted(Me, New GetWineStoreLiftingReport_ManufCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another single-string text operation; its SOAPAction ends in _Manuf_Total, and that
        ''' ending is what sets it apart from GetWineStoreLiftingReport_Manuf on the service side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/GetWineStoreLiftingReport_Manuf_Total", RequestNamespace:="https://service.example/", ResponseNamespace:="https://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWineStoreLiftingReport_Manuf_Total(ByVal strs As String) As String
            ' Invoke serializes strs, waits, and returns the reply values.
            Dim results() As Object = Me.Invoke("GetWineStoreLiftingReport_Manuf_Total", New Object() {strs})
            ' Slot 0 holds the text reply.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing state.
        ''' </summary>
        Public Overloads Sub GetWineStoreLiftingReport_Manuf_TotalAsync(ByVal strs As String)
            Me.GetWineStoreLiftingReport_Manuf_TotalAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sets up the delegate on first use, then queues the request.
        ''' </summary>
        Public Overloads Sub GetWineStoreLiftingReport_Manuf_TotalAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetWineStoreLiftingReport_Manuf_TotalOperationCompleted Is Nothing) Then
                Me.GetWineStoreLiftingReport_Manuf_TotalOperationCompleted = AddressOf Me.OnGetWineStoreLiftingReport_Manuf_TotalOperationCompleted
            End If
            ' Queued with the same single-element array the blocking form uses.
            Me.InvokeAsync("GetWineStoreLiftingReport_Manuf_Total", New Object() {strs}, Me.GetWineStoreLiftingReport_Manuf_TotalOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWineStoreLiftingReport_Manuf_TotalOperationCompleted(ByVal arg As Object)
            ' A missing subscriber means the result is thrown away.
            If (Not (Me.GetWineStoreLiftingReport_Manuf_TotalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState reach the handler in
                ' GetWineStoreLiftingReport_Manuf_TotalCompletedEventArgs.
                RaiseEvent GetWineStoreLiftingReport_Manuf_TotalCompleted(Me, New GetWineStoreLiftingReport_Manuf_TotalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the five-string layout, but the last value is id rather than datestr, so the
        ''' request's fifth element is named id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/GetItemTransaction", RequestNamespace:="https://service.example/", ResponseNamespace:="https://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemTransaction(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String) As System.Data.DataSet
            ' For id "17" the array is {serIp, serDb, serUs, serPsw, "17"}, written in that order
            ' under the GetItemTransaction wrapper.
            Dim results() As Object = Me.Invoke("GetItemTransaction", New Object() {serIp, serDb, serUs, serPsw, id})
            ' The DataSet reply is taken from index 0.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Adds Nothing for the state and forwards all five values.
        ''' </summary>
        Public Overloads Sub GetItemTransactionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String)
            Me.GetItemTransactionAsync(serIp, serDb, serUs, serPsw, id, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the request after making sure the completion delegate exists.
        ''' </summary>
        Public Overloads Sub GetItemTransactionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String, ByVal userState As Object)
            If (Me.GetItemTransactionOperationCompleted Is Nothing) Then
                Me.GetItemTransactionOperationCompleted = AddressOf Me.OnGetItemTransactionOperationCompleted
            End If
            ' The argument order matches the parameter list of GetItemTransaction; swapping two
            ' entries would send values under the wrong element names.
            Me.InvokeAsync("GetItemTransaction", New Object() {serIp, serDb, serUs, serPsw, id}, Me.GetItemTransactionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemTransactionOperationCompleted(ByVal arg As Object)
            ' GetItemTransactionCompleted is raised only if something has subscribed to it.
            If (Not (Me.GetItemTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the raw results along with the error, cancel flag and caller
                ' state.
                RaiseEvent GetItemTransactionCompleted(Me, New GetItemTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Extends GetItemTransaction with a sixth value, batch, sent as a separate element after
        ''' id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/GetItemTransactionBatch", RequestNamespace:="https://service.example/", ResponseNamespace:="https://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemTransactionBatch(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String, ByVal batch As String) As System.Data.DataSet
            ' For id "17" and batch "B2" the array is {serIp, serDb, serUs, serPsw, "17", "B2"};
            ' its six positions must line up with the six parameters.
            Dim results() As Object = Me.Invoke("GetItemTransactionBatch", New Object() {serIp, serDb, serUs, serPsw, id, batch})
            ' Returns the DataSet found at index 0 of the reply values.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards all six values with a Nothing state.
        ''' </summary>
        Public Overloads Sub GetItemTransactionBatchAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String, ByVal batch As String)
            Me.GetItemTransactionBatchAsync(serIp, serDb, serUs, serPsw, id, batch, Nothing)
        End Sub
        
        ''' <summary>
        ''' The seven-argument overload does the actual queuing for both asynchronous forms.
        ''' </summary>
        Public Overloads Sub GetItemTransactionBatchAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String, ByVal batch As String, ByVal userState As Object)
            If (Me.GetItemTransactionBatchOperationCompleted Is Nothing) Then
                Me.GetItemTransactionBatchOperationCompleted = AddressOf Me.OnGetItemTransactionBatchOperationCompleted
            End If
            ' The same six-element array as the blocking call, so both forms send identical
            ' requests.
            Me.InvokeAsync("GetItemTransactionBatch", New Object() {serIp, serDb, serUs, serPsw, id, batch}, Me.GetItemTransactionBatchOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemTransactionBatchOperationCompleted(ByVal arg As Object)
            ' Skips the completion when GetItemTransactionBatchCompleted has no handlers.
            If (Not (Me.GetItemTransactionBatchCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array is handed to GetItemTransactionBatchCompletedEventArgs for the
                ' handler to read.
                RaiseEvent GetItemTransactionBatchCompleted(Me, New GetItemTransactionBatchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-string request returning a DataSet, under the GetReOrderReport SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/GetReOrderReport", RequestNamespace:="https://service.example/", ResponseNamespace:="https://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetReOrderReport(ByVal strs As String) As System.Data.DataSet
            ' Invoke waits for the reply and throws on failure.
            Dim results() As Object = Me.Invoke("GetReOrderReport", New Object() {strs})
            ' The return value at index 0 is cast to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Nothing as state, then forwards.
        ''' </summary>
        Public Overloads Sub GetReOrderReportAsync(ByVal strs As String)
            Me.GetReOrderReportAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sets the delegate lazily, then starts the request.
        ''' </summary>
        Public Overloads Sub GetReOrderReportAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetReOrderReportOperationCompleted Is Nothing) Then
                Me.GetReOrderReportOperationCompleted = AddressOf Me.OnGetReOrderReportOperationCompleted
            End If
            ' The operation name has to match GetReOrderReport exactly.
            Me.InvokeAsync("GetReOrderReport", New Object() {strs}, Me.GetReOrderReportOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetReOrderReportOperationCompleted(ByVal arg As Object)
            ' No event arguments are built when no handler is attached.
            If (Not (Me.GetReOrderReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the four completion values in
                ' GetReOrderReportCompletedEventArgs.
                RaiseEvent GetReOrderReportCompleted(Me, New GetReOrderReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes one string parameter named myjson; that name becomes the request's child element,
        ''' so it has to match the service's parameter name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/GetItemTransaction_json", RequestNamespace:="https://service.example/", ResponseNamespace:="https://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemTransaction_json(ByVal myjson As String) As System.Data.DataSet
            ' Sends a single element, in place of the five separate values GetItemTransaction
            ' takes.
            Dim results() As Object = Me.Invoke("GetItemTransaction_json", New Object() {myjson})
            ' The reply value at index 0 is cast to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing state.
        ''' </summary>
        Public Overloads Sub GetItemTransaction_jsonAsync(ByVal myjson As String)
            Me.GetItemTransaction_jsonAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate field for this operation is filled on first use, then the request is
        ''' queued.
        ''' </summary>
        Public Overloads Sub GetItemTransaction_jsonAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.GetItemTransaction_jsonOperationCompleted Is Nothing) Then
                Me.GetItemTransaction_jsonOperationCompleted = AddressOf Me.OnGetItemTransaction_jsonOperationCompleted
            End If
            ' myjson is the only value in the argument array.
            Me.InvokeAsync("GetItemTransaction_json", New Object() {myjson}, Me.GetItemTransaction_jsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemTransaction_jsonOperationCompleted(ByVal arg As Object)
            ' The completion is dropped if GetItemTransaction_jsonCompleted has no subscribers.
            If (Not (Me.GetItemTransaction_jsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled reach the handler together with the results and must be
                ' checked first.
                RaiseEvent GetItemTransaction_jsonCompleted(Me, New GetItemTransaction_jsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-element counterpart of GetItemTransactionBatch: the myjson string is the only
        ''' value sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/GetItemTransactionBatch_json", RequestNamespace:="https://service.example/", ResponseNamespace:="https://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemTransactionBatch_json(ByVal myjson As String) As System.Data.DataSet
            ' Blocks for the reply, then returns the reply values.
            Dim results() As Object = Me.Invoke("GetItemTransactionBatch_json", New Object() {myjson})
            ' Returns the DataSet at index 0.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Nothing as state; the event handler then sees a Nothing UserState for calls made this
        ''' way.
        ''' </summary>
        Public Overloads Sub GetItemTransactionBatch_jsonAsync(ByVal myjson As String)
            Me.GetItemTransactionBatch_jsonAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Last asynchronous form in the class, built the same way: lazy delegate setup, then
        ''' InvokeAsync.
        ''' </summary>
        Public Overloads Sub GetItemTransactionBatch_jsonAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.GetItemTransactionBatch_jsonOperationCompleted Is Nothing) Then
                Me.GetItemTransactionBatch_jsonOperationCompleted = AddressOf Me.OnGetItemTransactionBatch_jsonOperationCompleted
            End If
            ' The name, the one-element array, the delegate and the caller state go to the base
            ' class together.
            Me.InvokeAsync("GetItemTransactionBatch_json", New Object() {myjson}, Me.GetItemTransactionBatch_jsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemTransactionBatch_jsonOperationCompleted(ByVal arg As Object)
            ' The backing field of GetItemTransactionBatch_jsonCompleted is Nothing until a
            ' handler is attached, and then nothing is raised.
            If (Not (Me.GetItemTransactionBatch_jsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler gets the raw Results array, with the DataSet at index 0 when the
                ' call succeeded.
                RaiseEvent GetItemTransactionBatch_jsonCompleted(Me, New GetItemTransactionBatch_jsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
