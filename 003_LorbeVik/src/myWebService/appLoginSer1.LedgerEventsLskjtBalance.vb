' Calls remote SOAP web methods over HTTP, offering each one as a blocking function that returns a
' String and as Async subs that return at once and report completion later. The blocking form
' passes the method name and an argument array to Invoke and casts the first returned element to
' String. The asynchronous form creates and caches a SendOrPostCallback for its operation the
' first time it is used, then hands it to InvokeAsync. When the call finishes, that callback wraps
' the framework's InvokeCompletedEventArgs in an operation-specific event raised on this instance.
' The SoapDocumentMethod attributes fix the SOAP action and namespaces, so the wire contract
' depends on method names, parameter names and argument order.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion delegate for LskjtWLTS_RenreLix calls. It stays Nothing until the first Async
        ''' call creates it, and is then reused by every later call on this instance.
        ''' </summary>
        Private LskjtWLTS_RenreLixOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The same lazily created completion delegate, for Mygogoupi_initiated.
        ''' </summary>
        Private Mygogoupi_initiatedOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The same lazily created completion delegate, for LskjtBalanceNew_JalreDex.
        ''' </summary>
        Private LskjtBalanceNew_JalreDexOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callers attach handlers to these completion events before starting an asynchronous call.
        ''' Each event's delegate type fixes the argument class its subscribers receive.
        ''' </summary>
        Public Event GetOtherLedgersCompleted As GetOtherLedgersCompletedEventHandler
        
        Public Event GetCustomersBalanceCompleted As GetCustomersBalanceCompletedEventHandler
        
        Public Event GetPartyLedger_MonthlyCompleted As GetPartyLedger_MonthlyCompletedEventHandler
        
        Public Event GetTransactionCompleted As GetTransactionCompletedEventHandler
        
        Public Event GetOutStandingCompleted As GetOutStandingCompletedEventHandler
        
        Public Event GetPartyLedger_OfItemCompleted As GetPartyLedger_OfItemCompletedEventHandler
        
        Public Event AddItemCompleted As AddItemCompletedEventHandler
        
        Public Event GetItemsCompleted As GetItemsCompletedEventHandler
        
        Public Event GetItemsJsonCompleted As GetItemsJsonCompletedEventHandler
        
        Public Event GetWebItemsJsonCompleted As GetWebItemsJsonCompletedEventHandler
        
        Public Event GetItemsMultiCompleted As GetItemsMultiCompletedEventHandler
        
        Public Event GetItemsMultiJsonCompleted As GetItemsMultiJsonCompletedEventHandler
        
        Public Event GetMultiSeriesJsonCompleted As GetMultiSeriesJsonCompletedEventHandler
        
        Public Event GetGodownJsonCompleted As GetGodownJsonCompletedEventHandler
        
        Public Event GetGroupsJsonCompleted As GetGroupsJsonCompletedEventHandler
        
        Public Event GetItemsMatrixCompleted As GetItemsMatrixCompletedEventHandler
        
        Public Event GetItemsMatrixMasterDetailsCompleted As GetItemsMatrixMasterDetailsCompletedEventHandler
        
        ''' <summary>
        ''' With document/literal wrapped style, the request body is one element named after the
        ''' method in the request namespace, and each parameter becomes a child element named after
        ''' it. Renaming a parameter therefore changes the message the server sees.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/LskjtWLTS_RenreLix", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtWLTS_RenreLix(ByVal strs As String) As String
            ' Invoke finds this method's SOAP metadata by the name string, so the string must
            ' match the function name exactly. The call blocks until the response arrives, and a
            ' SOAP fault is thrown as an exception.
            Dim results() As Object = Me.Invoke("LskjtWLTS_RenreLix", New Object() {strs})
            ' The return value is the first element of the results array. If the server sends no
            ' value, CType yields Nothing rather than an empty string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as userState, so completion handlers cannot tell calls made
        ''' through it apart by state.
        ''' </summary>
        Public Overloads Sub LskjtWLTS_RenreLixAsync(ByVal strs As String)
            Me.LskjtWLTS_RenreLixAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub LskjtWLTS_RenreLixAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate is built only once, so repeated Async calls do not allocate a new
            ' callback each time.
            If (Me.LskjtWLTS_RenreLixOperationCompleted Is Nothing) Then
                Me.LskjtWLTS_RenreLixOperationCompleted = AddressOf Me.OnLskjtWLTS_RenreLixOperationCompleted
            End If
            ' InvokeAsync returns without waiting. The framework calls the cached delegate once
            ' the response, an error or a cancellation is known, and passes userState through to
            ' it unchanged.
            Me.InvokeAsync("LskjtWLTS_RenreLix", New Object() {strs}, Me.LskjtWLTS_RenreLixOperationCompleted, userState)
        End Sub
        
        Private Sub OnLskjtWLTS_RenreLixOperationCompleted(ByVal arg As Object)
            ' Reading the hidden backing field that Visual Basic creates for the event shows
            ' whether anyone is subscribed. With no handlers, the result is dropped, including any
            ' error.
            If (Not (Me.LskjtWLTS_RenreLixCompletedEvent) Is Nothing) Then
                ' The framework passes the outcome as Object, so it is cast back to get Results,
                ' Error, Cancelled and UserState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array goes into the event arguments, not just the string,
                ' together with the error, cancel flag and caller state.
                RaiseEvent LskjtWLTS_RenreLixCompleted(Me, New LskjtWLTS_RenreLixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/Mygogoupi_initiated", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Mygogoupi_initiated(ByVal strs As String) As String
            ' The call has the same single-string shape as LskjtWLTS_RenreLix, differing only in
            ' the operation name sent to Invoke.
            Dim results() As Object = Me.Invoke("Mygogoupi_initiated", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Mygogoupi_initiatedAsync(ByVal strs As String)
            Me.Mygogoupi_initiatedAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub Mygogoupi_initiatedAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.Mygogoupi_initiatedOperationCompleted Is Nothing) Then
                Me.Mygogoupi_initiatedOperationCompleted = AddressOf Me.OnMygogoupi_initiatedOperationCompleted
            End If
            Me.InvokeAsync("Mygogoupi_initiated", New Object() {strs}, Me.Mygogoupi_initiatedOperationCompleted, userState)
        End Sub
        
        Private Sub OnMygogoupi_initiatedOperationCompleted(ByVal arg As Object)
            If (Not (Me.Mygogoupi_initiatedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises Mygogoupi_initiatedCompleted with the same four pieces of outcome data as
                ' the handler above.
                RaiseEvent Mygogoupi_initiatedCompleted(Me, New Mygogoupi_initiatedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/LskjtBalanceNew_JalreDex", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtBalanceNew_JalreDex(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal verCode As String) As String
            ' Invoke maps array elements to parameters by position. The seven values must
            ' therefore stay in the same order as the signature, or each would be serialized under
            ' the wrong element name.
            Dim results() As Object = Me.Invoke("LskjtBalanceNew_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo, verCode})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub LskjtBalanceNew_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal verCode As String)
            Me.LskjtBalanceNew_JalreDexAsync(serIp, serDb, serUs, serPsw, loginId, mobileNo, verCode, Nothing)
        End Sub
        
        Public Overloads Sub LskjtBalanceNew_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal verCode As String, ByVal userState As Object)
            ' The delegate is created on first use here as well, so this operation's asynchronous
            ' path shares one callback across all calls.
            If (Me.LskjtBalanceNew_JalreDexOperationCompleted Is Nothing) Then
                Me.LskjtBalanceNew_JalreDexOperationCompleted = AddressOf Me.OnLskjtBalanceNew_JalreDexOperationCompleted
            End If
            ' The argument array must match the order in the synchronous overload, because both
            ' serialize the same SOAP operation.
            Me.InvokeAsync("LskjtBalanceNew_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo, verCode}, Me.LskjtBalanceNew_JalreDexOperationCompleted, userState)
        End Sub
        
        Private Sub OnLskjtBalanceNew_JalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.LskjtBalanceNew_JalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive Results, Error, Cancelled and UserState exactly as the
                ' framework reported them, with no conversion here.
                RaiseEvent LskjtBalanceNew_JalreDexCompleted(Me, New LskjtBalanceNew_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://billing-service.example/LskjtBalanceOrder_JalreDex", RequestNamespace:="https://billing-service.example/", ResponseNamespace:="https://billing-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtBalanceOrder_JalreDex(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal amount As Double, ByVal convFee As Double, ByVal remark1 As String, ByVal remark2 As String, ByVal remark3 As String, ByVal remark4 As String, ByVal verCode As String, ByVal km As String, ByVal prime As Integer) As String
            ' The fifteen values are placed in the same positional order as the parameters.
            ' Inserting or reordering one would shift every later element name.
            Dim results() As Object = Me.Invoke("LskjtBalanceOrder_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo, amount, convFee, remark1, remark2, remark3, remark4, verCode, km, prime})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub LskjtBalanceOrder_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal amount As Double, ByVal convFee As Double, ByVal remark1 As String, ByVal remark2 As String, ByVal remark3 As String, ByVal remark4 As String, ByVal verCode As String, ByVal km As String, ByVal prime As Integer)
            ' Forwards all fifteen arguments to the overload that also takes userState, passing
            ' Nothing for it.
            Me.LskjtBalanceOrder_JalreDexAsync(serIp, serDb, serUs, serPsw, loginId, mobileNo, amount, convFee, remark1, remark2, remark3, remark4, verCode, km, prime, Nothing)
        End Sub
        
    End Class
    
End Namespace
