' Sends document/literal SOAP requests for a set of remote operations and returns each reply as a
' DataSet or a String, either by blocking or through a Completed event. Every operation follows
' the same path. The blocking function packs its arguments into an object array in declaration
' order, hands it with the operation name to the inherited Invoke, and casts element 0 of the
' reply. The short Async overload forwards Nothing as userState to the full overload, which passes
' a cached completion delegate to InvokeAsync. The private completion handler turns the base
' InvokeCompletedEventArgs into the operation's typed args and raises its Completed event. The
' per-operation delegate fields and events are state that all calls of one operation share on the
' proxy instance, so handlers must be attached before a call finishes or its result is dropped.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub LskjtBalanceOrder_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal amount As Double, ByVal convFee As Double, ByVal remark1 As String, ByVal remark2 As String, ByVal remark3 As String, ByVal remark4 As String, ByVal verCode As String, ByVal km As String, ByVal prime As Integer, ByVal userState As Object)
            ' The completion delegate is built on the first asynchronous call and kept in this
            ' field, so every later call of this operation passes the same callback to
            ' InvokeAsync.
            If (Me.LskjtBalanceOrder_JalreDexOperationCompleted Is Nothing) Then
                Me.LskjtBalanceOrder_JalreDexOperationCompleted = AddressOf Me.OnLskjtBalanceOrder_JalreDexOperationCompleted
            End If
            ' The fifteen values are matched to the operation's parameters by position, so prime
            ' must stay last at index 14 and amount and convFee at indexes 6 and 7. userState is
            ' not part of the request; it only travels with the callback.
            Me.InvokeAsync("LskjtBalanceOrder_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo, amount, convFee, remark1, remark2, remark3, remark4, verCode, km, prime}, Me.LskjtBalanceOrder_JalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class calls this when the request ends, whether it succeeded, faulted or was
        ''' cancelled. arg carries the outcome as an InvokeCompletedEventArgs, which the cast below
        ''' relies on.
        ''' </summary>
        Private Sub OnLskjtBalanceOrder_JalreDexOperationCompleted(ByVal arg As Object)
            ' LskjtBalanceOrder_JalreDexCompletedEvent is the hidden field Visual Basic creates
            ' behind the LskjtBalanceOrder_JalreDexCompleted event. It is Nothing while no handler
            ' is attached, and then the outcome, including any error, is discarded without
            ' building event args.
            If (Not (Me.LskjtBalanceOrder_JalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged, so
                ' handlers should test Error and Cancelled before they use the result.
                RaiseEvent LskjtBalanceOrder_JalreDexCompleted(Me, New LskjtBalanceOrder_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/LskjtStatement_renrelix", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtStatement_renrelix(ByVal strs As String) As System.Data.DataSet
            ' The SoapHeader attribute on this method makes the base class put the value held in
            ' the User1Value member into the request header. That member therefore has to hold the
            ' intended value before the call. In wrapped style the parameter name becomes the XML
            ' element name, so renaming strs changes what the service receives.
            Dim results() As Object = Me.Invoke("LskjtStatement_renrelix", New Object() {strs})
            ' Element 0 of the reply array is the operation's return value. CType only converts
            ' it, so a reply with no return value gives Nothing rather than an empty DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LskjtStatement_renrelixAsync(ByVal strs As String)
            ' Passing Nothing as userState means that completions started through this overload
            ' cannot be told apart by UserState in the event handler.
            Me.LskjtStatement_renrelixAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LskjtStatement_renrelixAsync(ByVal strs As String, ByVal userState As Object)
            ' This uses the same lazy, create-once rule as the other operations. Clearing the
            ' field would only make the next call rebuild it.
            If (Me.LskjtStatement_renrelixOperationCompleted Is Nothing) Then
                Me.LskjtStatement_renrelixOperationCompleted = AddressOf Me.OnLskjtStatement_renrelixOperationCompleted
            End If
            ' The operation name picks the same SOAP description as the blocking
            ' LskjtStatement_renrelix, so the User1Value header rule applies to this asynchronous
            ' path as well.
            Me.InvokeAsync("LskjtStatement_renrelix", New Object() {strs}, Me.LskjtStatement_renrelixOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The event-based pattern posts this callback to the synchronization context captured when
        ''' InvokeAsync ran. In a forms application that is the UI thread, so handlers may update
        ''' controls directly.
        ''' </summary>
        Private Sub OnLskjtStatement_renrelixOperationCompleted(ByVal arg As Object)
            ' The handler check comes first, so a call made while nobody listens on
            ' LskjtStatement_renrelixCompleted still goes to the service, but its reply is never
            ' surfaced.
            If (Not (Me.LskjtStatement_renrelixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LskjtStatement_renrelixCompleted(Me, New LskjtStatement_renrelixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/LskjtCode_JalreDex", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtCode_JalreDex(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal eDate As String, ByVal icode As String, ByVal amount As Double, ByVal orderamount As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer) As System.Data.DataSet
            ' The array holds sixteen values. eDate sits at index 6, icode at 7, amount at 8 and
            ' orderamount at 9, both sent as doubles, and wlType comes last at index 15. Moving
            ' any of them changes which parameter the service fills.
            Dim results() As Object = Me.Invoke("LskjtCode_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo, eDate, icode, amount, orderamount, Remark, Remark1, Remark2, Remark3, Remark4, wlType})
            ' A fault reported by the service is thrown by Invoke as a SoapException before this
            ' line, so reaching the cast means a reply was received.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LskjtCode_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal eDate As String, ByVal icode As String, ByVal amount As Double, ByVal orderamount As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer)
            ' This forwards all sixteen values unchanged and adds Nothing as userState, so the
            ' order here must follow the full overload exactly.
            Me.LskjtCode_JalreDexAsync(serIp, serDb, serUs, serPsw, loginId, mobileNo, eDate, icode, amount, orderamount, Remark, Remark1, Remark2, Remark3, Remark4, wlType, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LskjtCode_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal eDate As String, ByVal icode As String, ByVal amount As Double, ByVal orderamount As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer, ByVal userState As Object)
            ' The completion field for LskjtCode_JalreDex is separate from the one for
            ' LskjtCodeValid_JalreDex, so their completions raise different events even though the
            ' arguments look alike.
            If (Me.LskjtCode_JalreDexOperationCompleted Is Nothing) Then
                Me.LskjtCode_JalreDexOperationCompleted = AddressOf Me.OnLskjtCode_JalreDexOperationCompleted
            End If
            ' The array must keep the blocking method's order. For example, swapping amount and
            ' orderamount would send 100 as the order amount and 80 as the amount when the caller
            ' passed 100 and 80.
            Me.InvokeAsync("LskjtCode_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo, eDate, icode, amount, orderamount, Remark, Remark1, Remark2, Remark3, Remark4, wlType}, Me.LskjtCode_JalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs once for each InvokeAsync call. Two overlapping calls produce two separate
        ''' LskjtCode_JalreDexCompleted events, in whatever order the replies arrive.
        ''' </summary>
        Private Sub OnLskjtCode_JalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtCode_JalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args receive the raw Results array. Reading the DataSet from them is
                ' done in the args class, not here.
                RaiseEvent LskjtCode_JalreDexCompleted(Me, New LskjtCode_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/LskjtCodeValid_JalreDex", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtCodeValid_JalreDex(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal promocode As String, ByVal mobileNo As String, ByVal eDate As String, ByVal icode As String, ByVal amount As Double, ByVal orderamount As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer) As System.Data.DataSet
            ' promocode sits between loginId and mobileNo here, unlike LskjtCode_JalreDex, which
            ' has no promo code. Code that builds both calls from shared values must keep this
            ' extra position in mind.
            Dim results() As Object = Me.Invoke("LskjtCodeValid_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, promocode, mobileNo, eDate, icode, amount, orderamount, Remark, Remark1, Remark2, Remark3, Remark4, wlType})
            ' The cast rule matches the other DataSet operations: a reply without a return value
            ' yields Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LskjtCodeValid_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal promocode As String, ByVal mobileNo As String, ByVal eDate As String, ByVal icode As String, ByVal amount As Double, ByVal orderamount As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer)
            ' Because promocode occupies index 5, this array has seventeen values. amount moves to
            ' index 9 and orderamount to index 10, one step later than in LskjtCode_JalreDex.
            Me.LskjtCodeValid_JalreDexAsync(serIp, serDb, serUs, serPsw, loginId, promocode, mobileNo, eDate, icode, amount, orderamount, Remark, Remark1, Remark2, Remark3, Remark4, wlType, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LskjtCodeValid_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal promocode As String, ByVal mobileNo As String, ByVal eDate As String, ByVal icode As String, ByVal amount As Double, ByVal orderamount As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer, ByVal userState As Object)
            ' The completion delegate is cached per proxy instance. Two proxy objects each build
            ' their own delegate and raise their own events.
            If (Me.LskjtCodeValid_JalreDexOperationCompleted Is Nothing) Then
                Me.LskjtCodeValid_JalreDexOperationCompleted = AddressOf Me.OnLskjtCodeValid_JalreDexOperationCompleted
            End If
            ' This must keep the same value order as the blocking LskjtCodeValid_JalreDex call,
            ' promocode included.
            Me.InvokeAsync("LskjtCodeValid_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, promocode, mobileNo, eDate, icode, amount, orderamount, Remark, Remark1, Remark2, Remark3, Remark4, wlType}, Me.LskjtCodeValid_JalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion is reported only through LskjtCodeValid_JalreDexCompleted. A cancelled
        ''' call still arrives here, with Cancelled set.
        ''' </summary>
        Private Sub OnLskjtCodeValid_JalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtCodeValid_JalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Error value carries the exception for a failed request. Cancelled is set
                ' when the call was stopped through the base class's CancelAsync with the same
                ' userState.
                RaiseEvent LskjtCodeValid_JalreDexCompleted(Me, New LskjtCodeValid_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/LskjtStores_JalreDex", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtStores_JalreDex(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer) As System.Data.DataSet
            ' Eleven values are sent: the four ser values and loginId, then the five remark
            ' strings, with wlType last at index 10. This operation takes no mobile number or
            ' amount.
            Dim results() As Object = Me.Invoke("LskjtStores_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, Remark, Remark1, Remark2, Remark3, Remark4, wlType})
            ' Like the other DataSet replies, a missing return value gives Nothing, so callers
            ' should check for it before they read tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LskjtStores_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer)
            ' Nothing is supplied as userState here, which leaves CancelAsync unable to single out
            ' a call started through this overload.
            Me.LskjtStores_JalreDexAsync(serIp, serDb, serUs, serPsw, loginId, Remark, Remark1, Remark2, Remark3, Remark4, wlType, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LskjtStores_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer, ByVal userState As Object)
            ' The delegate check and assignment are not guarded, so concurrent first calls may
            ' each build one, but they all point to the same handler method.
            If (Me.LskjtStores_JalreDexOperationCompleted Is Nothing) Then
                Me.LskjtStores_JalreDexOperationCompleted = AddressOf Me.OnLskjtStores_JalreDexOperationCompleted
            End If
            ' The value order must match LskjtStores_JalreDex's declaration.
            Me.InvokeAsync("LskjtStores_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, Remark, Remark1, Remark2, Remark3, Remark4, wlType}, Me.LskjtStores_JalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The reply is delivered through LskjtStores_JalreDexCompleted, not through
        ''' LskjtStores_RenreLixCompleted, even though both operations return a DataSet.
        ''' </summary>
        Private Sub OnLskjtStores_JalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtStores_JalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A new args object is created for each completion, so handlers receive their own
                ' instance every time.
                RaiseEvent LskjtStores_JalreDexCompleted(Me, New LskjtStores_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/LskjtStores_RenreLix", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtStores_RenreLix(ByVal strs As String) As System.Data.DataSet
            ' This variant takes one opaque string instead of the separate credential and remark
            ' arguments used by LskjtStores_JalreDex.
            Dim results() As Object = Me.Invoke("LskjtStores_RenreLix", New Object() {strs})
            ' The DataSet return shape is the same as in the separate-argument variant. What strs
            ' must contain is not checked anywhere in this class, and it is sent exactly as given.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LskjtStores_RenreLixAsync(ByVal strs As String)
            ' This overload exists so callers that do not track calls can start one with only the
            ' string value.
            Me.LskjtStores_RenreLixAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LskjtStores_RenreLixAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate is shared by every call of this operation on the same proxy object.
            If (Me.LskjtStores_RenreLixOperationCompleted Is Nothing) Then
                Me.LskjtStores_RenreLixOperationCompleted = AddressOf Me.OnLskjtStores_RenreLixOperationCompleted
            End If
            ' The single string is wrapped in an array of length one. The base class expects an
            ' array even when the operation has one parameter.
            Me.InvokeAsync("LskjtStores_RenreLix", New Object() {strs}, Me.LskjtStores_RenreLixOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Like the other completion handlers, this one does nothing when
        ''' LskjtStores_RenreLixCompleted has no subscribers.
        ''' </summary>
        Private Sub OnLskjtStores_RenreLixOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtStores_RenreLixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is copied through so the handler can match the reply to the call that
                ' started it, when a non-Nothing value was given.
                RaiseEvent LskjtStores_RenreLixCompleted(Me, New LskjtStores_RenreLixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/LskjtDelevery_JalreDex", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtDelevery_JalreDex(ByVal km As String, ByVal amount As Double, ByVal prime As Integer) As String
            ' km goes out as a string, so its number format is whatever the caller wrote. amount,
            ' as a double, is written by the XML serializer in culture-independent schema form,
            ' and prime is sent as an integer.
            Dim results() As Object = Me.Invoke("LskjtDelevery_JalreDex", New Object() {km, amount, prime})
            ' This operation returns a String, not a DataSet. A reply whose return value is null
            ' comes back as Nothing, so callers should allow for it as well as for an empty
            ' string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LskjtDelevery_JalreDexAsync(ByVal km As String, ByVal amount As Double, ByVal prime As Integer)
            ' This forwards the three values in the same order with Nothing as userState.
            Me.LskjtDelevery_JalreDexAsync(km, amount, prime, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LskjtDelevery_JalreDexAsync(ByVal km As String, ByVal amount As Double, ByVal prime As Integer, ByVal userState As Object)
            ' This operation's completion delegate is cached the same way as the others, keyed to
            ' its own field.
            If (Me.LskjtDelevery_JalreDexOperationCompleted Is Nothing) Then
                Me.LskjtDelevery_JalreDexOperationCompleted = AddressOf Me.OnLskjtDelevery_JalreDexOperationCompleted
            End If
            ' The order km, amount, prime must match the blocking LskjtDelevery_JalreDex, because
            ' values are matched by position, not by name.
            Me.InvokeAsync("LskjtDelevery_JalreDex", New Object() {km, amount, prime}, Me.LskjtDelevery_JalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The string result reaches handlers through LskjtDelevery_JalreDexCompletedEventArgs,
        ''' built from the same four values as for the DataSet operations.
        ''' </summary>
        Private Sub OnLskjtDelevery_JalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtDelevery_JalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LskjtDelevery_JalreDexCompleted(Me, New LskjtDelevery_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/LskjtPromoApply_RenreLix", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtPromoApply_RenreLix(ByVal strs As String) As System.Data.DataSet
            ' The promo request is a single string, and the reply is a DataSet, unlike the
            ' string-returning operations that follow.
            Dim results() As Object = Me.Invoke("LskjtPromoApply_RenreLix", New Object() {strs})
            ' The DataSet is converted, not copied. If the service sends no return value the
            ' result is Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LskjtPromoApply_RenreLixAsync(ByVal strs As String)
            ' Without a userState, several pending promo calls reach the handler with no way to
            ' tell which request each reply answers.
            Me.LskjtPromoApply_RenreLixAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LskjtPromoApply_RenreLixAsync(ByVal strs As String, ByVal userState As Object)
            ' Only the first call fills this field. Every later call reuses the delegate it holds.
            If (Me.LskjtPromoApply_RenreLixOperationCompleted Is Nothing) Then
                Me.LskjtPromoApply_RenreLixOperationCompleted = AddressOf Me.OnLskjtPromoApply_RenreLixOperationCompleted
            End If
            ' The request runs in the background, and this method returns as soon as it is
            ' started.
            Me.InvokeAsync("LskjtPromoApply_RenreLix", New Object() {strs}, Me.LskjtPromoApply_RenreLixOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Errors from the request never throw here. They arrive in the Error value of the event
        ''' args, if a handler is attached.
        ''' </summary>
        Private Sub OnLskjtPromoApply_RenreLixOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtPromoApply_RenreLixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results stays as the raw object array from the base class, and element 0 holds
                ' the DataSet.
                RaiseEvent LskjtPromoApply_RenreLixCompleted(Me, New LskjtPromoApply_RenreLixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SetDiscountStructureRenrelix", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetDiscountStructureRenrelix(ByVal strs As String) As String
            ' The service's answer is a plain string. Any structure inside it is left for the
            ' caller to interpret.
            Dim results() As Object = Me.Invoke("SetDiscountStructureRenrelix", New Object() {strs})
            ' A missing return value becomes Nothing rather than an empty string after the CType
            ' conversion.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetDiscountStructureRenrelixAsync(ByVal strs As String)
            ' This forwards with Nothing as userState, the same as the other short overloads.
            Me.SetDiscountStructureRenrelixAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetDiscountStructureRenrelixAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate is stored once per proxy instance and reused by every later call of
            ' this operation.
            If (Me.SetDiscountStructureRenrelixOperationCompleted Is Nothing) Then
                Me.SetDiscountStructureRenrelixOperationCompleted = AddressOf Me.OnSetDiscountStructureRenrelixOperationCompleted
            End If
            ' A call that is still pending keeps running even if a later call to this method
            ' starts. Each completion raises SetDiscountStructureRenrelixCompleted separately.
            Me.InvokeAsync("SetDiscountStructureRenrelix", New Object() {strs}, Me.SetDiscountStructureRenrelixOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs once per completed request, so overlapping requests lead to one event each.
        ''' </summary>
        Private Sub OnSetDiscountStructureRenrelixOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetDiscountStructureRenrelixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args are built from the base args without checking Error, so a failed
                ' call is reported through the same event as a successful one.
                RaiseEvent SetDiscountStructureRenrelixCompleted(Me, New SetDiscountStructureRenrelixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetDiscountStructureRenrelix_WeldaLio", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDiscountStructureRenrelix_WeldaLio(ByVal strs As String) As String
            ' This sends a single string and gets back a single string. The SOAP action and the
            ' method name must both stay GetDiscountStructureRenrelix_WeldaLio, or the request will no
            ' longer match the service operation.
            Dim results() As Object = Me.Invoke("GetDiscountStructureRenrelix_WeldaLio", New Object() {strs})
            ' Element 0 is the string reply, and a null return comes back as Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDiscountStructureRenrelix_WeldaLioAsync(ByVal strs As String)
            ' This forwards to the full overload with Nothing as userState.
            Me.GetDiscountStructureRenrelix_WeldaLioAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDiscountStructureRenrelix_WeldaLioAsync(ByVal strs As String, ByVal userState As Object)
            ' The completion delegate is cached for this operation alone, separate from
            ' SetDiscountStructureRenrelix.
            If (Me.GetDiscountStructureRenrelix_WeldaLioOperationCompleted Is Nothing) Then
                Me.GetDiscountStructureRenrelix_WeldaLioOperationCompleted = AddressOf Me.OnGetDiscountStructureRenrelix_WeldaLioOperationCompleted
            End If
            ' The operation name string must match the method name exactly, including the
            ' _WeldaLio suffix.
            Me.InvokeAsync("GetDiscountStructureRenrelix_WeldaLio", New Object() {strs}, Me.GetDiscountStructureRenrelix_WeldaLioOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This raises GetDiscountStructureRenrelix_WeldaLioCompleted only while a handler is
        ''' attached. Otherwise the reply is ignored.
        ''' </summary>
        Private Sub OnGetDiscountStructureRenrelix_WeldaLioOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDiscountStructureRenrelix_WeldaLioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled and Error are passed on as received, so handlers must check them
                ' before reading the string result.
                RaiseEvent GetDiscountStructureRenrelix_WeldaLioCompleted(Me, New GetDiscountStructureRenrelix_WeldaLioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SetItemEnableRenrelix", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetItemEnableRenrelix(ByVal strs As String) As String
            ' The single string is sent as the only body element, and the reply is read back as a
            ' string.
            Dim results() As Object = Me.Invoke("SetItemEnableRenrelix", New Object() {strs})
            ' A missing return value gives Nothing after the conversion.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetItemEnableRenrelixAsync(ByVal strs As String)
            ' Because userState is Nothing here, calls started this way cannot be cancelled one by
            ' one through CancelAsync.
            Me.SetItemEnableRenrelixAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetItemEnableRenrelixAsync(ByVal strs As String, ByVal userState As Object)
            ' This uses the same create-once delegate rule as every operation in this class.
            If (Me.SetItemEnableRenrelixOperationCompleted Is Nothing) Then
                Me.SetItemEnableRenrelixOperationCompleted = AddressOf Me.OnSetItemEnableRenrelixOperationCompleted
            End If
            ' The outcome arrives only through SetItemEnableRenrelixCompleted. Nothing is returned to
            ' this caller.
            Me.InvokeAsync("SetItemEnableRenrelix", New Object() {strs}, Me.SetItemEnableRenrelixOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base args are converted into SetItemEnableRenrelixCompletedEventArgs only when a
        ''' subscriber exists.
        ''' </summary>
        Private Sub OnSetItemEnableRenrelixOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetItemEnableRenrelixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetItemEnableRenrelixCompleted(Me, New SetItemEnableRenrelixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SetStoreCodeUserWiseRenrelix", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetStoreCodeUserWiseRenrelix(ByVal strs As String) As String
            ' This sends one string and returns the service's string answer, or Nothing when the
            ' reply has no return value.
            Dim results() As Object = Me.Invoke("SetStoreCodeUserWiseRenrelix", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetStoreCodeUserWiseRenrelixAsync(ByVal strs As String)
            ' This forwards with Nothing as userState.
            Me.SetStoreCodeUserWiseRenrelixAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetStoreCodeUserWiseRenrelixAsync(ByVal strs As String, ByVal userState As Object)
            ' The cached delegate belongs to this operation only, so its completions never raise
            ' another operation's event.
            If (Me.SetStoreCodeUserWiseRenrelixOperationCompleted Is Nothing) Then
                Me.SetStoreCodeUserWiseRenrelixOperationCompleted = AddressOf Me.OnSetStoreCodeUserWiseRenrelixOperationCompleted
            End If
            ' Without a handler on SetStoreCodeUserWiseRenrelixCompleted, the service reply to this
            ' call cannot be seen.
            Me.InvokeAsync("SetStoreCodeUserWiseRenrelix", New Object() {strs}, Me.SetStoreCodeUserWiseRenrelixOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetStoreCodeUserWiseRenrelixOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetStoreCodeUserWiseRenrelixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four base values are copied through unchanged into the typed args.
                RaiseEvent SetStoreCodeUserWiseRenrelixCompleted(Me, New SetStoreCodeUserWiseRenrelixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SetRenrelixPayKitty", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetRenrelixPayKitty(ByVal strs As String) As String
            ' The reply is a string, and a null return becomes Nothing after the CType conversion.
            Dim results() As Object = Me.Invoke("SetRenrelixPayKitty", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetRenrelixPayKittyAsync(ByVal strs As String)
            ' This forwards to the full overload with Nothing as userState.
            Me.SetRenrelixPayKittyAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetRenrelixPayKittyAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate is built on the first call and reused for every later one on this
            ' proxy.
            If (Me.SetRenrelixPayKittyOperationCompleted Is Nothing) Then
                Me.SetRenrelixPayKittyOperationCompleted = AddressOf Me.OnSetRenrelixPayKittyOperationCompleted
            End If
            ' The call starts in the background. Its reply, error or cancellation arrives through
            ' SetRenrelixPayKittyCompleted.
            Me.InvokeAsync("SetRenrelixPayKitty", New Object() {strs}, Me.SetRenrelixPayKittyOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' When SetRenrelixPayKittyCompleted has no subscribers, the reply, including any error, is
        ''' dropped here.
        ''' </summary>
        Private Sub OnSetRenrelixPayKittyOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetRenrelixPayKittyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetRenrelixPayKittyCompleted(Me, New SetRenrelixPayKittyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SendDisNotificationRenreLix", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendDisNotificationRenreLix(ByVal strs As String) As String
            ' The single string is sent as is, and the service's answer comes back as a string.
            Dim results() As Object = Me.Invoke("SendDisNotificationRenreLix", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SendDisNotificationRenreLixAsync(ByVal strs As String)
            ' This forwards with Nothing as userState, so overlapping calls share
            ' indistinguishable completions.
            Me.SendDisNotificationRenreLixAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendDisNotificationRenreLixAsync(ByVal strs As String, ByVal userState As Object)
            ' The cached delegate is specific to this operation and is reused by all later calls.
            If (Me.SendDisNotificationRenreLixOperationCompleted Is Nothing) Then
                Me.SendDisNotificationRenreLixOperationCompleted = AddressOf Me.OnSendDisNotificationRenreLixOperationCompleted
            End If
            ' The operation name must match the blocking method's name, because the base class
            ' uses it to find the SOAP description for the request.
            Me.InvokeAsync("SendDisNotificationRenreLix", New Object() {strs}, Me.SendDisNotificationRenreLixOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The reply is surfaced only through SendDisNotificationRenreLixCompleted, and only if a
        ''' handler is attached.
        ''' </summary>
        Private Sub OnSendDisNotificationRenreLixOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendDisNotificationRenreLixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendDisNotificationRenreLixCompleted(Me, New SendDisNotificationRenreLixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetGoGopay_CardPlanes", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGoGopay_CardPlanes(ByVal strs As String) As String
            ' The single string goes out as the only body element, and the answer is read back as
            ' a string.
            Dim results() As Object = Me.Invoke("GetGoGopay_CardPlanes", New Object() {strs})
            ' A reply without a return value yields Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetGoGopay_CardPlanesAsync(ByVal strs As String)
            ' This forwards with Nothing as userState.
            Me.GetGoGopay_CardPlanesAsync(strs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetGoGopay_CardPlanesAsync(ByVal strs As String, ByVal userState As Object)
            ' The completion delegate for this operation is created on first use and kept in its
            ' field.
            If (Me.GetGoGopay_CardPlanesOperationCompleted Is Nothing) Then
                Me.GetGoGopay_CardPlanesOperationCompleted = AddressOf Me.OnGetGoGopay_CardPlanesOperationCompleted
            End If
            ' The name GetGoGopay_CardPlanes must match the blocking method exactly, or the base
            ' class cannot build the request for this call.
            Me.InvokeAsync("GetGoGopay_CardPlanes", New Object() {strs}, Me.GetGoGopay_CardPlanesOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
