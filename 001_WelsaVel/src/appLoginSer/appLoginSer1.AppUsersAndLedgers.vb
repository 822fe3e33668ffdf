' Wraps a set of SOAP web service operations as client calls on one proxy. Each operation has a
' blocking method that sends its string arguments through Invoke and casts the first returned
' value. Each also has asynchronous overloads that start the same request with InvokeAsync and
' report back through a Completed event. The async path runs in three steps: the public Async
' method lazily stores a per-operation callback delegate in a field, the base class calls that
' delegate when the reply arrives, and the private On…OperationCompleted handler rewraps the
' InvokeCompletedEventArgs and raises the event. Every operation uses document/literal wrapped
' SOAP under one namespace, so operation name strings and parameter names must match the service
' contract.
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
        ''' Starts GetUserPowersForEdit without blocking the caller. userState is handed back
        ''' unchanged in the completion args, so one handler can tell apart several calls that are
        ''' in flight at once.
        ''' </summary>
        Public Overloads Sub GetUserPowersForEditAsync(ByVal strs As String, ByVal userState As Object)
            ' The callback delegate is built only on the first async call and then kept in the
            ' field. Later calls of this operation reuse it instead of allocating a new delegate
            ' each time.
            If (Me.GetUserPowersForEditOperationCompleted Is Nothing) Then
                Me.GetUserPowersForEditOperationCompleted = AddressOf Me.OnGetUserPowersForEditOperationCompleted
            End If
            ' The operation name string must equal the service method name. The one-element array
            ' supplies the single wrapped parameter; on completion the base class calls the stored
            ' delegate with an InvokeCompletedEventArgs.
            Me.InvokeAsync("GetUserPowersForEdit", New Object() {strs}, Me.GetUserPowersForEditOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the request finishes, whether it succeeded, failed or was cancelled. arg
        ''' always arrives as the InvokeCompletedEventArgs created for this call, which is why the
        ''' cast below holds.
        ''' </summary>
        Private Sub OnGetUserPowersForEditOperationCompleted(ByVal arg As Object)
            ' GetUserPowersForEditCompletedEvent is the hidden backing field of the
            ' GetUserPowersForEditCompleted event, so this tests whether any handler is attached.
            ' With none attached, the cast and the event-args allocation are skipped and the reply
            ' is simply dropped.
            If (Not (Me.GetUserPowersForEditCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through unchanged. A failed call
                ' does not throw from this method; the failure reaches handlers through the Error
                ' property instead.
                RaiseEvent GetUserPowersForEditCompleted(Me, New GetUserPowersForEditCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The attribute fixes the SOAP envelope. With Wrapped style, the arguments sit inside an
        ''' element named after the operation, and each parameter name becomes a child element name.
        ''' Renaming strs would therefore change the XML the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-cloud.example/v1/SetUserSettingsEdited", RequestNamespace:="https://api.erp-cloud.example/v1/", ResponseNamespace:="https://api.erp-cloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetUserSettingsEdited(ByVal strs As String) As String
            ' Invoke serializes the argument array, posts it to the proxy's Url and blocks until
            ' the reply is parsed. A SOAP fault or transport error surfaces as an exception here
            ' rather than as a return value.
            Dim results() As Object = Me.Invoke("SetUserSettingsEdited", New Object() {strs})
            ' The operation's return value sits at index 0 of the results array. CType then
            ' converts that element to String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload starts the call with userState Nothing, so the completion args carry
        ''' Nothing in that slot.
        ''' </summary>
        Public Overloads Sub SetUserSettingsEditedAsync(ByVal strs As String)
            Me.SetUserSettingsEditedAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub SetUserSettingsEditedAsync(ByVal strs As String, ByVal userState As Object)
            ' The same lazy setup as the other async methods applies here. Once set, the field
            ' keeps its delegate for the life of the proxy instance.
            If (Me.SetUserSettingsEditedOperationCompleted Is Nothing) Then
                Me.SetUserSettingsEditedOperationCompleted = AddressOf Me.OnSetUserSettingsEditedOperationCompleted
            End If
            ' The request is queued with the same action and namespaces as the blocking
            ' SetUserSettingsEdited, because both read the attribute on that method.
            Me.InvokeAsync("SetUserSettingsEdited", New Object() {strs}, Me.SetUserSettingsEditedOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetUserSettingsEditedOperationCompleted(ByVal arg As Object)
            ' When no handler is subscribed to SetUserSettingsEditedCompleted, the completion is
            ' ignored and the string result is lost.
            If (Not (Me.SetUserSettingsEditedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The operation-specific args wrap the raw Results array, so handlers get the
                ' reply without indexing it themselves.
                RaiseEvent SetUserSettingsEditedCompleted(Me, New SetUserSettingsEditedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the string-returning operations, this reply is deserialized into a DataSet. A
        ''' DataSet crosses SOAP with its schema carried alongside the rows.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-cloud.example/v1/AppUsersList", RequestNamespace:="https://api.erp-cloud.example/v1/", ResponseNamespace:="https://api.erp-cloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AppUsersList(ByVal strs As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("AppUsersList", New Object() {strs})
            ' This CType is a reference cast. A reply element that did not deserialize to a
            ' DataSet would raise InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' The userState passed on is Nothing.
        ''' </summary>
        Public Overloads Sub AppUsersListAsync(ByVal strs As String)
            Me.AppUsersListAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub AppUsersListAsync(ByVal strs As String, ByVal userState As Object)
            ' The callback field is specific to AppUsersList, so completions of other operations
            ' never reach this handler.
            If (Me.AppUsersListOperationCompleted Is Nothing) Then
                Me.AppUsersListOperationCompleted = AddressOf Me.OnAppUsersListOperationCompleted
            End If
            Me.InvokeAsync("AppUsersList", New Object() {strs}, Me.AppUsersListOperationCompleted, userState)
        End Sub
        
        Private Sub OnAppUsersListOperationCompleted(ByVal arg As Object)
            ' The handler runs only when something listens on AppUsersListCompleted.
            If (Not (Me.AppUsersListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet is carried inside invokeArgs.Results. No copy is made here, so
                ' handlers receive the deserialized instance itself.
                RaiseEvent AppUsersListCompleted(Me, New AppUsersListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' It sends the same single strs argument as AppUsersList but calls a different operation,
        ''' whose reply is a plain string rather than a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-cloud.example/v1/GetAppUsersList", RequestNamespace:="https://api.erp-cloud.example/v1/", ResponseNamespace:="https://api.erp-cloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAppUsersList(ByVal strs As String) As String
            Dim results() As Object = Me.Invoke("GetAppUsersList", New Object() {strs})
            ' A nil reply converts to Nothing rather than an empty string, so callers that
            ' concatenate or parse the result should expect Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This forwards to the two-argument overload with no userState.
        ''' </summary>
        Public Overloads Sub GetAppUsersListAsync(ByVal strs As String)
            Me.GetAppUsersListAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetAppUsersListAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate is created lazily, as in every Async method here.
            If (Me.GetAppUsersListOperationCompleted Is Nothing) Then
                Me.GetAppUsersListOperationCompleted = AddressOf Me.OnGetAppUsersListOperationCompleted
            End If
            Me.InvokeAsync("GetAppUsersList", New Object() {strs}, Me.GetAppUsersListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAppUsersListOperationCompleted(ByVal arg As Object)
            ' This checks for subscribers before building the event args.
            If (Not (Me.GetAppUsersListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAppUsersListCompleted(Me, New GetAppUsersListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply of this operation is a Boolean rather than text or a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-cloud.example/v1/AddAppUser", RequestNamespace:="https://api.erp-cloud.example/v1/", ResponseNamespace:="https://api.erp-cloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddAppUser(ByVal strs As String) As Boolean
            Dim results() As Object = Me.Invoke("AddAppUser", New Object() {strs})
            ' Under Option Strict Off, CType turns Nothing into False instead of throwing. A False
            ' result therefore cannot, on its own, tell a negative answer apart from an empty
            ' value.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This overload starts AddAppUser with no userState.
        ''' </summary>
        Public Overloads Sub AddAppUserAsync(ByVal strs As String)
            Me.AddAppUserAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub AddAppUserAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate field is filled once and then reused by every later AddAppUserAsync
            ' call.
            If (Me.AddAppUserOperationCompleted Is Nothing) Then
                Me.AddAppUserOperationCompleted = AddressOf Me.OnAddAppUserOperationCompleted
            End If
            Me.InvokeAsync("AddAppUser", New Object() {strs}, Me.AddAppUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddAppUserOperationCompleted(ByVal arg As Object)
            ' With no AddAppUserCompleted subscriber, the Boolean outcome of an asynchronous add
            ' is never observed.
            If (Not (Me.AddAppUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddAppUserCompleted(Me, New AddAppUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like AddAppUser, this operation takes one strs string and answers with a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-cloud.example/v1/RemoveAppUser", RequestNamespace:="https://api.erp-cloud.example/v1/", ResponseNamespace:="https://api.erp-cloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RemoveAppUser(ByVal strs As String) As Boolean
            Dim results() As Object = Me.Invoke("RemoveAppUser", New Object() {strs})
            ' The same Nothing-to-False conversion applies as for AddAppUser.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub RemoveAppUserAsync(ByVal strs As String)
            Me.RemoveAppUserAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Concurrent removals can share this handler and be told apart only by the userState each
        ''' call supplies.
        ''' </summary>
        Public Overloads Sub RemoveAppUserAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.RemoveAppUserOperationCompleted Is Nothing) Then
                Me.RemoveAppUserOperationCompleted = AddressOf Me.OnRemoveAppUserOperationCompleted
            End If
            Me.InvokeAsync("RemoveAppUser", New Object() {strs}, Me.RemoveAppUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnRemoveAppUserOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the reply is dropped.
            If (Not (Me.RemoveAppUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RemoveAppUserCompleted(Me, New RemoveAppUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This calls a separate operation from GetUserPowersForEdit, though both take one strs
        ''' string. Its reply is a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-cloud.example/v1/GetUserPowers", RequestNamespace:="https://api.erp-cloud.example/v1/", ResponseNamespace:="https://api.erp-cloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserPowers(ByVal strs As String) As String
            Dim results() As Object = Me.Invoke("GetUserPowers", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetUserPowersAsync(ByVal strs As String)
            Me.GetUserPowersAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate field is set on first use.
        ''' </summary>
        Public Overloads Sub GetUserPowersAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetUserPowersOperationCompleted Is Nothing) Then
                Me.GetUserPowersOperationCompleted = AddressOf Me.OnGetUserPowersOperationCompleted
            End If
            Me.InvokeAsync("GetUserPowers", New Object() {strs}, Me.GetUserPowersOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUserPowersOperationCompleted(ByVal arg As Object)
            ' The args object is built only when a subscriber exists.
            If (Not (Me.GetUserPowersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUserPowersCompleted(Me, New GetUserPowersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The operation name is spelled as the service defines it. Correcting the spelling here or
        ''' in the Invoke string would make the action and method name stop matching the contract.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-cloud.example/v1/GetUpiPaymentResponce", RequestNamespace:="https://api.erp-cloud.example/v1/", ResponseNamespace:="https://api.erp-cloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUpiPaymentResponce(ByVal strs As String) As String
            ' The name passed to Invoke must match this method's own name, because Invoke finds
            ' the method's SOAP attribute by that name.
            Dim results() As Object = Me.Invoke("GetUpiPaymentResponce", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetUpiPaymentResponceAsync(ByVal strs As String)
            Me.GetUpiPaymentResponceAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetUpiPaymentResponceAsync(ByVal strs As String, ByVal userState As Object)
            ' The callback is created lazily, as for the other operations.
            If (Me.GetUpiPaymentResponceOperationCompleted Is Nothing) Then
                Me.GetUpiPaymentResponceOperationCompleted = AddressOf Me.OnGetUpiPaymentResponceOperationCompleted
            End If
            Me.InvokeAsync("GetUpiPaymentResponce", New Object() {strs}, Me.GetUpiPaymentResponceOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUpiPaymentResponceOperationCompleted(ByVal arg As Object)
            ' A missing subscriber means the reply string is discarded.
            If (Not (Me.GetUpiPaymentResponceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUpiPaymentResponceCompleted(Me, New GetUpiPaymentResponceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This sends a single strs string and answers with a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-cloud.example/v1/SetRegisterUpiIntent", RequestNamespace:="https://api.erp-cloud.example/v1/", ResponseNamespace:="https://api.erp-cloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetRegisterUpiIntent(ByVal strs As String) As String
            Dim results() As Object = Me.Invoke("SetRegisterUpiIntent", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SetRegisterUpiIntentAsync(ByVal strs As String)
            Me.SetRegisterUpiIntentAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub SetRegisterUpiIntentAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate field is specific to this operation.
            If (Me.SetRegisterUpiIntentOperationCompleted Is Nothing) Then
                Me.SetRegisterUpiIntentOperationCompleted = AddressOf Me.OnSetRegisterUpiIntentOperationCompleted
            End If
            Me.InvokeAsync("SetRegisterUpiIntent", New Object() {strs}, Me.SetRegisterUpiIntentOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetRegisterUpiIntentOperationCompleted(ByVal arg As Object)
            ' This checks for subscribers before casting arg.
            If (Not (Me.SetRegisterUpiIntentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetRegisterUpiIntentCompleted(Me, New SetRegisterUpiIntentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The argument goes on the wire as an element named myjson rather than strs, because
        ''' Wrapped style takes element names from parameter names. Its content is passed through as
        ''' an opaque string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-cloud.example/v1/SetLtypeAppUser", RequestNamespace:="https://api.erp-cloud.example/v1/", ResponseNamespace:="https://api.erp-cloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetLtypeAppUser(ByVal myjson As String) As String
            ' The argument array holds just myjson, in the position of the single parameter.
            Dim results() As Object = Me.Invoke("SetLtypeAppUser", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload starts SetLtypeAppUser with userState Nothing.
        ''' </summary>
        Public Overloads Sub SetLtypeAppUserAsync(ByVal myjson As String)
            Me.SetLtypeAppUserAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub SetLtypeAppUserAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.SetLtypeAppUserOperationCompleted Is Nothing) Then
                Me.SetLtypeAppUserOperationCompleted = AddressOf Me.OnSetLtypeAppUserOperationCompleted
            End If
            ' The async request reuses the blocking method's SOAP attribute, so the element is
            ' still named myjson.
            Me.InvokeAsync("SetLtypeAppUser", New Object() {myjson}, Me.SetLtypeAppUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetLtypeAppUserOperationCompleted(ByVal arg As Object)
            ' The completion is ignored when no handler listens.
            If (Not (Me.SetLtypeAppUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetLtypeAppUserCompleted(Me, New SetLtypeAppUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter here is named mysts, and that name becomes the request's child element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-cloud.example/v1/GetLedgerStatics", RequestNamespace:="https://api.erp-cloud.example/v1/", ResponseNamespace:="https://api.erp-cloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLedgerStatics(ByVal mysts As String) As String
            Dim results() As Object = Me.Invoke("GetLedgerStatics", New Object() {mysts})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This forwards to the two-argument overload with no userState.
        ''' </summary>
        Public Overloads Sub GetLedgerStaticsAsync(ByVal mysts As String)
            Me.GetLedgerStaticsAsync(mysts, Nothing)
        End Sub
        
        Public Overloads Sub GetLedgerStaticsAsync(ByVal mysts As String, ByVal userState As Object)
            If (Me.GetLedgerStaticsOperationCompleted Is Nothing) Then
                Me.GetLedgerStaticsOperationCompleted = AddressOf Me.OnGetLedgerStaticsOperationCompleted
            End If
            ' The call is queued under the name GetLedgerStatics, which must match the blocking
            ' method above.
            Me.InvokeAsync("GetLedgerStatics", New Object() {mysts}, Me.GetLedgerStaticsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLedgerStaticsOperationCompleted(ByVal arg As Object)
            ' The handler runs only when GetLedgerStaticsCompleted has subscribers.
            If (Not (Me.GetLedgerStaticsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLedgerStaticsCompleted(Me, New GetLedgerStaticsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This takes one mysts string and returns the service's string reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-cloud.example/v1/CreateLedgers", RequestNamespace:="https://api.erp-cloud.example/v1/", ResponseNamespace:="https://api.erp-cloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateLedgers(ByVal mysts As String) As String
            Dim results() As Object = Me.Invoke("CreateLedgers", New Object() {mysts})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateLedgersAsync(ByVal mysts As String)
            Me.CreateLedgersAsync(mysts, Nothing)
        End Sub
        
        Public Overloads Sub CreateLedgersAsync(ByVal mysts As String, ByVal userState As Object)
            ' The delegate is created on the first asynchronous CreateLedgers call.
            If (Me.CreateLedgersOperationCompleted Is Nothing) Then
                Me.CreateLedgersOperationCompleted = AddressOf Me.OnCreateLedgersOperationCompleted
            End If
            Me.InvokeAsync("CreateLedgers", New Object() {mysts}, Me.CreateLedgersOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateLedgersOperationCompleted(ByVal arg As Object)
            ' A missing subscriber drops the reply.
            If (Not (Me.CreateLedgersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateLedgersCompleted(Me, New CreateLedgersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This shares the mysts parameter name with CreateLedgers and GetLedgerStatics, but its
        ''' reply is a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-cloud.example/v1/GetLedgers", RequestNamespace:="https://api.erp-cloud.example/v1/", ResponseNamespace:="https://api.erp-cloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLedgers(ByVal mysts As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetLedgers", New Object() {mysts})
            ' This is a reference cast to DataSet, so a reply of any other type throws
            ' InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetLedgersAsync(ByVal mysts As String)
            Me.GetLedgersAsync(mysts, Nothing)
        End Sub
        
        Public Overloads Sub GetLedgersAsync(ByVal mysts As String, ByVal userState As Object)
            ' The delegate field is set once and reused.
            If (Me.GetLedgersOperationCompleted Is Nothing) Then
                Me.GetLedgersOperationCompleted = AddressOf Me.OnGetLedgersOperationCompleted
            End If
            Me.InvokeAsync("GetLedgers", New Object() {mysts}, Me.GetLedgersOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLedgersOperationCompleted(ByVal arg As Object)
            ' This checks for handlers before creating the args.
            If (Not (Me.GetLedgersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLedgersCompleted(Me, New GetLedgersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four separate strings, serIp, serDb, serUs and serPsw, are sent as four child elements
        ''' named after the parameters, and the reply is a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-cloud.example/v1/GetCustomers", RequestNamespace:="https://api.erp-cloud.example/v1/", ResponseNamespace:="https://api.erp-cloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomers(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As System.Data.DataSet
            ' The array order must follow the method's parameter order, because Invoke pairs each
            ' array position with the parameter declared at the same position.
            Dim results() As Object = Me.Invoke("GetCustomers", New Object() {serIp, serDb, serUs, serPsw})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' All four values are passed on with userState Nothing.
        ''' </summary>
        Public Overloads Sub GetCustomersAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            Me.GetCustomersAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub
        
        Public Overloads Sub GetCustomersAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            If (Me.GetCustomersOperationCompleted Is Nothing) Then
                Me.GetCustomersOperationCompleted = AddressOf Me.OnGetCustomersOperationCompleted
            End If
            ' The async request sends the same four values in the same order as the blocking call.
            Me.InvokeAsync("GetCustomers", New Object() {serIp, serDb, serUs, serPsw}, Me.GetCustomersOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCustomersOperationCompleted(ByVal arg As Object)
            ' The handler runs only if GetCustomersCompleted has subscribers.
            If (Not (Me.GetCustomersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCustomersCompleted(Me, New GetCustomersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This uses the same four-string signature and DataSet reply as GetCustomers, but under
        ''' the operation name GetSupplier.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-cloud.example/v1/GetSupplier", RequestNamespace:="https://api.erp-cloud.example/v1/", ResponseNamespace:="https://api.erp-cloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSupplier(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As System.Data.DataSet
            ' The array order must again match serIp, serDb, serUs, serPsw.
            Dim results() As Object = Me.Invoke("GetSupplier", New Object() {serIp, serDb, serUs, serPsw})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSupplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            Me.GetSupplierAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub
        
        Public Overloads Sub GetSupplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            ' The callback field is dedicated to GetSupplier.
            If (Me.GetSupplierOperationCompleted Is Nothing) Then
                Me.GetSupplierOperationCompleted = AddressOf Me.OnGetSupplierOperationCompleted
            End If
            Me.InvokeAsync("GetSupplier", New Object() {serIp, serDb, serUs, serPsw}, Me.GetSupplierOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSupplierOperationCompleted(ByVal arg As Object)
            ' The reply is dropped when no handler is attached.
            If (Not (Me.GetSupplierCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSupplierCompleted(Me, New GetSupplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The signature matches GetCustomers; only the operation name differs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-cloud.example/v1/GetEmployee", RequestNamespace:="https://api.erp-cloud.example/v1/", ResponseNamespace:="https://api.erp-cloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetEmployee(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As System.Data.DataSet
            ' Swapping any two array entries would send each value under the wrong parameter
            ' element.
            Dim results() As Object = Me.Invoke("GetEmployee", New Object() {serIp, serDb, serUs, serPsw})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetEmployeeAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            Me.GetEmployeeAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub
        
        Public Overloads Sub GetEmployeeAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            ' The delegate is created lazily.
            If (Me.GetEmployeeOperationCompleted Is Nothing) Then
                Me.GetEmployeeOperationCompleted = AddressOf Me.OnGetEmployeeOperationCompleted
            End If
            Me.InvokeAsync("GetEmployee", New Object() {serIp, serDb, serUs, serPsw}, Me.GetEmployeeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetEmployeeOperationCompleted(ByVal arg As Object)
            ' This checks for subscribers first.
            If (Not (Me.GetEmployeeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetEmployeeCompleted(Me, New GetEmployeeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This uses the same four-string shape again, with a DataSet returned for the
        ''' GetOtherLedgers operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-cloud.example/v1/GetOtherLedgers", RequestNamespace:="https://api.erp-cloud.example/v1/", ResponseNamespace:="https://api.erp-cloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetOtherLedgers(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As System.Data.DataSet
            ' Positions in the array bind to parameters in declaration order.
            Dim results() As Object = Me.Invoke("GetOtherLedgers", New Object() {serIp, serDb, serUs, serPsw})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetOtherLedgersAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            Me.GetOtherLedgersAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub
        
        Public Overloads Sub GetOtherLedgersAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            ' The delegate field is set on first use.
            If (Me.GetOtherLedgersOperationCompleted Is Nothing) Then
                Me.GetOtherLedgersOperationCompleted = AddressOf Me.OnGetOtherLedgersOperationCompleted
            End If
            Me.InvokeAsync("GetOtherLedgers", New Object() {serIp, serDb, serUs, serPsw}, Me.GetOtherLedgersOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetOtherLedgersOperationCompleted(ByVal arg As Object)
            ' A missing subscriber discards the DataSet.
            If (Not (Me.GetOtherLedgersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetOtherLedgersCompleted(Me, New GetOtherLedgersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This adds a fifth string, callnumber, after the four shared ones. It becomes a fifth
        ''' child element in the wrapped request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-cloud.example/v1/GetCustomersBalance", RequestNamespace:="https://api.erp-cloud.example/v1/", ResponseNamespace:="https://api.erp-cloud.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomersBalance(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal callnumber As String) As System.Data.DataSet
            ' callnumber sits at index 4, matching its place in the parameter list.
            Dim results() As Object = Me.Invoke("GetCustomersBalance", New Object() {serIp, serDb, serUs, serPsw, callnumber})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' All five values are forwarded unchanged, with userState Nothing.
        ''' </summary>
        Public Overloads Sub GetCustomersBalanceAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal callnumber As String)
            Me.GetCustomersBalanceAsync(serIp, serDb, serUs, serPsw, callnumber, Nothing)
        End Sub
        
    End Class
    
End Namespace
