' Client-side calls to a SOAP back-office service over HTTP, one group per remote operation. Each
' synchronous method packs its arguments into an object array in declared order and passes it to
' the inherited Invoke, which serializes them according to the method's
' SoapDocumentMethodAttribute and returns the reply's values, of which element 0 is cast to String
' or DataSet. Each asynchronous overload caches a completion delegate in a per-operation field,
' starts InvokeAsync under the same operation name, and leaves the reply to a private handler.
' That handler raises the operation's Completed event only when a handler is attached, so callers
' must subscribe before the reply arrives or the outcome is lost.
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
        ''' Values are serialized by position against the operation's parameter list. This array
        ''' must keep the same order and count as the parameters of the synchronous
        ''' LskjtWLTS_JalreDex call.
        ''' </summary>
        Public Overloads Sub LskjtWLTS_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal eDate As String, ByVal orderNo As String, ByVal tranNo As String, ByVal amountAdd As Double, ByVal amountLess As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer, ByVal userState As Object)
            ' The completion delegate is created on the first asynchronous call and kept in this
            ' field, so later calls reuse it. The check takes no lock, so two threads making the
            ' first call together may both assign it, and both assigned delegates point at the
            ' same handler.
            If (Me.LskjtWLTS_JalreDexOperationCompleted Is Nothing) Then
                Me.LskjtWLTS_JalreDexOperationCompleted = AddressOf Me.OnLskjtWLTS_JalreDexOperationCompleted
            End If
            ' InvokeAsync returns at once and finds its serialization rules by this name string,
            ' because this overload carries no SoapDocumentMethodAttribute of its own. The values
            ' are boxed, so swapping amountAdd with a String slot still compiles but sends the
            ' wrong element or fails when serialized.
            Me.InvokeAsync("LskjtWLTS_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo, eDate, orderNo, tranNo, amountAdd, amountLess, Remark, Remark1, Remark2, Remark3, Remark4, wlType}, Me.LskjtWLTS_JalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class calls this once a reply, a fault or a cancellation is in. Under the
        ''' event-based async pattern it runs on the synchronization context captured when
        ''' InvokeAsync started, so a UI handler may touch controls directly.
        ''' </summary>
        Private Sub OnLskjtWLTS_JalreDexOperationCompleted(ByVal arg As Object)
            ' Visual Basic backs the event with the hidden field LskjtWLTS_JalreDexCompletedEvent,
            ' which is Nothing while no handler is attached. In that case the reply, including any
            ' error, is dropped without notice.
            If (Not (Me.LskjtWLTS_JalreDexCompletedEvent) Is Nothing) Then
                ' The cast relies on the base class passing InvokeCompletedEventArgs here. Any
                ' other object throws InvalidCastException inside the callback.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on as received. Handlers
                ' should test Error and Cancelled before using any result, because a failed or
                ' cancelled call carries no usable reply.
                RaiseEvent LskjtWLTS_JalreDexCompleted(Me, New LskjtWLTS_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The attribute fixes the SOAPAction header, the request and response namespaces and the
        ''' wrapped literal style. strs is therefore written as a child element named strs inside a
        ''' wrapper named after the operation, so renaming the parameter changes the XML the service
        ''' receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.backoffice.example/v1/LskjtWLTS_RenreLix", RequestNamespace:="https://api.backoffice.example/v1/", ResponseNamespace:="https://api.backoffice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtWLTS_RenreLix(ByVal strs As String) As String
            ' Invoke blocks the calling thread until the reply arrives or the inherited Timeout
            ' expires. A SOAP fault surfaces as SoapException and a transport failure as
            ' WebException, so in those cases no value comes back.
            Dim results() As Object = Me.Invoke("LskjtWLTS_RenreLix", New Object() {strs})
            ' results(0) is the operation's return value. With Option Strict Off the conversion is
            ' checked only at run time. A reply that omits the element gives Nothing, which CType
            ' passes through as a Nothing string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload starts the call with no caller state.
        ''' </summary>
        Public Overloads Sub LskjtWLTS_RenreLixAsync(ByVal strs As String)
            ' Because userState is Nothing, a handler cannot tell apart several pending calls of
            ' this operation. Use the two-argument overload with a distinct state object when
            ' calls overlap.
            Me.LskjtWLTS_RenreLixAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub LskjtWLTS_RenreLixAsync(ByVal strs As String, ByVal userState As Object)
            ' As in the other async methods, the delegate is built lazily here, and one instance
            ' serves every later call of this operation.
            If (Me.LskjtWLTS_RenreLixOperationCompleted Is Nothing) Then
                Me.LskjtWLTS_RenreLixOperationCompleted = AddressOf Me.OnLskjtWLTS_RenreLixOperationCompleted
            End If
            ' The call returns at once. The outcome arrives only through
            ' OnLskjtWLTS_RenreLixOperationCompleted and the LskjtWLTS_RenreLixCompleted event.
            Me.InvokeAsync("LskjtWLTS_RenreLix", New Object() {strs}, Me.LskjtWLTS_RenreLixOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler relays the reply to subscribers of LskjtWLTS_RenreLixCompleted.
        ''' </summary>
        Private Sub OnLskjtWLTS_RenreLixOperationCompleted(ByVal arg As Object)
            ' If nothing subscribed to LskjtWLTS_RenreLixCompleted, the reply is discarded here.
            If (Not (Me.LskjtWLTS_RenreLixCompletedEvent) Is Nothing) Then
                ' This is the same run-time cast used by every completion handler in the class.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LskjtWLTS_RenreLixCompleted(Me, New LskjtWLTS_RenreLixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The operation has the same single-string request and String reply shape as
        ''' LskjtWLTS_RenreLix. Only the operation name and the SOAPAction differ, so the two cannot
        ''' be swapped by changing the string alone.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.backoffice.example/v1/Mygogoupi_initiated", RequestNamespace:="https://api.backoffice.example/v1/", ResponseNamespace:="https://api.backoffice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Mygogoupi_initiated(ByVal strs As String) As String
            ' The name passed to Invoke must match this method's own name, because the base class
            ' looks up the attribute metadata by that name. A rename must change both together.
            Dim results() As Object = Me.Invoke("Mygogoupi_initiated", New Object() {strs})
            ' The String reply is returned unparsed. Any structure inside it is for the caller to
            ' interpret.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload forwards to the full overload with Nothing as the state.
        ''' </summary>
        Public Overloads Sub Mygogoupi_initiatedAsync(ByVal strs As String)
            Me.Mygogoupi_initiatedAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub Mygogoupi_initiatedAsync(ByVal strs As String, ByVal userState As Object)
            ' The cached delegate for Mygogoupi_initiated is shared by every asynchronous call of
            ' it.
            If (Me.Mygogoupi_initiatedOperationCompleted Is Nothing) Then
                Me.Mygogoupi_initiatedOperationCompleted = AddressOf Me.OnMygogoupi_initiatedOperationCompleted
            End If
            ' Any userState given here comes back unchanged in the event args' UserState. It is
            ' the only way to match a reply to the call that started it.
            Me.InvokeAsync("Mygogoupi_initiated", New Object() {strs}, Me.Mygogoupi_initiatedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler passes the outcome to Mygogoupi_initiatedCompleted subscribers.
        ''' </summary>
        Private Sub OnMygogoupi_initiatedOperationCompleted(ByVal arg As Object)
            ' The reply is dropped when no handler is attached to Mygogoupi_initiatedCompleted.
            If (Not (Me.Mygogoupi_initiatedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Mygogoupi_initiatedCompleted(Me, New Mygogoupi_initiatedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' serIp, serDb, serUs and serPsw lead the parameter list here and in the other
        ''' multi-parameter operations in this class. They travel in the request body as ordinary
        ''' elements next to the caller's values, in the order given.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.backoffice.example/v1/LskjtBalanceNew_JalreDex", RequestNamespace:="https://api.backoffice.example/v1/", ResponseNamespace:="https://api.backoffice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtBalanceNew_JalreDex(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal verCode As String) As String
            ' The array order must match the parameter order of the method above. Wrapped
            ' serialization writes each value under the element name at the same position.
            Dim results() As Object = Me.Invoke("LskjtBalanceNew_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo, verCode})
            ' The String reply is cast from results(0). A missing element yields Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload forwards all seven values with Nothing as the state.
        ''' </summary>
        Public Overloads Sub LskjtBalanceNew_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal verCode As String)
            Me.LskjtBalanceNew_JalreDexAsync(serIp, serDb, serUs, serPsw, loginId, mobileNo, verCode, Nothing)
        End Sub
        
        Public Overloads Sub LskjtBalanceNew_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal verCode As String, ByVal userState As Object)
            ' The delegate for LskjtBalanceNew_JalreDex is created once and then reused.
            If (Me.LskjtBalanceNew_JalreDexOperationCompleted Is Nothing) Then
                Me.LskjtBalanceNew_JalreDexOperationCompleted = AddressOf Me.OnLskjtBalanceNew_JalreDexOperationCompleted
            End If
            ' The seven values go in the same order as the synchronous call, and the method
            ' returns before any reply exists.
            Me.InvokeAsync("LskjtBalanceNew_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo, verCode}, Me.LskjtBalanceNew_JalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler relays the reply to LskjtBalanceNew_JalreDexCompleted subscribers.
        ''' </summary>
        Private Sub OnLskjtBalanceNew_JalreDexOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the reply and any error are discarded.
            If (Not (Me.LskjtBalanceNew_JalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LskjtBalanceNew_JalreDexCompleted(Me, New LskjtBalanceNew_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' amount and convFee are Double and prime is Integer. The serializer writes them as XML
        ''' Schema numbers, independent of the thread's culture. km travels as a String even though
        ''' it sits beside the numeric values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.backoffice.example/v1/LskjtBalanceOrder_JalreDex", RequestNamespace:="https://api.backoffice.example/v1/", ResponseNamespace:="https://api.backoffice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtBalanceOrder_JalreDex(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal amount As Double, ByVal convFee As Double, ByVal remark1 As String, ByVal remark2 As String, ByVal remark3 As String, ByVal remark4 As String, ByVal verCode As String, ByVal km As String, ByVal prime As Integer) As String
            ' There are fifteen positional values. amount and convFee are adjacent Doubles, so
            ' swapping them compiles and serializes without complaint yet sends the wrong figures.
            Dim results() As Object = Me.Invoke("LskjtBalanceOrder_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo, amount, convFee, remark1, remark2, remark3, remark4, verCode, km, prime})
            ' The String reply is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload forwards all fifteen values with Nothing as the state.
        ''' </summary>
        Public Overloads Sub LskjtBalanceOrder_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal amount As Double, ByVal convFee As Double, ByVal remark1 As String, ByVal remark2 As String, ByVal remark3 As String, ByVal remark4 As String, ByVal verCode As String, ByVal km As String, ByVal prime As Integer)
            Me.LskjtBalanceOrder_JalreDexAsync(serIp, serDb, serUs, serPsw, loginId, mobileNo, amount, convFee, remark1, remark2, remark3, remark4, verCode, km, prime, Nothing)
        End Sub
        
        Public Overloads Sub LskjtBalanceOrder_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal amount As Double, ByVal convFee As Double, ByVal remark1 As String, ByVal remark2 As String, ByVal remark3 As String, ByVal remark4 As String, ByVal verCode As String, ByVal km As String, ByVal prime As Integer, ByVal userState As Object)
            ' The delegate for LskjtBalanceOrder_JalreDex is cached on first use.
            If (Me.LskjtBalanceOrder_JalreDexOperationCompleted Is Nothing) Then
                Me.LskjtBalanceOrder_JalreDexOperationCompleted = AddressOf Me.OnLskjtBalanceOrder_JalreDexOperationCompleted
            End If
            ' The order of the fifteen values must match the synchronous
            ' LskjtBalanceOrder_JalreDex exactly.
            Me.InvokeAsync("LskjtBalanceOrder_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo, amount, convFee, remark1, remark2, remark3, remark4, verCode, km, prime}, Me.LskjtBalanceOrder_JalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler relays the order reply to LskjtBalanceOrder_JalreDexCompleted subscribers,
        ''' if any are attached.
        ''' </summary>
        Private Sub OnLskjtBalanceOrder_JalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtBalanceOrder_JalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LskjtBalanceOrder_JalreDexCompleted(Me, New LskjtBalanceOrder_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Of the operations in this class, only this one carries a SoapHeaderAttribute. The header
        ''' comes from the member User1Value as it stands when Invoke runs, so set it before each
        ''' call. Changing it during an asynchronous call gives no guarantee about which value is
        ''' sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("User1Value"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.backoffice.example/v1/LskjtStatement_renrelix", RequestNamespace:="https://api.backoffice.example/v1/", ResponseNamespace:="https://api.backoffice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtStatement_renrelix(ByVal strs As String) As System.Data.DataSet
            ' The request itself is a single string. Any values this operation needs beyond it
            ' travel in the User1Value header.
            Dim results() As Object = Me.Invoke("LskjtStatement_renrelix", New Object() {strs})
            ' The reply is deserialized into a DataSet from the schema and data in the response. A
            ' missing element gives Nothing, so test for Nothing before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This overload forwards to the full overload with Nothing as the state.
        ''' </summary>
        Public Overloads Sub LskjtStatement_renrelixAsync(ByVal strs As String)
            Me.LskjtStatement_renrelixAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub LskjtStatement_renrelixAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate for LskjtStatement_renrelix is created once and then reused.
            If (Me.LskjtStatement_renrelixOperationCompleted Is Nothing) Then
                Me.LskjtStatement_renrelixOperationCompleted = AddressOf Me.OnLskjtStatement_renrelixOperationCompleted
            End If
            ' The User1Value header is also attached on this asynchronous path, because
            ' InvokeAsync reads the same method metadata as the synchronous call.
            Me.InvokeAsync("LskjtStatement_renrelix", New Object() {strs}, Me.LskjtStatement_renrelixOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler relays the statement reply to LskjtStatement_renrelixCompleted subscribers.
        ''' </summary>
        Private Sub OnLskjtStatement_renrelixOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtStatement_renrelixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LskjtStatement_renrelixCompleted(Me, New LskjtStatement_renrelixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes sixteen parameters. It shares the trailing Remark through Remark4
        ''' and wlType with several other operations here, but unlike the balance calls it returns a
        ''' DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.backoffice.example/v1/LskjtCode_JalreDex", RequestNamespace:="https://api.backoffice.example/v1/", ResponseNamespace:="https://api.backoffice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtCode_JalreDex(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal eDate As String, ByVal icode As String, ByVal amount As Double, ByVal orderamount As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer) As System.Data.DataSet
            ' eDate is sent as the String given, with no date formatting applied. amount and
            ' orderamount are Doubles in positions nine and ten.
            Dim results() As Object = Me.Invoke("LskjtCode_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo, eDate, icode, amount, orderamount, Remark, Remark1, Remark2, Remark3, Remark4, wlType})
            ' The DataSet reply is cast here. An empty or missing result comes back as Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This overload forwards the sixteen values with Nothing as the state.
        ''' </summary>
        Public Overloads Sub LskjtCode_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal eDate As String, ByVal icode As String, ByVal amount As Double, ByVal orderamount As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer)
            Me.LskjtCode_JalreDexAsync(serIp, serDb, serUs, serPsw, loginId, mobileNo, eDate, icode, amount, orderamount, Remark, Remark1, Remark2, Remark3, Remark4, wlType, Nothing)
        End Sub
        
        Public Overloads Sub LskjtCode_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal eDate As String, ByVal icode As String, ByVal amount As Double, ByVal orderamount As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer, ByVal userState As Object)
            ' The delegate for LskjtCode_JalreDex is cached on first use.
            If (Me.LskjtCode_JalreDexOperationCompleted Is Nothing) Then
                Me.LskjtCode_JalreDexOperationCompleted = AddressOf Me.OnLskjtCode_JalreDexOperationCompleted
            End If
            ' The argument order here must stay identical to the synchronous LskjtCode_JalreDex
            ' above.
            Me.InvokeAsync("LskjtCode_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo, eDate, icode, amount, orderamount, Remark, Remark1, Remark2, Remark3, Remark4, wlType}, Me.LskjtCode_JalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler relays the reply to LskjtCode_JalreDexCompleted subscribers.
        ''' </summary>
        Private Sub OnLskjtCode_JalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtCode_JalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LskjtCode_JalreDexCompleted(Me, New LskjtCode_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' promocode sits between loginId and mobileNo, while LskjtCode_JalreDex puts mobileNo
        ''' right after loginId. Argument lists copied between the two must be reordered.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.backoffice.example/v1/LskjtCodeValid_JalreDex", RequestNamespace:="https://api.backoffice.example/v1/", ResponseNamespace:="https://api.backoffice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtCodeValid_JalreDex(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal promocode As String, ByVal mobileNo As String, ByVal eDate As String, ByVal icode As String, ByVal amount As Double, ByVal orderamount As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer) As System.Data.DataSet
            ' There are seventeen positional values. promocode in position six shifts every later
            ' value one place compared with LskjtCode_JalreDex.
            Dim results() As Object = Me.Invoke("LskjtCodeValid_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, promocode, mobileNo, eDate, icode, amount, orderamount, Remark, Remark1, Remark2, Remark3, Remark4, wlType})
            ' The reply is cast to DataSet, and a missing element gives Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This overload forwards the seventeen values with Nothing as the state.
        ''' </summary>
        Public Overloads Sub LskjtCodeValid_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal promocode As String, ByVal mobileNo As String, ByVal eDate As String, ByVal icode As String, ByVal amount As Double, ByVal orderamount As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer)
            Me.LskjtCodeValid_JalreDexAsync(serIp, serDb, serUs, serPsw, loginId, promocode, mobileNo, eDate, icode, amount, orderamount, Remark, Remark1, Remark2, Remark3, Remark4, wlType, Nothing)
        End Sub
        
        Public Overloads Sub LskjtCodeValid_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal promocode As String, ByVal mobileNo As String, ByVal eDate As String, ByVal icode As String, ByVal amount As Double, ByVal orderamount As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer, ByVal userState As Object)
            ' The delegate for LskjtCodeValid_JalreDex is created only on the first asynchronous
            ' call.
            If (Me.LskjtCodeValid_JalreDexOperationCompleted Is Nothing) Then
                Me.LskjtCodeValid_JalreDexOperationCompleted = AddressOf Me.OnLskjtCodeValid_JalreDexOperationCompleted
            End If
            ' Seventeen values, in the same order as the synchronous LskjtCodeValid_JalreDex.
            Me.InvokeAsync("LskjtCodeValid_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, promocode, mobileNo, eDate, icode, amount, orderamount, Remark, Remark1, Remark2, Remark3, Remark4, wlType}, Me.LskjtCodeValid_JalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler relays the reply to LskjtCodeValid_JalreDexCompleted subscribers.
        ''' </summary>
        Private Sub OnLskjtCodeValid_JalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtCodeValid_JalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LskjtCodeValid_JalreDexCompleted(Me, New LskjtCodeValid_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation has eleven parameters and, unlike the other multi-parameter operations
        ''' here, no mobileNo. The Remark values follow loginId directly.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.backoffice.example/v1/LskjtStores_JalreDex", RequestNamespace:="https://api.backoffice.example/v1/", ResponseNamespace:="https://api.backoffice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtStores_JalreDex(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer) As System.Data.DataSet
            ' Because mobileNo is absent, Remark sits in position six, so argument lists copied
            ' from LskjtCode_JalreDex will not line up.
            Dim results() As Object = Me.Invoke("LskjtStores_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, Remark, Remark1, Remark2, Remark3, Remark4, wlType})
            ' The DataSet reply is returned, or Nothing if the reply omits it.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This overload forwards the eleven values with Nothing as the state.
        ''' </summary>
        Public Overloads Sub LskjtStores_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer)
            Me.LskjtStores_JalreDexAsync(serIp, serDb, serUs, serPsw, loginId, Remark, Remark1, Remark2, Remark3, Remark4, wlType, Nothing)
        End Sub
        
        Public Overloads Sub LskjtStores_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer, ByVal userState As Object)
            ' The delegate for LskjtStores_JalreDex is cached on first use.
            If (Me.LskjtStores_JalreDexOperationCompleted Is Nothing) Then
                Me.LskjtStores_JalreDexOperationCompleted = AddressOf Me.OnLskjtStores_JalreDexOperationCompleted
            End If
            ' The method returns at once, and the reply comes through
            ' OnLskjtStores_JalreDexOperationCompleted.
            Me.InvokeAsync("LskjtStores_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, Remark, Remark1, Remark2, Remark3, Remark4, wlType}, Me.LskjtStores_JalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler relays the reply to LskjtStores_JalreDexCompleted subscribers.
        ''' </summary>
        Private Sub OnLskjtStores_JalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtStores_JalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LskjtStores_JalreDexCompleted(Me, New LskjtStores_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is a single-string operation like LskjtWLTS_RenreLix, but its reply is deserialized
        ''' as a DataSet rather than a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.backoffice.example/v1/LskjtStores_RenreLix", RequestNamespace:="https://api.backoffice.example/v1/", ResponseNamespace:="https://api.backoffice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtStores_RenreLix(ByVal strs As String) As System.Data.DataSet
            ' The name string must match this method so the base class picks up the DataSet return
            ' type for deserialization.
            Dim results() As Object = Me.Invoke("LskjtStores_RenreLix", New Object() {strs})
            ' Test the result for Nothing before use, because a reply without the element yields
            ' no DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This overload forwards to the full overload with Nothing as the state.
        ''' </summary>
        Public Overloads Sub LskjtStores_RenreLixAsync(ByVal strs As String)
            Me.LskjtStores_RenreLixAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub LskjtStores_RenreLixAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate for LskjtStores_RenreLix is created once and then reused.
            If (Me.LskjtStores_RenreLixOperationCompleted Is Nothing) Then
                Me.LskjtStores_RenreLixOperationCompleted = AddressOf Me.OnLskjtStores_RenreLixOperationCompleted
            End If
            ' strs is sent as given, and the result arrives through LskjtStores_RenreLixCompleted.
            Me.InvokeAsync("LskjtStores_RenreLix", New Object() {strs}, Me.LskjtStores_RenreLixOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler relays the reply to LskjtStores_RenreLixCompleted subscribers.
        ''' </summary>
        Private Sub OnLskjtStores_RenreLixOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtStores_RenreLixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LskjtStores_RenreLixCompleted(Me, New LskjtStores_RenreLixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation has no serIp, serDb, serUs or serPsw parameters, only the three values
        ''' shown. Its km and prime match the last two parameters of LskjtBalanceOrder_JalreDex in
        ''' name and type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.backoffice.example/v1/LskjtDelevery_JalreDex", RequestNamespace:="https://api.backoffice.example/v1/", ResponseNamespace:="https://api.backoffice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtDelevery_JalreDex(ByVal km As String, ByVal amount As Double, ByVal prime As Integer) As String
            ' The three values are sent in order: km as a String, then amount as a Double and
            ' prime as an Integer.
            Dim results() As Object = Me.Invoke("LskjtDelevery_JalreDex", New Object() {km, amount, prime})
            ' The String reply is returned as sent, with no numeric parsing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload forwards the three values with Nothing as the state.
        ''' </summary>
        Public Overloads Sub LskjtDelevery_JalreDexAsync(ByVal km As String, ByVal amount As Double, ByVal prime As Integer)
            Me.LskjtDelevery_JalreDexAsync(km, amount, prime, Nothing)
        End Sub
        
        Public Overloads Sub LskjtDelevery_JalreDexAsync(ByVal km As String, ByVal amount As Double, ByVal prime As Integer, ByVal userState As Object)
            ' The delegate for LskjtDelevery_JalreDex is cached on first use.
            If (Me.LskjtDelevery_JalreDexOperationCompleted Is Nothing) Then
                Me.LskjtDelevery_JalreDexOperationCompleted = AddressOf Me.OnLskjtDelevery_JalreDexOperationCompleted
            End If
            Me.InvokeAsync("LskjtDelevery_JalreDex", New Object() {km, amount, prime}, Me.LskjtDelevery_JalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler relays the reply to LskjtDelevery_JalreDexCompleted subscribers.
        ''' </summary>
        Private Sub OnLskjtDelevery_JalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtDelevery_JalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LskjtDelevery_JalreDexCompleted(Me, New LskjtDelevery_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes a single string and returns a DataSet, like LskjtStores_RenreLix,
        ''' under its own SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.backoffice.example/v1/LskjtPromoApply_RenreLix", RequestNamespace:="https://api.backoffice.example/v1/", ResponseNamespace:="https://api.backoffice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtPromoApply_RenreLix(ByVal strs As String) As System.Data.DataSet
            ' strs goes out unchanged, so any structure it needs must be built by the caller.
            Dim results() As Object = Me.Invoke("LskjtPromoApply_RenreLix", New Object() {strs})
            ' The reply is cast to DataSet, and a missing element gives Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This overload forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub LskjtPromoApply_RenreLixAsync(ByVal strs As String)
            Me.LskjtPromoApply_RenreLixAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub LskjtPromoApply_RenreLixAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate for LskjtPromoApply_RenreLix is created once and then reused.
            If (Me.LskjtPromoApply_RenreLixOperationCompleted Is Nothing) Then
                Me.LskjtPromoApply_RenreLixOperationCompleted = AddressOf Me.OnLskjtPromoApply_RenreLixOperationCompleted
            End If
            Me.InvokeAsync("LskjtPromoApply_RenreLix", New Object() {strs}, Me.LskjtPromoApply_RenreLixOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler relays the reply to LskjtPromoApply_RenreLixCompleted subscribers.
        ''' </summary>
        Private Sub OnLskjtPromoApply_RenreLixOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtPromoApply_RenreLixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LskjtPromoApply_RenreLixCompleted(Me, New LskjtPromoApply_RenreLixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The setter takes one string and returns a String, using the same wrapped literal layout
        ''' as the other single-string operations here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.backoffice.example/v1/SetDiscountStructureRenrelix", RequestNamespace:="https://api.backoffice.example/v1/", ResponseNamespace:="https://api.backoffice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetDiscountStructureRenrelix(ByVal strs As String) As String
            ' The call blocks until the service answers or the inherited Timeout passes.
            Dim results() As Object = Me.Invoke("SetDiscountStructureRenrelix", New Object() {strs})
            ' Any status the service reports comes back as this String, with no check made here.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub SetDiscountStructureRenrelixAsync(ByVal strs As String)
            Me.SetDiscountStructureRenrelixAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub SetDiscountStructureRenrelixAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate for SetDiscountStructureRenrelix is cached on first use.
            If (Me.SetDiscountStructureRenrelixOperationCompleted Is Nothing) Then
                Me.SetDiscountStructureRenrelixOperationCompleted = AddressOf Me.OnSetDiscountStructureRenrelixOperationCompleted
            End If
            ' The result arrives only through SetDiscountStructureRenrelixCompleted.
            Me.InvokeAsync("SetDiscountStructureRenrelix", New Object() {strs}, Me.SetDiscountStructureRenrelixOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler relays the reply to SetDiscountStructureRenrelixCompleted subscribers, and
        ''' drops it if there are none.
        ''' </summary>
        Private Sub OnSetDiscountStructureRenrelixOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetDiscountStructureRenrelixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetDiscountStructureRenrelixCompleted(Me, New SetDiscountStructureRenrelixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The getter's name differs from SetDiscountStructureRenrelix by its suffix, so the two are
        ''' separate operations with separate SOAP actions.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.backoffice.example/v1/GetDiscountStructureRenrelix_WeldaLio", RequestNamespace:="https://api.backoffice.example/v1/", ResponseNamespace:="https://api.backoffice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDiscountStructureRenrelix_WeldaLio(ByVal strs As String) As String
            ' The name string must be the full GetDiscountStructureRenrelix_WeldaLio. Dropping the
            ' suffix would point Invoke at no method of that name.
            Dim results() As Object = Me.Invoke("GetDiscountStructureRenrelix_WeldaLio", New Object() {strs})
            ' The String reply is cast from results(0), and a missing element yields Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub GetDiscountStructureRenrelix_WeldaLioAsync(ByVal strs As String)
            Me.GetDiscountStructureRenrelix_WeldaLioAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetDiscountStructureRenrelix_WeldaLioAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate for GetDiscountStructureRenrelix_WeldaLio is created once, on the first
            ' asynchronous call.
            If (Me.GetDiscountStructureRenrelix_WeldaLioOperationCompleted Is Nothing) Then
                Me.GetDiscountStructureRenrelix_WeldaLioOperationCompleted = AddressOf Me.OnGetDiscountStructureRenrelix_WeldaLioOperationCompleted
            End If
            ' The method returns at once. The reply goes through the cached delegate to its
            ' completion handler, not to this caller.
            Me.InvokeAsync("GetDiscountStructureRenrelix_WeldaLio", New Object() {strs}, Me.GetDiscountStructureRenrelix_WeldaLioOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
