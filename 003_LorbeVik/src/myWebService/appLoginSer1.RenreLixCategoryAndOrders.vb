' Calls a remote SOAP service, one operation per group of methods. Each operation has a blocking
' function, two Async overloads and a private completion handler. The blocking function packs its
' arguments into an object array in declared parameter order, passes it to the inherited Invoke,
' and casts the first returned value to a DataSet or String. The async path creates one callback
' delegate per operation on first use, stores it on the instance and hands it to InvokeAsync. That
' callback turns the base class's InvokeCompletedEventArgs into an operation-specific event. Every
' call shares the Url, Timeout and Credentials held by the inherited SoapHttpClientProtocol state.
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
        ''' Completion callback for the QR-code lookup. InvokeAsync hands it an
        ''' InvokeCompletedEventArgs typed as Object, which is why the argument is converted with
        ''' CType before its fields are read.
        ''' </summary>
        Private Sub OnGetDetailByQrCodeOperationCompleted(ByVal arg As Object)
            ' GetDetailByQrCodeCompletedEvent is the delegate field VB keeps behind the event.
            ' When no handler is attached it is Nothing, so no event args are built and the
            ' finished call's outcome is simply dropped.
            If (Not (Me.GetDetailByQrCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through unchanged. Results carries
                ' no usable value when Error is set or Cancelled is True, so handlers should test
                ' those two first.
                RaiseEvent GetDetailByQrCodeCompleted(Me, New GetDetailByQrCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The attribute's first argument is sent as the SOAPAction header. Wrapped puts the single
        ''' myJson string inside an element named after the operation, and Literal means no
        ''' SOAP-encoding type attributes are written.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetDetailByMobile", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDetailByMobile(ByVal myJson As String) As System.Data.DataSet
            ' Blocks the calling thread until the response arrives or the inherited Timeout
            ' elapses. A SOAP fault from the server surfaces here as a SoapException, and a
            ' transport failure as a WebException.
            Dim results() As Object = Me.Invoke("GetDetailByMobile", New Object() {myJson})
            ' Invoke returns the return value first, followed by any out parameters; this
            ' operation has none, so index 0 is the whole answer. A Nothing result casts to
            ' Nothing, while any object that is not a DataSet raises InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so completion handlers cannot tell concurrent
        ''' GetDetailByMobile calls apart by their state object.
        ''' </summary>
        Public Overloads Sub GetDetailByMobileAsync(ByVal myJson As String)
            Me.GetDetailByMobileAsync(myJson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the request and returns at once; the result arrives only through the
        ''' GetDetailByMobileCompleted event.
        ''' </summary>
        Public Overloads Sub GetDetailByMobileAsync(ByVal myJson As String, ByVal userState As Object)
            ' The callback delegate is created on first use and then reused, so repeated async
            ' calls on this instance do not allocate a new one. The field belongs to the instance,
            ' so separate proxy objects each build their own.
            If (Me.GetDetailByMobileOperationCompleted Is Nothing) Then
                Me.GetDetailByMobileOperationCompleted = AddressOf Me.OnGetDetailByMobileOperationCompleted
            End If
            ' The completion callback is posted through the synchronization context that is
            ' current at this call, so in a UI context the event fires on that thread. A
            ' non-Nothing userState keys the pending call and must differ from every other call
            ' still outstanding on this instance, or InvokeAsync throws ArgumentException.
            Me.InvokeAsync("GetDetailByMobile", New Object() {myJson}, Me.GetDetailByMobileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for every finished GetDetailByMobile call started through InvokeAsync,
        ''' including calls that failed or were cancelled.
        ''' </summary>
        Private Sub OnGetDetailByMobileOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDetailByMobileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args object wraps the raw Results array. Reading its result therefore
                ' depends on index 0 holding the DataSet, as in the blocking function.
                RaiseEvent GetDetailByMobileCompleted(Me, New GetDetailByMobileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action string and the operation name must match what the server publishes. A
        ''' mismatch is only detected at run time, as a SOAP fault.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetCategory_RENRELIX", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCategory_RENRELIX(ByVal strs As String) As System.Data.DataSet
            ' The string passed to Invoke must equal this function's own name, because the base
            ' class looks up the SOAP metadata for the call by method name. Renaming the function
            ' without changing the string makes Invoke fail.
            Dim results() As Object = Me.Invoke("GetCategory_RENRELIX", New Object() {strs})
            ' As with the other DataSet operations, only element 0 is read; the strs argument goes
            ' to the server unchanged, with no checking on this side.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards to the stateful overload with a Nothing state, which is the only difference
        ''' between the two.
        ''' </summary>
        Public Overloads Sub GetCategory_RENRELIXAsync(ByVal strs As String)
            Me.GetCategory_RENRELIXAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses its own delegate field and event, separate from the refresh variant below, so
        ''' completions of the two operations never reach each other's handlers.
        ''' </summary>
        Public Overloads Sub GetCategory_RENRELIXAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetCategory_RENRELIXOperationCompleted Is Nothing) Then
                Me.GetCategory_RENRELIXOperationCompleted = AddressOf Me.OnGetCategory_RENRELIXOperationCompleted
            End If
            ' The object array has one element, strs, matching the single wrapped parameter in the
            ' request message.
            Me.InvokeAsync("GetCategory_RENRELIX", New Object() {strs}, Me.GetCategory_RENRELIXOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' If a handler subscribes only after the call has finished, that completion is already
        ''' lost, because this check runs once when the response is processed.
        ''' </summary>
        Private Sub OnGetCategory_RENRELIXOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCategory_RENRELIXCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCategory_RENRELIXCompleted(Me, New GetCategory_RENRELIXCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same signature as GetCategory_RENRELIX but a distinct server operation with its own
        ''' action string. The two cannot be swapped by changing only the string argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetCategory_RENRELIX_refresh", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCategory_RENRELIX_refresh(ByVal strs As String) As System.Data.DataSet
            ' Synchronous call: the thread waits for the full round trip, and the DataSet is
            ' deserialized from the response before this line returns.
            Dim results() As Object = Me.Invoke("GetCategory_RENRELIX_refresh", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the state; several such calls can be outstanding at once, because the
        ''' uniqueness rule applies only to non-Nothing states.
        ''' </summary>
        Public Overloads Sub GetCategory_RENRELIX_refreshAsync(ByVal strs As String)
            Me.GetCategory_RENRELIX_refreshAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Callback setup follows the same lazy, once-per-instance pattern, guarded by the Is
        ''' Nothing test on this operation's own field.
        ''' </summary>
        Public Overloads Sub GetCategory_RENRELIX_refreshAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetCategory_RENRELIX_refreshOperationCompleted Is Nothing) Then
                Me.GetCategory_RENRELIX_refreshOperationCompleted = AddressOf Me.OnGetCategory_RENRELIX_refreshOperationCompleted
            End If
            ' InvokeAsync serializes strs immediately and sends it in the background; changing the
            ' caller's variable afterwards has no effect on the request.
            Me.InvokeAsync("GetCategory_RENRELIX_refresh", New Object() {strs}, Me.GetCategory_RENRELIX_refreshOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion for the refresh operation only; it raises
        ''' GetCategory_RENRELIX_refreshCompleted, never GetCategory_RENRELIXCompleted.
        ''' </summary>
        Private Sub OnGetCategory_RENRELIX_refreshOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCategory_RENRELIX_refreshCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCategory_RENRELIX_refreshCompleted(Me, New GetCategory_RENRELIX_refreshCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter is named myJson, but on the wire it is an ordinary XML string element. Any
        ''' JSON text inside is escaped by the XML serializer rather than parsed here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetItems_CatWiseJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItems_CatWiseJson(ByVal myJson As String) As System.Data.DataSet
            ' A one-element argument array; the server receives whatever string is passed, Nothing
            ' included, which the serializer writes as an empty or nil element.
            Dim results() As Object = Me.Invoke("GetItems_CatWiseJson", New Object() {myJson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Overload without a state object, for callers that run one request at a time.
        ''' </summary>
        Public Overloads Sub GetItems_CatWiseJsonAsync(ByVal myJson As String)
            Me.GetItems_CatWiseJsonAsync(myJson, Nothing)
        End Sub
        
        ''' <summary>
        ''' The state object given here comes back unchanged as UserState in the completion event,
        ''' so a caller can match the response to its request.
        ''' </summary>
        Public Overloads Sub GetItems_CatWiseJsonAsync(ByVal myJson As String, ByVal userState As Object)
            If (Me.GetItems_CatWiseJsonOperationCompleted Is Nothing) Then
                Me.GetItems_CatWiseJsonOperationCompleted = AddressOf Me.OnGetItems_CatWiseJsonOperationCompleted
            End If
            ' The operation name string and the cached delegate must both belong to
            ' GetItems_CatWiseJson. Pairing this call with another operation's delegate would
            ' raise the wrong event.
            Me.InvokeAsync("GetItems_CatWiseJson", New Object() {myJson}, Me.GetItems_CatWiseJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards Error and Cancelled together with Results, so handlers see network and server
        ''' faults here instead of as exceptions.
        ''' </summary>
        Private Sub OnGetItems_CatWiseJsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItems_CatWiseJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItems_CatWiseJsonCompleted(Me, New GetItems_CatWiseJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another single-string operation returning a DataSet; the table layout inside the DataSet
        ''' is decided by the server, not checked by this proxy.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetItemsSize_Json", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsSize_Json(ByVal myJson As String) As System.Data.DataSet
            ' Waits for the response; any exception from the server or the network propagates
            ' straight to the caller, because nothing here catches it.
            Dim results() As Object = Me.Invoke("GetItemsSize_Json", New Object() {myJson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience form that forwards with Nothing as the state object.
        ''' </summary>
        Public Overloads Sub GetItemsSize_JsonAsync(ByVal myJson As String)
            Me.GetItemsSize_JsonAsync(myJson, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate stored on first use stays for the life of the instance. Later calls skip
        ''' the AddressOf and reuse it.
        ''' </summary>
        Public Overloads Sub GetItemsSize_JsonAsync(ByVal myJson As String, ByVal userState As Object)
            If (Me.GetItemsSize_JsonOperationCompleted Is Nothing) Then
                Me.GetItemsSize_JsonOperationCompleted = AddressOf Me.OnGetItemsSize_JsonOperationCompleted
            End If
            ' Sends the request on a background operation and returns without waiting. The caller
            ' must subscribe to GetItemsSize_JsonCompleted beforehand to see the result.
            Me.InvokeAsync("GetItemsSize_Json", New Object() {myJson}, Me.GetItemsSize_JsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the untyped callback argument into the typed event args for this operation,
        ''' then raises the event.
        ''' </summary>
        Private Sub OnGetItemsSize_JsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItemsSize_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemsSize_JsonCompleted(Me, New GetItemsSize_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The single myJson argument is wrapped in an element named after GetCardDetails_Enroll,
        ''' because of the Wrapped parameter style.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetCardDetails_Enroll", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCardDetails_Enroll(ByVal myJson As String) As System.Data.DataSet
            ' Index 0 of results is the deserialized DataSet; an empty response element would
            ' yield Nothing after the cast.
            Dim results() As Object = Me.Invoke("GetCardDetails_Enroll", New Object() {myJson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Supplies Nothing for the state, the only difference from the two-argument overload.
        ''' </summary>
        Public Overloads Sub GetCardDetails_EnrollAsync(ByVal myJson As String)
            Me.GetCardDetails_EnrollAsync(myJson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call asynchronously; see the delegate caching and unique-state rule of the
        ''' other Async overloads, which apply equally here.
        ''' </summary>
        Public Overloads Sub GetCardDetails_EnrollAsync(ByVal myJson As String, ByVal userState As Object)
            If (Me.GetCardDetails_EnrollOperationCompleted Is Nothing) Then
                Me.GetCardDetails_EnrollOperationCompleted = AddressOf Me.OnGetCardDetails_EnrollOperationCompleted
            End If
            Me.InvokeAsync("GetCardDetails_Enroll", New Object() {myJson}, Me.GetCardDetails_EnrollOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetCardDetails_EnrollCompleted only when at least one handler is attached.
        ''' </summary>
        Private Sub OnGetCardDetails_EnrollOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCardDetails_EnrollCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCardDetails_EnrollCompleted(Me, New GetCardDetails_EnrollCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A 28-parameter operation returning a String. Every argument is sent as its own child
        ''' element in declared order, and the three amount values are serialized as XML doubles.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UpdateMainFile_CartNew_JalreDex", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateMainFile_CartNew_JalreDex(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal custEmail As String, ByVal storeName As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal itemsDetail As String, ByVal amountAdd As Double, ByVal amountLessWallet As Double, ByVal amountLessCashBack As Double, ByVal Remr As String, ByVal Remr1 As String, ByVal Remr2 As String, ByVal Remr3 As String, ByVal Remr4 As String) As String
            ' The array positions must match the parameter list exactly: for example serIp is
            ' element 0, serPsw element 3, itemsDetail element 19, and amountAdd, amountLessWallet
            ' and amountLessCashBack are elements 20 to 22. Remr4 closes it at index 27, giving 28
            ' elements in all.
            Dim results() As Object = Me.Invoke("UpdateMainFile_CartNew_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, custEmail, storeName, Remark, Remark1, Remark2, Remark3, Remark4, itemsDetail, amountAdd, amountLessWallet, amountLessCashBack, Remr, Remr1, Remr2, Remr3, Remr4})
            ' A String result; a Nothing return stays Nothing after the cast, so callers should
            ' test for it before using string members.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards all 28 values unchanged and adds Nothing as the 29th argument, the state
        ''' object.
        ''' </summary>
        Public Overloads Sub UpdateMainFile_CartNew_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal custEmail As String, ByVal storeName As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal itemsDetail As String, ByVal amountAdd As Double, ByVal amountLessWallet As Double, ByVal amountLessCashBack As Double, ByVal Remr As String, ByVal Remr1 As String, ByVal Remr2 As String, ByVal Remr3 As String, ByVal Remr4 As String)
            Me.UpdateMainFile_CartNew_JalreDexAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, custEmail, storeName, Remark, Remark1, Remark2, Remark3, Remark4, itemsDetail, amountAdd, amountLessWallet, amountLessCashBack, Remr, Remr1, Remr2, Remr3, Remr4, Nothing)
        End Sub
        
        ''' <summary>
        ''' The stateful overload takes the same 28 values in the same order, plus userState last.
        ''' </summary>
        Public Overloads Sub UpdateMainFile_CartNew_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal custEmail As String, ByVal storeName As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal itemsDetail As String, ByVal amountAdd As Double, ByVal amountLessWallet As Double, ByVal amountLessCashBack As Double, ByVal Remr As String, ByVal Remr1 As String, ByVal Remr2 As String, ByVal Remr3 As String, ByVal Remr4 As String, ByVal userState As Object)
            If (Me.UpdateMainFile_CartNew_JalreDexOperationCompleted Is Nothing) Then
                Me.UpdateMainFile_CartNew_JalreDexOperationCompleted = AddressOf Me.OnUpdateMainFile_CartNew_JalreDexOperationCompleted
            End If
            ' Builds the same 28-element array as the blocking function. Adding or reordering a
            ' parameter means updating both arrays and all three signatures together.
            Me.InvokeAsync("UpdateMainFile_CartNew_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, custEmail, storeName, Remark, Remark1, Remark2, Remark3, Remark4, itemsDetail, amountAdd, amountLessWallet, amountLessCashBack, Remr, Remr1, Remr2, Remr3, Remr4}, Me.UpdateMainFile_CartNew_JalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the 28-argument operation; it forwards the String result inside
        ''' Results.
        ''' </summary>
        Private Sub OnUpdateMainFile_CartNew_JalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateMainFile_CartNew_JalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateMainFile_CartNew_JalreDexCompleted(Me, New UpdateMainFile_CartNew_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-string operation whose response is a String rather than a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UploadFinalOrder_RenreLix", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadFinalOrder_RenreLix(ByVal strs As String) As String
            ' Blocks until the server replies; the returned text is whatever the service sends
            ' back, with no interpretation here.
            Dim results() As Object = Me.Invoke("UploadFinalOrder_RenreLix", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards to the overload with state, passing Nothing.
        ''' </summary>
        Public Overloads Sub UploadFinalOrder_RenreLixAsync(ByVal strs As String)
            Me.UploadFinalOrder_RenreLixAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds the completion delegate, then starts the request.
        ''' </summary>
        Public Overloads Sub UploadFinalOrder_RenreLixAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.UploadFinalOrder_RenreLixOperationCompleted Is Nothing) Then
                Me.UploadFinalOrder_RenreLixOperationCompleted = AddressOf Me.OnUploadFinalOrder_RenreLixOperationCompleted
            End If
            ' The userState travels alongside the request and returns in UserState; it is never
            ' sent to the server.
            Me.InvokeAsync("UploadFinalOrder_RenreLix", New Object() {strs}, Me.UploadFinalOrder_RenreLixOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UploadFinalOrder_RenreLixCompleted with the String result when a handler exists.
        ''' </summary>
        Private Sub OnUploadFinalOrder_RenreLixOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadFinalOrder_RenreLixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadFinalOrder_RenreLixCompleted(Me, New UploadFinalOrder_RenreLixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-string operation returning a DataSet; its action string differs from
        ''' Getcartfinaldetailgogo below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Getcartfinalgogo", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Getcartfinalgogo(ByVal strs As String) As System.Data.DataSet
            ' The blocking round trip for Getcartfinalgogo, with the result read from element 0.
            Dim results() As Object = Me.Invoke("Getcartfinalgogo", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Overload without a state object.
        ''' </summary>
        Public Overloads Sub GetcartfinalgogoAsync(ByVal strs As String)
            Me.GetcartfinalgogoAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches this operation's completion delegate on first use.
        ''' </summary>
        Public Overloads Sub GetcartfinalgogoAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetcartfinalgogoOperationCompleted Is Nothing) Then
                Me.GetcartfinalgogoOperationCompleted = AddressOf Me.OnGetcartfinalgogoOperationCompleted
            End If
            ' Starts the request without waiting for the response.
            Me.InvokeAsync("Getcartfinalgogo", New Object() {strs}, Me.GetcartfinalgogoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetcartfinalgogoCompleted with the DataSet result, error and cancellation flags.
        ''' </summary>
        Private Sub OnGetcartfinalgogoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetcartfinalgogoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetcartfinalgogoCompleted(Me, New GetcartfinalgogoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Separate operation from Getcartfinalgogo with the same parameter and result types, and
        ''' its own event.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Getcartfinaldetailgogo", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Getcartfinaldetailgogo(ByVal strs As String) As System.Data.DataSet
            ' Sends strs and waits; the response element is deserialized as a DataSet.
            Dim results() As Object = Me.Invoke("Getcartfinaldetailgogo", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the state object.
        ''' </summary>
        Public Overloads Sub GetcartfinaldetailgogoAsync(ByVal strs As String)
            Me.GetcartfinaldetailgogoAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Binds the completion delegate once per instance.
        ''' </summary>
        Public Overloads Sub GetcartfinaldetailgogoAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetcartfinaldetailgogoOperationCompleted Is Nothing) Then
                Me.GetcartfinaldetailgogoOperationCompleted = AddressOf Me.OnGetcartfinaldetailgogoOperationCompleted
            End If
            ' Asynchronous start; the result comes back through GetcartfinaldetailgogoCompleted.
            Me.InvokeAsync("Getcartfinaldetailgogo", New Object() {strs}, Me.GetcartfinaldetailgogoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the outcome of Getcartfinaldetailgogo to subscribers, if any.
        ''' </summary>
        Private Sub OnGetcartfinaldetailgogoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetcartfinaldetailgogoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetcartfinaldetailgogoCompleted(Me, New GetcartfinaldetailgogoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike GetRenreLixOrdersforDelivery_Details, this operation returns a String, so callers
        ''' receive raw text rather than tables.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetRenreLixOrdersforDelivery", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRenreLixOrdersforDelivery(ByVal strs As String) As String
            ' Sends one string and blocks for the reply.
            Dim results() As Object = Me.Invoke("GetRenreLixOrdersforDelivery", New Object() {strs})
            ' Casts element 0 to String; changing the return type here requires the matching
            ' change in the server's message description.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing state.
        ''' </summary>
        Public Overloads Sub GetRenreLixOrdersforDeliveryAsync(ByVal strs As String)
            Me.GetRenreLixOrdersforDeliveryAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily creates the callback, then calls InvokeAsync.
        ''' </summary>
        Public Overloads Sub GetRenreLixOrdersforDeliveryAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetRenreLixOrdersforDeliveryOperationCompleted Is Nothing) Then
                Me.GetRenreLixOrdersforDeliveryOperationCompleted = AddressOf Me.OnGetRenreLixOrdersforDeliveryOperationCompleted
            End If
            ' Returns immediately; completion is raised through
            ' GetRenreLixOrdersforDeliveryCompleted.
            Me.InvokeAsync("GetRenreLixOrdersforDelivery", New Object() {strs}, Me.GetRenreLixOrdersforDeliveryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The event args carry the String result for this operation.
        ''' </summary>
        Private Sub OnGetRenreLixOrdersforDeliveryOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRenreLixOrdersforDeliveryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRenreLixOrdersforDeliveryCompleted(Me, New GetRenreLixOrdersforDeliveryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The _Details variant returns a DataSet, even though it is named like the
        ''' String-returning operation above.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetRenreLixOrdersforDelivery_Details", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRenreLixOrdersforDelivery_Details(ByVal strs As String) As System.Data.DataSet
            ' Synchronous call; index 0 holds the DataSet.
            Dim results() As Object = Me.Invoke("GetRenreLixOrdersforDelivery_Details", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Overload without state.
        ''' </summary>
        Public Overloads Sub GetRenreLixOrdersforDelivery_DetailsAsync(ByVal strs As String)
            Me.GetRenreLixOrdersforDelivery_DetailsAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call with the caller's state object.
        ''' </summary>
        Public Overloads Sub GetRenreLixOrdersforDelivery_DetailsAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetRenreLixOrdersforDelivery_DetailsOperationCompleted Is Nothing) Then
                Me.GetRenreLixOrdersforDelivery_DetailsOperationCompleted = AddressOf Me.OnGetRenreLixOrdersforDelivery_DetailsOperationCompleted
            End If
            ' One-element argument array holding strs.
            Me.InvokeAsync("GetRenreLixOrdersforDelivery_Details", New Object() {strs}, Me.GetRenreLixOrdersforDelivery_DetailsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the _Details completion event only, never the event of the String-returning
        ''' operation.
        ''' </summary>
        Private Sub OnGetRenreLixOrdersforDelivery_DetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRenreLixOrdersforDelivery_DetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRenreLixOrdersforDelivery_DetailsCompleted(Me, New GetRenreLixOrdersforDelivery_DetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a String, whereas Getcartgogo below takes the same kind of argument but returns
        ''' a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Setcartgogo", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Setcartgogo(ByVal strs As String) As String
            ' Blocks until the server answers with its String result.
            Dim results() As Object = Me.Invoke("Setcartgogo", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the state object.
        ''' </summary>
        Public Overloads Sub SetcartgogoAsync(ByVal strs As String)
            Me.SetcartgogoAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Binds the callback on first use and starts the call.
        ''' </summary>
        Public Overloads Sub SetcartgogoAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.SetcartgogoOperationCompleted Is Nothing) Then
                Me.SetcartgogoOperationCompleted = AddressOf Me.OnSetcartgogoOperationCompleted
            End If
            ' The string strs is sent as the single wrapped parameter.
            Me.InvokeAsync("Setcartgogo", New Object() {strs}, Me.SetcartgogoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises SetcartgogoCompleted with the String result.
        ''' </summary>
        Private Sub OnSetcartgogoOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetcartgogoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetcartgogoCompleted(Me, New SetcartgogoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' DataSet-returning counterpart of Setcartgogo.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Getcartgogo", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Getcartgogo(ByVal strs As String) As System.Data.DataSet
            ' Synchronous round trip; element 0 is the DataSet.
            Dim results() As Object = Me.Invoke("Getcartgogo", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Overload without state.
        ''' </summary>
        Public Overloads Sub GetcartgogoAsync(ByVal strs As String)
            Me.GetcartgogoAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily creates the delegate, then starts the asynchronous call.
        ''' </summary>
        Public Overloads Sub GetcartgogoAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetcartgogoOperationCompleted Is Nothing) Then
                Me.GetcartgogoOperationCompleted = AddressOf Me.OnGetcartgogoOperationCompleted
            End If
            Me.InvokeAsync("Getcartgogo", New Object() {strs}, Me.GetcartgogoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the Getcartgogo outcome to its event handlers.
        ''' </summary>
        Private Sub OnGetcartgogoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetcartgogoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetcartgogoCompleted(Me, New GetcartgogoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A 17-parameter operation returning a String. The two amounts go out as XML doubles and
        ''' wlType as an XML int.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/LskjtWLTS_JalreDex", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtWLTS_JalreDex(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal eDate As String, ByVal orderNo As String, ByVal tranNo As String, ByVal amountAdd As Double, ByVal amountLess As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer) As String
            ' Element order matches the signature: serIp is 0, tranNo 8, amountAdd 9, amountLess
            ' 10, Remark to Remark4 11 to 15, and wlType 16, giving 17 elements.
            Dim results() As Object = Me.Invoke("LskjtWLTS_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo, eDate, orderNo, tranNo, amountAdd, amountLess, Remark, Remark1, Remark2, Remark3, Remark4, wlType})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload taking the same 17 values in the same order.
        ''' </summary>
        Public Overloads Sub LskjtWLTS_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal eDate As String, ByVal orderNo As String, ByVal tranNo As String, ByVal amountAdd As Double, ByVal amountLess As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer)
            ' Passes every argument through unchanged and appends Nothing as the state object.
            Me.LskjtWLTS_JalreDexAsync(serIp, serDb, serUs, serPsw, loginId, mobileNo, eDate, orderNo, tranNo, amountAdd, amountLess, Remark, Remark1, Remark2, Remark3, Remark4, wlType, Nothing)
        End Sub
        
    End Class
    
End Namespace
