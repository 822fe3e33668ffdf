' Exposes a set of remote SOAP operations as ordinary methods on one client proxy class. Most
' operations come in three forms: a blocking method that hands its arguments to the base class's
' Invoke and casts the first returned element, a short Async overload that forwards with a Nothing
' user state, and a full Async overload that starts the call through InvokeAsync. For each
' operation, a completion callback field is filled on the first async call and reused afterwards.
' When a reply arrives, the matching On...OperationCompleted method packs the base class's result,
' error, cancel flag and user state into an operation-specific event argument and raises that
' operation's Completed event. InvokeAsync looks up the blocking method by name and reads its
' SoapDocumentMethod attribute, so the async path depends on the blocking method and its attribute
' staying in step.
Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Runs when a background Get_WeldaLioCustomerInfo call finishes. If no handler is attached
        ''' at that moment, the result and any error are dropped without notice.
        ''' </summary>
        Private Sub OnGet_WeldaLioCustomerInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_WeldaLioCustomerInfoCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs, so this cast holds.
                ' Its Results array carries the decoded return value at index 0 after a successful
                ' call.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The completion is posted to the synchronization context that was current when
                ' the Async method was called, so in a Windows Forms app the handlers run on the
                ' thread that started the call.
                RaiseEvent Get_WeldaLioCustomerInfoCompleted(Me, New Get_WeldaLioCustomerInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is document/literal wrapped style: the request body is one element named after the
        ''' operation, with one child element per parameter in the given namespace, and the reply is
        ''' unwrapped the same way.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Update_WeldaLioBilling", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Update_WeldaLioBilling(ByVal strs As String) As String
            ' Invoke finds this method by the string it is given and reads the attribute above it,
            ' so the string must equal the method's own name. The array must list the arguments in
            ' the same order as the parameters. The call blocks until the reply is parsed, and a
            ' SOAP fault is thrown as an exception instead of being returned.
            Dim results() As Object = Me.Invoke("Update_WeldaLioBilling", New Object() {strs})
            ' Element 0 is the single return value. A missing or nil value casts to Nothing
            ' instead of throwing, so callers must test for Nothing before use.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Update_WeldaLioBillingAsync(ByVal strs As String)
            ' Forwards with a Nothing user state, so calls started this way all report Nothing in
            ' UserState and cannot be told apart by that value.
            Me.Update_WeldaLioBillingAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub Update_WeldaLioBillingAsync(ByVal strs As String, ByVal userState As Object)
            ' The callback is bound once per proxy instance and then reused. Every pending call of
            ' this operation shares one completion method and is told apart only by userState.
            If (Me.Update_WeldaLioBillingOperationCompleted Is Nothing) Then
                Me.Update_WeldaLioBillingOperationCompleted = AddressOf Me.OnUpdate_WeldaLioBillingOperationCompleted
            End If
            ' Returns at once. The outcome arrives through Update_WeldaLioBillingCompleted, and
            ' failures are put in the event's Error instead of being thrown here.
            Me.InvokeAsync("Update_WeldaLioBilling", New Object() {strs}, Me.Update_WeldaLioBillingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' All the completion methods that follow share this shape and differ only in the event and
        ''' argument type. Without an attached handler, the reply for this operation is dropped.
        ''' </summary>
        Private Sub OnUpdate_WeldaLioBillingOperationCompleted(ByVal arg As Object)
            If (Not (Me.Update_WeldaLioBillingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' RaiseEvent alone would also do nothing with no handler attached. The test above
                ' it also skips the cast and the argument object in that case.
                RaiseEvent Update_WeldaLioBillingCompleted(Me, New Update_WeldaLioBillingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The arguments serIp, serDb, serUs, serPsw, loginId and branch travel in the body of
        ''' every request that takes them. The proxy stores none of them, so each caller supplies
        ''' them again on each call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/OnlineConvertTransaction", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function OnlineConvertTransaction(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal voucher As String) As String
            ' Seven strings are sent in parameter order. Swapping two of them still compiles,
            ' because all are String, but each value then goes out under the other's element name.
            Dim results() As Object = Me.Invoke("OnlineConvertTransaction", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, voucher})
            ' The service's answer comes back as plain text, and no parsing or checking is done
            ' here.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub OnlineConvertTransactionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal voucher As String)
            ' The user state is Nothing, matching the other short overloads.
            Me.OnlineConvertTransactionAsync(serIp, serDb, serUs, serPsw, loginId, branch, voucher, Nothing)
        End Sub
        
        Public Overloads Sub OnlineConvertTransactionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal voucher As String, ByVal userState As Object)
            ' On the first async call of this operation the field is still Nothing, so it is set
            ' here. Later calls reuse the same delegate.
            If (Me.OnlineConvertTransactionOperationCompleted Is Nothing) Then
                Me.OnlineConvertTransactionOperationCompleted = AddressOf Me.OnOnlineConvertTransactionOperationCompleted
            End If
            ' The array must match the array in OnlineConvertTransaction element for element.
            ' InvokeAsync maps it onto that method's parameters, not onto this overload's.
            Me.InvokeAsync("OnlineConvertTransaction", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, voucher}, Me.OnlineConvertTransactionOperationCompleted, userState)
        End Sub
        
        Private Sub OnOnlineConvertTransactionOperationCompleted(ByVal arg As Object)
            ' The test is made when the reply arrives, not when the call starts. A handler
            ' attached after starting the call, but before the reply, still receives the result.
            If (Not (Me.OnlineConvertTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent OnlineConvertTransactionCompleted(Me, New OnlineConvertTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Eleven arguments, all String. For example, passing mobileno where officeno belongs
        ''' compiles but sends the mobile value inside the officeno element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/CustLoginUses", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CustLoginUses(ByVal compname As String, ByVal city As String, ByVal states As String, ByVal country As String, ByVal officeno As String, ByVal mobileno As String, ByVal emailid As String, ByVal licno As String, ByVal computername As String, ByVal excode As String, ByVal comptype As String) As String
            ' The argument order here mirrors the parameter list exactly. Reordering the
            ' parameters without reordering this array would send values under the wrong element
            ' names.
            Dim results() As Object = Me.Invoke("CustLoginUses", New Object() {compname, city, states, country, officeno, mobileno, emailid, licno, computername, excode, comptype})
            ' The result is text returned by the service. A nil reply yields Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CustLoginUsesAsync(ByVal compname As String, ByVal city As String, ByVal states As String, ByVal country As String, ByVal officeno As String, ByVal mobileno As String, ByVal emailid As String, ByVal licno As String, ByVal computername As String, ByVal excode As String, ByVal comptype As String)
            ' Forwards with a Nothing user state. Pending calls from this overload all share that
            ' same state value.
            Me.CustLoginUsesAsync(compname, city, states, country, officeno, mobileno, emailid, licno, computername, excode, comptype, Nothing)
        End Sub
        
        Public Overloads Sub CustLoginUsesAsync(ByVal compname As String, ByVal city As String, ByVal states As String, ByVal country As String, ByVal officeno As String, ByVal mobileno As String, ByVal emailid As String, ByVal licno As String, ByVal computername As String, ByVal excode As String, ByVal comptype As String, ByVal userState As Object)
            ' The delegate is created lazily, so a proxy that never calls CustLoginUsesAsync never
            ' allocates it.
            If (Me.CustLoginUsesOperationCompleted Is Nothing) Then
                Me.CustLoginUsesOperationCompleted = AddressOf Me.OnCustLoginUsesOperationCompleted
            End If
            ' Returns at once. The reply, or the failure that replaced it, reaches callers only
            ' through CustLoginUsesCompleted.
            Me.InvokeAsync("CustLoginUses", New Object() {compname, city, states, country, officeno, mobileno, emailid, licno, computername, excode, comptype}, Me.CustLoginUsesOperationCompleted, userState)
        End Sub
        
        Private Sub OnCustLoginUsesOperationCompleted(ByVal arg As Object)
            ' Without a handler, both a successful reply and a failure end here unseen.
            If (Not (Me.CustLoginUsesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CustLoginUsesCompleted(Me, New CustLoginUsesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Eighteen String arguments make this the longest request in the class. The order in the
        ''' signature defines the order of child elements in the request body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UploadRegistration_New", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadRegistration_New(ByVal compname As String, ByVal add1 As String, ByVal add2 As String, ByVal city As String, ByVal states As String, ByVal country As String, ByVal juris As String, ByVal officeno As String, ByVal mobileno As String, ByVal tinno As String, ByVal emailid As String, ByVal couponno As String, ByVal excode As String, ByVal exCompanyCoupon As String, ByVal exUserCoupon As String, ByVal exStoreCoupon As String, ByVal contName As String, ByVal comptype As String) As String
            ' Adding or removing a parameter needs the same change here, in both
            ' UploadRegistration_NewAsync overloads and in their arrays. Otherwise the values sent
            ' no longer line up with the signature Invoke reads.
            Dim results() As Object = Me.Invoke("UploadRegistration_New", New Object() {compname, add1, add2, city, states, country, juris, officeno, mobileno, tinno, emailid, couponno, excode, exCompanyCoupon, exUserCoupon, exStoreCoupon, contName, comptype})
            ' Like the other uploads, the outcome is reported only as the returned string. No
            ' exception signals a rejection the service reports in that text.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UploadRegistration_NewAsync(ByVal compname As String, ByVal add1 As String, ByVal add2 As String, ByVal city As String, ByVal states As String, ByVal country As String, ByVal juris As String, ByVal officeno As String, ByVal mobileno As String, ByVal tinno As String, ByVal emailid As String, ByVal couponno As String, ByVal excode As String, ByVal exCompanyCoupon As String, ByVal exUserCoupon As String, ByVal exStoreCoupon As String, ByVal contName As String, ByVal comptype As String)
            ' The short overload passes every argument through in the same order and adds only the
            ' Nothing user state.
            Me.UploadRegistration_NewAsync(compname, add1, add2, city, states, country, juris, officeno, mobileno, tinno, emailid, couponno, excode, exCompanyCoupon, exUserCoupon, exStoreCoupon, contName, comptype, Nothing)
        End Sub
        
        Public Overloads Sub UploadRegistration_NewAsync(ByVal compname As String, ByVal add1 As String, ByVal add2 As String, ByVal city As String, ByVal states As String, ByVal country As String, ByVal juris As String, ByVal officeno As String, ByVal mobileno As String, ByVal tinno As String, ByVal emailid As String, ByVal couponno As String, ByVal excode As String, ByVal exCompanyCoupon As String, ByVal exUserCoupon As String, ByVal exStoreCoupon As String, ByVal contName As String, ByVal comptype As String, ByVal userState As Object)
            If (Me.UploadRegistration_NewOperationCompleted Is Nothing) Then
                Me.UploadRegistration_NewOperationCompleted = AddressOf Me.OnUploadRegistration_NewOperationCompleted
            End If
            ' This array must list exactly the eighteen values of the blocking method in the same
            ' order, because the request is built against that method's signature.
            Me.InvokeAsync("UploadRegistration_New", New Object() {compname, add1, add2, city, states, country, juris, officeno, mobileno, tinno, emailid, couponno, excode, exCompanyCoupon, exUserCoupon, exStoreCoupon, contName, comptype}, Me.UploadRegistration_NewOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadRegistration_NewOperationCompleted(ByVal arg As Object)
            ' A finished upload is reported only if a handler is attached at this moment.
            If (Not (Me.UploadRegistration_NewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadRegistration_NewCompleted(Me, New UploadRegistration_NewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation returns a DataSet, which is deserialized from the schema and rows carried
        ''' in the reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/DownloadRegistration_New", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadRegistration_New(ByVal couponNo As String) As System.Data.DataSet
            ' A single coupon string is the only input.
            Dim results() As Object = Me.Invoke("DownloadRegistration_New", New Object() {couponNo})
            ' If the reply holds no DataSet, the cast yields Nothing. Callers should check for
            ' that before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub DownloadRegistration_NewAsync(ByVal couponNo As String)
            ' Forwards with a Nothing user state.
            Me.DownloadRegistration_NewAsync(couponNo, Nothing)
        End Sub
        
        Public Overloads Sub DownloadRegistration_NewAsync(ByVal couponNo As String, ByVal userState As Object)
            If (Me.DownloadRegistration_NewOperationCompleted Is Nothing) Then
                Me.DownloadRegistration_NewOperationCompleted = AddressOf Me.OnDownloadRegistration_NewOperationCompleted
            End If
            ' The DataSet result reaches handlers through the Results array of the completion
            ' arguments, at index 0.
            Me.InvokeAsync("DownloadRegistration_New", New Object() {couponNo}, Me.DownloadRegistration_NewOperationCompleted, userState)
        End Sub
        
        Private Sub OnDownloadRegistration_NewOperationCompleted(ByVal arg As Object)
            ' The handler test and the cast follow the same rule as the other completion methods.
            If (Not (Me.DownloadRegistration_NewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DownloadRegistration_NewCompleted(Me, New DownloadRegistration_NewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' id is a Double, not a String. It is boxed into the argument array and written as an XML
        ''' double.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/ChangeStatusRegistration_New", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChangeStatusRegistration_New(ByVal id As Double, ByVal status As String) As String
            ' Whole numbers go out unchanged, for example 42 is sent as 42. A Double holds every
            ' integer only up to 2^53 (9007199254740992), so 9007199254740993 would already arrive
            ' as 9007199254740992.
            Dim results() As Object = Me.Invoke("ChangeStatusRegistration_New", New Object() {id, status})
            ' The status change is confirmed only by the returned text.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ChangeStatusRegistration_NewAsync(ByVal id As Double, ByVal status As String)
            ' Forwards with a Nothing user state.
            Me.ChangeStatusRegistration_NewAsync(id, status, Nothing)
        End Sub
        
        Public Overloads Sub ChangeStatusRegistration_NewAsync(ByVal id As Double, ByVal status As String, ByVal userState As Object)
            If (Me.ChangeStatusRegistration_NewOperationCompleted Is Nothing) Then
                Me.ChangeStatusRegistration_NewOperationCompleted = AddressOf Me.OnChangeStatusRegistration_NewOperationCompleted
            End If
            ' id and status are boxed into the array in that order. The Double keeps its type on
            ' the way to the serializer.
            Me.InvokeAsync("ChangeStatusRegistration_New", New Object() {id, status}, Me.ChangeStatusRegistration_NewOperationCompleted, userState)
        End Sub
        
        Private Sub OnChangeStatusRegistration_NewOperationCompleted(ByVal arg As Object)
            ' No handler means the status result is discarded.
            If (Not (Me.ChangeStatusRegistration_NewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ChangeStatusRegistration_NewCompleted(Me, New ChangeStatusRegistration_NewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Seven String values describe one call record. callDate and callDuration are not typed,
        ''' so no date or number format is enforced here and the caller's text is sent as is.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UploadCallLog", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadCallLog(ByVal fromMobNo As String, ByVal toMobNo As String, ByVal callDate As String, ByVal callDuration As String, ByVal callType As String, ByVal callContact As String, ByVal callRecordFileName As String) As String
            ' Argument order must match the parameter list: fromMobNo, toMobNo, callDate,
            ' callDuration, callType, callContact, callRecordFileName.
            Dim results() As Object = Me.Invoke("UploadCallLog", New Object() {fromMobNo, toMobNo, callDate, callDuration, callType, callContact, callRecordFileName})
            ' Only the service's text reply comes back.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UploadCallLogAsync(ByVal fromMobNo As String, ByVal toMobNo As String, ByVal callDate As String, ByVal callDuration As String, ByVal callType As String, ByVal callContact As String, ByVal callRecordFileName As String)
            ' Forwards with a Nothing user state.
            Me.UploadCallLogAsync(fromMobNo, toMobNo, callDate, callDuration, callType, callContact, callRecordFileName, Nothing)
        End Sub
        
        Public Overloads Sub UploadCallLogAsync(ByVal fromMobNo As String, ByVal toMobNo As String, ByVal callDate As String, ByVal callDuration As String, ByVal callType As String, ByVal callContact As String, ByVal callRecordFileName As String, ByVal userState As Object)
            ' The lazily created callback is shared by every UploadCallLogAsync call on this
            ' instance.
            If (Me.UploadCallLogOperationCompleted Is Nothing) Then
                Me.UploadCallLogOperationCompleted = AddressOf Me.OnUploadCallLogOperationCompleted
            End If
            ' With several uploads pending at once, distinct userState values let handlers match
            ' each reply to its record. The base class's CancelAsync also takes a userState to
            ' pick the call to cancel.
            Me.InvokeAsync("UploadCallLog", New Object() {fromMobNo, toMobNo, callDate, callDuration, callType, callContact, callRecordFileName}, Me.UploadCallLogOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadCallLogOperationCompleted(ByVal arg As Object)
            ' A cancelled or failed upload is reported only if a handler is attached.
            If (Not (Me.UploadCallLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadCallLogCompleted(Me, New UploadCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two phone-number strings select the records, and the rows come back as a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetCallLog", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCallLog(ByVal fromMobNo As String, ByVal toMobNo As String) As System.Data.DataSet
            ' fromMobNo is sent first and toMobNo second. Swapping them queries the reverse
            ' direction, or whatever else the service makes of the swapped values.
            Dim results() As Object = Me.Invoke("GetCallLog", New Object() {fromMobNo, toMobNo})
            ' A reply without a DataSet gives Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetCallLogAsync(ByVal fromMobNo As String, ByVal toMobNo As String)
            ' Forwards with a Nothing user state.
            Me.GetCallLogAsync(fromMobNo, toMobNo, Nothing)
        End Sub
        
        Public Overloads Sub GetCallLogAsync(ByVal fromMobNo As String, ByVal toMobNo As String, ByVal userState As Object)
            If (Me.GetCallLogOperationCompleted Is Nothing) Then
                Me.GetCallLogOperationCompleted = AddressOf Me.OnGetCallLogOperationCompleted
            End If
            ' The result is delivered as a DataSet inside the completion arguments, at index 0.
            Me.InvokeAsync("GetCallLog", New Object() {fromMobNo, toMobNo}, Me.GetCallLogOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCallLogOperationCompleted(ByVal arg As Object)
            ' Same rule as the other completion methods: no handler, no delivery.
            If (Not (Me.GetCallLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCallLogCompleted(Me, New GetCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' strs is sent as one opaque string. Any structure inside it is built by the caller, and
        ''' this method neither checks nor changes it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SetFavorite_Json", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetFavorite_Json(ByVal strs As String) As String
            ' A one-element array maps to the single strs parameter.
            Dim results() As Object = Me.Invoke("SetFavorite_Json", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SetFavorite_JsonAsync(ByVal strs As String)
            ' Forwards with a Nothing user state.
            Me.SetFavorite_JsonAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub SetFavorite_JsonAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.SetFavorite_JsonOperationCompleted Is Nothing) Then
                Me.SetFavorite_JsonOperationCompleted = AddressOf Me.OnSetFavorite_JsonOperationCompleted
            End If
            ' Returns at once. The result comes only through SetFavorite_JsonCompleted.
            Me.InvokeAsync("SetFavorite_Json", New Object() {strs}, Me.SetFavorite_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetFavorite_JsonOperationCompleted(ByVal arg As Object)
            ' An unhandled completion drops the result and any error.
            If (Not (Me.SetFavorite_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetFavorite_JsonCompleted(Me, New SetFavorite_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same single-string input shape as SetFavorite_Json but returns a DataSet
        ''' instead of text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetFavorite_Json", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFavorite_Json(ByVal strs As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetFavorite_Json", New Object() {strs})
            ' The cast yields Nothing when the reply carries no DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetFavorite_JsonAsync(ByVal strs As String)
            ' Forwards with a Nothing user state.
            Me.GetFavorite_JsonAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetFavorite_JsonAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetFavorite_JsonOperationCompleted Is Nothing) Then
                Me.GetFavorite_JsonOperationCompleted = AddressOf Me.OnGetFavorite_JsonOperationCompleted
            End If
            ' The DataSet reaches handlers through the completion arguments.
            Me.InvokeAsync("GetFavorite_Json", New Object() {strs}, Me.GetFavorite_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFavorite_JsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFavorite_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFavorite_JsonCompleted(Me, New GetFavorite_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One string goes in and a DataSet comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/loginCustomer_Demo", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function loginCustomer_Demo(ByVal info1 As String) As System.Data.DataSet
            ' info1 is passed through unchanged as the only request element.
            Dim results() As Object = Me.Invoke("loginCustomer_Demo", New Object() {info1})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub loginCustomer_DemoAsync(ByVal info1 As String)
            ' Forwards with a Nothing user state.
            Me.loginCustomer_DemoAsync(info1, Nothing)
        End Sub
        
        Public Overloads Sub loginCustomer_DemoAsync(ByVal info1 As String, ByVal userState As Object)
            If (Me.loginCustomer_DemoOperationCompleted Is Nothing) Then
                Me.loginCustomer_DemoOperationCompleted = AddressOf Me.OnloginCustomer_DemoOperationCompleted
            End If
            ' As with every Async method here, errors surface only in the completion event's
            ' Error, not as exceptions from this call.
            Me.InvokeAsync("loginCustomer_Demo", New Object() {info1}, Me.loginCustomer_DemoOperationCompleted, userState)
        End Sub
        
        Private Sub OnloginCustomer_DemoOperationCompleted(ByVal arg As Object)
            If (Not (Me.loginCustomer_DemoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent loginCustomer_DemoCompleted(Me, New loginCustomer_DemoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetCatrgary takes only the six leading values shared by several operations here and
        ''' returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetCatrgary", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCatrgary(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String) As System.Data.DataSet
            ' Six strings go out in parameter order. The operation name string keeps the spelling
            ' of the method name, because Invoke looks the method up by it.
            Dim results() As Object = Me.Invoke("GetCatrgary", New Object() {serIp, serDb, serUs, serPsw, loginId, branch})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetCatrgaryAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String)
            ' Forwards with a Nothing user state.
            Me.GetCatrgaryAsync(serIp, serDb, serUs, serPsw, loginId, branch, Nothing)
        End Sub
        
        Public Overloads Sub GetCatrgaryAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal userState As Object)
            If (Me.GetCatrgaryOperationCompleted Is Nothing) Then
                Me.GetCatrgaryOperationCompleted = AddressOf Me.OnGetCatrgaryOperationCompleted
            End If
            ' The six-element array must stay in step with GetCatrgary's parameter list.
            Me.InvokeAsync("GetCatrgary", New Object() {serIp, serDb, serUs, serPsw, loginId, branch}, Me.GetCatrgaryOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCatrgaryOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCatrgaryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCatrgaryCompleted(Me, New GetCatrgaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetItems_CatWise extends the six leading values with categ, supcode, ptype and deviceid.
        ''' Ten strings are sent in total, and a DataSet is returned.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetItems_CatWise", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItems_CatWise(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal categ As String, ByVal supcode As String, ByVal ptype As String, ByVal deviceid As String) As System.Data.DataSet
            ' Element order follows the signature. For example, swapping categ and supcode
            ' compiles but sends each value under the other's name.
            Dim results() As Object = Me.Invoke("GetItems_CatWise", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, categ, supcode, ptype, deviceid})
            ' A missing DataSet in the reply gives Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetItems_CatWiseAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal categ As String, ByVal supcode As String, ByVal ptype As String, ByVal deviceid As String)
            ' Forwards with a Nothing user state.
            Me.GetItems_CatWiseAsync(serIp, serDb, serUs, serPsw, loginId, branch, categ, supcode, ptype, deviceid, Nothing)
        End Sub
        
        Public Overloads Sub GetItems_CatWiseAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal categ As String, ByVal supcode As String, ByVal ptype As String, ByVal deviceid As String, ByVal userState As Object)
            If (Me.GetItems_CatWiseOperationCompleted Is Nothing) Then
                Me.GetItems_CatWiseOperationCompleted = AddressOf Me.OnGetItems_CatWiseOperationCompleted
            End If
            ' The ten values must mirror GetItems_CatWise exactly, since the request is built
            ' against that method's signature.
            Me.InvokeAsync("GetItems_CatWise", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, categ, supcode, ptype, deviceid}, Me.GetItems_CatWiseOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItems_CatWiseOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItems_CatWiseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItems_CatWiseCompleted(Me, New GetItems_CatWiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Seventeen String arguments. The values eDate, sizes, setpcs, rate and offer are all
        ''' text, so no date or number check happens before sending.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/AddItemsBySupplier", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddItemsBySupplier(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal categId As String, ByVal eDate As String, ByVal itemCode As String, ByVal itemName As String, ByVal sizes As String, ByVal setpcs As String, ByVal rate As String, ByVal offer As String, ByVal Remark As String, ByVal filename As String) As String
            ' The six leading values come first, followed by the item fields in signature order.
            Dim results() As Object = Me.Invoke("AddItemsBySupplier", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, categId, eDate, itemCode, itemName, sizes, setpcs, rate, offer, Remark, filename})
            ' Success or failure of the add is visible only in the returned text.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub AddItemsBySupplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal categId As String, ByVal eDate As String, ByVal itemCode As String, ByVal itemName As String, ByVal sizes As String, ByVal setpcs As String, ByVal rate As String, ByVal offer As String, ByVal Remark As String, ByVal filename As String)
            ' Forwards with a Nothing user state.
            Me.AddItemsBySupplierAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, categId, eDate, itemCode, itemName, sizes, setpcs, rate, offer, Remark, filename, Nothing)
        End Sub
        
        Public Overloads Sub AddItemsBySupplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal categId As String, ByVal eDate As String, ByVal itemCode As String, ByVal itemName As String, ByVal sizes As String, ByVal setpcs As String, ByVal rate As String, ByVal offer As String, ByVal Remark As String, ByVal filename As String, ByVal userState As Object)
            If (Me.AddItemsBySupplierOperationCompleted Is Nothing) Then
                Me.AddItemsBySupplierOperationCompleted = AddressOf Me.OnAddItemsBySupplierOperationCompleted
            End If
            ' The seventeen-element array must match AddItemsBySupplier element for element.
            Me.InvokeAsync("AddItemsBySupplier", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, categId, eDate, itemCode, itemName, sizes, setpcs, rate, offer, Remark, filename}, Me.AddItemsBySupplierOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddItemsBySupplierOperationCompleted(ByVal arg As Object)
            ' No handler means the add result is never seen.
            If (Not (Me.AddItemsBySupplierCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddItemsBySupplierCompleted(Me, New AddItemsBySupplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' set_favorite takes the six leading values plus custId, iCode and task, and returns the
        ''' service's reply as text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/set_favorite", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function set_favorite(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal iCode As String, ByVal task As String) As String
            ' Nine strings are sent in parameter order, with task last.
            Dim results() As Object = Me.Invoke("set_favorite", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, iCode, task})
            ' A nil reply casts to Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub set_favoriteAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal iCode As String, ByVal task As String)
            ' Forwards to the overload that takes a userState, passing Nothing. All calls started
            ' through this overload therefore share that same state value.
            Me.set_favoriteAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, iCode, task, Nothing)
        End Sub
        
    End Class
    
End Namespace
