' Client proxy, built on SoapHttpClientProtocol, for fourteen remote SOAP operations that take
' string, or in one case Double, arguments and return the server's reply as a String or a DataSet.
' Each operation has three parts that work together: a blocking function that hands its arguments
' to Invoke, and a pair of Async overloads in which the short one forwards to the long one with a
' Nothing userState. The third part is a private callback that turns the base class's
' InvokeCompletedEventArgs into that operation's own Completed event. Each operation keeps its own
' lazily created completion delegate, which every background call of that operation on this
' instance shares. A Completed handler must be attached before a background call finishes, or its
' outcome is discarded.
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
        ''' The first attribute argument is sent as the SOAPAction header. It, together with the
        ''' request and response namespaces, must match the server's declaration exactly, or the
        ''' server rejects or misroutes the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://services.example/v1/UpdateMainFile_AccountingVoucher", RequestNamespace:="https://services.example/v1/", ResponseNamespace:="https://services.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateMainFile_AccountingVoucher(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal userId As String, ByVal voucherType As String, ByVal eDate As String, ByVal voucherNo As String, ByVal chqNo As String, ByVal BankName As String, ByVal bankbranch As String, ByVal Remark As String, ByVal vouchersDetail As String) As String
            ' The object array must list the arguments in the same order as the parameters above.
            ' Invoke matches array positions to parameters, not names, so a swapped pair sends
            ' each value under the other's element.
            Dim results() As Object = Me.Invoke("UpdateMainFile_AccountingVoucher", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, userId, voucherType, eDate, voucherNo, chqNo, BankName, bankbranch, Remark, vouchersDetail})
            ' The service's return value is the first element of the results array. If the
            ' response carries no value, CType turns Nothing into a Nothing string rather than an
            ' empty one, so callers must handle both.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shorthand for the overload below with a Nothing userState. The completion args then
        ''' carry no caller token to tell overlapping calls apart.
        ''' </summary>
        Public Overloads Sub UpdateMainFile_AccountingVoucherAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal userId As String, ByVal voucherType As String, ByVal eDate As String, ByVal voucherNo As String, ByVal chqNo As String, ByVal BankName As String, ByVal bankbranch As String, ByVal Remark As String, ByVal vouchersDetail As String)
            ' Forwarding to the full overload, instead of calling InvokeAsync here, keeps one
            ' place that builds the argument array and sets up the delegate. The two overloads
            ' therefore cannot send their elements in different orders.
            Me.UpdateMainFile_AccountingVoucherAsync(serIp, serDb, serUs, serPsw, loginId, branch, userId, voucherType, eDate, voucherNo, chqNo, BankName, bankbranch, Remark, vouchersDetail, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is not sent to the server. It is handed back untouched in the completion args,
        ''' so one handler can match a result to the request that started it.
        ''' </summary>
        Public Overloads Sub UpdateMainFile_AccountingVoucherAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal userId As String, ByVal voucherType As String, ByVal eDate As String, ByVal voucherNo As String, ByVal chqNo As String, ByVal BankName As String, ByVal bankbranch As String, ByVal Remark As String, ByVal vouchersDetail As String, ByVal userState As Object)
            ' The completion delegate is created on the first asynchronous call and reused for
            ' every later one. It is never replaced, so all background calls of this operation
            ' report through the same handler.
            If (Me.UpdateMainFile_AccountingVoucherOperationCompleted Is Nothing) Then
                ' AddressOf Me binds the delegate to this instance. Completions of calls made
                ' through this proxy therefore raise this proxy's event and no other's.
                Me.UpdateMainFile_AccountingVoucherOperationCompleted = AddressOf Me.OnUpdateMainFile_AccountingVoucherOperationCompleted
            End If
            ' InvokeAsync returns at once. The completion callback runs later through the
            ' synchronization context captured when the call starts. If the call is started from a
            ' Windows Forms UI thread, the Completed handler runs back on that thread.
            Me.InvokeAsync("UpdateMainFile_AccountingVoucher", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, userId, voucherType, eDate, voucherNo, chqNo, BankName, bankbranch, Remark, vouchersDetail}, Me.UpdateMainFile_AccountingVoucherOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class calls this once for each finished background call, whether it succeeded,
        ''' failed or was cancelled, so every outcome of this operation passes through here.
        ''' </summary>
        Private Sub OnUpdateMainFile_AccountingVoucherOperationCompleted(ByVal arg As Object)
            ' This reads the hidden backing field of the event, which is Nothing while no handler
            ' is attached. In that case the finished call, including any server error, is silently
            ' dropped.
            If (Not (Me.UpdateMainFile_AccountingVoucherCompletedEvent) Is Nothing) Then
                ' The base class always hands this callback an InvokeCompletedEventArgs. The cast
                ' would only fail if the callback were wired to something else.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Transport failures and SOAP faults are not thrown on this path. They arrive in
                ' invokeArgs.Error, and Cancelled and UserState are passed on unchanged, so
                ' handlers must check Error before using any result.
                RaiseEvent UpdateMainFile_AccountingVoucherCompleted(Me, New UpdateMainFile_AccountingVoucherCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the whole voucher as one string under its own SOAPAction, instead of as fifteen
        ''' separate elements. The proxy neither parses nor checks myJson, so a malformed payload
        ''' shows up only in what the server returns or faults with.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://services.example/v1/UpdateMainFile_AccountingVoucher_json", RequestNamespace:="https://services.example/v1/", ResponseNamespace:="https://services.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateMainFile_AccountingVoucher_json(ByVal myJson As String) As String
            ' Invoke blocks the calling thread until the reply arrives or the proxy's Timeout runs
            ' out. A SOAP fault is thrown here as a SoapException and a transport failure as a
            ' WebException. On the background path, both of these land in the completion args
            ' instead.
            Dim results() As Object = Me.Invoke("UpdateMainFile_AccountingVoucher_json", New Object() {myJson})
            ' An empty reply element and an absent one differ here: the first gives an empty
            ' String, the second gives Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the JSON voucher upload in the background with no caller token.
        ''' </summary>
        Public Overloads Sub UpdateMainFile_AccountingVoucher_jsonAsync(ByVal myJson As String)
            ' With Nothing as the token, the completion args report Nothing as UserState, which
            ' lets a handler tell these calls apart from ones started with a token.
            Me.UpdateMainFile_AccountingVoucher_jsonAsync(myJson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses the same lazy, one-time delegate setup as the other asynchronous calls. The result
        ''' arrives only through the matching Completed event.
        ''' </summary>
        Public Overloads Sub UpdateMainFile_AccountingVoucher_jsonAsync(ByVal myJson As String, ByVal userState As Object)
            ' Only the first background JSON upload on this instance creates the delegate, and
            ' every later one reuses it. After one call the field is non-Nothing and stays that
            ' way.
            If (Me.UpdateMainFile_AccountingVoucher_jsonOperationCompleted Is Nothing) Then
                Me.UpdateMainFile_AccountingVoucher_jsonOperationCompleted = AddressOf Me.OnUpdateMainFile_AccountingVoucher_jsonOperationCompleted
            End If
            ' InvokeAsync takes the parameters by position, so even a single value must go in an
            ' array. Here myJson fills the one element the server expects.
            Me.InvokeAsync("UpdateMainFile_AccountingVoucher_json", New Object() {myJson}, Me.UpdateMainFile_AccountingVoucher_jsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Mirrors the callback of the fifteen-argument voucher upload but raises the separate JSON
        ''' Completed event. A handler on one of these events never sees results of the other.
        ''' </summary>
        Private Sub OnUpdateMainFile_AccountingVoucher_jsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateMainFile_AccountingVoucher_jsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A cancelled call still raises the event, with Cancelled set, so handlers should
                ' test it along with Error before reading a result.
                RaiseEvent UpdateMainFile_AccountingVoucher_jsonCompleted(Me, New UpdateMainFile_AccountingVoucher_jsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The first six arguments, serIp through branch, match the leading six of
        ''' UpdateMainFile_AccountingVoucher and OnlineConvertTransaction in name and position. With
        ''' Wrapped style the parameter names become the XML element names, so renaming a parameter
        ''' changes what the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://services.example/v1/Check_InvoiceNo", RequestNamespace:="https://services.example/v1/", ResponseNamespace:="https://services.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Check_InvoiceNo(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal invno As String, ByVal stype As String) As String
            ' Nine values in parameter order: the six shared leading values, then custId, invno
            ' and stype.
            Dim results() As Object = Me.Invoke("Check_InvoiceNo", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, invno, stype})
            ' Only the reply string is returned. How it encodes the outcome of the check is up to
            ' the server and is not interpreted here.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Background form of the invoice number check, with no userState.
        ''' </summary>
        Public Overloads Sub Check_InvoiceNoAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal invno As String, ByVal stype As String)
            ' Nothing as userState means this call cannot be matched by a token in a shared
            ' Completed handler.
            Me.Check_InvoiceNoAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, invno, stype, Nothing)
        End Sub
        
        ''' <summary>
        ''' The invoice check result, a string, is delivered in the completion args and never
        ''' returned from this method.
        ''' </summary>
        Public Overloads Sub Check_InvoiceNoAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal invno As String, ByVal stype As String, ByVal userState As Object)
            ' Same lazy per-operation delegate as the other background calls. It points only at
            ' the invoice check's callback, so completions never cross into another operation's
            ' event.
            If (Me.Check_InvoiceNoOperationCompleted Is Nothing) Then
                Me.Check_InvoiceNoOperationCompleted = AddressOf Me.OnCheck_InvoiceNoOperationCompleted
            End If
            ' The base class tracks pending calls by userState so that CancelAsync can find them,
            ' and it refuses a non-Nothing userState that a pending call on this proxy already
            ' uses.
            Me.InvokeAsync("Check_InvoiceNo", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, invno, stype}, Me.Check_InvoiceNoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each finished background invoice check on this instance.
        ''' </summary>
        Private Sub OnCheck_InvoiceNoOperationCompleted(ByVal arg As Object)
            If (Not (Me.Check_InvoiceNoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results here is the same array that the blocking form indexes at 0, and it is
                ' passed whole to the args type together with the error, cancel flag and token.
                RaiseEvent Check_InvoiceNoCompleted(Me, New Check_InvoiceNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the voucher operations, this one carries none of the serIp group of values;
        ''' everything the server needs travels inside myJson.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://services.example/v1/Update_NewCustomerfromApp", RequestNamespace:="https://services.example/v1/", ResponseNamespace:="https://services.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Update_NewCustomerfromApp(ByVal myJson As String) As String
            ' One element, myJson. Invoke throws on a SOAP fault or a transport failure rather
            ' than returning a value.
            Dim results() As Object = Me.Invoke("Update_NewCustomerfromApp", New Object() {myJson})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' If no Completed handler is attached, the request still reaches the server, but nothing
        ''' reports its result back.
        ''' </summary>
        Public Overloads Sub Update_NewCustomerfromAppAsync(ByVal myJson As String)
            Me.Update_NewCustomerfromAppAsync(myJson, Nothing)
        End Sub
        
        ''' <summary>
        ''' The token given here is returned untouched in the Completed args for this call only.
        ''' </summary>
        Public Overloads Sub Update_NewCustomerfromAppAsync(ByVal myJson As String, ByVal userState As Object)
            If (Me.Update_NewCustomerfromAppOperationCompleted Is Nothing) Then
                ' Created once and reused for every later background customer update on this
                ' proxy.
                Me.Update_NewCustomerfromAppOperationCompleted = AddressOf Me.OnUpdate_NewCustomerfromAppOperationCompleted
            End If
            ' Returns at once; the server's reply string arrives later through
            ' Update_NewCustomerfromAppCompleted.
            Me.InvokeAsync("Update_NewCustomerfromApp", New Object() {myJson}, Me.Update_NewCustomerfromAppOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdate_NewCustomerfromAppOperationCompleted(ByVal arg As Object)
            ' Tests the event's hidden backing field, so the args object is only built when at
            ' least one handler is attached.
            If (Not (Me.Update_NewCustomerfromAppCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are copied across unchanged from the base class
                ' args.
                RaiseEvent Update_NewCustomerfromAppCompleted(Me, New Update_NewCustomerfromAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same single-string shape as Update_NewCustomerfromApp but with a different SOAPAction
        ''' and method name. Swapping the two calls sends the same payload to a different server
        ''' operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://services.example/v1/Insert_NewBusinessfromApp", RequestNamespace:="https://services.example/v1/", ResponseNamespace:="https://services.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Insert_NewBusinessfromApp(ByVal myJson As String) As String
            ' The method name string must equal this function's name. Invoke looks up the SOAP
            ' metadata by that string, so a mismatch fails at run time rather than at compile
            ' time.
            Dim results() As Object = Me.Invoke("Insert_NewBusinessfromApp", New Object() {myJson})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Nothing is the token here, so handlers see Nothing as UserState.
        ''' </summary>
        Public Overloads Sub Insert_NewBusinessfromAppAsync(ByVal myJson As String)
            Me.Insert_NewBusinessfromAppAsync(myJson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses the same lazy delegate setup as the other operations, each with its own field.
        ''' </summary>
        Public Overloads Sub Insert_NewBusinessfromAppAsync(ByVal myJson As String, ByVal userState As Object)
            If (Me.Insert_NewBusinessfromAppOperationCompleted Is Nothing) Then
                Me.Insert_NewBusinessfromAppOperationCompleted = AddressOf Me.OnInsert_NewBusinessfromAppOperationCompleted
            End If
            ' The reply string is delivered only through Insert_NewBusinessfromAppCompleted.
            Me.InvokeAsync("Insert_NewBusinessfromApp", New Object() {myJson}, Me.Insert_NewBusinessfromAppOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsert_NewBusinessfromAppOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the finished call, including any fault, is dropped here
            ' without notice.
            If (Not (Me.Insert_NewBusinessfromAppCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Insert_NewBusinessfromAppCompleted(Me, New Insert_NewBusinessfromAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a DataSet deserialized from the reply, with its schema and rows both carried in
        ''' the XML. The table and column layout is therefore whatever the server sent and is not
        ''' fixed here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://services.example/v1/Get_WeldaLioCustomerInfo", RequestNamespace:="https://services.example/v1/", ResponseNamespace:="https://services.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_WeldaLioCustomerInfo(ByVal strs As String) As System.Data.DataSet
            ' The parameter is named strs, and with Wrapped style that is also the element name
            ' the server must expect.
            Dim results() As Object = Me.Invoke("Get_WeldaLioCustomerInfo", New Object() {strs})
            ' A missing result gives a Nothing DataSet rather than an empty one, so check for
            ' Nothing before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing token to the full overload.
        ''' </summary>
        Public Overloads Sub Get_WeldaLioCustomerInfoAsync(ByVal strs As String)
            Me.Get_WeldaLioCustomerInfoAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub Get_WeldaLioCustomerInfoAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.Get_WeldaLioCustomerInfoOperationCompleted Is Nothing) Then
                ' Created on the first background customer info request and kept for the life of
                ' this proxy instance.
                Me.Get_WeldaLioCustomerInfoOperationCompleted = AddressOf Me.OnGet_WeldaLioCustomerInfoOperationCompleted
            End If
            ' The DataSet is not returned here; it comes back later in the Completed args.
            Me.InvokeAsync("Get_WeldaLioCustomerInfo", New Object() {strs}, Me.Get_WeldaLioCustomerInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_WeldaLioCustomerInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_WeldaLioCustomerInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' When Error is set the call produced no DataSet, so handlers must not read the
                ' result before checking Error.
                RaiseEvent Get_WeldaLioCustomerInfoCompleted(Me, New Get_WeldaLioCustomerInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same single strs element as Get_WeldaLioCustomerInfo but returns a String
        ''' instead of a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://services.example/v1/Update_WeldaLioBilling", RequestNamespace:="https://services.example/v1/", ResponseNamespace:="https://services.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Update_WeldaLioBilling(ByVal strs As String) As String
            ' Blocks until the reply arrives; faults are thrown here as exceptions.
            Dim results() As Object = Me.Invoke("Update_WeldaLioBilling", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Update_WeldaLioBillingAsync(ByVal strs As String)
            ' Forwards with a Nothing token.
            Me.Update_WeldaLioBillingAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub Update_WeldaLioBillingAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.Update_WeldaLioBillingOperationCompleted Is Nothing) Then
                ' One delegate per operation: this field is separate from the customer info
                ' delegate even though both take a single strs argument.
                Me.Update_WeldaLioBillingOperationCompleted = AddressOf Me.OnUpdate_WeldaLioBillingOperationCompleted
            End If
            ' Returns at once; the reply string is delivered through
            ' Update_WeldaLioBillingCompleted.
            Me.InvokeAsync("Update_WeldaLioBilling", New Object() {strs}, Me.Update_WeldaLioBillingOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdate_WeldaLioBillingOperationCompleted(ByVal arg As Object)
            If (Not (Me.Update_WeldaLioBillingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A server fault on this background path arrives in Error, not as a thrown
                ' exception.
                RaiseEvent Update_WeldaLioBillingCompleted(Me, New Update_WeldaLioBillingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the six leading values shared with the voucher upload, then one voucher string,
        ''' making seven elements in all.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://services.example/v1/OnlineConvertTransaction", RequestNamespace:="https://services.example/v1/", ResponseNamespace:="https://services.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function OnlineConvertTransaction(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal voucher As String) As String
            ' The values must stay in this order, with voucher last, to line up with the parameter
            ' list and with the background array below.
            Dim results() As Object = Me.Invoke("OnlineConvertTransaction", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, voucher})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Background form of the online conversion, with no caller token.
        ''' </summary>
        Public Overloads Sub OnlineConvertTransactionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal voucher As String)
            ' Forwards with a Nothing token to the full overload.
            Me.OnlineConvertTransactionAsync(serIp, serDb, serUs, serPsw, loginId, branch, voucher, Nothing)
        End Sub
        
        Public Overloads Sub OnlineConvertTransactionAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal voucher As String, ByVal userState As Object)
            If (Me.OnlineConvertTransactionOperationCompleted Is Nothing) Then
                ' Created on the first background conversion and reused for every later one.
                Me.OnlineConvertTransactionOperationCompleted = AddressOf Me.OnOnlineConvertTransactionOperationCompleted
            End If
            ' Same seven values in the same order as the blocking call, with the completion
            ' delegate and token added after the array.
            Me.InvokeAsync("OnlineConvertTransaction", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, voucher}, Me.OnlineConvertTransactionOperationCompleted, userState)
        End Sub
        
        Private Sub OnOnlineConvertTransactionOperationCompleted(ByVal arg As Object)
            If (Not (Me.OnlineConvertTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the reply string through the args only after checking Error and
                ' Cancelled.
                RaiseEvent OnlineConvertTransactionCompleted(Me, New OnlineConvertTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Eleven string elements, none of them from the serIp group; comptype comes last in both
        ''' the blocking and the background arrays.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://services.example/v1/CustLoginUses", RequestNamespace:="https://services.example/v1/", ResponseNamespace:="https://services.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CustLoginUses(ByVal compname As String, ByVal city As String, ByVal states As String, ByVal country As String, ByVal officeno As String, ByVal mobileno As String, ByVal emailid As String, ByVal licno As String, ByVal computername As String, ByVal excode As String, ByVal comptype As String) As String
            ' The array order repeats the parameter order. Adding or moving a parameter means
            ' changing both this line and the matching InvokeAsync array.
            Dim results() As Object = Me.Invoke("CustLoginUses", New Object() {compname, city, states, country, officeno, mobileno, emailid, licno, computername, excode, comptype})
            ' An absent reply element gives Nothing rather than an empty string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CustLoginUsesAsync(ByVal compname As String, ByVal city As String, ByVal states As String, ByVal country As String, ByVal officeno As String, ByVal mobileno As String, ByVal emailid As String, ByVal licno As String, ByVal computername As String, ByVal excode As String, ByVal comptype As String)
            ' Forwards with a Nothing token to the full overload.
            Me.CustLoginUsesAsync(compname, city, states, country, officeno, mobileno, emailid, licno, computername, excode, comptype, Nothing)
        End Sub
        
        Public Overloads Sub CustLoginUsesAsync(ByVal compname As String, ByVal city As String, ByVal states As String, ByVal country As String, ByVal officeno As String, ByVal mobileno As String, ByVal emailid As String, ByVal licno As String, ByVal computername As String, ByVal excode As String, ByVal comptype As String, ByVal userState As Object)
            If (Me.CustLoginUsesOperationCompleted Is Nothing) Then
                ' Created on the first background call of CustLoginUses on this instance.
                Me.CustLoginUsesOperationCompleted = AddressOf Me.OnCustLoginUsesOperationCompleted
            End If
            ' This array must keep the order used in CustLoginUses. For example, swapping mobileno
            ' and emailid here would send each value under the other's element on the background
            ' path only.
            Me.InvokeAsync("CustLoginUses", New Object() {compname, city, states, country, officeno, mobileno, emailid, licno, computername, excode, comptype}, Me.CustLoginUsesOperationCompleted, userState)
        End Sub
        
        Private Sub OnCustLoginUsesOperationCompleted(ByVal arg As Object)
            If (Not (Me.CustLoginUsesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args carry the raw results, any error, the cancel flag and the caller's
                ' token.
                RaiseEvent CustLoginUsesCompleted(Me, New CustLoginUsesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Eighteen string parameters, the longest list here. Nine names also appear in
        ''' CustLoginUses but at different positions, for example city is second there and fourth
        ''' here, so arguments cannot be copied across by position.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://services.example/v1/UploadRegistration_New", RequestNamespace:="https://services.example/v1/", ResponseNamespace:="https://services.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadRegistration_New(ByVal compname As String, ByVal add1 As String, ByVal add2 As String, ByVal city As String, ByVal states As String, ByVal country As String, ByVal juris As String, ByVal officeno As String, ByVal mobileno As String, ByVal tinno As String, ByVal emailid As String, ByVal couponno As String, ByVal excode As String, ByVal exCompanyCoupon As String, ByVal exUserCoupon As String, ByVal exStoreCoupon As String, ByVal contName As String, ByVal comptype As String) As String
            ' Keep this array in step with the parameter list. The asynchronous overload below
            ' builds its own copy, which must match as well.
            Dim results() As Object = Me.Invoke("UploadRegistration_New", New Object() {compname, add1, add2, city, states, country, juris, officeno, mobileno, tinno, emailid, couponno, excode, exCompanyCoupon, exUserCoupon, exStoreCoupon, contName, comptype})
            ' Returns the reply string, or Nothing if the reply carries no value.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UploadRegistration_NewAsync(ByVal compname As String, ByVal add1 As String, ByVal add2 As String, ByVal city As String, ByVal states As String, ByVal country As String, ByVal juris As String, ByVal officeno As String, ByVal mobileno As String, ByVal tinno As String, ByVal emailid As String, ByVal couponno As String, ByVal excode As String, ByVal exCompanyCoupon As String, ByVal exUserCoupon As String, ByVal exStoreCoupon As String, ByVal contName As String, ByVal comptype As String)
            ' Forwards all eighteen values, plus a Nothing token, to the full overload.
            Me.UploadRegistration_NewAsync(compname, add1, add2, city, states, country, juris, officeno, mobileno, tinno, emailid, couponno, excode, exCompanyCoupon, exUserCoupon, exStoreCoupon, contName, comptype, Nothing)
        End Sub
        
        Public Overloads Sub UploadRegistration_NewAsync(ByVal compname As String, ByVal add1 As String, ByVal add2 As String, ByVal city As String, ByVal states As String, ByVal country As String, ByVal juris As String, ByVal officeno As String, ByVal mobileno As String, ByVal tinno As String, ByVal emailid As String, ByVal couponno As String, ByVal excode As String, ByVal exCompanyCoupon As String, ByVal exUserCoupon As String, ByVal exStoreCoupon As String, ByVal contName As String, ByVal comptype As String, ByVal userState As Object)
            If (Me.UploadRegistration_NewOperationCompleted Is Nothing) Then
                ' Created once and reused for every later background registration upload.
                Me.UploadRegistration_NewOperationCompleted = AddressOf Me.OnUploadRegistration_NewOperationCompleted
            End If
            ' Eighteen values. Counting them against the parameter list is the quickest check
            ' after an edit, because a missing or extra value raises no compile error here.
            Me.InvokeAsync("UploadRegistration_New", New Object() {compname, add1, add2, city, states, country, juris, officeno, mobileno, tinno, emailid, couponno, excode, exCompanyCoupon, exUserCoupon, exStoreCoupon, contName, comptype}, Me.UploadRegistration_NewOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadRegistration_NewOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadRegistration_NewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when a handler is attached; otherwise the outcome of the upload is
                ' not reported.
                RaiseEvent UploadRegistration_NewCompleted(Me, New UploadRegistration_NewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' XML element names are case-sensitive, so couponNo here and couponno in
        ''' UploadRegistration_New are different elements to the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://services.example/v1/DownloadRegistration_New", RequestNamespace:="https://services.example/v1/", ResponseNamespace:="https://services.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadRegistration_New(ByVal couponNo As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("DownloadRegistration_New", New Object() {couponNo})
            ' A missing result gives a Nothing DataSet, not an empty one.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub DownloadRegistration_NewAsync(ByVal couponNo As String)
            ' Forwards with a Nothing token to the full overload.
            Me.DownloadRegistration_NewAsync(couponNo, Nothing)
        End Sub
        
        Public Overloads Sub DownloadRegistration_NewAsync(ByVal couponNo As String, ByVal userState As Object)
            If (Me.DownloadRegistration_NewOperationCompleted Is Nothing) Then
                ' Created on the first background download and kept for later ones.
                Me.DownloadRegistration_NewOperationCompleted = AddressOf Me.OnDownloadRegistration_NewOperationCompleted
            End If
            ' The DataSet arrives later, through DownloadRegistration_NewCompleted.
            Me.InvokeAsync("DownloadRegistration_New", New Object() {couponNo}, Me.DownloadRegistration_NewOperationCompleted, userState)
        End Sub
        
        Private Sub OnDownloadRegistration_NewOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadRegistration_NewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet reaches handlers only inside the args.
                RaiseEvent DownloadRegistration_NewCompleted(Me, New DownloadRegistration_NewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Because id is a Double, whole numbers are exact only up to 2^53, which is
        ''' 9,007,199,254,740,992. For example, 9,007,199,254,740,993 is rounded to
        ''' 9,007,199,254,740,992 before it is sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://services.example/v1/ChangeStatusRegistration_New", RequestNamespace:="https://services.example/v1/", ResponseNamespace:="https://services.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChangeStatusRegistration_New(ByVal id As Double, ByVal status As String) As String
            ' id is boxed as a Double, so the SOAP serializer writes it as a floating-point
            ' number, not an integer.
            Dim results() As Object = Me.Invoke("ChangeStatusRegistration_New", New Object() {id, status})
            ' Returns the reply string as the server sent it.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Background form of the status change. The same 2^53 precision bound on id applies.
        ''' </summary>
        Public Overloads Sub ChangeStatusRegistration_NewAsync(ByVal id As Double, ByVal status As String)
            ' Forwards with a Nothing token to the full overload.
            Me.ChangeStatusRegistration_NewAsync(id, status, Nothing)
        End Sub
        
        Public Overloads Sub ChangeStatusRegistration_NewAsync(ByVal id As Double, ByVal status As String, ByVal userState As Object)
            If (Me.ChangeStatusRegistration_NewOperationCompleted Is Nothing) Then
                ' Created on the first background status change and reused after that.
                Me.ChangeStatusRegistration_NewOperationCompleted = AddressOf Me.OnChangeStatusRegistration_NewOperationCompleted
            End If
            ' Boxing id into the Object array keeps its Double type, so the background call
            ' serializes it the same way as the blocking one.
            Me.InvokeAsync("ChangeStatusRegistration_New", New Object() {id, status}, Me.ChangeStatusRegistration_NewOperationCompleted, userState)
        End Sub
        
        Private Sub OnChangeStatusRegistration_NewOperationCompleted(ByVal arg As Object)
            If (Not (Me.ChangeStatusRegistration_NewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState pass through unchanged.
                RaiseEvent ChangeStatusRegistration_NewCompleted(Me, New ChangeStatusRegistration_NewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Seven string elements. callDate and callDuration are strings, so the proxy does no date
        ''' or number formatting and sends them exactly as given.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://services.example/v1/UploadCallLog", RequestNamespace:="https://services.example/v1/", ResponseNamespace:="https://services.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadCallLog(ByVal fromMobNo As String, ByVal toMobNo As String, ByVal callDate As String, ByVal callDuration As String, ByVal callType As String, ByVal callContact As String, ByVal callRecordFileName As String) As String
            ' callRecordFileName is only a name sent as a string. No file contents are uploaded by
            ' this call.
            Dim results() As Object = Me.Invoke("UploadCallLog", New Object() {fromMobNo, toMobNo, callDate, callDuration, callType, callContact, callRecordFileName})
            ' An absent reply element gives Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UploadCallLogAsync(ByVal fromMobNo As String, ByVal toMobNo As String, ByVal callDate As String, ByVal callDuration As String, ByVal callType As String, ByVal callContact As String, ByVal callRecordFileName As String)
            ' Forwards the seven values with a Nothing token.
            Me.UploadCallLogAsync(fromMobNo, toMobNo, callDate, callDuration, callType, callContact, callRecordFileName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same argument order as the blocking UploadCallLog, and both arrays must stay aligned.
        ''' </summary>
        Public Overloads Sub UploadCallLogAsync(ByVal fromMobNo As String, ByVal toMobNo As String, ByVal callDate As String, ByVal callDuration As String, ByVal callType As String, ByVal callContact As String, ByVal callRecordFileName As String, ByVal userState As Object)
            If (Me.UploadCallLogOperationCompleted Is Nothing) Then
                ' Created on the first background call log upload.
                Me.UploadCallLogOperationCompleted = AddressOf Me.OnUploadCallLogOperationCompleted
            End If
            ' Returns at once; the reply arrives through UploadCallLogCompleted.
            Me.InvokeAsync("UploadCallLog", New Object() {fromMobNo, toMobNo, callDate, callDuration, callType, callContact, callRecordFileName}, Me.UploadCallLogOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadCallLogOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadCallLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed upload raises this event with Error set and no usable result.
                RaiseEvent UploadCallLogCompleted(Me, New UploadCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two elements, fromMobNo then toMobNo, in the same order as the first two of
        ''' UploadCallLog.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://services.example/v1/GetCallLog", RequestNamespace:="https://services.example/v1/", ResponseNamespace:="https://services.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCallLog(ByVal fromMobNo As String, ByVal toMobNo As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetCallLog", New Object() {fromMobNo, toMobNo})
            ' As with the other DataSet results, a missing value comes back as Nothing rather than
            ' an empty set.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetCallLogAsync(ByVal fromMobNo As String, ByVal toMobNo As String)
            ' Forwards with a Nothing token, so handlers cannot match this call by token.
            Me.GetCallLogAsync(fromMobNo, toMobNo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of the call log query. The DataSet arrives through GetCallLogCompleted.
        ''' </summary>
        Public Overloads Sub GetCallLogAsync(ByVal fromMobNo As String, ByVal toMobNo As String, ByVal userState As Object)
            If (Me.GetCallLogOperationCompleted Is Nothing) Then
                ' Created on the first background call log query and reused for every later one on
                ' this instance.
                Me.GetCallLogOperationCompleted = AddressOf Me.OnGetCallLogOperationCompleted
            End If
            ' The two numbers go in the same order as in the blocking GetCallLog.
            Me.InvokeAsync("GetCallLog", New Object() {fromMobNo, toMobNo}, Me.GetCallLogOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCallLogOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCallLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' When Error or Cancelled is set, handlers must not expect a usable DataSet in the
                ' args.
                RaiseEvent GetCallLogCompleted(Me, New GetCallLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
