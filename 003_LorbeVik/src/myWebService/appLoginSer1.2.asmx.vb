' Exposes each remote SOAP operation as client methods: a blocking function, two asynchronous
' overloads and a private completion handler. A blocking call puts its arguments into an object
' array in parameter order and passes it, with the operation name, to the inherited Invoke. It
' then casts element 0 of the returned array to the declared result type. An asynchronous call
' goes through InvokeAsync with a callback delegate that is built once per operation and kept in a
' field. When the call ends, the matching handler wraps the base completion data in an
' operation-specific event-args object and raises that operation's Completed event, passing the
' caller's userState through unchanged.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace myWebService
Partial Public Class appLoginSer1
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

    ''' <summary>
    ''' Starts Set_ApiConsumeEInvoice and returns at once; the outcome arrives later through
    ''' Set_ApiConsumeEInvoiceCompleted. info1 and info2 enter the argument array in that order, and
    ''' the order must match what the named operation expects, because values are matched to
    ''' parameter elements by position.
    ''' </summary>
    Public Overloads Sub Set_ApiConsumeEInvoiceAsync(ByVal info1 As String, ByVal info2 As String, ByVal userState As Object)
        ' The callback delegate is created on the first asynchronous call and stored, so later
        ' calls on the same proxy instance reuse it instead of allocating a new delegate each
        ' time.
        If (Me.Set_ApiConsumeEInvoiceOperationCompleted Is Nothing) Then
            Me.Set_ApiConsumeEInvoiceOperationCompleted = AddressOf Me.OnSet_ApiConsumeEInvoiceOperationCompleted
        End If
        ' InvokeAsync sends the request in the background and later calls the stored delegate with
        ' an InvokeCompletedEventArgs; userState is handed back in that object untouched, which
        ' lets a caller match overlapping completions to their requests.
        Me.InvokeAsync("Set_ApiConsumeEInvoice", New Object() {info1, info2}, Me.Set_ApiConsumeEInvoiceOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Runs once per finished asynchronous request, whether it succeeded, failed or was cancelled;
    ''' the three outcomes are not told apart here but passed on through the Error and Cancelled
    ''' values.
    ''' </summary>
    Private Sub OnSet_ApiConsumeEInvoiceOperationCompleted(ByVal arg As Object)
        ' Set_ApiConsumeEInvoiceCompletedEvent is the delegate field that Visual Basic generates
        ' behind the event and is Nothing until a handler is attached, so with no subscribers the
        ' cast and the event-args allocation are skipped entirely.
        If (Not (Me.Set_ApiConsumeEInvoiceCompletedEvent) Is Nothing) Then
            ' InvokeAsync delivers its completion data as InvokeCompletedEventArgs through this
            ' Object parameter, which is why the cast to that type is made without a check.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Results is the raw object array from the response; the typed event-args class
            ' receives it together with the error, the cancel flag and the caller's userState.
            RaiseEvent Set_ApiConsumeEInvoiceCompleted(Me, New Set_ApiConsumeEInvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    ''' <summary>
    ''' The attribute fixes the SOAP action header and the request and response namespaces; with
    ''' Literal use and Wrapped style, the single argument travels inside an element named after the
    ''' operation.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/Get_ApiUserBalance", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function Get_ApiUserBalance(ByVal info1 As String) As String
        ' Blocks the calling thread until the reply arrives. The name string must equal this
        ' function's name, because Invoke looks up the serialization details on the method of that
        ' name in this class; renaming one without the other breaks the call. A server fault comes
        ' back as an exception, not a return value.
        Dim results() As Object = Me.Invoke("Get_ApiUserBalance", New Object() {info1})
        ' Element 0 holds the operation's return value. If the reply carries no value, CType of
        ' Nothing to String yields Nothing, so callers can receive Nothing rather than an empty
        ' string.
        Return CType(results(0),String)
    End Function

    ''' <summary>
    ''' Forwards with a Nothing userState, so completions of several calls made through this
    ''' overload cannot be told apart by userState.
    ''' </summary>
    Public Overloads Sub Get_ApiUserBalanceAsync(ByVal info1 As String)
        Me.Get_ApiUserBalanceAsync(info1, Nothing)
    End Sub

    ''' <summary>
    ''' The userState given here comes back on Get_ApiUserBalanceCompletedEventArgs; any object may
    ''' be used, including Nothing.
    ''' </summary>
    Public Overloads Sub Get_ApiUserBalanceAsync(ByVal info1 As String, ByVal userState As Object)
        ' The same lazy set-up as the other operations: one delegate per proxy instance, created
        ' on first use.
        If (Me.Get_ApiUserBalanceOperationCompleted Is Nothing) Then
            Me.Get_ApiUserBalanceOperationCompleted = AddressOf Me.OnGet_ApiUserBalanceOperationCompleted
        End If
        ' The argument array holds only info1; the operation name string ties the asynchronous
        ' call to the same metadata as the blocking Get_ApiUserBalance.
        Me.InvokeAsync("Get_ApiUserBalance", New Object() {info1}, Me.Get_ApiUserBalanceOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Reached from InvokeAsync once the balance request finishes or fails.
    ''' </summary>
    Private Sub OnGet_ApiUserBalanceOperationCompleted(ByVal arg As Object)
        ' Without a subscriber there is nobody to notify, so the result is dropped and the
        ' callback ends.
        If (Not (Me.Get_ApiUserBalanceCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' A failed call still raises the event; handlers need to check the error on the event
            ' args before they use the result.
            RaiseEvent Get_ApiUserBalanceCompleted(Me, New Get_ApiUserBalanceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    ''' <summary>
    ''' Six arguments are sent in the wrapped request element in the order info1 through info6.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/login", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function login(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String) As System.Data.DataSet
        ' The array must keep info1 to info6 in this exact order, since the serializer maps array
        ' positions onto the method's parameters.
        Dim results() As Object = Me.Invoke("login", New Object() {info1, info2, info3, info4, info5, info6})
        ' The reply is deserialized into a DataSet. CType of Nothing returns Nothing, while an
        ' element of any other type makes the cast throw InvalidCastException.
        Return CType(results(0),System.Data.DataSet)
    End Function

    Public Overloads Sub loginAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String)
        ' Passes all six values unchanged and adds a Nothing userState.
        Me.loginAsync(info1, info2, info3, info4, info5, info6, Nothing)
    End Sub

    ''' <summary>
    ''' The six values are copied into a new array in the same order that the blocking login uses.
    ''' </summary>
    Public Overloads Sub loginAsync(ByVal info1 As String, ByVal info2 As String, ByVal info3 As String, ByVal info4 As String, ByVal info5 As String, ByVal info6 As String, ByVal userState As Object)
        ' The delegate is created once and then shared by every loginAsync call on this instance.
        If (Me.loginOperationCompleted Is Nothing) Then
            Me.loginOperationCompleted = AddressOf Me.OnloginOperationCompleted
        End If
        Me.InvokeAsync("login", New Object() {info1, info2, info3, info4, info5, info6}, Me.loginOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raised through loginCompleted; its event args hold the DataSet result, or the error when the
    ''' call failed.
    ''' </summary>
    Private Sub OnloginOperationCompleted(ByVal arg As Object)
        If (Not (Me.loginCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent loginCompleted(Me, New loginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/LoginJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function LoginJson(ByVal strs As String) As System.Data.DataSet
        ' The whole request is the single string strs; the reply is read back as a DataSet in the
        ' same way as for login.
        Dim results() As Object = Me.Invoke("LoginJson", New Object() {strs})
        Return CType(results(0),System.Data.DataSet)
    End Function

    ''' <summary>
    ''' Forwards with a Nothing userState.
    ''' </summary>
    Public Overloads Sub LoginJsonAsync(ByVal strs As String)
        Me.LoginJsonAsync(strs, Nothing)
    End Sub

    Public Overloads Sub LoginJsonAsync(ByVal strs As String, ByVal userState As Object)
        ' The stored delegate is reused on every later LoginJsonAsync call.
        If (Me.LoginJsonOperationCompleted Is Nothing) Then
            Me.LoginJsonOperationCompleted = AddressOf Me.OnLoginJsonOperationCompleted
        End If
        Me.InvokeAsync("LoginJson", New Object() {strs}, Me.LoginJsonOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Converts the base completion data into LoginJsonCompletedEventArgs and raises
    ''' LoginJsonCompleted.
    ''' </summary>
    Private Sub OnLoginJsonOperationCompleted(ByVal arg As Object)
        If (Not (Me.LoginJsonCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent LoginJsonCompleted(Me, New LoginJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/loginList", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function loginList(ByVal mobileno As String, ByVal deviceid As String) As System.Data.DataSet
        ' mobileno comes before deviceid in the array, matching the parameter order of loginList.
        Dim results() As Object = Me.Invoke("loginList", New Object() {mobileno, deviceid})
        ' Element 0 becomes the DataSet result; a missing value gives Nothing.
        Return CType(results(0),System.Data.DataSet)
    End Function

    Public Overloads Sub loginListAsync(ByVal mobileno As String, ByVal deviceid As String)
        Me.loginListAsync(mobileno, deviceid, Nothing)
    End Sub

    ''' <summary>
    ''' Same pattern as loginAsync, but with two arguments; userState comes back on
    ''' loginListCompletedEventArgs.
    ''' </summary>
    Public Overloads Sub loginListAsync(ByVal mobileno As String, ByVal deviceid As String, ByVal userState As Object)
        If (Me.loginListOperationCompleted Is Nothing) Then
            Me.loginListOperationCompleted = AddressOf Me.OnloginListOperationCompleted
        End If
        Me.InvokeAsync("loginList", New Object() {mobileno, deviceid}, Me.loginListOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' The check on loginListCompletedEvent keeps the handler from building event args that nobody
    ''' would receive.
    ''' </summary>
    Private Sub OnloginListOperationCompleted(ByVal arg As Object)
        If (Not (Me.loginListCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent loginListCompleted(Me, New loginListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/LoginListJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function LoginListJson(ByVal strs As String) As System.Data.DataSet
        ' Sends strs as the only argument and expects a DataSet in element 0.
        Dim results() As Object = Me.Invoke("LoginListJson", New Object() {strs})
        Return CType(results(0),System.Data.DataSet)
    End Function

    Public Overloads Sub LoginListJsonAsync(ByVal strs As String)
        Me.LoginListJsonAsync(strs, Nothing)
    End Sub

    ''' <summary>
    ''' The delegate field is filled only once, so the first call to this method sets up the
    ''' callback for all later calls.
    ''' </summary>
    Public Overloads Sub LoginListJsonAsync(ByVal strs As String, ByVal userState As Object)
        If (Me.LoginListJsonOperationCompleted Is Nothing) Then
            Me.LoginListJsonOperationCompleted = AddressOf Me.OnLoginListJsonOperationCompleted
        End If
        Me.InvokeAsync("LoginListJson", New Object() {strs}, Me.LoginListJsonOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raises LoginListJsonCompleted with the raw results, the error, the cancel flag and
    ''' userState.
    ''' </summary>
    Private Sub OnLoginListJsonOperationCompleted(ByVal arg As Object)
        If (Not (Me.LoginListJsonCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent LoginListJsonCompleted(Me, New LoginListJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/CreateCustomerSalesMan_AppLogin", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function CreateCustomerSalesMan_AppLogin(ByVal strs As String) As String
        ' Returns the server's string reply, or Nothing if the reply carries no value.
        Dim results() As Object = Me.Invoke("CreateCustomerSalesMan_AppLogin", New Object() {strs})
        Return CType(results(0),String)
    End Function

    Public Overloads Sub CreateCustomerSalesMan_AppLoginAsync(ByVal strs As String)
        Me.CreateCustomerSalesMan_AppLoginAsync(strs, Nothing)
    End Sub

    ''' <summary>
    ''' Starts CreateCustomerSalesMan_AppLogin in the background; the string reply arrives on
    ''' CreateCustomerSalesMan_AppLoginCompletedEventArgs.
    ''' </summary>
    Public Overloads Sub CreateCustomerSalesMan_AppLoginAsync(ByVal strs As String, ByVal userState As Object)
        If (Me.CreateCustomerSalesMan_AppLoginOperationCompleted Is Nothing) Then
            Me.CreateCustomerSalesMan_AppLoginOperationCompleted = AddressOf Me.OnCreateCustomerSalesMan_AppLoginOperationCompleted
        End If
        Me.InvokeAsync("CreateCustomerSalesMan_AppLogin", New Object() {strs}, Me.CreateCustomerSalesMan_AppLoginOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Skips all work when no handler is attached to CreateCustomerSalesMan_AppLoginCompleted.
    ''' </summary>
    Private Sub OnCreateCustomerSalesMan_AppLoginOperationCompleted(ByVal arg As Object)
        If (Not (Me.CreateCustomerSalesMan_AppLoginCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent CreateCustomerSalesMan_AppLoginCompleted(Me, New CreateCustomerSalesMan_AppLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/DeleteCustomerSalesMan_AppLogin", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function DeleteCustomerSalesMan_AppLogin(ByVal strs As String) As String
        ' Same shape as the create call: one string in, one string out, with server faults thrown
        ' here.
        Dim results() As Object = Me.Invoke("DeleteCustomerSalesMan_AppLogin", New Object() {strs})
        Return CType(results(0),String)
    End Function

    Public Overloads Sub DeleteCustomerSalesMan_AppLoginAsync(ByVal strs As String)
        Me.DeleteCustomerSalesMan_AppLoginAsync(strs, Nothing)
    End Sub

    ''' <summary>
    ''' userState is passed through to DeleteCustomerSalesMan_AppLoginCompletedEventArgs without
    ''' being read.
    ''' </summary>
    Public Overloads Sub DeleteCustomerSalesMan_AppLoginAsync(ByVal strs As String, ByVal userState As Object)
        If (Me.DeleteCustomerSalesMan_AppLoginOperationCompleted Is Nothing) Then
            Me.DeleteCustomerSalesMan_AppLoginOperationCompleted = AddressOf Me.OnDeleteCustomerSalesMan_AppLoginOperationCompleted
        End If
        Me.InvokeAsync("DeleteCustomerSalesMan_AppLogin", New Object() {strs}, Me.DeleteCustomerSalesMan_AppLoginOperationCompleted, userState)
    End Sub

    Private Sub OnDeleteCustomerSalesMan_AppLoginOperationCompleted(ByVal arg As Object)
        If (Not (Me.DeleteCustomerSalesMan_AppLoginCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent DeleteCustomerSalesMan_AppLoginCompleted(Me, New DeleteCustomerSalesMan_AppLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetStatusCustomerSalesMan_AppLogin", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetStatusCustomerSalesMan_AppLogin(ByVal strs As String) As String
        ' The blocking variant; the name string must stay equal to the function name for Invoke to
        ' find its metadata.
        Dim results() As Object = Me.Invoke("GetStatusCustomerSalesMan_AppLogin", New Object() {strs})
        Return CType(results(0),String)
    End Function

    Public Overloads Sub GetStatusCustomerSalesMan_AppLoginAsync(ByVal strs As String)
        Me.GetStatusCustomerSalesMan_AppLoginAsync(strs, Nothing)
    End Sub

    ''' <summary>
    ''' Lazily creates the callback for the status operation, then queues the request.
    ''' </summary>
    Public Overloads Sub GetStatusCustomerSalesMan_AppLoginAsync(ByVal strs As String, ByVal userState As Object)
        If (Me.GetStatusCustomerSalesMan_AppLoginOperationCompleted Is Nothing) Then
            Me.GetStatusCustomerSalesMan_AppLoginOperationCompleted = AddressOf Me.OnGetStatusCustomerSalesMan_AppLoginOperationCompleted
        End If
        Me.InvokeAsync("GetStatusCustomerSalesMan_AppLogin", New Object() {strs}, Me.GetStatusCustomerSalesMan_AppLoginOperationCompleted, userState)
    End Sub

    Private Sub OnGetStatusCustomerSalesMan_AppLoginOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetStatusCustomerSalesMan_AppLoginCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetStatusCustomerSalesMan_AppLoginCompleted(Me, New GetStatusCustomerSalesMan_AppLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    ''' <summary>
    ''' The attribute gives this operation its own SOAP action under the same namespaces as the
    ''' others.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetListStatusCustomerSalesMan_AppLogin", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetListStatusCustomerSalesMan_AppLogin(ByVal strs As String) As String
        ' strs is sent unchanged; the string reply is returned without further parsing.
        Dim results() As Object = Me.Invoke("GetListStatusCustomerSalesMan_AppLogin", New Object() {strs})
        Return CType(results(0),String)
    End Function

    Public Overloads Sub GetListStatusCustomerSalesMan_AppLoginAsync(ByVal strs As String)
        Me.GetListStatusCustomerSalesMan_AppLoginAsync(strs, Nothing)
    End Sub

    Public Overloads Sub GetListStatusCustomerSalesMan_AppLoginAsync(ByVal strs As String, ByVal userState As Object)
        If (Me.GetListStatusCustomerSalesMan_AppLoginOperationCompleted Is Nothing) Then
            Me.GetListStatusCustomerSalesMan_AppLoginOperationCompleted = AddressOf Me.OnGetListStatusCustomerSalesMan_AppLoginOperationCompleted
        End If
        Me.InvokeAsync("GetListStatusCustomerSalesMan_AppLogin", New Object() {strs}, Me.GetListStatusCustomerSalesMan_AppLoginOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Wraps the completion in GetListStatusCustomerSalesMan_AppLoginCompletedEventArgs before
    ''' raising the event.
    ''' </summary>
    Private Sub OnGetListStatusCustomerSalesMan_AppLoginOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetListStatusCustomerSalesMan_AppLoginCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetListStatusCustomerSalesMan_AppLoginCompleted(Me, New GetListStatusCustomerSalesMan_AppLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetHomeData", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetHomeData(ByVal strs As String) As String
        ' Sends strs and casts element 0 to String.
        Dim results() As Object = Me.Invoke("GetHomeData", New Object() {strs})
        Return CType(results(0),String)
    End Function

    Public Overloads Sub GetHomeDataAsync(ByVal strs As String)
        Me.GetHomeDataAsync(strs, Nothing)
    End Sub

    ''' <summary>
    ''' Starts GetHomeData in the background; the reply arrives through GetHomeDataCompleted.
    ''' </summary>
    Public Overloads Sub GetHomeDataAsync(ByVal strs As String, ByVal userState As Object)
        If (Me.GetHomeDataOperationCompleted Is Nothing) Then
            Me.GetHomeDataOperationCompleted = AddressOf Me.OnGetHomeDataOperationCompleted
        End If
        Me.InvokeAsync("GetHomeData", New Object() {strs}, Me.GetHomeDataOperationCompleted, userState)
    End Sub

    Private Sub OnGetHomeDataOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetHomeDataCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetHomeDataCompleted(Me, New GetHomeDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetHomeDataNew", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetHomeDataNew(ByVal strs As String) As String
        ' A separate operation from GetHomeData with its own name string; the two share no state
        ' apart from the proxy's connection settings.
        Dim results() As Object = Me.Invoke("GetHomeDataNew", New Object() {strs})
        Return CType(results(0),String)
    End Function

    Public Overloads Sub GetHomeDataNewAsync(ByVal strs As String)
        Me.GetHomeDataNewAsync(strs, Nothing)
    End Sub

    ''' <summary>
    ''' The delegate for GetHomeDataNew is separate from the one for GetHomeData, so each operation
    ''' raises only its own Completed event.
    ''' </summary>
    Public Overloads Sub GetHomeDataNewAsync(ByVal strs As String, ByVal userState As Object)
        If (Me.GetHomeDataNewOperationCompleted Is Nothing) Then
            Me.GetHomeDataNewOperationCompleted = AddressOf Me.OnGetHomeDataNewOperationCompleted
        End If
        Me.InvokeAsync("GetHomeDataNew", New Object() {strs}, Me.GetHomeDataNewOperationCompleted, userState)
    End Sub

    Private Sub OnGetHomeDataNewOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetHomeDataNewCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetHomeDataNewCompleted(Me, New GetHomeDataNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetUserPowersForEdit", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetUserPowersForEdit(ByVal strs As String) As String
        ' Sends strs and returns the server's string reply; a fault is thrown rather than
        ' returned.
        Dim results() As Object = Me.Invoke("GetUserPowersForEdit", New Object() {strs})
        Return CType(results(0),String)
    End Function

    Public Overloads Sub GetUserPowersForEditAsync(ByVal strs As String)
        Me.GetUserPowersForEditAsync(strs, Nothing)
    End Sub

    Public Overloads Sub GetUserPowersForEditAsync(ByVal strs As String, ByVal userState As Object)
        If (Me.GetUserPowersForEditOperationCompleted Is Nothing) Then
            Me.GetUserPowersForEditOperationCompleted = AddressOf Me.OnGetUserPowersForEditOperationCompleted
        End If
        Me.InvokeAsync("GetUserPowersForEdit", New Object() {strs}, Me.GetUserPowersForEditOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raises GetUserPowersForEditCompleted once the request finishes.
    ''' </summary>
    Private Sub OnGetUserPowersForEditOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetUserPowersForEditCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetUserPowersForEditCompleted(Me, New GetUserPowersForEditCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SetUserSettingsEdited", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function SetUserSettingsEdited(ByVal strs As String) As String
        ' Sends strs and returns the reply string; the call blocks until the server answers.
        Dim results() As Object = Me.Invoke("SetUserSettingsEdited", New Object() {strs})
        Return CType(results(0),String)
    End Function

    Public Overloads Sub SetUserSettingsEditedAsync(ByVal strs As String)
        Me.SetUserSettingsEditedAsync(strs, Nothing)
    End Sub

    ''' <summary>
    ''' Queues SetUserSettingsEdited; the outcome arrives on
    ''' SetUserSettingsEditedCompletedEventArgs.
    ''' </summary>
    Public Overloads Sub SetUserSettingsEditedAsync(ByVal strs As String, ByVal userState As Object)
        If (Me.SetUserSettingsEditedOperationCompleted Is Nothing) Then
            Me.SetUserSettingsEditedOperationCompleted = AddressOf Me.OnSetUserSettingsEditedOperationCompleted
        End If
        Me.InvokeAsync("SetUserSettingsEdited", New Object() {strs}, Me.SetUserSettingsEditedOperationCompleted, userState)
    End Sub

    Private Sub OnSetUserSettingsEditedOperationCompleted(ByVal arg As Object)
        If (Not (Me.SetUserSettingsEditedCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent SetUserSettingsEditedCompleted(Me, New SetUserSettingsEditedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/AppUsersList", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function AppUsersList(ByVal strs As String) As System.Data.DataSet
        ' Unlike GetAppUsersList, this operation's reply is deserialized into a DataSet, not a
        ' string.
        Dim results() As Object = Me.Invoke("AppUsersList", New Object() {strs})
        Return CType(results(0),System.Data.DataSet)
    End Function

    Public Overloads Sub AppUsersListAsync(ByVal strs As String)
        Me.AppUsersListAsync(strs, Nothing)
    End Sub

    ''' <summary>
    ''' The stored delegate routes completions to OnAppUsersListOperationCompleted.
    ''' </summary>
    Public Overloads Sub AppUsersListAsync(ByVal strs As String, ByVal userState As Object)
        If (Me.AppUsersListOperationCompleted Is Nothing) Then
            Me.AppUsersListOperationCompleted = AddressOf Me.OnAppUsersListOperationCompleted
        End If
        Me.InvokeAsync("AppUsersList", New Object() {strs}, Me.AppUsersListOperationCompleted, userState)
    End Sub

    Private Sub OnAppUsersListOperationCompleted(ByVal arg As Object)
        If (Not (Me.AppUsersListCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent AppUsersListCompleted(Me, New AppUsersListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetAppUsersList", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetAppUsersList(ByVal strs As String) As String
        ' Returns the reply as a string; the same strs argument shape as AppUsersList, but a
        ' different operation name.
        Dim results() As Object = Me.Invoke("GetAppUsersList", New Object() {strs})
        Return CType(results(0),String)
    End Function

    Public Overloads Sub GetAppUsersListAsync(ByVal strs As String)
        Me.GetAppUsersListAsync(strs, Nothing)
    End Sub

    Public Overloads Sub GetAppUsersListAsync(ByVal strs As String, ByVal userState As Object)
        If (Me.GetAppUsersListOperationCompleted Is Nothing) Then
            Me.GetAppUsersListOperationCompleted = AddressOf Me.OnGetAppUsersListOperationCompleted
        End If
        Me.InvokeAsync("GetAppUsersList", New Object() {strs}, Me.GetAppUsersListOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raises GetAppUsersListCompleted only when a handler is attached.
    ''' </summary>
    Private Sub OnGetAppUsersListOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetAppUsersListCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetAppUsersListCompleted(Me, New GetAppUsersListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/AddAppUser", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function AddAppUser(ByVal strs As String) As Boolean
        ' The reply is read as a Boolean value.
        Dim results() As Object = Me.Invoke("AddAppUser", New Object() {strs})
        ' CType of Nothing to Boolean gives False in Visual Basic, so a reply with no value looks
        ' the same as a False reply.
        Return CType(results(0),Boolean)
    End Function

    Public Overloads Sub AddAppUserAsync(ByVal strs As String)
        Me.AddAppUserAsync(strs, Nothing)
    End Sub

    Public Overloads Sub AddAppUserAsync(ByVal strs As String, ByVal userState As Object)
        If (Me.AddAppUserOperationCompleted Is Nothing) Then
            Me.AddAppUserOperationCompleted = AddressOf Me.OnAddAppUserOperationCompleted
        End If
        ' Queues AddAppUser; the Boolean result comes back on AddAppUserCompletedEventArgs.
        Me.InvokeAsync("AddAppUser", New Object() {strs}, Me.AddAppUserOperationCompleted, userState)
    End Sub

    Private Sub OnAddAppUserOperationCompleted(ByVal arg As Object)
        If (Not (Me.AddAppUserCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent AddAppUserCompleted(Me, New AddAppUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/RemoveAppUser", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function RemoveAppUser(ByVal strs As String) As Boolean
        ' Same shape as AddAppUser: one string in and a Boolean out, with Nothing converted to
        ' False.
        Dim results() As Object = Me.Invoke("RemoveAppUser", New Object() {strs})
        Return CType(results(0),Boolean)
    End Function

    ''' <summary>
    ''' Forwards to the overload that takes a userState, passing Nothing.
    ''' </summary>
    Public Overloads Sub RemoveAppUserAsync(ByVal strs As String)
        Me.RemoveAppUserAsync(strs, Nothing)
    End Sub

End Class
End Namespace
