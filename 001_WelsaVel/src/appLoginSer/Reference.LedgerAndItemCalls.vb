' Calls a remote SOAP web service over HTTP, one operation per method, and hands each reply back
' as a String or a DataSet. Apart from GetCustomersBalance, which here has only its background
' form, each operation has a blocking method that calls Invoke and casts element 0 of the results,
' plus two background overloads: the one without userState forwards Nothing, and the other builds
' a cached per-operation callback and calls InvokeAsync. When a background call ends, that
' callback casts its argument to InvokeCompletedEventArgs and, if anyone subscribed, raises the
' operation's Completed event with the results, error, cancel flag and userState. The completion
' args classes hand out Result only after RaiseExceptionIfNecessary, so a failed or cancelled call
' throws rather than yielding a value. User1 is a SOAP header carrying one string plus any extra
' attributes, and Task with TaskOfString forms a small type hierarchy the XML serializer is told
' about.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One completion callback per operation. Each stays Nothing until its Async method first
        ''' runs.
        ''' </summary>
        Private GetCustomersBalanceOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set once and never cleared. InvokeAsync takes the delegate at the moment of each call,
        ''' so replacing this field would change routing only for calls started afterwards, never
        ''' for ones already in flight.
        ''' </summary>
        Private GetPartyLedger_MonthlyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTransactionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetOutStandingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPartyLedger_OfItemOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddItemOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetItemsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetItemsJsonOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetWebItemsJsonOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetItemsMultiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetItemsMultiJsonOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMultiSeriesJsonOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGodownJsonOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The five values go into the request in the order of the array below. InvokeAsync pairs
        ''' array items with the operation's parameters by position, so reordering the array
        ''' silently swaps values on the wire rather than failing.
        ''' </summary>
        Public Overloads Sub GetCustomersBalanceAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal callnumber As String, ByVal userState As Object)
            ' The delegate is built on the first background call and kept, so every later call
            ' reuses the same one.
            If (Me.GetCustomersBalanceOperationCompleted Is Nothing) Then
                ' AddressOf binds the delegate to this instance, so completions are routed through
                ' the same client object that started the call.
                Me.GetCustomersBalanceOperationCompleted = AddressOf Me.OnGetCustomersBalanceOperationCompleted
            End If
            ' InvokeAsync returns at once. The callback runs on the synchronization context
            ' captured here, so a call started on the Windows Forms UI thread raises its Completed
            ' event on that thread. While this call is in flight, any other call on this instance
            ' needs a different userState object, because userState is the key both CancelAsync
            ' and the completion routing use.
            Me.InvokeAsync("GetCustomersBalance", New Object() {serIp, serDb, serUs, serPsw, callnumber}, Me.GetCustomersBalanceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each finished call. The base class always passes an
        ''' InvokeCompletedEventArgs here, and the post happens on the context captured when the
        ''' call was started.
        ''' </summary>
        Private Sub OnGetCustomersBalanceOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the outcome is dropped here, errors and cancellation
            ' included. Subscribe before calling the Async method, or a failed call goes
            ' unnoticed.
            If (Not (Me.GetCustomersBalanceCompletedEvent) Is Nothing) Then
                ' RaiseEvent checks the handler list for Nothing on its own, so a handler removed
                ' between the test above and the raise just means no handler runs, not an
                ' exception.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged. A handler
                ' should test e.Error and e.Cancelled before touching the result.
                RaiseEvent GetCustomersBalanceCompleted(Me, New GetCustomersBalanceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' With Wrapped, Literal document style, each parameter name becomes a child element name
        ''' in the request, so renaming strs changes the XML sent and the service no longer finds
        ''' its value. The action and namespaces must match the service's description exactly, since
        ''' the service dispatches on them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhub.example/v1/GetPartyLedger_Monthly", RequestNamespace:="https://api.ledgerhub.example/v1/", ResponseNamespace:="https://api.ledgerhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPartyLedger_Monthly(ByVal strs As String) As String
            ' Blocks the calling thread until the reply arrives, so on the UI thread the form
            ' stops responding meanwhile. A SOAP fault surfaces as SoapException and a transport
            ' failure as WebException. Element 0 of the results holds the operation's return
            ' value.
            Dim results() As Object = Me.Invoke("GetPartyLedger_Monthly", New Object() {strs})
            ' A nil or absent string in the reply converts to Nothing, so callers must allow for
            ' it.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards to the two-argument form, so both overloads share the one cached delegate and
        ''' one completion path.
        ''' </summary>
        Public Overloads Sub GetPartyLedger_MonthlyAsync(ByVal strs As String)
            ' With a Nothing userState the call cannot be told apart from others started the same
            ' way, nor cancelled on its own through CancelAsync.
            Me.GetPartyLedger_MonthlyAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' strs is the only value sent. Under the wrapped style it is written as a single child of
        ''' an element named after the operation.
        ''' </summary>
        Public Overloads Sub GetPartyLedger_MonthlyAsync(ByVal strs As String, ByVal userState As Object)
            ' Tested on every call but assigned only while still Nothing, so after the first call
            ' this costs one comparison.
            If (Me.GetPartyLedger_MonthlyOperationCompleted Is Nothing) Then
                ' The handler named here is the only place this operation's outcome is turned into
                ' an event.
                Me.GetPartyLedger_MonthlyOperationCompleted = AddressOf Me.OnGetPartyLedger_MonthlyOperationCompleted
            End If
            ' Same completion routing and userState rule as GetCustomersBalanceAsync.
            Me.InvokeAsync("GetPartyLedger_Monthly", New Object() {strs}, Me.GetPartyLedger_MonthlyOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Mirrors OnGetCustomersBalanceOperationCompleted, including dropping the outcome when
        ''' nothing is subscribed.
        ''' </summary>
        Private Sub OnGetPartyLedger_MonthlyOperationCompleted(ByVal arg As Object)
            ' The test reads the event's backing delegate directly, which is why the field name
            ' carries the Event suffix.
            If (Not (Me.GetPartyLedger_MonthlyCompletedEvent) Is Nothing) Then
                ' The cast cannot fail for posts made by InvokeAsync, since the base class builds
                ' this args type for every completed call.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is handed over, not just element 0.
                RaiseEvent GetPartyLedger_MonthlyCompleted(Me, New GetPartyLedger_MonthlyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The element names serIp, serDb, serUs, serPsw and id are part of the wire format. They
        ''' keep their exact spelling and case even where they look odd.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhub.example/v1/GetTransaction", RequestNamespace:="https://api.ledgerhub.example/v1/", ResponseNamespace:="https://api.ledgerhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTransaction(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String) As System.Data.DataSet
            ' The four connection values travel as message parameters on every call. This class
            ' keeps no copy of them between calls.
            Dim results() As Object = Me.Invoke("GetTransaction", New Object() {serIp, serDb, serUs, serPsw, id})
            ' The DataSet is rebuilt from the response XML. A reply of another type fails this
            ' cast with InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so such calls cannot be cancelled one by one or told apart
        ''' in the Completed handler.
        ''' </summary>
        Public Overloads Sub GetTransactionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String)
            Me.GetTransactionAsync(serIp, serDb, serUs, serPsw, id, Nothing)
        End Sub
        
        ''' <summary>
        ''' The five arguments keep the same order as the blocking GetTransaction, and both methods
        ''' send them under the same operation name.
        ''' </summary>
        Public Overloads Sub GetTransactionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String, ByVal userState As Object)
            ' Each operation has its own delegate field, so GetTransaction completions never reach
            ' another operation's handler.
            If (Me.GetTransactionOperationCompleted Is Nothing) Then
                Me.GetTransactionOperationCompleted = AddressOf Me.OnGetTransactionOperationCompleted
            End If
            ' InvokeAsync finds the operation's serialization details by the method name string,
            ' so this string and the public method name must stay identical; a mismatch fails only
            ' at run time.
            Me.InvokeAsync("GetTransaction", New Object() {serIp, serDb, serUs, serPsw, id}, Me.GetTransactionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the captured context, so a handler may touch form controls directly when the
        ''' call began on the UI thread.
        ''' </summary>
        Private Sub OnGetTransactionOperationCompleted(ByVal arg As Object)
            ' With no subscriber, even a DataSet the server sent is discarded.
            If (Not (Me.GetTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled travel unchanged, so a handler sees the same exception
                ' object the base class caught.
                RaiseEvent GetTransactionCompleted(Me, New GetTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' RequestNamespace and ResponseNamespace are equal, so request and reply elements are
        ''' qualified by the same namespace URI, and the reply parser rejects elements in any other
        ''' namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhub.example/v1/GetOutStanding", RequestNamespace:="https://api.ledgerhub.example/v1/", ResponseNamespace:="https://api.ledgerhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetOutStanding(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String) As System.Data.DataSet
            ' Sends the same five values in the same order as GetTransaction; the two calls differ
            ' only in the operation name.
            Dim results() As Object = Me.Invoke("GetOutStanding", New Object() {serIp, serDb, serUs, serPsw, id})
            ' A nil DataSet element in the reply gives Nothing here rather than an exception, so a
            ' caller must test before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState, as the other one-shot overloads do.
        ''' </summary>
        Public Overloads Sub GetOutStandingAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String)
            Me.GetOutStandingAsync(serIp, serDb, serUs, serPsw, id, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState given here comes back unchanged as e.UserState in GetOutStandingCompleted.
        ''' </summary>
        Public Overloads Sub GetOutStandingAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal id As String, ByVal userState As Object)
            ' Built lazily, like the other per-operation delegates.
            If (Me.GetOutStandingOperationCompleted Is Nothing) Then
                Me.GetOutStandingOperationCompleted = AddressOf Me.OnGetOutStandingOperationCompleted
            End If
            ' Returns before any network I/O finishes, so exceptions from the call surface only in
            ' the Completed event, never from this line.
            Me.InvokeAsync("GetOutStanding", New Object() {serIp, serDb, serUs, serPsw, id}, Me.GetOutStandingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' One handler per operation keeps the args type matched to the operation's return type.
        ''' </summary>
        Private Sub OnGetOutStandingOperationCompleted(ByVal arg As Object)
            ' A failed call with no subscriber leaves no trace anywhere.
            If (Not (Me.GetOutStandingCompletedEvent) Is Nothing) Then
                ' The cast is to the base class's args type; the typed args object is built on the
                ' next line.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args object decides how element 0 is cast when Result is read.
                RaiseEvent GetOutStandingCompleted(Me, New GetOutStandingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action string must match the service exactly, since requests are dispatched on it
        ''' rather than on the method name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhub.example/v1/GetPartyLedger_OfItem", RequestNamespace:="https://api.ledgerhub.example/v1/", ResponseNamespace:="https://api.ledgerhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPartyLedger_OfItem(ByVal strs As String) As String
            ' strs goes out as one string element; this class does not check or parse its content.
            Dim results() As Object = Me.Invoke("GetPartyLedger_OfItem", New Object() {strs})
            ' Nothing comes back when the reply's string is nil or absent.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetPartyLedger_OfItemAsync(ByVal strs As String)
            Me.GetPartyLedger_OfItemAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState object passed here is also the key CancelAsync must be given to stop this
        ''' call.
        ''' </summary>
        Public Overloads Sub GetPartyLedger_OfItemAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazily built delegate, shared by every later GetPartyLedger_OfItemAsync call on this
            ' instance.
            If (Me.GetPartyLedger_OfItemOperationCompleted Is Nothing) Then
                Me.GetPartyLedger_OfItemOperationCompleted = AddressOf Me.OnGetPartyLedger_OfItemOperationCompleted
            End If
            ' The single strs value is wrapped in a one-element array, matching the operation's
            ' one parameter.
            Me.InvokeAsync("GetPartyLedger_OfItem", New Object() {strs}, Me.GetPartyLedger_OfItemOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the captured synchronization context, or on a pool thread when there was none.
        ''' </summary>
        Private Sub OnGetPartyLedger_OfItemOperationCompleted(ByVal arg As Object)
            ' The outcome is dropped with no subscriber.
            If (Not (Me.GetPartyLedger_OfItemCompletedEvent) Is Nothing) Then
                ' Cast to reach Results, Error, Cancelled and UserState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the four values in the operation's own args type.
                RaiseEvent GetPartyLedger_OfItemCompleted(Me, New GetPartyLedger_OfItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a String rather than a DataSet, so the reply is read as a single text element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhub.example/v1/AddItem", RequestNamespace:="https://api.ledgerhub.example/v1/", ResponseNamespace:="https://api.ledgerhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddItem(ByVal strs As String) As String
            ' Blocks until the reply comes; a SOAP fault surfaces as SoapException from this line.
            Dim results() As Object = Me.Invoke("AddItem", New Object() {strs})
            ' Nothing when the service sends no string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub AddItemAsync(ByVal strs As String)
            Me.AddItemAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' A second AddItemAsync with the same userState while the first is still running is
        ''' refused by the base class.
        ''' </summary>
        Public Overloads Sub AddItemAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazily built delegate, reused thereafter.
            If (Me.AddItemOperationCompleted Is Nothing) Then
                Me.AddItemOperationCompleted = AddressOf Me.OnAddItemOperationCompleted
            End If
            ' Returns at once; the outcome arrives only through AddItemCompleted.
            Me.InvokeAsync("AddItem", New Object() {strs}, Me.AddItemOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same routing as the other completion handlers.
        ''' </summary>
        Private Sub OnAddItemOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the reply and any error are discarded.
            If (Not (Me.AddItemCompletedEvent) Is Nothing) Then
                ' Cast so the four result parts can be read.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the context captured at call time.
                RaiseEvent AddItemCompleted(Me, New AddItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only the four connection values and no key, so every call with the same values
        ''' sends the same request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhub.example/v1/GetItems", RequestNamespace:="https://api.ledgerhub.example/v1/", ResponseNamespace:="https://api.ledgerhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItems(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As System.Data.DataSet
            ' Four values, so the array has no id slot, unlike GetTransaction and GetOutStanding.
            Dim results() As Object = Me.Invoke("GetItems", New Object() {serIp, serDb, serUs, serPsw})
            ' InvalidCastException if the reply is not a DataSet, Nothing if it is nil.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetItemsAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            Me.GetItemsAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub
        
        ''' <summary>
        ''' Argument order matches the blocking GetItems.
        ''' </summary>
        Public Overloads Sub GetItemsAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            ' Lazily built per-operation delegate.
            If (Me.GetItemsOperationCompleted Is Nothing) Then
                Me.GetItemsOperationCompleted = AddressOf Me.OnGetItemsOperationCompleted
            End If
            ' Request body holds four child elements in array order.
            Me.InvokeAsync("GetItems", New Object() {serIp, serDb, serUs, serPsw}, Me.GetItemsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same completion routing as the other operations.
        ''' </summary>
        Private Sub OnGetItemsOperationCompleted(ByVal arg As Object)
            ' Dropped when nothing is subscribed.
            If (Not (Me.GetItemsCompletedEvent) Is Nothing) Then
                ' Cast to reach the result parts.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled pass through untouched for the handler to check.
                RaiseEvent GetItemsCompleted(Me, New GetItemsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes one string but returns a DataSet, unlike GetPartyLedger_OfItem, which also takes
        ''' one string but returns a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhub.example/v1/GetItemsJson", RequestNamespace:="https://api.ledgerhub.example/v1/", ResponseNamespace:="https://api.ledgerhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsJson(ByVal strs As String) As System.Data.DataSet
            ' strs is the single request value.
            Dim results() As Object = Me.Invoke("GetItemsJson", New Object() {strs})
            ' Nothing when the reply's DataSet is nil.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetItemsJsonAsync(ByVal strs As String)
            Me.GetItemsJsonAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState here keys both cancelling and completion routing.
        ''' </summary>
        Public Overloads Sub GetItemsJsonAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazily built delegate.
            If (Me.GetItemsJsonOperationCompleted Is Nothing) Then
                Me.GetItemsJsonOperationCompleted = AddressOf Me.OnGetItemsJsonOperationCompleted
            End If
            ' Returns at once; the result arrives through GetItemsJsonCompleted.
            Me.InvokeAsync("GetItemsJson", New Object() {strs}, Me.GetItemsJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the captured context.
        ''' </summary>
        Private Sub OnGetItemsJsonOperationCompleted(ByVal arg As Object)
            ' No subscriber means the outcome is lost.
            If (Not (Me.GetItemsJsonCompletedEvent) Is Nothing) Then
                ' Cast to reach the result parts.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the whole results array to the typed args.
                RaiseEvent GetItemsJsonCompleted(Me, New GetItemsJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Its own action and dispatch entry, although its signature matches GetItemsJson.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhub.example/v1/GetWebItemsJson", RequestNamespace:="https://api.ledgerhub.example/v1/", ResponseNamespace:="https://api.ledgerhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWebItemsJson(ByVal strs As String) As System.Data.DataSet
            ' Sends the single strs value.
            Dim results() As Object = Me.Invoke("GetWebItemsJson", New Object() {strs})
            ' Returns Nothing for a nil DataSet in the reply.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetWebItemsJsonAsync(ByVal strs As String)
            Me.GetWebItemsJsonAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState keys this call for CancelAsync.
        ''' </summary>
        Public Overloads Sub GetWebItemsJsonAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazily built delegate.
            If (Me.GetWebItemsJsonOperationCompleted Is Nothing) Then
                Me.GetWebItemsJsonOperationCompleted = AddressOf Me.OnGetWebItemsJsonOperationCompleted
            End If
            ' Non-blocking; the result arrives through the Completed event.
            Me.InvokeAsync("GetWebItemsJson", New Object() {strs}, Me.GetWebItemsJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same routing as the other completion handlers.
        ''' </summary>
        Private Sub OnGetWebItemsJsonOperationCompleted(ByVal arg As Object)
            ' Dropped when nothing is subscribed.
            If (Not (Me.GetWebItemsJsonCompletedEvent) Is Nothing) Then
                ' Cast to reach the result parts.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with the unchanged error and cancel flag.
                RaiseEvent GetWebItemsJsonCompleted(Me, New GetWebItemsJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same four connection parameters as GetItems, sent under a different operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhub.example/v1/GetItemsMulti", RequestNamespace:="https://api.ledgerhub.example/v1/", ResponseNamespace:="https://api.ledgerhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsMulti(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As System.Data.DataSet
            ' Four values in the order serIp, serDb, serUs, serPsw.
            Dim results() As Object = Me.Invoke("GetItemsMulti", New Object() {serIp, serDb, serUs, serPsw})
            ' Cast to DataSet; Nothing if nil.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetItemsMultiAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            Me.GetItemsMultiAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub
        
        ''' <summary>
        ''' Order matches the blocking GetItemsMulti.
        ''' </summary>
        Public Overloads Sub GetItemsMultiAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            ' Lazily built delegate.
            If (Me.GetItemsMultiOperationCompleted Is Nothing) Then
                Me.GetItemsMultiOperationCompleted = AddressOf Me.OnGetItemsMultiOperationCompleted
            End If
            ' Returns at once.
            Me.InvokeAsync("GetItemsMulti", New Object() {serIp, serDb, serUs, serPsw}, Me.GetItemsMultiOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same routing as the other completion handlers.
        ''' </summary>
        Private Sub OnGetItemsMultiOperationCompleted(ByVal arg As Object)
            ' Nothing subscribed means nothing is reported.
            If (Not (Me.GetItemsMultiCompletedEvent) Is Nothing) Then
                ' Cast to reach the result parts.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed args receive the whole results array.
                RaiseEvent GetItemsMultiCompleted(Me, New GetItemsMultiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One string in, DataSet out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhub.example/v1/GetItemsMultiJson", RequestNamespace:="https://api.ledgerhub.example/v1/", ResponseNamespace:="https://api.ledgerhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsMultiJson(ByVal strs As String) As System.Data.DataSet
            ' Single strs value in a one-element array.
            Dim results() As Object = Me.Invoke("GetItemsMultiJson", New Object() {strs})
            ' Nothing when the reply is nil.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetItemsMultiJsonAsync(ByVal strs As String)
            Me.GetItemsMultiJsonAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState keys this call.
        ''' </summary>
        Public Overloads Sub GetItemsMultiJsonAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazily built delegate.
            If (Me.GetItemsMultiJsonOperationCompleted Is Nothing) Then
                Me.GetItemsMultiJsonOperationCompleted = AddressOf Me.OnGetItemsMultiJsonOperationCompleted
            End If
            ' Non-blocking; result through GetItemsMultiJsonCompleted.
            Me.InvokeAsync("GetItemsMultiJson", New Object() {strs}, Me.GetItemsMultiJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same routing as the other completion handlers.
        ''' </summary>
        Private Sub OnGetItemsMultiJsonOperationCompleted(ByVal arg As Object)
            ' Dropped with no subscriber.
            If (Not (Me.GetItemsMultiJsonCompletedEvent) Is Nothing) Then
                ' Cast to reach the result parts.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the captured context.
                RaiseEvent GetItemsMultiJsonCompleted(Me, New GetItemsMultiJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One string in, DataSet out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhub.example/v1/GetMultiSeriesJson", RequestNamespace:="https://api.ledgerhub.example/v1/", ResponseNamespace:="https://api.ledgerhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMultiSeriesJson(ByVal strs As String) As System.Data.DataSet
            ' Single strs value.
            Dim results() As Object = Me.Invoke("GetMultiSeriesJson", New Object() {strs})
            ' Nothing for a nil DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetMultiSeriesJsonAsync(ByVal strs As String)
            Me.GetMultiSeriesJsonAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState keys this call.
        ''' </summary>
        Public Overloads Sub GetMultiSeriesJsonAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazily built delegate.
            If (Me.GetMultiSeriesJsonOperationCompleted Is Nothing) Then
                Me.GetMultiSeriesJsonOperationCompleted = AddressOf Me.OnGetMultiSeriesJsonOperationCompleted
            End If
            ' Returns at once.
            Me.InvokeAsync("GetMultiSeriesJson", New Object() {strs}, Me.GetMultiSeriesJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same routing as the other completion handlers.
        ''' </summary>
        Private Sub OnGetMultiSeriesJsonOperationCompleted(ByVal arg As Object)
            ' Dropped with no subscriber.
            If (Not (Me.GetMultiSeriesJsonCompletedEvent) Is Nothing) Then
                ' Cast to reach the result parts.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes error and cancel flag unchanged.
                RaiseEvent GetMultiSeriesJsonCompleted(Me, New GetMultiSeriesJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One string in, DataSet out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhub.example/v1/GetGodownJson", RequestNamespace:="https://api.ledgerhub.example/v1/", ResponseNamespace:="https://api.ledgerhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGodownJson(ByVal strs As String) As System.Data.DataSet
            ' Single strs value.
            Dim results() As Object = Me.Invoke("GetGodownJson", New Object() {strs})
            ' Nothing for a nil DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetGodownJsonAsync(ByVal strs As String)
            Me.GetGodownJsonAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState keys this call.
        ''' </summary>
        Public Overloads Sub GetGodownJsonAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazily built delegate.
            If (Me.GetGodownJsonOperationCompleted Is Nothing) Then
                Me.GetGodownJsonOperationCompleted = AddressOf Me.OnGetGodownJsonOperationCompleted
            End If
            ' Non-blocking; result through GetGodownJsonCompleted.
            Me.InvokeAsync("GetGodownJson", New Object() {strs}, Me.GetGodownJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same routing as the other completion handlers.
        ''' </summary>
        Private Sub OnGetGodownJsonOperationCompleted(ByVal arg As Object)
            ' Dropped with no subscriber.
            If (Not (Me.GetGodownJsonCompletedEvent) Is Nothing) Then
                ' Cast to reach the result parts.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args take the whole results array.
                RaiseEvent GetGodownJsonCompleted(Me, New GetGodownJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels only the in-flight call registered under this userState. That call's Completed
        ''' event still fires, with Cancelled set to True. Because this member is declared Shadows,
        ''' a call through a base-class reference goes straight to the base method; the result is
        ''' the same, since this one only forwards.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Passing Nothing reaches only calls that were started with a Nothing userState.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or empty returns False before the Uri constructor, which would otherwise
            ' throw.
            If ((url Is Nothing)  _
                        OrElse (url Is System.String.Empty)) Then
                ' Empty input counts as not local.
                Return false
            End If
            ' A relative or malformed URL throws UriFormatException here rather than returning
            ' False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' wsUri.Port is the scheme's default port when the URL names none, so http gives 80
            ' and https gives 443, and both fail this test.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (System.String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Both the port and the host test passed; the host match ignores case, so
                ' LOCALHOST matches too.
                Return true
            End If
            ' Any other host, including an IP address for the same machine, gives False.
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Sent as a SOAP header element in the service namespace. IsNullable False means a Nothing
    ''' header is left out of the message rather than written as a nil element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://api.ledgerhub.example/v1/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="https://api.ledgerhub.example/v1/", IsNullable:=false)>  _
    Public Class User1
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Backing value for headerjson, written as a child element of the header.
        ''' </summary>
        Private headerjsonField As String
        
        ''' <summary>
        ''' Nothing means no extra attributes are written on the header element.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        ''' <summary>
        ''' When Nothing, the serializer leaves the element out of the header instead of writing an
        ''' empty one.
        ''' </summary>
        Public Property headerjson() As String
            Get
                ' Returns the stored reference unchanged.
                Return Me.headerjsonField
            End Get
            Set
                ' No validation; any string, including Nothing, is stored.
                Me.headerjsonField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Collects attributes on the header element that match no property, so they survive a read
        ''' and are written back on the next send.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                ' Returns the stored array itself, so changes to its elements show up in the next
                ' message.
                Return Me.anyAttrField
            End Get
            Set
                ' Replaces the whole set of extra attributes.
                Me.anyAttrField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Empty base type. XmlInclude registers TaskOfString so the serializer accepts that subtype
    ''' wherever Task is declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://api.ledgerhub.example/v1/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TaskOfString))>  _
    Public Class Task
        
    End Class
    
    ''' <summary>
    ''' Adds no members, so it is written as an empty element; where Task is the declared type, an
    ''' xsi:type attribute names TaskOfString.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://api.ledgerhub.example/v1/")>  _
    Public Class TaskOfString
        Inherits Task
        
    End Class
    
    ''' <summary>
    ''' Holds the raw results of one background call. Result throws instead of returning a value
    ''' when the call failed or was cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetItems_CatWiseJsonCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is the operation's return value, and nothing else in the array is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly creates these, from the InvokeCompletedEventArgs
        ''' of a finished call.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores exception, cancelled and userState, which back Error,
            ' Cancelled and UserState.
            MyBase.New(exception, cancelled, userState)
            ' Stored as the same array that was passed in, with no copy.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Each read repeats the error check and the cast, so it throws again every time for a
        ''' failed call.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws TargetInvocationException wrapping Error if the call failed, or
                ' InvalidOperationException if it was cancelled. The results array is read only
                ' after this check, since it may hold no value in those cases.
                Me.RaiseExceptionIfNecessary
                ' A nil DataSet in the reply gives Nothing here, and an empty results array throws
                ' IndexOutOfRangeException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same layout and Result contract as GetItems_CatWiseJsonCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetItemsSize_JsonCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only element 0 is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend constructor, so only code in this assembly creates these.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the error, cancel flag and userState.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array as given.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' DataSet result, guarded by the error check.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws for a failed or cancelled call before results is touched.
                Me.RaiseExceptionIfNecessary
                ' Nothing when the reply's DataSet was nil.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same layout and Result contract as the other DataSet completion args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCardDetails_EnrollCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only element 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so it is built only inside this assembly.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Error, cancel flag and userState are held by the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array as given.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Guarded DataSet result.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws first if the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                ' Nothing for a nil DataSet.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same contract as the other completion args, except that Result is a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateMainFile_CartNew_JalreDexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only element 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, like the other completion args constructors.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base keeps the error, cancel flag and userState.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array as given.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String result; each read re-runs the error check.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' Any failure or cancellation is raised here, before the cast.
                Me.RaiseExceptionIfNecessary
                ' Nothing when the service returned no string.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same layout and Result contract as the other DataSet completion args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetcartfinalgogoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only element 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, built only inside this assembly.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base keeps the error, cancel flag and userState.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array as given.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Guarded DataSet result.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws for a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' Nothing for a nil DataSet.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same layout and Result contract as the other DataSet completion args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetcartfinaldetailgogoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only element 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, built only inside this assembly.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base keeps the error, cancel flag and userState.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array as given.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Guarded DataSet result.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws before the cast when the call did not succeed.
                Me.RaiseExceptionIfNecessary
                ' Nothing for a nil DataSet; an empty results array throws
                ' IndexOutOfRangeException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
End Namespace
