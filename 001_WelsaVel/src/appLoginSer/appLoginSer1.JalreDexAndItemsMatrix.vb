' Wraps each operation of a remote SOAP web service as methods on the partial client class
' appLoginSer1, built on the base class SoapHttpClientProtocol. Each synchronous method passes its
' arguments to the base Invoke under the operation's name. It then casts the first returned object
' to a String or a DataSet. Each operation also has two async overloads and a private handler that
' share one lazily created callback field per operation. The short overload forwards with a
' Nothing state. The long overload calls InvokeAsync. When the reply arrives, the handler copies
' the base-class results into that operation's own event args and raises its Completed event.
' Because each operation has its own callback and event, replies from different operations never
' reach the wrong handler.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts the enroll call without blocking. The JSON text travels as the single wrapped
        ''' parameter myJson. userState comes back unchanged in the completed event, so a caller can
        ''' tell overlapping calls apart.
        ''' </summary>
        Public Overloads Sub KOTPSendWaves_EnrollJsonAsync(ByVal myJson As String, ByVal userState As Object)
            ' The callback field is filled on the first async call and reused afterwards. Every
            ' asynchronous enroll call on this instance therefore routes its reply through the
            ' same private handler instead of allocating a new delegate each time.
            If (Me.KOTPSendWaves_EnrollJsonOperationCompleted Is Nothing) Then
                Me.KOTPSendWaves_EnrollJsonOperationCompleted = AddressOf Me.OnKOTPSendWaves_EnrollJsonOperationCompleted
            End If
            ' InvokeAsync returns at once. The reply, a fault or a cancellation all arrive later
            ' through the callback, which is posted to the synchronization context captured at
            ' this call (the UI thread in a forms app). The base class tracks pending calls by
            ' userState, so a non-Nothing state still held by an unfinished call is rejected.
            ' CancelAsync(userState) cancels by that same key.
            Me.InvokeAsync("KOTPSendWaves_EnrollJson", New Object() {myJson}, Me.KOTPSendWaves_EnrollJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs the base class built for this call. It carries the
        ''' raw result array, any exception, the cancelled flag and the caller's state object.
        ''' </summary>
        Private Sub OnKOTPSendWaves_EnrollJsonOperationCompleted(ByVal arg As Object)
            ' KOTPSendWaves_EnrollJsonCompletedEvent is the hidden field Visual Basic keeps behind
            ' the event. Testing it for Nothing skips the cast and allocation when no handler is
            ' attached. It also means that a failed call with no subscriber goes unreported.
            If (Not (Me.KOTPSendWaves_EnrollJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four base-class values are passed positionally in the order Results, Error,
                ' Cancelled, UserState. On a fault or cancellation the result array is not a
                ' usable reply, so a handler should check Error and Cancelled before reading the
                ' result.
                RaiseEvent KOTPSendWaves_EnrollJsonCompleted(Me, New KOTPSendWaves_EnrollJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SoapHeaderAttribute names the member User1Value, whose header object is serialized into
        ''' the request. In this class only Setgogopaympin and SetgogopayCardStatus carry it, so the
        ''' other operations send no such header. With Literal use and Wrapped style, the arguments
        ''' travel as child elements named after the parameters, inside an element named after the
        ''' operation. Renaming myjson here therefore changes the element the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/Setgogopaympin", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Setgogopaympin(ByVal myjson As String) As String
            ' Invoke blocks the calling thread until the reply arrives. A SOAP fault surfaces here
            ' as an exception and nothing is returned. The result array holds the return value
            ' first and then any out values; this signature has no ByRef parameters, so only index
            ' 0 is filled.
            Dim results() As Object = Me.Invoke("Setgogopaympin", New Object() {myjson})
            ' CType yields Nothing when the service sent no value. It throws InvalidCastException
            ' if the deserialized object is not a String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as the state means a handler receives no way to tell this call's event
        ''' apart from another call started through the same overload.
        ''' </summary>
        Public Overloads Sub SetgogopaympinAsync(ByVal myjson As String)
            Me.SetgogopaympinAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same shape as every other long async overload in this class: lazily bind the callback,
        ''' then hand the operation name, argument array, callback and state to InvokeAsync.
        ''' </summary>
        Public Overloads Sub SetgogopaympinAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.SetgogopaympinOperationCompleted Is Nothing) Then
                Me.SetgogopaympinOperationCompleted = AddressOf Me.OnSetgogopaympinOperationCompleted
            End If
            ' The string must equal the name of the synchronous method that carries the
            ' SoapDocumentMethodAttribute. The base class finds the method's SOAP metadata by that
            ' name and serializes the array values in the order of that method's parameters.
            Me.InvokeAsync("Setgogopaympin", New Object() {myjson}, Me.SetgogopaympinOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per completed Setgogopaympin call, on the context captured when the call
        ''' started, and only forwards the outcome to subscribers.
        ''' </summary>
        Private Sub OnSetgogopaympinOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetgogopaympinCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A new event-args object is created per completion, so handlers never share
                ' result state between calls.
                RaiseEvent SetgogopaympinCompleted(Me, New SetgogopaympinCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like Setgogopaympin, this operation sends the User1Value header. The object that member
        ''' holds at the moment of the call is what goes out, so it must be set before either
        ''' operation is invoked.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/SetgogopayCardStatus", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetgogopayCardStatus(ByVal myjson As String) As String
            ' Blocking call with one wrapped parameter named myjson. The lowercase spelling
            ' differs from the myJson used by the enroll, QR-code and mobile lookups, and the
            ' element name in the request follows it exactly.
            Dim results() As Object = Me.Invoke("SetgogopayCardStatus", New Object() {myjson})
            ' The service reply is read as plain text. Any structure inside it is left to the
            ' caller to parse.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards to the state-taking overload with Nothing, so results arrive only through
        ''' SetgogopayCardStatusCompleted.
        ''' </summary>
        Public Overloads Sub SetgogopayCardStatusAsync(ByVal myjson As String)
            Me.SetgogopayCardStatusAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback field is specific to this operation, so a card-status reply cannot be
        ''' routed to the Setgogopaympin event even when both calls run at once.
        ''' </summary>
        Public Overloads Sub SetgogopayCardStatusAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.SetgogopayCardStatusOperationCompleted Is Nothing) Then
                Me.SetgogopayCardStatusOperationCompleted = AddressOf Me.OnSetgogopayCardStatusOperationCompleted
            End If
            ' Returns before the request is sent. Any exception raised while sending or reading
            ' the reply is delivered later in the event's Error instead of being thrown here.
            Me.InvokeAsync("SetgogopayCardStatus", New Object() {myjson}, Me.SetgogopayCardStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetgogopayCardStatusOperationCompleted(ByVal arg As Object)
            ' With no subscriber the reply is discarded after the call completes; attach the
            ' handler before starting the call to be sure of seeing it.
            If (Not (Me.SetgogopayCardStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetgogopayCardStatusCompleted(Me, New SetgogopayCardStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Carries no SoapHeaderAttribute, so unlike the two operations above it sends no
        ''' User1Value header. It takes two separate string parameters rather than one JSON string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/KOTPSendJalreDex", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function KOTPSendJalreDex(ByVal mobileno As String, ByVal kot As String) As String
            ' The array order, mobileno then kot, must match the parameter order of the
            ' declaration above, because the base class serializes the values positionally.
            Dim results() As Object = Me.Invoke("KOTPSendJalreDex", New Object() {mobileno, kot})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Short form that passes Nothing as state; the result is available only through
        ''' KOTPSendJalreDexCompleted.
        ''' </summary>
        Public Overloads Sub KOTPSendJalreDexAsync(ByVal mobileno As String, ByVal kot As String)
            Me.KOTPSendJalreDexAsync(mobileno, kot, Nothing)
        End Sub
        
        ''' <summary>
        ''' Both strings are captured into the argument array at call time, so changing the caller's
        ''' variables afterwards does not alter the request already queued.
        ''' </summary>
        Public Overloads Sub KOTPSendJalreDexAsync(ByVal mobileno As String, ByVal kot As String, ByVal userState As Object)
            If (Me.KOTPSendJalreDexOperationCompleted Is Nothing) Then
                Me.KOTPSendJalreDexOperationCompleted = AddressOf Me.OnKOTPSendJalreDexOperationCompleted
            End If
            Me.InvokeAsync("KOTPSendJalreDex", New Object() {mobileno, kot}, Me.KOTPSendJalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base-class completion into this operation's own event args; no retry or
        ''' error handling happens here.
        ''' </summary>
        Private Sub OnKOTPSendJalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.KOTPSendJalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent KOTPSendJalreDexCompleted(Me, New KOTPSendJalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends seven string parameters and returns a DataSet. Every value, including dob, travels
        ''' as text, so any date formatting is the caller's responsibility before the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/RegisterJalreDex", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegisterJalreDex(ByVal mobileno As String, ByVal dvcid As String, ByVal dob As String, ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String) As System.Data.DataSet
            ' Seven elements in declaration order: mobileno, dvcid, dob, info1, info2, info3,
            ' info4. Inserting or reordering a parameter means updating this array and the async
            ' one to match.
            Dim results() As Object = Me.Invoke("RegisterJalreDex", New Object() {mobileno, dvcid, dob, info1, info2, info3, info4})
            ' The reply is deserialized by the base class into a DataSet. CType only narrows the
            ' type; it does not copy or validate the tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards all seven values unchanged, with a Nothing state.
        ''' </summary>
        Public Overloads Sub RegisterJalreDexAsync(ByVal mobileno As String, ByVal dvcid As String, ByVal dob As String, ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String)
            Me.RegisterJalreDexAsync(mobileno, dvcid, dob, info1, info2, info3, info4, Nothing)
        End Sub
        
        ''' <summary>
        ''' The long overload mirrors the synchronous signature with userState appended last.
        ''' </summary>
        Public Overloads Sub RegisterJalreDexAsync(ByVal mobileno As String, ByVal dvcid As String, ByVal dob As String, ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal userState As Object)
            If (Me.RegisterJalreDexOperationCompleted Is Nothing) Then
                Me.RegisterJalreDexOperationCompleted = AddressOf Me.OnRegisterJalreDexOperationCompleted
            End If
            ' The argument array here must stay identical in order to the one in RegisterJalreDex,
            ' or the async path would send fields under the wrong element names.
            Me.InvokeAsync("RegisterJalreDex", New Object() {mobileno, dvcid, dob, info1, info2, info3, info4}, Me.RegisterJalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises RegisterJalreDexCompleted only if at least one handler is attached.
        ''' </summary>
        Private Sub OnRegisterJalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegisterJalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegisterJalreDexCompleted(Me, New RegisterJalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation returns a plain string, unlike RegisterJalreDex and LoginJalreDexNew,
        ''' which return a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/fbJalreDex", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function fbJalreDex(ByVal mobileno As String, ByVal dvcid As String, ByVal fbid As String) As String
            ' Three strings are sent in the order mobileno, dvcid, fbid.
            Dim results() As Object = Me.Invoke("fbJalreDex", New Object() {mobileno, dvcid, fbid})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Nothing as state, so concurrent calls made this way cannot be told apart in the handler.
        ''' </summary>
        Public Overloads Sub fbJalreDexAsync(ByVal mobileno As String, ByVal dvcid As String, ByVal fbid As String)
            Me.fbJalreDexAsync(mobileno, dvcid, fbid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Callback bound once per instance; later calls reuse it.
        ''' </summary>
        Public Overloads Sub fbJalreDexAsync(ByVal mobileno As String, ByVal dvcid As String, ByVal fbid As String, ByVal userState As Object)
            If (Me.fbJalreDexOperationCompleted Is Nothing) Then
                Me.fbJalreDexOperationCompleted = AddressOf Me.OnfbJalreDexOperationCompleted
            End If
            ' The reply comes back through OnfbJalreDexOperationCompleted.
            Me.InvokeAsync("fbJalreDex", New Object() {mobileno, dvcid, fbid}, Me.fbJalreDexOperationCompleted, userState)
        End Sub
        
        Private Sub OnfbJalreDexOperationCompleted(ByVal arg As Object)
            ' Skips raising when no one listens to fbJalreDexCompleted.
            If (Not (Me.fbJalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent fbJalreDexCompleted(Me, New fbJalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes one combined string, strs, instead of separate fields. Whatever structure it holds
        ''' is built by the caller and passed through untouched.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/UpdateProfileJalreDex", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateProfileJalreDex(ByVal strs As String) As System.Data.DataSet
            ' Blocks until the profile update's reply arrives; faults surface as exceptions.
            Dim results() As Object = Me.Invoke("UpdateProfileJalreDex", New Object() {strs})
            ' A reply that is not a DataSet causes InvalidCastException here rather than a
            ' partially filled result.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as state.
        ''' </summary>
        Public Overloads Sub UpdateProfileJalreDexAsync(ByVal strs As String)
            Me.UpdateProfileJalreDexAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds this operation's own callback before starting the call.
        ''' </summary>
        Public Overloads Sub UpdateProfileJalreDexAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.UpdateProfileJalreDexOperationCompleted Is Nothing) Then
                Me.UpdateProfileJalreDexOperationCompleted = AddressOf Me.OnUpdateProfileJalreDexOperationCompleted
            End If
            ' Non-blocking; the outcome arrives through UpdateProfileJalreDexCompleted.
            Me.InvokeAsync("UpdateProfileJalreDex", New Object() {strs}, Me.UpdateProfileJalreDexOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateProfileJalreDexOperationCompleted(ByVal arg As Object)
            ' No handler means the update's outcome, including any error, is not observed.
            If (Not (Me.UpdateProfileJalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateProfileJalreDexCompleted(Me, New UpdateProfileJalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four string parameters: mobileno, dvcid, info1 and verCode. Returns a DataSet, unlike
        ''' fbJalreDex.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/LoginJalreDexNew", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginJalreDexNew(ByVal mobileno As String, ByVal dvcid As String, ByVal info1 As String, ByVal verCode As String) As System.Data.DataSet
            ' The element order in the request follows this array: mobileno, dvcid, info1,
            ' verCode.
            Dim results() As Object = Me.Invoke("LoginJalreDexNew", New Object() {mobileno, dvcid, info1, verCode})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Short overload with Nothing as state.
        ''' </summary>
        Public Overloads Sub LoginJalreDexNewAsync(ByVal mobileno As String, ByVal dvcid As String, ByVal info1 As String, ByVal verCode As String)
            Me.LoginJalreDexNewAsync(mobileno, dvcid, info1, verCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' Keeps the four parameters in the same order as the synchronous method, with userState
        ''' last.
        ''' </summary>
        Public Overloads Sub LoginJalreDexNewAsync(ByVal mobileno As String, ByVal dvcid As String, ByVal info1 As String, ByVal verCode As String, ByVal userState As Object)
            If (Me.LoginJalreDexNewOperationCompleted Is Nothing) Then
                Me.LoginJalreDexNewOperationCompleted = AddressOf Me.OnLoginJalreDexNewOperationCompleted
            End If
            ' The operation name string must match LoginJalreDexNew exactly; a different spelling
            ' would fail the base class's method lookup.
            Me.InvokeAsync("LoginJalreDexNew", New Object() {mobileno, dvcid, info1, verCode}, Me.LoginJalreDexNewOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoginJalreDexNewOperationCompleted(ByVal arg As Object)
            ' Raises LoginJalreDexNewCompleted only when subscribed.
            If (Not (Me.LoginJalreDexNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginJalreDexNewCompleted(Me, New LoginJalreDexNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single JSON string named myJson and returns a DataSet. The JSON is sent as text
        ''' inside the wrapped element; no parsing happens on this side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetDetailByQrCode", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDetailByQrCode(ByVal myJson As String) As System.Data.DataSet
            ' Blocks until the reply arrives.
            Dim results() As Object = Me.Invoke("GetDetailByQrCode", New Object() {myJson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as state.
        ''' </summary>
        Public Overloads Sub GetDetailByQrCodeAsync(ByVal myJson As String)
            Me.GetDetailByQrCodeAsync(myJson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Binds the QR-code completion callback on first use.
        ''' </summary>
        Public Overloads Sub GetDetailByQrCodeAsync(ByVal myJson As String, ByVal userState As Object)
            If (Me.GetDetailByQrCodeOperationCompleted Is Nothing) Then
                Me.GetDetailByQrCodeOperationCompleted = AddressOf Me.OnGetDetailByQrCodeOperationCompleted
            End If
            ' Starts the lookup and returns at once.
            Me.InvokeAsync("GetDetailByQrCode", New Object() {myJson}, Me.GetDetailByQrCodeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDetailByQrCodeOperationCompleted(ByVal arg As Object)
            ' Drops the result when no handler is attached.
            If (Not (Me.GetDetailByQrCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDetailByQrCodeCompleted(Me, New GetDetailByQrCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same single-parameter shape as GetDetailByQrCode, but a different operation name, action
        ''' string and callback, so the two lookups never share a completion path.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetDetailByMobile", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDetailByMobile(ByVal myJson As String) As System.Data.DataSet
            ' Blocks the caller until the service replies or a fault is thrown.
            Dim results() As Object = Me.Invoke("GetDetailByMobile", New Object() {myJson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as state.
        ''' </summary>
        Public Overloads Sub GetDetailByMobileAsync(ByVal myJson As String)
            Me.GetDetailByMobileAsync(myJson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds its own callback, separate from the QR-code lookup's.
        ''' </summary>
        Public Overloads Sub GetDetailByMobileAsync(ByVal myJson As String, ByVal userState As Object)
            If (Me.GetDetailByMobileOperationCompleted Is Nothing) Then
                Me.GetDetailByMobileOperationCompleted = AddressOf Me.OnGetDetailByMobileOperationCompleted
            End If
            ' Results come back through GetDetailByMobileCompleted.
            Me.InvokeAsync("GetDetailByMobile", New Object() {myJson}, Me.GetDetailByMobileOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDetailByMobileOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDetailByMobileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDetailByMobileCompleted(Me, New GetDetailByMobileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetCategory_RENRELIX and GetCategory_RENRELIX_refresh are separate operations, each with its own
        ''' delegate and event. A handler on one never receives the other's result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetCategory_RENRELIX", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCategory_RENRELIX(ByVal strs As String) As System.Data.DataSet
            ' Sends the single string strs and returns a DataSet.
            Dim results() As Object = Me.Invoke("GetCategory_RENRELIX", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Short form with Nothing as state.
        ''' </summary>
        Public Overloads Sub GetCategory_RENRELIXAsync(ByVal strs As String)
            Me.GetCategory_RENRELIXAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds the callback for this operation only.
        ''' </summary>
        Public Overloads Sub GetCategory_RENRELIXAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetCategory_RENRELIXOperationCompleted Is Nothing) Then
                Me.GetCategory_RENRELIXOperationCompleted = AddressOf Me.OnGetCategory_RENRELIXOperationCompleted
            End If
            ' Non-blocking start; the outcome arrives in GetCategory_RENRELIXCompleted.
            Me.InvokeAsync("GetCategory_RENRELIX", New Object() {strs}, Me.GetCategory_RENRELIXOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCategory_RENRELIXOperationCompleted(ByVal arg As Object)
            ' The check reads the hidden event field, so the handler does nothing until a
            ' subscriber is added.
            If (Not (Me.GetCategory_RENRELIXCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCategory_RENRELIXCompleted(Me, New GetCategory_RENRELIXCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation has its own completion delegate, so its calls can overlap with
        ''' GetCategory_RENRELIX calls without interfering.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetCategory_RENRELIX_refresh", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCategory_RENRELIX_refresh(ByVal strs As String) As System.Data.DataSet
            ' Same parameter and return types as GetCategory_RENRELIX; only the operation name and
            ' action string differ.
            Dim results() As Object = Me.Invoke("GetCategory_RENRELIX_refresh", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as state.
        ''' </summary>
        Public Overloads Sub GetCategory_RENRELIX_refreshAsync(ByVal strs As String)
            Me.GetCategory_RENRELIX_refreshAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Binds GetCategory_RENRELIX_refreshOperationCompleted on first use.
        ''' </summary>
        Public Overloads Sub GetCategory_RENRELIX_refreshAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetCategory_RENRELIX_refreshOperationCompleted Is Nothing) Then
                Me.GetCategory_RENRELIX_refreshOperationCompleted = AddressOf Me.OnGetCategory_RENRELIX_refreshOperationCompleted
            End If
            ' The name string includes the _refresh suffix; dropping it would send the request as
            ' the other category operation.
            Me.InvokeAsync("GetCategory_RENRELIX_refresh", New Object() {strs}, Me.GetCategory_RENRELIX_refreshOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCategory_RENRELIX_refreshOperationCompleted(ByVal arg As Object)
            ' Raises the refresh event only when subscribed.
            If (Not (Me.GetCategory_RENRELIX_refreshCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCategory_RENRELIX_refreshCompleted(Me, New GetCategory_RENRELIX_refreshCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Despite the Json in the name, the reply is read as a DataSet, not as JSON text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetGroupsJson", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGroupsJson(ByVal strs As String) As System.Data.DataSet
            ' Single wrapped parameter named strs.
            Dim results() As Object = Me.Invoke("GetGroupsJson", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Short overload with Nothing as state.
        ''' </summary>
        Public Overloads Sub GetGroupsJsonAsync(ByVal strs As String)
            Me.GetGroupsJsonAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds this operation's callback.
        ''' </summary>
        Public Overloads Sub GetGroupsJsonAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetGroupsJsonOperationCompleted Is Nothing) Then
                Me.GetGroupsJsonOperationCompleted = AddressOf Me.OnGetGroupsJsonOperationCompleted
            End If
            ' Starts the call and returns; the result comes back through GetGroupsJsonCompleted.
            Me.InvokeAsync("GetGroupsJson", New Object() {strs}, Me.GetGroupsJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetGroupsJsonOperationCompleted(ByVal arg As Object)
            ' No subscriber means the result is discarded.
            If (Not (Me.GetGroupsJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetGroupsJsonCompleted(Me, New GetGroupsJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a DataSet, whereas GetItemsMatrixMasterDetails below takes the same kind of
        ''' input and returns a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetItemsMatrix", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsMatrix(ByVal strs As String) As System.Data.DataSet
            ' Blocks until the reply arrives.
            Dim results() As Object = Me.Invoke("GetItemsMatrix", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as state.
        ''' </summary>
        Public Overloads Sub GetItemsMatrixAsync(ByVal strs As String)
            Me.GetItemsMatrixAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Binds the callback once per instance.
        ''' </summary>
        Public Overloads Sub GetItemsMatrixAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetItemsMatrixOperationCompleted Is Nothing) Then
                Me.GetItemsMatrixOperationCompleted = AddressOf Me.OnGetItemsMatrixOperationCompleted
            End If
            ' Non-blocking start; the result arrives through GetItemsMatrixCompleted.
            Me.InvokeAsync("GetItemsMatrix", New Object() {strs}, Me.GetItemsMatrixOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemsMatrixOperationCompleted(ByVal arg As Object)
            ' Skips raising when nothing is subscribed.
            If (Not (Me.GetItemsMatrixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemsMatrixCompleted(Me, New GetItemsMatrixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns text, not a DataSet, so callers must parse the reply themselves.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetItemsMatrixMasterDetails", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsMatrixMasterDetails(ByVal strs As String) As String
            ' Single wrapped parameter named strs.
            Dim results() As Object = Me.Invoke("GetItemsMatrixMasterDetails", New Object() {strs})
            ' CType gives Nothing for an empty reply value and throws if the value is not a
            ' String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as state.
        ''' </summary>
        Public Overloads Sub GetItemsMatrixMasterDetailsAsync(ByVal strs As String)
            Me.GetItemsMatrixMasterDetailsAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Binds the master-details callback on first use.
        ''' </summary>
        Public Overloads Sub GetItemsMatrixMasterDetailsAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetItemsMatrixMasterDetailsOperationCompleted Is Nothing) Then
                Me.GetItemsMatrixMasterDetailsOperationCompleted = AddressOf Me.OnGetItemsMatrixMasterDetailsOperationCompleted
            End If
            ' Returns immediately; the text result comes back later through the event.
            Me.InvokeAsync("GetItemsMatrixMasterDetails", New Object() {strs}, Me.GetItemsMatrixMasterDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemsMatrixMasterDetailsOperationCompleted(ByVal arg As Object)
            ' The result is dropped when no handler is attached.
            If (Not (Me.GetItemsMatrixMasterDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemsMatrixMasterDetailsCompleted(Me, New GetItemsMatrixMasterDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Despite the Json in the name, the reply is cast to a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetKitchensJson", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetKitchensJson(ByVal strs As String) As System.Data.DataSet
            ' Blocks until the service replies.
            Dim results() As Object = Me.Invoke("GetKitchensJson", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as state.
        ''' </summary>
        Public Overloads Sub GetKitchensJsonAsync(ByVal strs As String)
            Me.GetKitchensJsonAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds this operation's callback.
        ''' </summary>
        Public Overloads Sub GetKitchensJsonAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetKitchensJsonOperationCompleted Is Nothing) Then
                Me.GetKitchensJsonOperationCompleted = AddressOf Me.OnGetKitchensJsonOperationCompleted
            End If
            ' Results come back through GetKitchensJsonCompleted.
            Me.InvokeAsync("GetKitchensJson", New Object() {strs}, Me.GetKitchensJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetKitchensJsonOperationCompleted(ByVal arg As Object)
            ' Raises only when subscribed.
            If (Not (Me.GetKitchensJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetKitchensJsonCompleted(Me, New GetKitchensJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one string, strs, and reads the reply as a DataSet, like GetKitchensJson but under
        ''' a separate operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.welsavel.com/v1/GetKitchensPendingListJson", RequestNamespace:="https://api.welsavel.com/v1/", ResponseNamespace:="https://api.welsavel.com/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetKitchensPendingListJson(ByVal strs As String) As System.Data.DataSet
            ' Blocks until the reply arrives; faults surface as exceptions.
            Dim results() As Object = Me.Invoke("GetKitchensPendingListJson", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Short overload with Nothing as state.
        ''' </summary>
        Public Overloads Sub GetKitchensPendingListJsonAsync(ByVal strs As String)
            Me.GetKitchensPendingListJsonAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Binds OnGetKitchensPendingListJsonOperationCompleted on the first call, then starts the
        ''' request with the same name string as the synchronous method.
        ''' </summary>
        Public Overloads Sub GetKitchensPendingListJsonAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetKitchensPendingListJsonOperationCompleted Is Nothing) Then
                Me.GetKitchensPendingListJsonOperationCompleted = AddressOf Me.OnGetKitchensPendingListJsonOperationCompleted
            End If
            Me.InvokeAsync("GetKitchensPendingListJson", New Object() {strs}, Me.GetKitchensPendingListJsonOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
