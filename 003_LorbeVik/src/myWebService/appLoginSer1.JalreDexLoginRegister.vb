' Sends calls to a SOAP web service and hands back each reply as a String or a DataSet, either
' blocking or in the background. Most operations come as a set of members: a synchronous function,
' two Async overloads and a private completion callback. The function passes its arguments in a
' fixed order to the inherited Invoke and casts element 0 of the reply. The Async overload with
' userState lazily stores a callback delegate in a field and starts InvokeAsync. The callback
' repacks the base class's completion data into an operation-specific event. Two operations also
' attach a SOAP header read from the member User1Value.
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
        ''' Called once for each SendNorriRelMessage call started through InvokeAsync, whether the
        ''' call succeeded, failed or was cancelled; the base class passes the outcome in as an
        ''' untyped Object.
        ''' </summary>
        Private Sub OnSendNorriRelMessageOperationCompleted(ByVal arg As Object)
            ' If nothing is subscribed to SendNorriRelMessageCompleted, the completion is dropped,
            ' including any error. A failed async send then goes unnoticed, so attach the handler
            ' before starting the call.
            If (Not (Me.SendNorriRelMessageCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callbacks an InvokeCompletedEventArgs, so this cast
                ' matches what the base class supplies; it carries the reply values, any
                ' exception, the cancel flag and the caller's userState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed on as the whole reply array, not only element 0, and Error is
                ' passed on rather than thrown, so a failed call is reported only to a handler
                ' that checks it.
                RaiseEvent SendNorriRelMessageCompleted(Me, New SendNorriRelMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/BalanceNorriRelMessage", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BalanceNorriRelMessage(ByVal usname As String, ByVal uspass As String, ByVal ussender As String, ByVal isunicode As String, ByVal usserver As String) As String
            ' Invoke writes the array as the children of the wrapped request element, in array
            ' order, sends it with the SOAPAction from the attribute above and blocks until the
            ' reply arrives; a SOAP fault or transport failure is thrown here as an exception
            ' rather than returned.
            Dim results() As Object = Me.Invoke("BalanceNorriRelMessage", New Object() {usname, uspass, ussender, isunicode, usserver})
            ' Element 0 holds the operation's return value; a nil result comes back as Nothing, so
            ' callers should check before using the text.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BalanceNorriRelMessageAsync(ByVal usname As String, ByVal uspass As String, ByVal ussender As String, ByVal isunicode As String, ByVal usserver As String)
            ' Forwards with Nothing as userState; the completion handler then cannot tell this
            ' call apart from another BalanceNorriRelMessage call that is still running.
            Me.BalanceNorriRelMessageAsync(usname, uspass, ussender, isunicode, usserver, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BalanceNorriRelMessageAsync(ByVal usname As String, ByVal uspass As String, ByVal ussender As String, ByVal isunicode As String, ByVal usserver As String, ByVal userState As Object)
            ' The callback delegate is built once per proxy instance and kept in this field, so
            ' repeated async calls reuse one delegate instead of creating a new one each time.
            If (Me.BalanceNorriRelMessageOperationCompleted Is Nothing) Then
                ' Binds to this instance's handler, so the completion event is raised on the same
                ' proxy object that started the call.
                Me.BalanceNorriRelMessageOperationCompleted = AddressOf Me.OnBalanceNorriRelMessageOperationCompleted
            End If
            ' Returns at once while the request runs in the background; the callback is later
            ' posted through the synchronization context that was current when this call began, so
            ' in a Windows Forms app it runs on the UI thread.
            Me.InvokeAsync("BalanceNorriRelMessage", New Object() {usname, uspass, ussender, isunicode, usserver}, Me.BalanceNorriRelMessageOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each BalanceNorriRelMessage async call that finishes, including calls that
        ''' ended in an error or were cancelled.
        ''' </summary>
        Private Sub OnBalanceNorriRelMessageOperationCompleted(ByVal arg As Object)
            ' Reading the event's backing field is how VB tests for subscribers; RaiseEvent with
            ' no handlers would also do nothing, so this check mainly avoids building an args
            ' object that nobody reads.
            If (Not (Me.BalanceNorriRelMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' BalanceNorriRelMessage returns a String, so a handler receives text and parses it
                ' itself.
                RaiseEvent BalanceNorriRelMessageCompleted(Me, New BalanceNorriRelMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/GetLskjtconus", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLskjtconus(ByVal mystr As String) As System.Data.DataSet
            ' Sends mystr as the only parameter and blocks; the DataSet is rebuilt on the client
            ' from the schema and rows carried in the XML reply.
            Dim results() As Object = Me.Invoke("GetLskjtconus", New Object() {mystr})
            ' CType here is a cast, not a conversion: a payload that is not a DataSet throws
            ' InvalidCastException and a nil result yields Nothing, so callers should test for
            ' Nothing and for an empty Tables collection before reading rows.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetLskjtconusAsync(ByVal mystr As String)
            ' Forwards with Nothing as userState, which leaves the caller no object to match
            ' against the completed event or to pass to CancelAsync.
            Me.GetLskjtconusAsync(mystr, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetLskjtconusAsync(ByVal mystr As String, ByVal userState As Object)
            ' The same one-time delegate setup as in the other Async methods; there is no lock, so
            ' two threads racing here would each assign an equivalent delegate.
            If (Me.GetLskjtconusOperationCompleted Is Nothing) Then
                Me.GetLskjtconusOperationCompleted = AddressOf Me.OnGetLskjtconusOperationCompleted
            End If
            ' The userState given here comes back in the completed event's UserState and is also
            ' the object the inherited CancelAsync takes to cancel this particular call.
            Me.InvokeAsync("GetLskjtconus", New Object() {mystr}, Me.GetLskjtconusOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion point for GetLskjtconusAsync; it repacks the base class's results into the
        ''' typed event args that its subscribers expect.
        ''' </summary>
        Private Sub OnGetLskjtconusOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLskjtconusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is True when CancelAsync was called with this call's userState before
                ' it finished; handlers should check it and Error before reading a result.
                RaiseEvent GetLskjtconusCompleted(Me, New GetLskjtconusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/LoginJalreDex", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginJalreDex(ByVal mobileno As String, ByVal dvcid As String, ByVal info1 As String) As System.Data.DataSet
            ' In the wrapped literal style the parameter names become the element names of the
            ' request, so renaming mobileno, dvcid or info1 here changes the XML the service
            ' receives, even though the calling code still compiles.
            Dim results() As Object = Me.Invoke("LoginJalreDex", New Object() {mobileno, dvcid, info1})
            ' The proxy does not inspect the returned DataSet; any success or failure that the
            ' service encodes in its tables has to be read by the caller.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LoginJalreDexAsync(ByVal mobileno As String, ByVal dvcid As String, ByVal info1 As String)
            ' Forwards with Nothing as userState; use the other overload when several login calls
            ' may be in flight at once.
            Me.LoginJalreDexAsync(mobileno, dvcid, info1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LoginJalreDexAsync(ByVal mobileno As String, ByVal dvcid As String, ByVal info1 As String, ByVal userState As Object)
            ' A repeat call finds the field already set and skips straight to InvokeAsync.
            If (Me.LoginJalreDexOperationCompleted Is Nothing) Then
                Me.LoginJalreDexOperationCompleted = AddressOf Me.OnLoginJalreDexOperationCompleted
            End If
            ' The arguments go in the same positional order as in the synchronous LoginJalreDex.
            ' Mixing up two of the three strings still compiles.
            Me.InvokeAsync("LoginJalreDex", New Object() {mobileno, dvcid, info1}, Me.LoginJalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handler for LoginJalreDexAsync; an exception from the service arrives in
        ''' invokeArgs.Error instead of being thrown, so it is reported only through the event.
        ''' </summary>
        Private Sub OnLoginJalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginJalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args object is built only when a subscriber exists, and the caller's
                ' userState is copied through unchanged.
                RaiseEvent LoginJalreDexCompleted(Me, New LoginJalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/LskjtBalance_JalreDex", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtBalance_JalreDex(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String) As String
            ' Six values are sent in this order; because they are all strings, swapping two of
            ' them still compiles and goes unnoticed by this code.
            Dim results() As Object = Me.Invoke("LskjtBalance_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo})
            ' The reply is plain text, and it is Nothing when the service returns nil.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LskjtBalance_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String)
            ' Passes the six values through unchanged and adds Nothing as userState.
            Me.LskjtBalance_JalreDexAsync(serIp, serDb, serUs, serPsw, loginId, mobileNo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LskjtBalance_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal userState As Object)
            ' Lazily creates the delegate, as in the other Async methods.
            If (Me.LskjtBalance_JalreDexOperationCompleted Is Nothing) Then
                Me.LskjtBalance_JalreDexOperationCompleted = AddressOf Me.OnLskjtBalance_JalreDexOperationCompleted
            End If
            ' The name string passed to Invoke and InvokeAsync selects the synchronous method of
            ' this class whose attributes and parameters define the message, so it must match that
            ' method's name exactly; a mismatch fails only at run time.
            Me.InvokeAsync("LskjtBalance_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo}, Me.LskjtBalance_JalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for LskjtBalance_JalreDexAsync; it does nothing unless a handler is
        ''' attached.
        ''' </summary>
        Private Sub OnLskjtBalance_JalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtBalance_JalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results, Error, Cancelled and UserState in the order that the event args
                ' constructor takes.
                RaiseEvent LskjtBalance_JalreDexCompleted(Me, New LskjtBalance_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/UpdateMainFile_Cart_JalreDex_Old", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateMainFile_Cart_JalreDex_Old(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal custEmail As String, ByVal storeName As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal itemsDetail As String) As String
            ' Twenty strings are packed in declaration order; itemsDetail, the last one, is a
            ' single string, so any line items must be turned into one text value by the caller
            ' before this call.
            Dim results() As Object = Me.Invoke("UpdateMainFile_Cart_JalreDex_Old", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, custEmail, storeName, Remark, Remark1, Remark2, Remark3, Remark4, itemsDetail})
            ' Returns element 0 of the reply as text.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateMainFile_Cart_JalreDex_OldAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal custEmail As String, ByVal storeName As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal itemsDetail As String)
            ' Passes all twenty arguments through unchanged and adds Nothing as userState.
            Me.UpdateMainFile_Cart_JalreDex_OldAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, custEmail, storeName, Remark, Remark1, Remark2, Remark3, Remark4, itemsDetail, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateMainFile_Cart_JalreDex_OldAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal custEmail As String, ByVal storeName As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal itemsDetail As String, ByVal userState As Object)
            ' The delegate field is checked and filled before each async call, so the callback is
            ' set by the time InvokeAsync needs it.
            If (Me.UpdateMainFile_Cart_JalreDex_OldOperationCompleted Is Nothing) Then
                Me.UpdateMainFile_Cart_JalreDex_OldOperationCompleted = AddressOf Me.OnUpdateMainFile_Cart_JalreDex_OldOperationCompleted
            End If
            ' This array must match the one in the synchronous method in both content and order,
            ' because InvokeAsync serializes it against that method's signature; dropping or
            ' reordering an entry misaligns every later field.
            Me.InvokeAsync("UpdateMainFile_Cart_JalreDex_Old", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, custEmail, storeName, Remark, Remark1, Remark2, Remark3, Remark4, itemsDetail}, Me.UpdateMainFile_Cart_JalreDex_OldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs for each completed async call to this operation and raises its event only for
        ''' subscribers.
        ''' </summary>
        Private Sub OnUpdateMainFile_Cart_JalreDex_OldOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateMainFile_Cart_JalreDex_OldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args carry the whole Results array together with the error and cancel
                ' state.
                RaiseEvent UpdateMainFile_Cart_JalreDex_OldCompleted(Me, New UpdateMainFile_Cart_JalreDex_OldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/GetRenreLixReferEarnMessage", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRenreLixReferEarnMessage(ByVal sts As String) As String
            ' Sends sts as the only parameter; the reply is returned as a String.
            Dim results() As Object = Me.Invoke("GetRenreLixReferEarnMessage", New Object() {sts})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetRenreLixReferEarnMessageAsync(ByVal sts As String)
            ' Forwards with Nothing as userState.
            Me.GetRenreLixReferEarnMessageAsync(sts, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetRenreLixReferEarnMessageAsync(ByVal sts As String, ByVal userState As Object)
            ' Creates the callback delegate only on the first async call made through this
            ' instance.
            If (Me.GetRenreLixReferEarnMessageOperationCompleted Is Nothing) Then
                Me.GetRenreLixReferEarnMessageOperationCompleted = AddressOf Me.OnGetRenreLixReferEarnMessageOperationCompleted
            End If
            ' Starts the call in the background and returns at once; the result arrives only
            ' through GetRenreLixReferEarnMessageCompleted.
            Me.InvokeAsync("GetRenreLixReferEarnMessage", New Object() {sts}, Me.GetRenreLixReferEarnMessageOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for GetRenreLixReferEarnMessageAsync.
        ''' </summary>
        Private Sub OnGetRenreLixReferEarnMessageOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRenreLixReferEarnMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are copied through so that a handler can tell a failed or
                ' cancelled call from one that succeeded.
                RaiseEvent GetRenreLixReferEarnMessageCompleted(Me, New GetRenreLixReferEarnMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/KOTPSendWaves_EnrollJson", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function KOTPSendWaves_EnrollJson(ByVal myJson As String) As String
            ' myJson is sent as an ordinary string element; the proxy neither parses nor checks
            ' it, so malformed JSON reaches the service as it is.
            Dim results() As Object = Me.Invoke("KOTPSendWaves_EnrollJson", New Object() {myJson})
            ' The text reply is returned without any processing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub KOTPSendWaves_EnrollJsonAsync(ByVal myJson As String)
            ' Forwards with Nothing as userState.
            Me.KOTPSendWaves_EnrollJsonAsync(myJson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub KOTPSendWaves_EnrollJsonAsync(ByVal myJson As String, ByVal userState As Object)
            ' The delegate is created on first use and reused afterwards.
            If (Me.KOTPSendWaves_EnrollJsonOperationCompleted Is Nothing) Then
                Me.KOTPSendWaves_EnrollJsonOperationCompleted = AddressOf Me.OnKOTPSendWaves_EnrollJsonOperationCompleted
            End If
            ' The JSON text goes in the array exactly as in the synchronous call.
            Me.InvokeAsync("KOTPSendWaves_EnrollJson", New Object() {myJson}, Me.KOTPSendWaves_EnrollJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for KOTPSendWaves_EnrollJsonAsync; with no subscriber, the outcome
        ''' is discarded.
        ''' </summary>
        Private Sub OnKOTPSendWaves_EnrollJsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.KOTPSendWaves_EnrollJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState lets a handler match this completion to the call that started it.
                RaiseEvent KOTPSendWaves_EnrollJsonCompleted(Me, New KOTPSendWaves_EnrollJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/Setgogopaympin", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Setgogopaympin(ByVal myjson As String) As String
            ' Because of SoapHeaderAttribute("User1Value"), Invoke reads the class member of that
            ' name and sends it as a SOAP header, so whatever User1Value holds at the moment of
            ' the call is what the service receives in the header.
            Dim results() As Object = Me.Invoke("Setgogopaympin", New Object() {myjson})
            ' The reply is returned as text.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetgogopaympinAsync(ByVal myjson As String)
            ' The async path uses the same method metadata, so it also sends the User1Value header
            ' that is current when the call starts.
            Me.SetgogopaympinAsync(myjson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetgogopaympinAsync(ByVal myjson As String, ByVal userState As Object)
            ' Lazily sets the callback field for this operation.
            If (Me.SetgogopaympinOperationCompleted Is Nothing) Then
                Me.SetgogopaympinOperationCompleted = AddressOf Me.OnSetgogopaympinOperationCompleted
            End If
            ' InvokeAsync looks up Setgogopaympin by name, so the header attribute on the
            ' synchronous method applies to this background call too.
            Me.InvokeAsync("Setgogopaympin", New Object() {myjson}, Me.SetgogopaympinOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for SetgogopaympinAsync; it raises the typed event only for
        ''' subscribers.
        ''' </summary>
        Private Sub OnSetgogopaympinOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetgogopaympinCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is passed along, not thrown, so a handler must check it before reading the
                ' result.
                RaiseEvent SetgogopaympinCompleted(Me, New SetgogopaympinCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/SetgogopayCardStatus", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetgogopayCardStatus(ByVal myjson As String) As String
            ' Like Setgogopaympin, this attaches User1Value as a SOAP header and sends one JSON
            ' string.
            Dim results() As Object = Me.Invoke("SetgogopayCardStatus", New Object() {myjson})
            ' Element 0 is the text reply.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetgogopayCardStatusAsync(ByVal myjson As String)
            ' Forwards with Nothing as userState.
            Me.SetgogopayCardStatusAsync(myjson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetgogopayCardStatusAsync(ByVal myjson As String, ByVal userState As Object)
            ' Sets the callback delegate once per instance.
            If (Me.SetgogopayCardStatusOperationCompleted Is Nothing) Then
                Me.SetgogopayCardStatusOperationCompleted = AddressOf Me.OnSetgogopayCardStatusOperationCompleted
            End If
            ' The header from User1Value is added here as well, because the message is built from
            ' the synchronous method's attributes.
            Me.InvokeAsync("SetgogopayCardStatus", New Object() {myjson}, Me.SetgogopayCardStatusOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for SetgogopayCardStatusAsync.
        ''' </summary>
        Private Sub OnSetgogopayCardStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetgogopayCardStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The caller's userState is handed back unchanged.
                RaiseEvent SetgogopayCardStatusCompleted(Me, New SetgogopayCardStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/KOTPSendJalreDex", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function KOTPSendJalreDex(ByVal mobileno As String, ByVal kot As String) As String
            ' mobileno and kot are sent as two separate string elements, in that order.
            Dim results() As Object = Me.Invoke("KOTPSendJalreDex", New Object() {mobileno, kot})
            ' The text reply may be Nothing if the service returns nil.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub KOTPSendJalreDexAsync(ByVal mobileno As String, ByVal kot As String)
            ' Forwards with Nothing as userState.
            Me.KOTPSendJalreDexAsync(mobileno, kot, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub KOTPSendJalreDexAsync(ByVal mobileno As String, ByVal kot As String, ByVal userState As Object)
            ' Creates the delegate on the first async call made through this instance.
            If (Me.KOTPSendJalreDexOperationCompleted Is Nothing) Then
                Me.KOTPSendJalreDexOperationCompleted = AddressOf Me.OnKOTPSendJalreDexOperationCompleted
            End If
            ' Order matches the synchronous KOTPSendJalreDex: mobile number first, then kot.
            Me.InvokeAsync("KOTPSendJalreDex", New Object() {mobileno, kot}, Me.KOTPSendJalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for KOTPSendJalreDexAsync; it does nothing when no handler is
        ''' attached.
        ''' </summary>
        Private Sub OnKOTPSendJalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.KOTPSendJalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies the outcome into the typed event args.
                RaiseEvent KOTPSendJalreDexCompleted(Me, New KOTPSendJalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/RegisterJalreDex", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegisterJalreDex(ByVal mobileno As String, ByVal dvcid As String, ByVal dob As String, ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String) As System.Data.DataSet
            ' Seven strings in fixed order; dob is a string, so the proxy performs no date
            ' conversion and the format is whatever the caller passes.
            Dim results() As Object = Me.Invoke("RegisterJalreDex", New Object() {mobileno, dvcid, dob, info1, info2, info3, info4})
            ' The proxy returns the DataSet unexamined; callers should check for Nothing and for
            ' missing tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RegisterJalreDexAsync(ByVal mobileno As String, ByVal dvcid As String, ByVal dob As String, ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String)
            ' Forwards with Nothing as userState.
            Me.RegisterJalreDexAsync(mobileno, dvcid, dob, info1, info2, info3, info4, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegisterJalreDexAsync(ByVal mobileno As String, ByVal dvcid As String, ByVal dob As String, ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal userState As Object)
            ' Lazily sets the callback field.
            If (Me.RegisterJalreDexOperationCompleted Is Nothing) Then
                Me.RegisterJalreDexOperationCompleted = AddressOf Me.OnRegisterJalreDexOperationCompleted
            End If
            ' Same seven values and order as the synchronous RegisterJalreDex.
            Me.InvokeAsync("RegisterJalreDex", New Object() {mobileno, dvcid, dob, info1, info2, info3, info4}, Me.RegisterJalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for RegisterJalreDexAsync; a service exception appears only in
        ''' Error.
        ''' </summary>
        Private Sub OnRegisterJalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegisterJalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is passed on, not only the DataSet.
                RaiseEvent RegisterJalreDexCompleted(Me, New RegisterJalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/fbJalreDex", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function fbJalreDex(ByVal mobileno As String, ByVal dvcid As String, ByVal fbid As String) As String
            ' fbid is the third value, after the mobile number and the device id; the reply is a
            ' String.
            Dim results() As Object = Me.Invoke("fbJalreDex", New Object() {mobileno, dvcid, fbid})
            ' A nil reply becomes Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub fbJalreDexAsync(ByVal mobileno As String, ByVal dvcid As String, ByVal fbid As String)
            ' Forwards with Nothing as userState.
            Me.fbJalreDexAsync(mobileno, dvcid, fbid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub fbJalreDexAsync(ByVal mobileno As String, ByVal dvcid As String, ByVal fbid As String, ByVal userState As Object)
            ' Builds the delegate once per instance.
            If (Me.fbJalreDexOperationCompleted Is Nothing) Then
                Me.fbJalreDexOperationCompleted = AddressOf Me.OnfbJalreDexOperationCompleted
            End If
            ' Same three values, in the same order, as the synchronous fbJalreDex.
            Me.InvokeAsync("fbJalreDex", New Object() {mobileno, dvcid, fbid}, Me.fbJalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for fbJalreDexAsync; it raises the event only when someone has
        ''' subscribed.
        ''' </summary>
        Private Sub OnfbJalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.fbJalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled travel with the result so that a handler can decide whether
                ' the result is usable.
                RaiseEvent fbJalreDexCompleted(Me, New fbJalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/UpdateProfileJalreDex", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateProfileJalreDex(ByVal strs As String) As System.Data.DataSet
            ' All data goes in the single strs parameter, so its inner layout is set by the
            ' service and not by this proxy.
            Dim results() As Object = Me.Invoke("UpdateProfileJalreDex", New Object() {strs})
            ' The cast throws if the payload is not a DataSet and yields Nothing for a nil reply.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateProfileJalreDexAsync(ByVal strs As String)
            ' Forwards with Nothing as userState.
            Me.UpdateProfileJalreDexAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateProfileJalreDexAsync(ByVal strs As String, ByVal userState As Object)
            ' Creates the callback delegate on first use.
            If (Me.UpdateProfileJalreDexOperationCompleted Is Nothing) Then
                Me.UpdateProfileJalreDexOperationCompleted = AddressOf Me.OnUpdateProfileJalreDexOperationCompleted
            End If
            ' Starts the call and returns at once; the result is delivered only through
            ' UpdateProfileJalreDexCompleted.
            Me.InvokeAsync("UpdateProfileJalreDex", New Object() {strs}, Me.UpdateProfileJalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for UpdateProfileJalreDexAsync.
        ''' </summary>
        Private Sub OnUpdateProfileJalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateProfileJalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The caller's userState is returned unchanged in the event args.
                RaiseEvent UpdateProfileJalreDexCompleted(Me, New UpdateProfileJalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/LoginJalreDexNew", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginJalreDexNew(ByVal mobileno As String, ByVal dvcid As String, ByVal info1 As String, ByVal verCode As String) As System.Data.DataSet
            ' LoginJalreDexNew is a separate operation with its own action, not an overload of
            ' LoginJalreDex. verCode is sent only here.
            Dim results() As Object = Me.Invoke("LoginJalreDexNew", New Object() {mobileno, dvcid, info1, verCode})
            ' Callers should treat the result the same way as LoginJalreDex's: it may be Nothing or
            ' hold no tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LoginJalreDexNewAsync(ByVal mobileno As String, ByVal dvcid As String, ByVal info1 As String, ByVal verCode As String)
            ' Forwards with Nothing as userState.
            Me.LoginJalreDexNewAsync(mobileno, dvcid, info1, verCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LoginJalreDexNewAsync(ByVal mobileno As String, ByVal dvcid As String, ByVal info1 As String, ByVal verCode As String, ByVal userState As Object)
            ' Lazily sets the callback field for this operation.
            If (Me.LoginJalreDexNewOperationCompleted Is Nothing) Then
                Me.LoginJalreDexNewOperationCompleted = AddressOf Me.OnLoginJalreDexNewOperationCompleted
            End If
            ' The four values go in the same order as the synchronous LoginJalreDexNew.
            Me.InvokeAsync("LoginJalreDexNew", New Object() {mobileno, dvcid, info1, verCode}, Me.LoginJalreDexNewOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for LoginJalreDexNewAsync; it is posted on the context captured when
        ''' the call started.
        ''' </summary>
        Private Sub OnLoginJalreDexNewOperationCompleted(ByVal arg As Object)
            ' With no subscriber to LoginJalreDexNewCompleted, login failures from async calls are
            ' silently dropped.
            If (Not (Me.LoginJalreDexNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds the typed args from the base class's completion data and raises the
                ' event.
                RaiseEvent LoginJalreDexNewCompleted(Me, New LoginJalreDexNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://erp-service.example/GetDetailByQrCode", RequestNamespace:="https://erp-service.example/", ResponseNamespace:="https://erp-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDetailByQrCode(ByVal myJson As String) As System.Data.DataSet
            ' myJson is sent unchanged and the reply is returned as a DataSet.
            Dim results() As Object = Me.Invoke("GetDetailByQrCode", New Object() {myJson})
            ' Callers should check the DataSet for Nothing and for empty tables before reading
            ' rows.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDetailByQrCodeAsync(ByVal myJson As String)
            ' Forwards with Nothing as userState.
            Me.GetDetailByQrCodeAsync(myJson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDetailByQrCodeAsync(ByVal myJson As String, ByVal userState As Object)
            ' The same lazy setup of the callback field as in the other operations.
            If (Me.GetDetailByQrCodeOperationCompleted Is Nothing) Then
                Me.GetDetailByQrCodeOperationCompleted = AddressOf Me.OnGetDetailByQrCodeOperationCompleted
            End If
            ' Starts GetDetailByQrCode in the background with the delegate stored just above;
            ' userState comes back in the completion data.
            Me.InvokeAsync("GetDetailByQrCode", New Object() {myJson}, Me.GetDetailByQrCodeOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
