' Exposes a set of SOAP web service operations as methods of a partial client class that derives
' from SoapHttpClientProtocol. Each operation has the same three-part shape. A synchronous
' function calls Invoke and casts the first returned element. A pair of Async overloads binds a
' per-operation SendOrPostCallback field on first use and queues the call with InvokeAsync. A
' private completion handler unwraps InvokeCompletedEventArgs and raises the matching Completed
' event. The operation-name string passed to Invoke and InvokeAsync must equal the attributed
' function's name, because the base class finds the SOAP action, namespaces and parameter layout
' by that name, and async callers must subscribe to the Completed event before the call finishes
' or the result is dropped.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer

    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Completion handler for the InventoryEntryInsert operation. The base class calls it
        ''' through a SendOrPostCallback, passing an InvokeCompletedEventArgs typed as Object, so
        ''' the cast below depends on that exact type.
        ''' </summary>
        Private Sub OnUploadData_InventoryEntryInsertOperationCompleted(ByVal arg As Object)
            ' VB creates a hidden backing delegate field for each event, named after the event
            ' with an Event suffix, and it is Nothing while no handler is attached. In that case
            ' the handler skips building the event-args object, and the call's outcome, including
            ' any error, is silently discarded.
            If (Not (Me.UploadData_InventoryEntryInsertCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged, so a SOAP fault
                ' or network failure reaches subscribers through the Error argument instead of
                ' being thrown on this thread.
                RaiseEvent UploadData_InventoryEntryInsertCompleted(Me, New UploadData_InventoryEntryInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The attribute fixes the SOAP action and the request and response namespaces. With
        ''' Literal use and Wrapped style, the body is one element named after the operation,
        ''' holding one child element per parameter named after that parameter, so renaming vstrs
        ''' changes what the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service.example/v1/UploadData_AccountsVouchersInsert", RequestNamespace:="https://api.service.example/v1/", ResponseNamespace:="https://api.service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadData_AccountsVouchersInsert(ByVal vstrs As String) As Boolean
            ' Invoke blocks until the response arrives and serializes the array in order as the
            ' wrapped child elements. It throws on a SOAP fault, an HTTP error or a timeout, so
            ' synchronous callers need their own exception handling.
            Dim results() As Object = Me.Invoke("UploadData_AccountsVouchersInsert", New Object() {vstrs})
            ' Element zero of the response array holds the return value. With Option Strict Off,
            ' CType turns a Nothing element into False, so an absent value cannot be told apart
            ' from a negative reply.
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' This overload passes Nothing as userState. If two calls overlap, their completed events
        ''' then carry nothing that tells them apart.
        ''' </summary>
        Public Overloads Sub UploadData_AccountsVouchersInsertAsync(ByVal vstrs As String)
            Me.UploadData_AccountsVouchersInsertAsync(vstrs, Nothing)
        End Sub

        ''' <summary>
        ''' This overload is the real start of the asynchronous path, and the one-argument overload
        ''' funnels into it. The userState object is not sent to the server; it only comes back in
        ''' the event args.
        ''' </summary>
        Public Overloads Sub UploadData_AccountsVouchersInsertAsync(ByVal vstrs As String, ByVal userState As Object)
            ' The callback field is filled on the first asynchronous call and reused afterwards,
            ' so each client instance allocates this delegate at most once.
            If (Me.UploadData_AccountsVouchersInsertOperationCompleted Is Nothing) Then
                Me.UploadData_AccountsVouchersInsertOperationCompleted = AddressOf Me.OnUploadData_AccountsVouchersInsertOperationCompleted
            End If
            ' InvokeAsync returns at once. The callback later runs on the synchronization context
            ' that was current at this call, when there is one, so handlers in a forms app can
            ' touch controls directly.
            Me.InvokeAsync("UploadData_AccountsVouchersInsert", New Object() {vstrs}, Me.UploadData_AccountsVouchersInsertOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' The vouchers completion handler mirrors the inventory one, but its event-args type is
        ''' specific to this operation, so subscribers read a Boolean-shaped result from it.
        ''' </summary>
        Private Sub OnUploadData_AccountsVouchersInsertOperationCompleted(ByVal arg As Object)
            ' The check is against the event's backing delegate; without a subscriber the
            ' completed call leaves no trace.
            If (Not (Me.UploadData_AccountsVouchersInsertCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A new args object is built per completion, so subscribers can keep a reference
                ' to it without later calls overwriting it.
                RaiseEvent UploadData_AccountsVouchersInsertCompleted(Me, New UploadData_AccountsVouchersInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The pending-entry insert mirrors the vouchers insert, but its parameter is named pstrs,
        ''' and that name becomes the child element name on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service.example/v1/UploadData_AccountsPendInsert", RequestNamespace:="https://api.service.example/v1/", ResponseNamespace:="https://api.service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadData_AccountsPendInsert(ByVal pstrs As String) As Boolean
            ' Only the single string goes out. The Boolean reply is the only feedback, and a
            ' failure surfaces as an exception rather than as False.
            Dim results() As Object = Me.Invoke("UploadData_AccountsPendInsert", New Object() {pstrs})
            ' A missing reply element converts to False here for the same reason as in the
            ' vouchers insert.
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' Forwards with a Nothing userState to the two-argument overload below.
        ''' </summary>
        Public Overloads Sub UploadData_AccountsPendInsertAsync(ByVal pstrs As String)
            Me.UploadData_AccountsPendInsertAsync(pstrs, Nothing)
        End Sub

        ''' <summary>
        ''' Shares the cached-callback pattern, but its callback field belongs to this operation
        ''' alone, so handlers for different operations never receive each other's results.
        ''' </summary>
        Public Overloads Sub UploadData_AccountsPendInsertAsync(ByVal pstrs As String, ByVal userState As Object)
            ' The field stays set for the life of the client once assigned, so later calls skip
            ' straight to InvokeAsync.
            If (Me.UploadData_AccountsPendInsertOperationCompleted Is Nothing) Then
                Me.UploadData_AccountsPendInsertOperationCompleted = AddressOf Me.OnUploadData_AccountsPendInsertOperationCompleted
            End If
            ' The operation name here must match both the function name and the SOAP action
            ' suffix, or the base class cannot find the method metadata to serialize the request.
            Me.InvokeAsync("UploadData_AccountsPendInsert", New Object() {pstrs}, Me.UploadData_AccountsPendInsertOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs once per asynchronous call of this operation after the response, or the failure, is
        ''' known.
        ''' </summary>
        Private Sub OnUploadData_AccountsPendInsertOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadData_AccountsPendInsertCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive sender Me, so one handler can be shared across several
                ' client instances and still tell which one finished.
                RaiseEvent UploadData_AccountsPendInsertCompleted(Me, New UploadData_AccountsPendInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' AccountsPendingsInsert differs from AccountsPendInsert only in its operation name. Both
        ''' take pstrs and return Boolean, so calling the wrong one still compiles but reaches a
        ''' different server operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service.example/v1/UploadData_AccountsPendingsInsert", RequestNamespace:="https://api.service.example/v1/", ResponseNamespace:="https://api.service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadData_AccountsPendingsInsert(ByVal pstrs As String) As Boolean
            ' The request is one wrapped element, named after the operation, holding a pstrs
            ' child.
            Dim results() As Object = Me.Invoke("UploadData_AccountsPendingsInsert", New Object() {pstrs})
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' Single-argument form with a Nothing userState.
        ''' </summary>
        Public Overloads Sub UploadData_AccountsPendingsInsertAsync(ByVal pstrs As String)
            Me.UploadData_AccountsPendingsInsertAsync(pstrs, Nothing)
        End Sub

        ''' <summary>
        ''' Overlapping calls of this operation share one callback delegate, and only userState
        ''' distinguishes their completions.
        ''' </summary>
        Public Overloads Sub UploadData_AccountsPendingsInsertAsync(ByVal pstrs As String, ByVal userState As Object)
            If (Me.UploadData_AccountsPendingsInsertOperationCompleted Is Nothing) Then
                Me.UploadData_AccountsPendingsInsertOperationCompleted = AddressOf Me.OnUploadData_AccountsPendingsInsertOperationCompleted
            End If
            ' Queues the request and returns; results arrive only through the Completed event
            ' below.
            Me.InvokeAsync("UploadData_AccountsPendingsInsert", New Object() {pstrs}, Me.UploadData_AccountsPendingsInsertOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion path for the pendings insert, structured like the other Boolean-returning
        ''' operations.
        ''' </summary>
        Private Sub OnUploadData_AccountsPendingsInsertOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadData_AccountsPendingsInsertCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors are delivered in the args rather than raised, so a subscriber that
                ' ignores Error may treat a failed call as finished.
                RaiseEvent UploadData_AccountsPendingsInsertCompleted(Me, New UploadData_AccountsPendingsInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Unlike the upload operations above, this returns the server's String reply unchanged.
        ''' The myjson argument travels as XML-escaped text content, so whatever structure it holds
        ''' is up to the caller and the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service.example/v1/UploadImagefile", RequestNamespace:="https://api.service.example/v1/", ResponseNamespace:="https://api.service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadImagefile(ByVal myjson As String) As String
            ' The text in myjson is placed inside the myjson element, and characters such as angle
            ' brackets are escaped by the serializer rather than breaking the envelope.
            Dim results() As Object = Me.Invoke("UploadImagefile", New Object() {myjson})
            ' CType of a Nothing element to String stays Nothing, so callers should test for
            ' Nothing before parsing the reply.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards to the two-argument overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UploadImagefileAsync(ByVal myjson As String)
            Me.UploadImagefileAsync(myjson, Nothing)
        End Sub

        ''' <summary>
        ''' Binds the image-upload callback once per client, then starts the request without
        ''' blocking the caller.
        ''' </summary>
        Public Overloads Sub UploadImagefileAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.UploadImagefileOperationCompleted Is Nothing) Then
                Me.UploadImagefileOperationCompleted = AddressOf Me.OnUploadImagefileOperationCompleted
            End If
            ' Large payloads in myjson extend the time until the completed event fires, but the
            ' caller's thread is free meanwhile.
            Me.InvokeAsync("UploadImagefile", New Object() {myjson}, Me.UploadImagefileOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for the image upload; its args type is specific to this operation.
        ''' </summary>
        Private Sub OnUploadImagefileOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadImagefileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The String reply, or Nothing, reaches subscribers through the args built here,
                ' together with any error.
                RaiseEvent UploadImagefileCompleted(Me, New UploadImagefileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Shares the image-upload request shape, a single myjson string, but targets its own
        ''' operation name and SOAP action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service.example/v1/UploadImagefile_Addvertise", RequestNamespace:="https://api.service.example/v1/", ResponseNamespace:="https://api.service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadImagefile_Addvertise(ByVal myjson As String) As String
            Dim results() As Object = Me.Invoke("UploadImagefile_Addvertise", New Object() {myjson})
            ' Returns the reply text as is. Nothing here means the response carried no value.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Nothing as userState, as in the other single-argument overloads.
        ''' </summary>
        Public Overloads Sub UploadImagefile_AddvertiseAsync(ByVal myjson As String)
            Me.UploadImagefile_AddvertiseAsync(myjson, Nothing)
        End Sub

        ''' <summary>
        ''' The callback field used here is distinct from the one for UploadImagefile, so the two
        ''' image uploads raise separate events.
        ''' </summary>
        Public Overloads Sub UploadImagefile_AddvertiseAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.UploadImagefile_AddvertiseOperationCompleted Is Nothing) Then
                Me.UploadImagefile_AddvertiseOperationCompleted = AddressOf Me.OnUploadImagefile_AddvertiseOperationCompleted
            End If
            ' The name string must keep the exact spelling of the function, since InvokeAsync
            ' resolves the SOAP metadata through it.
            Me.InvokeAsync("UploadImagefile_Addvertise", New Object() {myjson}, Me.UploadImagefile_AddvertiseOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises the advertise upload's Completed event when a handler is attached.
        ''' </summary>
        Private Sub OnUploadImagefile_AddvertiseOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadImagefile_AddvertiseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadImagefile_AddvertiseCompleted(Me, New UploadImagefile_AddvertiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends a myjson string and returns a String. Whether the reply carries image data or a
        ''' reference is decided by the server, not by this code.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service.example/v1/GetImagefile_Addvertise", RequestNamespace:="https://api.service.example/v1/", ResponseNamespace:="https://api.service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetImagefile_Addvertise(ByVal myjson As String) As String
            Dim results() As Object = Me.Invoke("GetImagefile_Addvertise", New Object() {myjson})
            ' The cast does not inspect the content; any decoding of the reply is left to the
            ' caller.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Convenience overload; completion arrives via GetImagefile_AddvertiseCompleted.
        ''' </summary>
        Public Overloads Sub GetImagefile_AddvertiseAsync(ByVal myjson As String)
            Me.GetImagefile_AddvertiseAsync(myjson, Nothing)
        End Sub

        ''' <summary>
        ''' Binds the callback on first use and queues the fetch with the caller's userState.
        ''' </summary>
        Public Overloads Sub GetImagefile_AddvertiseAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.GetImagefile_AddvertiseOperationCompleted Is Nothing) Then
                Me.GetImagefile_AddvertiseOperationCompleted = AddressOf Me.OnGetImagefile_AddvertiseOperationCompleted
            End If
            Me.InvokeAsync("GetImagefile_Addvertise", New Object() {myjson}, Me.GetImagefile_AddvertiseOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for the advertise image fetch.
        ''' </summary>
        Private Sub OnGetImagefile_AddvertiseOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetImagefile_AddvertiseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args take the raw Results array, so reading the reply depends on
                ' element zero being the String return value.
                RaiseEvent GetImagefile_AddvertiseCompleted(Me, New GetImagefile_AddvertiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Shares the single-string shape of the other advertise image operations. The myjson
        ''' content is what the server uses to choose what to delete.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service.example/v1/DeleteImagefile_Addvertise", RequestNamespace:="https://api.service.example/v1/", ResponseNamespace:="https://api.service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteImagefile_Addvertise(ByVal myjson As String) As String
            Dim results() As Object = Me.Invoke("DeleteImagefile_Addvertise", New Object() {myjson})
            ' The String reply is returned unchanged; this code applies no success check.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub DeleteImagefile_AddvertiseAsync(ByVal myjson As String)
            Me.DeleteImagefile_AddvertiseAsync(myjson, Nothing)
        End Sub

        ''' <summary>
        ''' Same lazy binding as the other operations, using this operation's own callback field.
        ''' </summary>
        Public Overloads Sub DeleteImagefile_AddvertiseAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.DeleteImagefile_AddvertiseOperationCompleted Is Nothing) Then
                Me.DeleteImagefile_AddvertiseOperationCompleted = AddressOf Me.OnDeleteImagefile_AddvertiseOperationCompleted
            End If
            Me.InvokeAsync("DeleteImagefile_Addvertise", New Object() {myjson}, Me.DeleteImagefile_AddvertiseOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises the delete operation's Completed event with the server reply or the error.
        ''' </summary>
        Private Sub OnDeleteImagefile_AddvertiseOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteImagefile_AddvertiseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteImagefile_AddvertiseCompleted(Me, New DeleteImagefile_AddvertiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This is the only operation here with three parameters. The wrapped body carries three
        ''' sibling elements named mobileno, kot and dat in that order, so the parameter names and
        ''' order must match the server contract.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service.example/v1/KOTPSendNorriReloLD", RequestNamespace:="https://api.service.example/v1/", ResponseNamespace:="https://api.service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function KOTPSendNorriReloLD(ByVal mobileno As String, ByVal kot As String, ByVal dat As String) As String
            ' The object array order must match the parameter order above; swapping entries sends
            ' values under the wrong element names.
            Dim results() As Object = Me.Invoke("KOTPSendNorriReloLD", New Object() {mobileno, kot, dat})
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards all three values unchanged, plus Nothing as userState.
        ''' </summary>
        Public Overloads Sub KOTPSendNorriReloLDAsync(ByVal mobileno As String, ByVal kot As String, ByVal dat As String)
            Me.KOTPSendNorriReloLDAsync(mobileno, kot, dat, Nothing)
        End Sub

        ''' <summary>
        ''' The four-argument overload; userState comes last and is not part of the request.
        ''' </summary>
        Public Overloads Sub KOTPSendNorriReloLDAsync(ByVal mobileno As String, ByVal kot As String, ByVal dat As String, ByVal userState As Object)
            If (Me.KOTPSendNorriReloLDOperationCompleted Is Nothing) Then
                Me.KOTPSendNorriReloLDOperationCompleted = AddressOf Me.OnKOTPSendNorriReloLDOperationCompleted
            End If
            ' The same three-element order as the synchronous call is required here, since both go
            ' through the same method metadata.
            Me.InvokeAsync("KOTPSendNorriReloLD", New Object() {mobileno, kot, dat}, Me.KOTPSendNorriReloLDOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for the three-parameter operation; its reply is a String like the
        ''' others.
        ''' </summary>
        Private Sub OnKOTPSendNorriReloLDOperationCompleted(ByVal arg As Object)
            If (Not (Me.KOTPSendNorriReloLDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent KOTPSendNorriReloLDCompleted(Me, New KOTPSendNorriReloLDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes its input as a single myjson string rather than separate fields, unlike
        ''' KOTPSendNorriReloLD, so building and validating the content is left to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service.example/v1/WOTPSendNorriRel", RequestNamespace:="https://api.service.example/v1/", ResponseNamespace:="https://api.service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WOTPSendNorriRel(ByVal myjson As String) As String
            Dim results() As Object = Me.Invoke("WOTPSendNorriRel", New Object() {myjson})
            ' A Nothing reply stays Nothing after the cast.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Nothing as userState.
        ''' </summary>
        Public Overloads Sub WOTPSendNorriRelAsync(ByVal myjson As String)
            Me.WOTPSendNorriRelAsync(myjson, Nothing)
        End Sub

        ''' <summary>
        ''' Binds the callback once and starts the request without waiting for the reply.
        ''' </summary>
        Public Overloads Sub WOTPSendNorriRelAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.WOTPSendNorriRelOperationCompleted Is Nothing) Then
                Me.WOTPSendNorriRelOperationCompleted = AddressOf Me.OnWOTPSendNorriRelOperationCompleted
            End If
            Me.InvokeAsync("WOTPSendNorriRel", New Object() {myjson}, Me.WOTPSendNorriRelOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises WOTPSendNorriRelCompleted with the outcome of the asynchronous call.
        ''' </summary>
        Private Sub OnWOTPSendNorriRelOperationCompleted(ByVal arg As Object)
            If (Not (Me.WOTPSendNorriRelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent WOTPSendNorriRelCompleted(Me, New WOTPSendNorriRelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' A single-string request with a String reply. Any check of the reply's meaning happens in
        ''' the calling code, not here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service.example/v1/WOTPVerifyDevice", RequestNamespace:="https://api.service.example/v1/", ResponseNamespace:="https://api.service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WOTPVerifyDevice(ByVal myjson As String) As String
            Dim results() As Object = Me.Invoke("WOTPVerifyDevice", New Object() {myjson})
            ' The reply is passed back uncast beyond String; this code draws no conclusion from
            ' its content.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Nothing as userState.
        ''' </summary>
        Public Overloads Sub WOTPVerifyDeviceAsync(ByVal myjson As String)
            Me.WOTPVerifyDeviceAsync(myjson, Nothing)
        End Sub

        ''' <summary>
        ''' Each client instance keeps its own cached callback for this operation.
        ''' </summary>
        Public Overloads Sub WOTPVerifyDeviceAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.WOTPVerifyDeviceOperationCompleted Is Nothing) Then
                Me.WOTPVerifyDeviceOperationCompleted = AddressOf Me.OnWOTPVerifyDeviceOperationCompleted
            End If
            Me.InvokeAsync("WOTPVerifyDevice", New Object() {myjson}, Me.WOTPVerifyDeviceOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler; the reply and any error go to subscribers as they are.
        ''' </summary>
        Private Sub OnWOTPVerifyDeviceOperationCompleted(ByVal arg As Object)
            If (Not (Me.WOTPVerifyDeviceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent WOTPVerifyDeviceCompleted(Me, New WOTPVerifyDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same single-myjson shape, with its own SOAP action and reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service.example/v1/SmsSendNorriRel", RequestNamespace:="https://api.service.example/v1/", ResponseNamespace:="https://api.service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SmsSendNorriRel(ByVal myjson As String) As String
            Dim results() As Object = Me.Invoke("SmsSendNorriRel", New Object() {myjson})
            ' Returns element zero as String; Nothing if the response held no value.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub SmsSendNorriRelAsync(ByVal myjson As String)
            Me.SmsSendNorriRelAsync(myjson, Nothing)
        End Sub

        ''' <summary>
        ''' Lazy callback binding followed by a non-blocking queue of the request.
        ''' </summary>
        Public Overloads Sub SmsSendNorriRelAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.SmsSendNorriRelOperationCompleted Is Nothing) Then
                Me.SmsSendNorriRelOperationCompleted = AddressOf Me.OnSmsSendNorriRelOperationCompleted
            End If
            Me.InvokeAsync("SmsSendNorriRel", New Object() {myjson}, Me.SmsSendNorriRelOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises SmsSendNorriRelCompleted when a handler is attached; otherwise the reply is
        ''' dropped.
        ''' </summary>
        Private Sub OnSmsSendNorriRelOperationCompleted(ByVal arg As Object)
            If (Not (Me.SmsSendNorriRelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SmsSendNorriRelCompleted(Me, New SmsSendNorriRelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends myjson and returns the server's String reply. This code does not link it to
        ''' CreditBillOTP_Varify; any pairing of the two is up to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service.example/v1/CreditBillOTP_Send", RequestNamespace:="https://api.service.example/v1/", ResponseNamespace:="https://api.service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreditBillOTP_Send(ByVal myjson As String) As String
            Dim results() As Object = Me.Invoke("CreditBillOTP_Send", New Object() {myjson})
            ' The reply string is returned without inspection.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Nothing as userState.
        ''' </summary>
        Public Overloads Sub CreditBillOTP_SendAsync(ByVal myjson As String)
            Me.CreditBillOTP_SendAsync(myjson, Nothing)
        End Sub

        ''' <summary>
        ''' Binds this operation's callback on first use.
        ''' </summary>
        Public Overloads Sub CreditBillOTP_SendAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.CreditBillOTP_SendOperationCompleted Is Nothing) Then
                Me.CreditBillOTP_SendOperationCompleted = AddressOf Me.OnCreditBillOTP_SendOperationCompleted
            End If
            Me.InvokeAsync("CreditBillOTP_Send", New Object() {myjson}, Me.CreditBillOTP_SendOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for CreditBillOTP_Send.
        ''' </summary>
        Private Sub OnCreditBillOTP_SendOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreditBillOTP_SendCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreditBillOTP_SendCompleted(Me, New CreditBillOTP_SendCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The operation name keeps the spelling Varify, and that spelling appears in the SOAP
        ''' action and the Invoke string, so correcting it in one place only would break the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service.example/v1/CreditBillOTP_Varify", RequestNamespace:="https://api.service.example/v1/", ResponseNamespace:="https://api.service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreditBillOTP_Varify(ByVal myjson As String) As String
            Dim results() As Object = Me.Invoke("CreditBillOTP_Varify", New Object() {myjson})
            ' A Nothing reply stays Nothing after the cast.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub CreditBillOTP_VarifyAsync(ByVal myjson As String)
            Me.CreditBillOTP_VarifyAsync(myjson, Nothing)
        End Sub

        ''' <summary>
        ''' Binds the callback once per client, then queues the call.
        ''' </summary>
        Public Overloads Sub CreditBillOTP_VarifyAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.CreditBillOTP_VarifyOperationCompleted Is Nothing) Then
                Me.CreditBillOTP_VarifyOperationCompleted = AddressOf Me.OnCreditBillOTP_VarifyOperationCompleted
            End If
            Me.InvokeAsync("CreditBillOTP_Varify", New Object() {myjson}, Me.CreditBillOTP_VarifyOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises CreditBillOTP_VarifyCompleted with the reply or the error.
        ''' </summary>
        Private Sub OnCreditBillOTP_VarifyOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreditBillOTP_VarifyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreditBillOTP_VarifyCompleted(Me, New CreditBillOTP_VarifyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' A single-string request with a String reply. Any identifier it carries sits inside
        ''' myjson; this code does not read it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service.example/v1/Set_WavesMacAdd", RequestNamespace:="https://api.service.example/v1/", ResponseNamespace:="https://api.service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Set_WavesMacAdd(ByVal myjson As String) As String
            Dim results() As Object = Me.Invoke("Set_WavesMacAdd", New Object() {myjson})
            ' Returns element zero unchanged.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Nothing as userState.
        ''' </summary>
        Public Overloads Sub Set_WavesMacAddAsync(ByVal myjson As String)
            Me.Set_WavesMacAddAsync(myjson, Nothing)
        End Sub

        ''' <summary>
        ''' Lazy binding of the Set_WavesMacAdd callback, then InvokeAsync.
        ''' </summary>
        Public Overloads Sub Set_WavesMacAddAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.Set_WavesMacAddOperationCompleted Is Nothing) Then
                Me.Set_WavesMacAddOperationCompleted = AddressOf Me.OnSet_WavesMacAddOperationCompleted
            End If
            Me.InvokeAsync("Set_WavesMacAdd", New Object() {myjson}, Me.Set_WavesMacAddOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for Set_WavesMacAdd.
        ''' </summary>
        Private Sub OnSet_WavesMacAddOperationCompleted(ByVal arg As Object)
            If (Not (Me.Set_WavesMacAddCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Set_WavesMacAddCompleted(Me, New Set_WavesMacAddCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This is the only operation here whose reply is a TaskOfString rather than a String or
        ''' Boolean, so the serializer builds that type from the response element, and changing the
        ''' type's serialized members changes what can be read back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.service.example/v1/Send_WhatsApp_Template_BusinessApi", RequestNamespace:="https://api.service.example/v1/", ResponseNamespace:="https://api.service.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Send_WhatsApp_Template_BusinessApi(ByVal myjson As String) As TaskOfString
            Dim results() As Object = Me.Invoke("Send_WhatsApp_Template_BusinessApi", New Object() {myjson})
            ' The cast yields Nothing when the response holds no value, so callers must test
            ' before using the result.
            Return CType(results(0),TaskOfString)
        End Function

        ''' <summary>
        ''' Nothing as userState.
        ''' </summary>
        Public Overloads Sub Send_WhatsApp_Template_BusinessApiAsync(ByVal myjson As String)
            Me.Send_WhatsApp_Template_BusinessApiAsync(myjson, Nothing)
        End Sub

        ''' <summary>
        ''' Binds the callback once per client; as with the other operations, the Completed event
        ''' delivers the outcome.
        ''' </summary>
        Public Overloads Sub Send_WhatsApp_Template_BusinessApiAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.Send_WhatsApp_Template_BusinessApiOperationCompleted Is Nothing) Then
                Me.Send_WhatsApp_Template_BusinessApiOperationCompleted = AddressOf Me.OnSend_WhatsApp_Template_BusinessApiOperationCompleted
            End If
            Me.InvokeAsync("Send_WhatsApp_Template_BusinessApi", New Object() {myjson}, Me.Send_WhatsApp_Template_BusinessApiOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler whose args wrap a TaskOfString result instead of a String.
        ''' </summary>
        Private Sub OnSend_WhatsApp_Template_BusinessApiOperationCompleted(ByVal arg As Object)
            If (Not (Me.Send_WhatsApp_Template_BusinessApiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed through unchanged, so the args type reads the TaskOfString
                ' from element zero, in the same position as the synchronous path.
                RaiseEvent Send_WhatsApp_Template_BusinessApiCompleted(Me, New Send_WhatsApp_Template_BusinessApiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

    End Class

End Namespace
