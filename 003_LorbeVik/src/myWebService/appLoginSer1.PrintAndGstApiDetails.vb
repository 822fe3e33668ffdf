' Wraps a remote SOAP service that prints inventory vouchers, single ledgers and outstanding
' balances, posts challans, updates ledger and account-group balances, checks add-on verification,
' returns server, e-way bill and portal login details, searches a GSTIN, reads the server's
' current date and time, and records API consumption. Each remote operation uses the same chain: a
' synchronous function tagged with its SOAP action packs its arguments, in order, into an object
' array for the inherited Invoke and casts the first result. An Async overload without user state
' forwards Nothing to the overload that takes one. That overload creates a completion delegate on
' first use and passes it to InvokeAsync, and a private callback turns the completion data into an
' operation-specific event. The completion delegates and event handlers belong to each instance
' and are shared by every call of that operation on it, so subscribe to an operation's Completed
' event before starting its Async call.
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
        ''' Starts the challan update and returns at once. The fourteen values travel as positions 0
        ''' to 13 of the argument array, in declared order from serIp to itemsDetail, so the
        ''' server's parameter order must match it; userState is never sent and only comes back in
        ''' the completion event, where it tells overlapping calls apart.
        ''' </summary>
        Public Overloads Sub UpdateMainFile_ChallanAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal Remark As String, ByVal itemsDetail As String, ByVal userState As Object)
            ' The completion delegate is built on the first async call and then reused, so every
            ' later challan update on this instance goes through the same callback; the Nothing
            ' check is what keeps it from being rebuilt on each call.
            If (Me.UpdateMainFile_ChallanOperationCompleted Is Nothing) Then
                Me.UpdateMainFile_ChallanOperationCompleted = AddressOf Me.OnUpdateMainFile_ChallanOperationCompleted
            End If
            ' InvokeAsync looks up the SOAP metadata of the class method whose name equals this
            ' string, so the string must stay identical to that method's name; the callback is
            ' delivered through the context captured when the call starts, so in a UI application
            ' the event is raised back on the UI thread.
            Me.InvokeAsync("UpdateMainFile_Challan", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, Remark, itemsDetail}, Me.UpdateMainFile_ChallanOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the InvokeCompletedEventArgs that InvokeAsync hands to its callback once the
        ''' challan reply, fault or cancellation arrives, and turns it into the typed challan event.
        ''' </summary>
        Private Sub OnUpdateMainFile_ChallanOperationCompleted(ByVal arg As Object)
            ' UpdateMainFile_ChallanCompletedEvent is the hidden delegate field Visual Basic
            ' creates for the UpdateMainFile_ChallanCompleted event; with no handler attached it
            ' is Nothing and the outcome, including any error, is dropped without notice.
            If (Not (Me.UpdateMainFile_ChallanCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged, so a
                ' handler should check Error and Cancelled before it reads any result.
                RaiseEvent UpdateMainFile_ChallanCompleted(Me, New UpdateMainFile_ChallanCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action and both namespaces must match the service description exactly or the server
        ''' rejects the request; Literal use with Wrapped style puts the parameter inside an element
        ''' named after the operation, and the element for the argument takes the parameter name, so
        ''' renaming myJson changes what the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UpdateMainFile_ChallanJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateMainFile_ChallanJson(ByVal myJson As String) As String
            ' Invoke blocks until the reply arrives and throws any SOAP fault or transport failure
            ' here; results(0) holds the return value, and out parameters, if there were any,
            ' would follow it.
            Dim results() As Object = Me.Invoke("UpdateMainFile_ChallanJson", New Object() {myJson})
            ' With Option Strict Off this is a runtime conversion; a nil reply gives Nothing
            ' rather than an empty string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so a handler cannot tell apart several calls started
        ''' through this overload.
        ''' </summary>
        Public Overloads Sub UpdateMainFile_ChallanJsonAsync(ByVal myJson As String)
            Me.UpdateMainFile_ChallanJsonAsync(myJson, Nothing)
        End Sub
        
        Public Overloads Sub UpdateMainFile_ChallanJsonAsync(ByVal myJson As String, ByVal userState As Object)
            ' Same first-use creation of the completion delegate as for the challan call, kept in
            ' a separate field so that JSON and non-JSON completions never share a callback.
            If (Me.UpdateMainFile_ChallanJsonOperationCompleted Is Nothing) Then
                Me.UpdateMainFile_ChallanJsonOperationCompleted = AddressOf Me.OnUpdateMainFile_ChallanJsonOperationCompleted
            End If
            ' The JSON text goes as a single-element array {myJson}; this client neither parses
            ' nor checks it, so a malformed document is caught only by the server's reply or
            ' fault.
            Me.InvokeAsync("UpdateMainFile_ChallanJson", New Object() {myJson}, Me.UpdateMainFile_ChallanJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateMainFile_ChallanJsonOperationCompleted(ByVal arg As Object)
            ' Checks the hidden event field so that nothing is raised, and nothing is built, when
            ' no handler is attached to UpdateMainFile_ChallanJsonCompleted.
            If (Not (Me.UpdateMainFile_ChallanJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw completion data in the JSON-specific event arguments; a failed
                ' call arrives here with Error set instead of throwing on this thread.
                RaiseEvent UpdateMainFile_ChallanJsonCompleted(Me, New UpdateMainFile_ChallanJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply is a serialized DataSet, so the printable voucher comes back as tables rather
        ''' than a finished document.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/PrintInventoryVoucher", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PrintInventoryVoucher(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal Branch As String, ByVal dtype As String, ByVal voucher As String) As System.Data.DataSet
            ' The eight values occupy positions 0 to 7: serIp, serDb, serUs, serPsw, loginId,
            ' Branch, dtype, voucher. All are plain strings, so two values swapped at the call
            ' site still compile but send the wrong fields.
            Dim results() As Object = Me.Invoke("PrintInventoryVoucher", New Object() {serIp, serDb, serUs, serPsw, loginId, Branch, dtype, voucher})
            ' The serializer rebuilds the DataSet from the XML reply; a nil reply gives Nothing,
            ' so check the result before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub PrintInventoryVoucherAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal Branch As String, ByVal dtype As String, ByVal voucher As String)
            ' Forwards all eight arguments unchanged, in the same order, adding Nothing as
            ' userState.
            Me.PrintInventoryVoucherAsync(serIp, serDb, serUs, serPsw, loginId, Branch, dtype, voucher, Nothing)
        End Sub
        
        Public Overloads Sub PrintInventoryVoucherAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal Branch As String, ByVal dtype As String, ByVal voucher As String, ByVal userState As Object)
            ' The voucher-print completion delegate is created once per instance and reused by
            ' every later asynchronous voucher print.
            If (Me.PrintInventoryVoucherOperationCompleted Is Nothing) Then
                Me.PrintInventoryVoucherOperationCompleted = AddressOf Me.OnPrintInventoryVoucherOperationCompleted
            End If
            ' Sends the same eight-element array as the synchronous call, so both paths must be
            ' changed together if the parameter list ever changes.
            Me.InvokeAsync("PrintInventoryVoucher", New Object() {serIp, serDb, serUs, serPsw, loginId, Branch, dtype, voucher}, Me.PrintInventoryVoucherOperationCompleted, userState)
        End Sub
        
        Private Sub OnPrintInventoryVoucherOperationCompleted(ByVal arg As Object)
            ' No PrintInventoryVoucherCompleted handler means the returned DataSet is discarded.
            If (Not (Me.PrintInventoryVoucherCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet stays inside Results until the typed event arguments expose it;
                ' Cancelled and Error must be checked first.
                RaiseEvent PrintInventoryVoucherCompleted(Me, New PrintInventoryVoucherCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the same kind of DataSet as PrintInventoryVoucher, but takes every input as one
        ''' string strs instead of eight separate arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/PrintInventoryVoucherJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PrintInventoryVoucherJson(ByVal strs As String) As System.Data.DataSet
            ' Only one element, position 0, is sent; whatever structure strs carries is the
            ' caller's and the server's agreement, not something this client checks.
            Dim results() As Object = Me.Invoke("PrintInventoryVoucherJson", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub PrintInventoryVoucherJsonAsync(ByVal strs As String)
            ' Forwards strs with a Nothing userState.
            Me.PrintInventoryVoucherJsonAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub PrintInventoryVoucherJsonAsync(ByVal strs As String, ByVal userState As Object)
            ' Created once per instance, this delegate serves every asynchronous
            ' PrintInventoryVoucherJson call.
            If (Me.PrintInventoryVoucherJsonOperationCompleted Is Nothing) Then
                Me.PrintInventoryVoucherJsonOperationCompleted = AddressOf Me.OnPrintInventoryVoucherJsonOperationCompleted
            End If
            ' Completion runs through OnPrintInventoryVoucherJsonOperationCompleted, which raises
            ' the typed event only if a handler is attached.
            Me.InvokeAsync("PrintInventoryVoucherJson", New Object() {strs}, Me.PrintInventoryVoucherJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnPrintInventoryVoucherJsonOperationCompleted(ByVal arg As Object)
            ' Tests the hidden field behind PrintInventoryVoucherJsonCompleted; unsubscribing
            ' every handler makes later completions silent.
            If (Not (Me.PrintInventoryVoucherJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PrintInventoryVoucherJsonCompleted(Me, New PrintInventoryVoucherJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The single-ledger print also returns a DataSet and takes a single string, following the
        ''' same wrapped literal binding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/PrintSingleLedger", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PrintSingleLedger(ByVal strs As String) As System.Data.DataSet
            ' strs is the only element of the argument array, so any ledger selection has to be
            ' encoded inside it by the caller.
            Dim results() As Object = Me.Invoke("PrintSingleLedger", New Object() {strs})
            ' A nil result becomes Nothing after the cast rather than an empty DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub PrintSingleLedgerAsync(ByVal strs As String)
            ' Forwards with Nothing as userState.
            Me.PrintSingleLedgerAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub PrintSingleLedgerAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazily assigns the ledger completion delegate; each instance keeps one for all of
            ' its ledger calls.
            If (Me.PrintSingleLedgerOperationCompleted Is Nothing) Then
                Me.PrintSingleLedgerOperationCompleted = AddressOf Me.OnPrintSingleLedgerOperationCompleted
            End If
            ' Returns immediately; the ledger data arrives only through
            ' PrintSingleLedgerCompleted.
            Me.InvokeAsync("PrintSingleLedger", New Object() {strs}, Me.PrintSingleLedgerOperationCompleted, userState)
        End Sub
        
        Private Sub OnPrintSingleLedgerOperationCompleted(ByVal arg As Object)
            ' Skips raising the event, and building its arguments, when PrintSingleLedgerCompleted
            ' has no subscriber.
            If (Not (Me.PrintSingleLedgerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PrintSingleLedgerCompleted(Me, New PrintSingleLedgerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The outstanding-balance print returns its data as a DataSet from a one-string request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/PrintOutStanding", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PrintOutStanding(ByVal strs As String) As System.Data.DataSet
            ' Like the other single-string calls, the request carries strs as element 0 only.
            Dim results() As Object = Me.Invoke("PrintOutStanding", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub PrintOutStandingAsync(ByVal strs As String)
            ' Forwards with Nothing as userState, leaving handlers without a caller-supplied
            ' marker.
            Me.PrintOutStandingAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub PrintOutStandingAsync(ByVal strs As String, ByVal userState As Object)
            ' The outstanding-print completion delegate is created on the first asynchronous call
            ' and reused afterwards.
            If (Me.PrintOutStandingOperationCompleted Is Nothing) Then
                Me.PrintOutStandingOperationCompleted = AddressOf Me.OnPrintOutStandingOperationCompleted
            End If
            ' The operation name here must stay equal to the method name PrintOutStanding, letter
            ' case included, for the base class to find its metadata.
            Me.InvokeAsync("PrintOutStanding", New Object() {strs}, Me.PrintOutStandingOperationCompleted, userState)
        End Sub
        
        Private Sub OnPrintOutStandingOperationCompleted(ByVal arg As Object)
            ' With no PrintOutStandingCompleted handler the reply is discarded once the call
            ' completes.
            If (Not (Me.PrintOutStandingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PrintOutStandingCompleted(Me, New PrintOutStandingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the print calls, the balance update returns a plain string, so any status or
        ''' message is whatever text the server sends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Update_LedgerBalanceMethod", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Update_LedgerBalanceMethod(ByVal strs As String) As String
            ' Blocks until the ledger balance update finishes; a SOAP fault surfaces here as an
            ' exception, not as a returned string.
            Dim results() As Object = Me.Invoke("Update_LedgerBalanceMethod", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Update_LedgerBalanceMethodAsync(ByVal strs As String)
            ' Forwards with Nothing as userState.
            Me.Update_LedgerBalanceMethodAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub Update_LedgerBalanceMethodAsync(ByVal strs As String, ByVal userState As Object)
            ' One delegate per instance serves every asynchronous ledger balance update.
            If (Me.Update_LedgerBalanceMethodOperationCompleted Is Nothing) Then
                Me.Update_LedgerBalanceMethodOperationCompleted = AddressOf Me.OnUpdate_LedgerBalanceMethodOperationCompleted
            End If
            ' Starting several updates before the first completes is allowed; their completions
            ' arrive separately, told apart only by userState.
            Me.InvokeAsync("Update_LedgerBalanceMethod", New Object() {strs}, Me.Update_LedgerBalanceMethodOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdate_LedgerBalanceMethodOperationCompleted(ByVal arg As Object)
            ' No Update_LedgerBalanceMethodCompleted handler means the returned string and any
            ' error are both lost.
            If (Not (Me.Update_LedgerBalanceMethodCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Update_LedgerBalanceMethodCompleted(Me, New Update_LedgerBalanceMethodCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The account-group balance update mirrors the ledger one: one string in, one string back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Update_AcGroupsBalanceMethod", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Update_AcGroupsBalanceMethod(ByVal strs As String) As String
            ' strs goes as element 0; the returned text is results(0) converted at run time.
            Dim results() As Object = Me.Invoke("Update_AcGroupsBalanceMethod", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Update_AcGroupsBalanceMethodAsync(ByVal strs As String)
            ' Forwards with Nothing as userState.
            Me.Update_AcGroupsBalanceMethodAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub Update_AcGroupsBalanceMethodAsync(ByVal strs As String, ByVal userState As Object)
            ' First-use creation of the account-group completion delegate, reused for later calls
            ' on the same instance.
            If (Me.Update_AcGroupsBalanceMethodOperationCompleted Is Nothing) Then
                Me.Update_AcGroupsBalanceMethodOperationCompleted = AddressOf Me.OnUpdate_AcGroupsBalanceMethodOperationCompleted
            End If
            ' Completion is routed to OnUpdate_AcGroupsBalanceMethodOperationCompleted through the
            ' delegate just ensured.
            Me.InvokeAsync("Update_AcGroupsBalanceMethod", New Object() {strs}, Me.Update_AcGroupsBalanceMethodOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdate_AcGroupsBalanceMethodOperationCompleted(ByVal arg As Object)
            ' The typed event is raised only when a handler is attached to
            ' Update_AcGroupsBalanceMethodCompleted.
            If (Not (Me.Update_AcGroupsBalanceMethodCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Update_AcGroupsBalanceMethodCompleted(Me, New Update_AcGroupsBalanceMethodCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The verification call returns its verdict as a string; how that text is read is left to
        ''' the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetAddOnn_VariFication", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAddOnn_VariFication(ByVal strs As String) As String
            ' Blocks for the reply; network failures throw here rather than returning a value.
            Dim results() As Object = Me.Invoke("GetAddOnn_VariFication", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetAddOnn_VariFicationAsync(ByVal strs As String)
            ' Forwards with Nothing as userState.
            Me.GetAddOnn_VariFicationAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetAddOnn_VariFicationAsync(ByVal strs As String, ByVal userState As Object)
            ' The verification completion delegate is built once per instance.
            If (Me.GetAddOnn_VariFicationOperationCompleted Is Nothing) Then
                Me.GetAddOnn_VariFicationOperationCompleted = AddressOf Me.OnGetAddOnn_VariFicationOperationCompleted
            End If
            ' Sends the single string and returns at once; the verdict arrives through
            ' GetAddOnn_VariFicationCompleted.
            Me.InvokeAsync("GetAddOnn_VariFication", New Object() {strs}, Me.GetAddOnn_VariFicationOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAddOnn_VariFicationOperationCompleted(ByVal arg As Object)
            ' Unsubscribed verification completions are dropped without notice.
            If (Not (Me.GetAddOnn_VariFicationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAddOnn_VariFicationCompleted(Me, New GetAddOnn_VariFicationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes two separate strings and returns a DataSet of server details.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Get_ServerDetails", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_ServerDetails(ByVal info1 As String, ByVal info2 As String) As System.Data.DataSet
            ' info1 is element 0 and info2 element 1; since both are strings, swapping them at the
            ' call site compiles but sends them to the wrong server parameters.
            Dim results() As Object = Me.Invoke("Get_ServerDetails", New Object() {info1, info2})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub Get_ServerDetailsAsync(ByVal info1 As String, ByVal info2 As String)
            ' Forwards both values in the same order, adding Nothing as userState.
            Me.Get_ServerDetailsAsync(info1, info2, Nothing)
        End Sub
        
        Public Overloads Sub Get_ServerDetailsAsync(ByVal info1 As String, ByVal info2 As String, ByVal userState As Object)
            ' Created once, this delegate handles every asynchronous Get_ServerDetails completion
            ' on the instance.
            If (Me.Get_ServerDetailsOperationCompleted Is Nothing) Then
                Me.Get_ServerDetailsOperationCompleted = AddressOf Me.OnGet_ServerDetailsOperationCompleted
            End If
            ' The two-element array must keep the same order as the synchronous call.
            Me.InvokeAsync("Get_ServerDetails", New Object() {info1, info2}, Me.Get_ServerDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_ServerDetailsOperationCompleted(ByVal arg As Object)
            ' No Get_ServerDetailsCompleted handler means the returned DataSet is discarded.
            If (Not (Me.Get_ServerDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_ServerDetailsCompleted(Me, New Get_ServerDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns e-way bill details as a DataSet from one string argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Get_EwayBillDetails", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_EwayBillDetails(ByVal info As String) As System.Data.DataSet
            ' info goes as element 0; the reply's first element is cast to DataSet, giving Nothing
            ' for a nil reply.
            Dim results() As Object = Me.Invoke("Get_EwayBillDetails", New Object() {info})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub Get_EwayBillDetailsAsync(ByVal info As String)
            ' Forwards with Nothing as userState.
            Me.Get_EwayBillDetailsAsync(info, Nothing)
        End Sub
        
        Public Overloads Sub Get_EwayBillDetailsAsync(ByVal info As String, ByVal userState As Object)
            ' Lazily assigns the e-way bill completion delegate, reused for later calls.
            If (Me.Get_EwayBillDetailsOperationCompleted Is Nothing) Then
                Me.Get_EwayBillDetailsOperationCompleted = AddressOf Me.OnGet_EwayBillDetailsOperationCompleted
            End If
            ' Completion is reported through Get_EwayBillDetailsCompleted via the delegate just
            ' ensured.
            Me.InvokeAsync("Get_EwayBillDetails", New Object() {info}, Me.Get_EwayBillDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_EwayBillDetailsOperationCompleted(ByVal arg As Object)
            ' The event is raised only when someone has subscribed to
            ' Get_EwayBillDetailsCompleted.
            If (Not (Me.Get_EwayBillDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_EwayBillDetailsCompleted(Me, New Get_EwayBillDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The GSTR login details come back as a DataSet, so any login fields are columns of the
        ''' returned tables.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Get_GSTRLoginDetails", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_GSTRLoginDetails(ByVal info As String) As System.Data.DataSet
            ' Blocks until the reply arrives; a fault is thrown from here.
            Dim results() As Object = Me.Invoke("Get_GSTRLoginDetails", New Object() {info})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub Get_GSTRLoginDetailsAsync(ByVal info As String)
            ' Forwards with Nothing as userState.
            Me.Get_GSTRLoginDetailsAsync(info, Nothing)
        End Sub
        
        Public Overloads Sub Get_GSTRLoginDetailsAsync(ByVal info As String, ByVal userState As Object)
            ' The GSTR completion delegate is created on first use and kept for the instance.
            If (Me.Get_GSTRLoginDetailsOperationCompleted Is Nothing) Then
                Me.Get_GSTRLoginDetailsOperationCompleted = AddressOf Me.OnGet_GSTRLoginDetailsOperationCompleted
            End If
            ' Sends info alone and returns at once.
            Me.InvokeAsync("Get_GSTRLoginDetails", New Object() {info}, Me.Get_GSTRLoginDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_GSTRLoginDetailsOperationCompleted(ByVal arg As Object)
            ' Without a Get_GSTRLoginDetailsCompleted handler the DataSet and any error are lost.
            If (Not (Me.Get_GSTRLoginDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_GSTRLoginDetailsCompleted(Me, New Get_GSTRLoginDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The e-invoice login lookup follows the same one-string, DataSet-returning shape as the
        ''' GSTR lookup, under its own SOAP action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Get_EInvoiceLoginDetails", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_EInvoiceLoginDetails(ByVal info As String) As System.Data.DataSet
            ' info is element 0 of the request; results(0) is the returned DataSet.
            Dim results() As Object = Me.Invoke("Get_EInvoiceLoginDetails", New Object() {info})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub Get_EInvoiceLoginDetailsAsync(ByVal info As String)
            ' Forwards with Nothing as userState.
            Me.Get_EInvoiceLoginDetailsAsync(info, Nothing)
        End Sub
        
        Public Overloads Sub Get_EInvoiceLoginDetailsAsync(ByVal info As String, ByVal userState As Object)
            ' Separate lazily created delegate, so e-invoice and GSTR completions never cross.
            If (Me.Get_EInvoiceLoginDetailsOperationCompleted Is Nothing) Then
                Me.Get_EInvoiceLoginDetailsOperationCompleted = AddressOf Me.OnGet_EInvoiceLoginDetailsOperationCompleted
            End If
            ' Completion goes to OnGet_EInvoiceLoginDetailsOperationCompleted.
            Me.InvokeAsync("Get_EInvoiceLoginDetails", New Object() {info}, Me.Get_EInvoiceLoginDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_EInvoiceLoginDetailsOperationCompleted(ByVal arg As Object)
            ' Skips the event entirely when Get_EInvoiceLoginDetailsCompleted has no handler.
            If (Not (Me.Get_EInvoiceLoginDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_EInvoiceLoginDetailsCompleted(Me, New Get_EInvoiceLoginDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The GSTIN search returns plain text rather than a DataSet, so any structure in the reply
        ''' has to be parsed by the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Get_SearchGSTIN", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_SearchGSTIN(ByVal info As String) As String
            ' Blocks for the search result; a fault or timeout surfaces as an exception here.
            Dim results() As Object = Me.Invoke("Get_SearchGSTIN", New Object() {info})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Get_SearchGSTINAsync(ByVal info As String)
            ' Forwards with Nothing as userState.
            Me.Get_SearchGSTINAsync(info, Nothing)
        End Sub
        
        Public Overloads Sub Get_SearchGSTINAsync(ByVal info As String, ByVal userState As Object)
            ' One delegate per instance serves every asynchronous GSTIN search.
            If (Me.Get_SearchGSTINOperationCompleted Is Nothing) Then
                Me.Get_SearchGSTINOperationCompleted = AddressOf Me.OnGet_SearchGSTINOperationCompleted
            End If
            ' Overlapping searches complete independently; pass distinct userState values to match
            ' each reply to its query.
            Me.InvokeAsync("Get_SearchGSTIN", New Object() {info}, Me.Get_SearchGSTINOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_SearchGSTINOperationCompleted(ByVal arg As Object)
            ' An unsubscribed search result is discarded.
            If (Not (Me.Get_SearchGSTINCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_SearchGSTINCompleted(Me, New Get_SearchGSTINCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the server's current date and time as text, so the format and time zone are
        ''' whatever the server produces and need parsing on this side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Get_DateTimeCurrent", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_DateTimeCurrent(ByVal info As String) As String
            ' info goes as element 0; the reply string is results(0).
            Dim results() As Object = Me.Invoke("Get_DateTimeCurrent", New Object() {info})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Get_DateTimeCurrentAsync(ByVal info As String)
            ' Forwards with Nothing as userState.
            Me.Get_DateTimeCurrentAsync(info, Nothing)
        End Sub
        
        Public Overloads Sub Get_DateTimeCurrentAsync(ByVal info As String, ByVal userState As Object)
            ' The date-time completion delegate is created once and reused.
            If (Me.Get_DateTimeCurrentOperationCompleted Is Nothing) Then
                Me.Get_DateTimeCurrentOperationCompleted = AddressOf Me.OnGet_DateTimeCurrentOperationCompleted
            End If
            ' Completion reaches Get_DateTimeCurrentCompleted, raised on the context captured when
            ' the call started.
            Me.InvokeAsync("Get_DateTimeCurrent", New Object() {info}, Me.Get_DateTimeCurrentOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_DateTimeCurrentOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the returned time string is dropped.
            If (Not (Me.Get_DateTimeCurrentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_DateTimeCurrentCompleted(Me, New Get_DateTimeCurrentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Records e-way bill API consumption with two strings and returns the server's text reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Set_ApiConsumeEWB", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Set_ApiConsumeEWB(ByVal info1 As String, ByVal info2 As String) As String
            ' info1 is element 0 and info2 element 1; a reversed order still compiles but records
            ' the wrong values.
            Dim results() As Object = Me.Invoke("Set_ApiConsumeEWB", New Object() {info1, info2})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Set_ApiConsumeEWBAsync(ByVal info1 As String, ByVal info2 As String)
            ' Forwards both values in order, adding Nothing as userState.
            Me.Set_ApiConsumeEWBAsync(info1, info2, Nothing)
        End Sub
        
        Public Overloads Sub Set_ApiConsumeEWBAsync(ByVal info1 As String, ByVal info2 As String, ByVal userState As Object)
            ' Lazily creates the consumption-recording completion delegate for this instance.
            If (Me.Set_ApiConsumeEWBOperationCompleted Is Nothing) Then
                Me.Set_ApiConsumeEWBOperationCompleted = AddressOf Me.OnSet_ApiConsumeEWBOperationCompleted
            End If
            ' The two-element array must match the synchronous call's order.
            Me.InvokeAsync("Set_ApiConsumeEWB", New Object() {info1, info2}, Me.Set_ApiConsumeEWBOperationCompleted, userState)
        End Sub
        
        Private Sub OnSet_ApiConsumeEWBOperationCompleted(ByVal arg As Object)
            ' Without a Set_ApiConsumeEWBCompleted handler, the confirmation text and any error
            ' are lost.
            If (Not (Me.Set_ApiConsumeEWBCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Set_ApiConsumeEWBCompleted(Me, New Set_ApiConsumeEWBCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' E-invoice counterpart of Set_ApiConsumeEWB: two strings in, one string back, under its
        ''' own SOAP action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Set_ApiConsumeEInvoice", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Set_ApiConsumeEInvoice(ByVal info1 As String, ByVal info2 As String) As String
            ' Blocks until the server confirms; faults throw here.
            Dim results() As Object = Me.Invoke("Set_ApiConsumeEInvoice", New Object() {info1, info2})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Set_ApiConsumeEInvoiceAsync(ByVal info1 As String, ByVal info2 As String)
            ' Forwards both values unchanged with Nothing as userState to the user-state overload,
            ' which starts the asynchronous call.
            Me.Set_ApiConsumeEInvoiceAsync(info1, info2, Nothing)
        End Sub
        
    End Class
    
End Namespace
