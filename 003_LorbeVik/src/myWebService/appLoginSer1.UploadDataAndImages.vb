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
        ''' Each operation in this class has the same shape: a blocking function, two Async
        ''' overloads, and a private relay that raises the Completed event. The action string and
        ''' both namespaces in this attribute must match the service's contract exactly. With
        ''' Literal use and Wrapped style, the arguments are written as child elements of an element
        ''' named after the operation, each one named after its parameter. Renaming a parameter here
        ''' therefore changes the request on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/set_cart_final_retailer_Downloaded", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function set_cart_final_retailer_Downloaded(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As Double, ByVal ostatus As String, ByVal idd As Integer) As String
            ' The first argument to Invoke must equal the name of this method, because the base
            ' class looks up the SOAP metadata by that name. The object array must list the
            ' arguments in parameter order. Invoke blocks the calling thread until the reply
            ' arrives or the Timeout property expires, so calling it from a form's event handler
            ' freezes the window meanwhile. A fault from the service surfaces as a SoapException
            ' and a transport failure as a WebException; neither is caught here.
            Dim results() As Object = Me.Invoke("set_cart_final_retailer_Downloaded", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno, ostatus, idd})
            ' results(0) holds the operation's return value; this operation has no out parameters,
            ' so nothing else is read from the array.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This short overload only supplies a default, so it must list the same parameters in the
        ''' same order as the full overload below, or the two would drift apart.
        ''' </summary>
        Public Overloads Sub set_cart_final_retailer_DownloadedAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As Double, ByVal ostatus As String, ByVal idd As Integer)
            ' Passes Nothing as userState, so results of overlapping calls made through this
            ' overload cannot be told apart.
            Me.set_cart_final_retailer_DownloadedAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eno, ostatus, idd, Nothing)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync reads the parameter metadata from the blocking function named in its first
        ''' argument. The object array built here must therefore follow that function's parameter
        ''' order and types, not this overload's. eno travels as an xs:double written with invariant
        ''' formatting, so a value of 1.5 goes out as "1.5" on any machine culture. idd travels as
        ''' an xs:int.
        ''' </summary>
        Public Overloads Sub set_cart_final_retailer_DownloadedAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eno As Double, ByVal ostatus As String, ByVal idd As Integer, ByVal userState As Object)
            ' The completion delegate is created on the first async call of this operation and
            ' reused by every later one on the same proxy instance.
            If (Me.set_cart_final_retailer_DownloadedOperationCompleted Is Nothing) Then
                ' AddressOf turns the relay into the SendOrPostCallback that InvokeAsync expects.
                ' The field belongs to the instance, so each proxy builds its own delegate. If two
                ' calls race through this check, each stores an equivalent delegate bound to the
                ' same relay.
                Me.set_cart_final_retailer_DownloadedOperationCompleted = AddressOf Me.Onset_cart_final_retailer_DownloadedOperationCompleted
            End If
            ' InvokeAsync returns at once. The outcome, including any fault, arrives later through
            ' the callback instead of being thrown here. The callback runs on the synchronization
            ' context captured when the call starts, so for a call made on the Windows Forms UI
            ' thread, handlers run on that thread and may touch controls directly. userState
            ' travels unchanged to the event's UserState and is the only way to tell apart
            ' overlapping calls of the same operation.
            Me.InvokeAsync("set_cart_final_retailer_Downloaded", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eno, ostatus, idd}, Me.set_cart_final_retailer_DownloadedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the state object that the base class hands to the callback. This relay converts
        ''' the general InvokeCompletedEventArgs into the operation's own event args type, so
        ''' handlers receive a typed object instead of a bare object array.
        ''' </summary>
        Private Sub Onset_cart_final_retailer_DownloadedOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the result and any error of the call are dropped without
            ' notice.
            If (Not (Me.set_cart_final_retailer_DownloadedCompletedEvent) Is Nothing) Then
                ' InvokeAsync always hands its callback an InvokeCompletedEventArgs, so this cast
                ' holds for calls started through the overloads above.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded exactly as received from
                ' InvokeAsync.
                RaiseEvent set_cart_final_retailer_DownloadedCompleted(Me, New set_cart_final_retailer_DownloadedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' With Wrapped style, the five arguments go on the wire as elements named info1 through
        ''' info5, so these generic names are part of the contract. The reply is read from a
        ''' deviceid_setblankResponse element that holds a deviceid_setblankResult child, following
        ''' the serializer's default naming.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/deviceid_setblank", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function deviceid_setblank(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String) As String
            ' Invoke is given the operation name and the five strings in declared order. Swapping
            ' two of them here would send each value under the other's element name without any
            ' error on the client.
            Dim results() As Object = Me.Invoke("deviceid_setblank", New Object() {info1, info2, info3, info4, info5})
            ' A missing return element in the reply gives Nothing here instead of an empty string,
            ' so callers comparing the text should allow for both.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Provides the default userState of Nothing, so completions of calls made through this
        ''' overload can only be told apart by timing.
        ''' </summary>
        Public Overloads Sub deviceid_setblankAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String)
            ' Forwards to the full overload and does no other work, so a change to the argument
            ' list belongs there and in the blocking function.
            Me.deviceid_setblankAsync(info1, info2, info3, info4, info5, Nothing)
        End Sub
        
        ''' <summary>
        ''' Holds the same order of steps as every other full async overload here: make sure the
        ''' delegate exists, then start the call.
        ''' </summary>
        Public Overloads Sub deviceid_setblankAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal userState As Object)
            ' The delegate is built on the first async call of this operation and then kept for
            ' the lifetime of the proxy instance.
            If (Me.deviceid_setblankOperationCompleted Is Nothing) Then
                ' Binds to the deviceid_setblank relay. If it is pointed at another operation's
                ' relay, this call's results would raise the wrong event.
                Me.deviceid_setblankOperationCompleted = AddressOf Me.Ondeviceid_setblankOperationCompleted
            End If
            ' Same rules as the other async calls: errors come back in the event's Error, not as
            ' an exception here.
            Me.InvokeAsync("deviceid_setblank", New Object() {info1, info2, info3, info4, info5}, Me.deviceid_setblankOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the context captured when the call started, after the base class has
        ''' deserialized the reply or recorded the failure.
        ''' </summary>
        Private Sub Ondeviceid_setblankOperationCompleted(ByVal arg As Object)
            ' For every declared event, VB generates a hidden backing field named after the event
            ' with Event appended. Testing that field for Nothing is how the relay checks for
            ' subscribers before it builds any arguments.
            If (Not (Me.deviceid_setblankCompletedEvent) Is Nothing) Then
                ' The cast is safe only because this relay is reached through the delegate handed
                ' to InvokeAsync. A direct call with another object type would throw
                ' InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive this proxy as sender. When Error is set, the handler should
                ' check it before reading the result, because there is no usable reply in that
                ' case.
                RaiseEvent deviceid_setblankCompleted(Me, New deviceid_setblankCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends nine strings. The first six follow the same order as in the cart operation, then
        ''' query, dType and eData. Because the style is Wrapped, each name becomes an element name
        ''' in the UploadDataToServer request body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UploadDataToServer", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadDataToServer(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String, ByVal dType As String, ByVal eData As String) As String
            ' Blocks for up to the Timeout of the base class, which defaults to 100000
            ' milliseconds (100 seconds) unless the caller sets it on this instance.
            Dim results() As Object = Me.Invoke("UploadDataToServer", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, query, dType, eData})
            ' The service's reply text is returned unchanged. The proxy does no interpretation of
            ' it.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' A default-state overload that has no other behavior of its own.
        ''' </summary>
        Public Overloads Sub UploadDataToServerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String, ByVal dType As String, ByVal eData As String)
            ' Passes the nine arguments in the same order as the blocking function, then adds
            ' Nothing.
            Me.UploadDataToServerAsync(serIp, serDb, serUs, serPsw, loginId, branch, query, dType, eData, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument order must match the blocking function exactly, because InvokeAsync matches
        ''' array slots to its parameter metadata by position.
        ''' </summary>
        Public Overloads Sub UploadDataToServerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String, ByVal dType As String, ByVal eData As String, ByVal userState As Object)
            ' The delegate is created once for each proxy instance and then reused by every later
            ' upload call.
            If (Me.UploadDataToServerOperationCompleted Is Nothing) Then
                ' Connects this operation's callback to its own relay, which raises
                ' UploadDataToServerCompleted.
                Me.UploadDataToServerOperationCompleted = AddressOf Me.OnUploadDataToServerOperationCompleted
            End If
            ' This method returns before the request is sent, so values the caller changes
            ' afterwards cannot affect it. The strings are already placed in the object array.
            Me.InvokeAsync("UploadDataToServer", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, query, dType, eData}, Me.UploadDataToServerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The relay has no effect when no handler is attached. In that case a failed upload is
        ''' never reported to anyone.
        ''' </summary>
        Private Sub OnUploadDataToServerOperationCompleted(ByVal arg As Object)
            ' Checks the generated backing field of the UploadDataToServerCompleted event.
            If (Not (Me.UploadDataToServerCompletedEvent) Is Nothing) Then
                ' The cast holds only for callbacks that come from the InvokeAsync call above.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are forwarded unchanged, so a handler can match
                ' the reply to its request through UserState.
                RaiseEvent UploadDataToServerCompleted(Me, New UploadDataToServerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same first seven parameters as UploadDataToServer but has no dType or eData.
        ''' It is a separate operation with its own action, not an overload of it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UploadDataToServer_QueryExecution", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadDataToServer_QueryExecution(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String) As String
            ' query is passed as an ordinary string element. The proxy only applies XML escaping
            ' to it and does not inspect or change its text.
            Dim results() As Object = Me.Invoke("UploadDataToServer_QueryExecution", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, query})
            ' The text returned by the service is passed through as it arrives.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so calls made through this overload cannot be matched to
        ''' their completions by state.
        ''' </summary>
        Public Overloads Sub UploadDataToServer_QueryExecutionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String)
            ' Only forwards, so the parameter order is set in one place: the full overload.
            Me.UploadDataToServer_QueryExecutionAsync(serIp, serDb, serUs, serPsw, loginId, branch, query, Nothing)
        End Sub
        
        ''' <summary>
        ''' The array order (serIp, serDb, serUs, serPsw, loginId, branch, query) must match the
        ''' blocking function's parameter order.
        ''' </summary>
        Public Overloads Sub UploadDataToServer_QueryExecutionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String, ByVal userState As Object)
            ' Builds the delegate once for this operation on this proxy instance.
            If (Me.UploadDataToServer_QueryExecutionOperationCompleted Is Nothing) Then
                ' Points to the relay for the QueryExecution operation, not to the
                ' UploadDataToServer relay.
                Me.UploadDataToServer_QueryExecutionOperationCompleted = AddressOf Me.OnUploadDataToServer_QueryExecutionOperationCompleted
            End If
            ' Returns at once. A service fault is reported later through the Error property of the
            ' event args.
            Me.InvokeAsync("UploadDataToServer_QueryExecution", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, query}, Me.UploadDataToServer_QueryExecutionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the completion into UploadDataToServer_QueryExecutionCompletedEventArgs for
        ''' subscribers.
        ''' </summary>
        Private Sub OnUploadDataToServer_QueryExecutionOperationCompleted(ByVal arg As Object)
            ' Tests the hidden backing field of the event. If no handler is attached, the
            ' completion is dropped.
            If (Not (Me.UploadDataToServer_QueryExecutionCompletedEvent) Is Nothing) Then
                ' The argument is always of this type when the callback comes from InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards Results as an object array. Its first element holds the returned
                ' string.
                RaiseEvent UploadDataToServer_QueryExecutionCompleted(Me, New UploadDataToServer_QueryExecutionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same seven parameters as UploadDataToServer_QueryExecution, but the reply is a
        ''' DataSet. The serializer rebuilds it from the schema and rows carried in the response
        ''' body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/getDataFromServer_QueryExecution", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDataFromServer_QueryExecution(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String) As System.Data.DataSet
            ' The returned DataSet is a new object built on the client. Changes made to it stay
            ' local unless they are sent back through another operation.
            Dim results() As Object = Me.Invoke("getDataFromServer_QueryExecution", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, query})
            ' A Nothing result converts to Nothing here, so callers should check it before reading
            ' Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Uses the default userState of Nothing.
        ''' </summary>
        Public Overloads Sub getDataFromServer_QueryExecutionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String)
            ' Forwards to the full overload without changing any argument.
            Me.getDataFromServer_QueryExecutionAsync(serIp, serDb, serUs, serPsw, loginId, branch, query, Nothing)
        End Sub
        
        ''' <summary>
        ''' The slots in the object array must follow the blocking function's parameter order,
        ''' because InvokeAsync maps them by position.
        ''' </summary>
        Public Overloads Sub getDataFromServer_QueryExecutionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal query As String, ByVal userState As Object)
            ' The delegate field is filled on the first call and then reused.
            If (Me.getDataFromServer_QueryExecutionOperationCompleted Is Nothing) Then
                ' Binds to the relay that raises getDataFromServer_QueryExecutionCompleted.
                Me.getDataFromServer_QueryExecutionOperationCompleted = AddressOf Me.OngetDataFromServer_QueryExecutionOperationCompleted
            End If
            ' Returns before the DataSet arrives. Handlers get it through the event args on the
            ' captured synchronization context, so Windows Forms handlers can bind it to controls
            ' directly.
            Me.InvokeAsync("getDataFromServer_QueryExecution", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, query}, Me.getDataFromServer_QueryExecutionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the completed DataSet call to subscribers of this operation's event.
        ''' </summary>
        Private Sub OngetDataFromServer_QueryExecutionOperationCompleted(ByVal arg As Object)
            ' Skips all work when no handler is attached.
            If (Not (Me.getDataFromServer_QueryExecutionCompletedEvent) Is Nothing) Then
                ' The cast is valid for callbacks raised through InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The first element of Results is the deserialized DataSet, or Nothing if the
                ' reply carried none.
                RaiseEvent getDataFromServer_QueryExecutionCompleted(Me, New getDataFromServer_QueryExecutionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a single string element named strs and expects a Boolean reply. Whatever structure
        ''' the service needs inside strs must already be built by the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UploadData_ItemInsert", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadData_ItemInsert(ByVal strs As String) As Boolean
            ' The whole payload travels as one XML text element, so its size is limited only by
            ' the transport and the service's request limits.
            Dim results() As Object = Me.Invoke("UploadData_ItemInsert", New Object() {strs})
            ' CType turns a Nothing result into False, so an absent value and a False reply look
            ' the same to the caller.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Default-state overload for the item insert.
        ''' </summary>
        Public Overloads Sub UploadData_ItemInsertAsync(ByVal strs As String)
            ' Adds Nothing as userState and forwards the call.
            Me.UploadData_ItemInsertAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Only one argument is sent. Overlapping inserts need distinct userState values to be
        ''' matched to their results.
        ''' </summary>
        Public Overloads Sub UploadData_ItemInsertAsync(ByVal strs As String, ByVal userState As Object)
            ' The completion delegate is created on the first call only.
            If (Me.UploadData_ItemInsertOperationCompleted Is Nothing) Then
                ' Binds to the relay for the item insert operation.
                Me.UploadData_ItemInsertOperationCompleted = AddressOf Me.OnUploadData_ItemInsertOperationCompleted
            End If
            ' The Boolean result reaches handlers later as the first element of Results. A
            ' transport failure comes back in Error instead.
            Me.InvokeAsync("UploadData_ItemInsert", New Object() {strs}, Me.UploadData_ItemInsertOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion for UploadData_ItemInsertCompleted subscribers.
        ''' </summary>
        Private Sub OnUploadData_ItemInsertOperationCompleted(ByVal arg As Object)
            ' Checks the hidden backing field of the event for attached handlers.
            If (Not (Me.UploadData_ItemInsertCompletedEvent) Is Nothing) Then
                ' The cast holds for callbacks that come from InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A handler must check Error before reading the Boolean, because a failed call has
                ' no result.
                RaiseEvent UploadData_ItemInsertCompleted(Me, New UploadData_ItemInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' It has the same shape as UploadData_ItemInsert, with one strs element and a Boolean
        ''' reply, but it uses its own action, so the service treats the two as separate operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UploadData_BatchInsert", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadData_BatchInsert(ByVal strs As String) As Boolean
            ' Sends the single string and blocks until the service replies or the timeout expires.
            Dim results() As Object = Me.Invoke("UploadData_BatchInsert", New Object() {strs})
            ' A False reply gives no reason. Only faults and transport failures carry detail, and
            ' they arrive as exceptions.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Default-state overload for the batch insert.
        ''' </summary>
        Public Overloads Sub UploadData_BatchInsertAsync(ByVal strs As String)
            ' Forwards with Nothing as userState.
            Me.UploadData_BatchInsertAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' The full overload. userState travels unchanged to the completion event.
        ''' </summary>
        Public Overloads Sub UploadData_BatchInsertAsync(ByVal strs As String, ByVal userState As Object)
            ' Builds the delegate once for each proxy instance.
            If (Me.UploadData_BatchInsertOperationCompleted Is Nothing) Then
                ' Binds to the relay for the batch insert operation.
                Me.UploadData_BatchInsertOperationCompleted = AddressOf Me.OnUploadData_BatchInsertOperationCompleted
            End If
            ' Starts the call and returns at once.
            Me.InvokeAsync("UploadData_BatchInsert", New Object() {strs}, Me.UploadData_BatchInsertOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the batch insert completion to its event.
        ''' </summary>
        Private Sub OnUploadData_BatchInsertOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, nothing is raised.
            If (Not (Me.UploadData_BatchInsertCompletedEvent) Is Nothing) Then
                ' Valid only for callbacks that come from InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four values are forwarded as received.
                RaiseEvent UploadData_BatchInsertCompleted(Me, New UploadData_BatchInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends two strings in a fixed order. For example, a call with "a" and "b" produces an
        ''' UploadData_InventoryEntryInsert element that contains an mstrs element holding "a"
        ''' followed by a dstrs element holding "b".
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UploadData_InventoryEntryInsert", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadData_InventoryEntryInsert(ByVal mstrs As String, ByVal dstrs As String) As Boolean
            ' The order in the array must match the parameter order. Swapping mstrs and dstrs
            ' would send each value under the other element's name.
            Dim results() As Object = Me.Invoke("UploadData_InventoryEntryInsert", New Object() {mstrs, dstrs})
            ' Returns the service's Boolean after conversion.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Default-state overload that keeps the mstrs, dstrs order.
        ''' </summary>
        Public Overloads Sub UploadData_InventoryEntryInsertAsync(ByVal mstrs As String, ByVal dstrs As String)
            ' Forwards both strings and Nothing.
            Me.UploadData_InventoryEntryInsertAsync(mstrs, dstrs, Nothing)
        End Sub
        
        ''' <summary>
        ''' The full overload for the two-string inventory insert.
        ''' </summary>
        Public Overloads Sub UploadData_InventoryEntryInsertAsync(ByVal mstrs As String, ByVal dstrs As String, ByVal userState As Object)
            ' Creates the delegate lazily, once for each instance.
            If (Me.UploadData_InventoryEntryInsertOperationCompleted Is Nothing) Then
                ' Binds to this operation's relay.
                Me.UploadData_InventoryEntryInsertOperationCompleted = AddressOf Me.OnUploadData_InventoryEntryInsertOperationCompleted
            End If
            ' Both strings go in a single request, so the service receives them together.
            Me.InvokeAsync("UploadData_InventoryEntryInsert", New Object() {mstrs, dstrs}, Me.UploadData_InventoryEntryInsertOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the inventory insert completion.
        ''' </summary>
        Private Sub OnUploadData_InventoryEntryInsertOperationCompleted(ByVal arg As Object)
            ' Tests the generated backing field of the event.
            If (Not (Me.UploadData_InventoryEntryInsertCompletedEvent) Is Nothing) Then
                ' Holds for callbacks that come from InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards Results, Error, Cancelled and UserState.
                RaiseEvent UploadData_InventoryEntryInsertCompleted(Me, New UploadData_InventoryEntryInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one string element named vstrs and returns a Boolean. The parameter name is part
        ''' of the wire contract.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UploadData_AccountsVouchersInsert", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadData_AccountsVouchersInsert(ByVal vstrs As String) As Boolean
            ' Blocks the caller's thread for the length of the round trip.
            Dim results() As Object = Me.Invoke("UploadData_AccountsVouchersInsert", New Object() {vstrs})
            ' Converts the service's reply to Boolean.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Default-state overload.
        ''' </summary>
        Public Overloads Sub UploadData_AccountsVouchersInsertAsync(ByVal vstrs As String)
            ' Forwards with Nothing as userState.
            Me.UploadData_AccountsVouchersInsertAsync(vstrs, Nothing)
        End Sub
        
        ''' <summary>
        ''' The full overload for the vouchers insert.
        ''' </summary>
        Public Overloads Sub UploadData_AccountsVouchersInsertAsync(ByVal vstrs As String, ByVal userState As Object)
            ' Builds the delegate once.
            If (Me.UploadData_AccountsVouchersInsertOperationCompleted Is Nothing) Then
                ' Binds to the vouchers insert relay.
                Me.UploadData_AccountsVouchersInsertOperationCompleted = AddressOf Me.OnUploadData_AccountsVouchersInsertOperationCompleted
            End If
            ' Returns at once, and the outcome arrives through the event.
            Me.InvokeAsync("UploadData_AccountsVouchersInsert", New Object() {vstrs}, Me.UploadData_AccountsVouchersInsertOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the completion to UploadData_AccountsVouchersInsertCompleted.
        ''' </summary>
        Private Sub OnUploadData_AccountsVouchersInsertOperationCompleted(ByVal arg As Object)
            ' Does nothing when no handler is attached.
            If (Not (Me.UploadData_AccountsVouchersInsertCompletedEvent) Is Nothing) Then
                ' The cast is valid for callbacks that come from InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the values unchanged.
                RaiseEvent UploadData_AccountsVouchersInsertCompleted(Me, New UploadData_AccountsVouchersInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' UploadData_AccountsPendInsert and UploadData_AccountsPendingsInsert below have nearly
        ''' the same names but different actions. Each reaches a separate service operation, so
        ''' mixing them up sends the data to the wrong one.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UploadData_AccountsPendInsert", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadData_AccountsPendInsert(ByVal pstrs As String) As Boolean
            ' Sends the single pstrs element and waits for the reply.
            Dim results() As Object = Me.Invoke("UploadData_AccountsPendInsert", New Object() {pstrs})
            ' Converts the reply to Boolean.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Default-state overload.
        ''' </summary>
        Public Overloads Sub UploadData_AccountsPendInsertAsync(ByVal pstrs As String)
            ' Forwards with Nothing.
            Me.UploadData_AccountsPendInsertAsync(pstrs, Nothing)
        End Sub
        
        ''' <summary>
        ''' The full overload for the Pend insert.
        ''' </summary>
        Public Overloads Sub UploadData_AccountsPendInsertAsync(ByVal pstrs As String, ByVal userState As Object)
            ' Builds the delegate once for each instance.
            If (Me.UploadData_AccountsPendInsertOperationCompleted Is Nothing) Then
                ' Must bind to the Pend relay, not the Pendings relay, so that the correct event
                ' is raised.
                Me.UploadData_AccountsPendInsertOperationCompleted = AddressOf Me.OnUploadData_AccountsPendInsertOperationCompleted
            End If
            ' The first argument must be the Pend operation name, because it selects both the
            ' metadata and the action.
            Me.InvokeAsync("UploadData_AccountsPendInsert", New Object() {pstrs}, Me.UploadData_AccountsPendInsertOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays completions of the Pend insert.
        ''' </summary>
        Private Sub OnUploadData_AccountsPendInsertOperationCompleted(ByVal arg As Object)
            ' Checks the generated backing field of the event.
            If (Not (Me.UploadData_AccountsPendInsertCompletedEvent) Is Nothing) Then
                ' The cast holds for callbacks that come from InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards as received.
                RaiseEvent UploadData_AccountsPendInsertCompleted(Me, New UploadData_AccountsPendInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Also takes a parameter named pstrs, but it posts to the Pendings action, which is a
        ''' separate operation from the one above.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UploadData_AccountsPendingsInsert", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadData_AccountsPendingsInsert(ByVal pstrs As String) As Boolean
            ' Blocks until the reply arrives.
            Dim results() As Object = Me.Invoke("UploadData_AccountsPendingsInsert", New Object() {pstrs})
            ' Converts the reply to Boolean.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Default-state overload.
        ''' </summary>
        Public Overloads Sub UploadData_AccountsPendingsInsertAsync(ByVal pstrs As String)
            ' Forwards with Nothing.
            Me.UploadData_AccountsPendingsInsertAsync(pstrs, Nothing)
        End Sub
        
        ''' <summary>
        ''' The full overload for the Pendings insert.
        ''' </summary>
        Public Overloads Sub UploadData_AccountsPendingsInsertAsync(ByVal pstrs As String, ByVal userState As Object)
            ' Builds the delegate once.
            If (Me.UploadData_AccountsPendingsInsertOperationCompleted Is Nothing) Then
                ' Binds to the Pendings relay.
                Me.UploadData_AccountsPendingsInsertOperationCompleted = AddressOf Me.OnUploadData_AccountsPendingsInsertOperationCompleted
            End If
            ' Starts the call without waiting for it to finish.
            Me.InvokeAsync("UploadData_AccountsPendingsInsert", New Object() {pstrs}, Me.UploadData_AccountsPendingsInsertOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the Pendings completion.
        ''' </summary>
        Private Sub OnUploadData_AccountsPendingsInsertOperationCompleted(ByVal arg As Object)
            ' Skips the work if no handler is attached.
            If (Not (Me.UploadData_AccountsPendingsInsertCompletedEvent) Is Nothing) Then
                ' The cast is valid for callbacks that come from InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the values unchanged.
                RaiseEvent UploadData_AccountsPendingsInsertCompleted(Me, New UploadData_AccountsPendingsInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one string element named myjson and returns the service's reply text. The proxy
        ''' does not parse or check the payload; it only applies XML escaping to it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UploadImagefile", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadImagefile(ByVal myjson As String) As String
            ' A large payload is sent in a single request and holds the calling thread for the
            ' whole upload.
            Dim results() As Object = Me.Invoke("UploadImagefile", New Object() {myjson})
            ' Returns the reply text as it arrives.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Default-state overload for the image upload.
        ''' </summary>
        Public Overloads Sub UploadImagefileAsync(ByVal myjson As String)
            ' Forwards with Nothing as userState.
            Me.UploadImagefileAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' For example, calling this with a payload and a userState of 7 raises
        ''' UploadImagefileCompleted with UserState equal to 7.
        ''' </summary>
        Public Overloads Sub UploadImagefileAsync(ByVal myjson As String, ByVal userState As Object)
            ' Builds the delegate once for each proxy instance.
            If (Me.UploadImagefileOperationCompleted Is Nothing) Then
                ' Binds to the image upload relay.
                Me.UploadImagefileOperationCompleted = AddressOf Me.OnUploadImagefileOperationCompleted
            End If
            ' Like every async call here, overlapping uploads made without distinct userState
            ' values cannot be matched to their completions.
            Me.InvokeAsync("UploadImagefile", New Object() {myjson}, Me.UploadImagefileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the image upload completion.
        ''' </summary>
        Private Sub OnUploadImagefileOperationCompleted(ByVal arg As Object)
            ' Checks the hidden backing field of the event.
            If (Not (Me.UploadImagefileCompletedEvent) Is Nothing) Then
                ' The cast holds for callbacks that come from InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The reply text becomes the first element of Results.
                RaiseEvent UploadImagefileCompleted(Me, New UploadImagefileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Part of a group of three operations with the _Addvertise suffix (upload, get and
        ''' delete). Each takes one myjson string and returns a string, and each name must be used
        ''' exactly as the service spells it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UploadImagefile_Addvertise", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadImagefile_Addvertise(ByVal myjson As String) As String
            ' Blocks the caller's thread for the length of the upload.
            Dim results() As Object = Me.Invoke("UploadImagefile_Addvertise", New Object() {myjson})
            ' Returns the reply text unchanged.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Default-state overload.
        ''' </summary>
        Public Overloads Sub UploadImagefile_AddvertiseAsync(ByVal myjson As String)
            ' Forwards with Nothing.
            Me.UploadImagefile_AddvertiseAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' The full overload. userState can be used to match the reply to its request.
        ''' </summary>
        Public Overloads Sub UploadImagefile_AddvertiseAsync(ByVal myjson As String, ByVal userState As Object)
            ' Builds the delegate once.
            If (Me.UploadImagefile_AddvertiseOperationCompleted Is Nothing) Then
                ' Binds to the _Addvertise upload relay.
                Me.UploadImagefile_AddvertiseOperationCompleted = AddressOf Me.OnUploadImagefile_AddvertiseOperationCompleted
            End If
            ' Returns before the upload is sent.
            Me.InvokeAsync("UploadImagefile_Addvertise", New Object() {myjson}, Me.UploadImagefile_AddvertiseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the completion of the _Addvertise upload.
        ''' </summary>
        Private Sub OnUploadImagefile_AddvertiseOperationCompleted(ByVal arg As Object)
            ' Does nothing if no handler is attached.
            If (Not (Me.UploadImagefile_AddvertiseCompletedEvent) Is Nothing) Then
                ' The cast is valid for callbacks that come from InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the values unchanged.
                RaiseEvent UploadImagefile_AddvertiseCompleted(Me, New UploadImagefile_AddvertiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fetches using a single myjson request string. The reply arrives as one string, and any
        ''' image data inside it must be decoded by the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetImagefile_Addvertise", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetImagefile_Addvertise(ByVal myjson As String) As String
            ' Blocks until the whole reply has been read.
            Dim results() As Object = Me.Invoke("GetImagefile_Addvertise", New Object() {myjson})
            ' Returns the reply string, or Nothing if the reply had no result element.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Default-state overload.
        ''' </summary>
        Public Overloads Sub GetImagefile_AddvertiseAsync(ByVal myjson As String)
            ' Forwards with Nothing.
            Me.GetImagefile_AddvertiseAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' The full overload for the fetch.
        ''' </summary>
        Public Overloads Sub GetImagefile_AddvertiseAsync(ByVal myjson As String, ByVal userState As Object)
            ' Builds the delegate once.
            If (Me.GetImagefile_AddvertiseOperationCompleted Is Nothing) Then
                ' Binds to the fetch relay.
                Me.GetImagefile_AddvertiseOperationCompleted = AddressOf Me.OnGetImagefile_AddvertiseOperationCompleted
            End If
            ' The reply string reaches handlers through Results.
            Me.InvokeAsync("GetImagefile_Addvertise", New Object() {myjson}, Me.GetImagefile_AddvertiseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the completion of the fetch.
        ''' </summary>
        Private Sub OnGetImagefile_AddvertiseOperationCompleted(ByVal arg As Object)
            ' Checks the generated backing field of the event.
            If (Not (Me.GetImagefile_AddvertiseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the values unchanged.
                RaiseEvent GetImagefile_AddvertiseCompleted(Me, New GetImagefile_AddvertiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The delete counterpart of the _Addvertise group. It sends one myjson string and returns
        ''' the service's reply text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/DeleteImagefile_Addvertise", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteImagefile_Addvertise(ByVal myjson As String) As String
            ' Blocks until the service answers or the timeout expires.
            Dim results() As Object = Me.Invoke("DeleteImagefile_Addvertise", New Object() {myjson})
            ' Returns the reply as it arrives. The proxy does not turn it into a success flag.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Default-state overload.
        ''' </summary>
        Public Overloads Sub DeleteImagefile_AddvertiseAsync(ByVal myjson As String)
            ' Forwards with Nothing.
            Me.DeleteImagefile_AddvertiseAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' The full overload for the delete.
        ''' </summary>
        Public Overloads Sub DeleteImagefile_AddvertiseAsync(ByVal myjson As String, ByVal userState As Object)
            ' Builds the delegate once.
            If (Me.DeleteImagefile_AddvertiseOperationCompleted Is Nothing) Then
                ' Binds to the delete relay.
                Me.DeleteImagefile_AddvertiseOperationCompleted = AddressOf Me.OnDeleteImagefile_AddvertiseOperationCompleted
            End If
            ' Starts the delete and returns at once.
            Me.InvokeAsync("DeleteImagefile_Addvertise", New Object() {myjson}, Me.DeleteImagefile_AddvertiseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the completion of the delete.
        ''' </summary>
        Private Sub OnDeleteImagefile_AddvertiseOperationCompleted(ByVal arg As Object)
            ' Skips the work when no handler is attached.
            If (Not (Me.DeleteImagefile_AddvertiseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards Results, Error, Cancelled and UserState unchanged to
                ' DeleteImagefile_AddvertiseCompleted.
                RaiseEvent DeleteImagefile_AddvertiseCompleted(Me, New DeleteImagefile_AddvertiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
