' Calls a remote SOAP web service through the SoapHttpClientProtocol base class, which turns each
' argument array into a request body, posts it and reads back the typed reply. Each operation has
' a blocking method built on Invoke and a pair of background overloads built on InvokeAsync; the
' shorter overload forwards to the longer one with no userState. The longer overload sets up the
' operation's callback field on first use, and when the reply arrives the base class calls that
' operation's private handler, which wraps the outcome in the operation's own event args and
' raises its Completed event. Most operations take one string and return a DataSet or a String,
' while two take long lists of strings, doubles and, in one case, an integer, which must reach
' Invoke in declared order. A caller who wants background results must subscribe to the Completed
' event before starting the call.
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
        ''' Each operation has one callback field. It is created on the operation's first background
        ''' call and then reused, so later calls do not build a new delegate.
        ''' </summary>
        Private GetItems_CatWiseJsonOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Like the field above, this stays Nothing until the first GetItemsSize_JsonAsync call,
        ''' because both overloads end in the one that assigns it; later calls reuse the stored
        ''' delegate.
        ''' </summary>
        Private GetItemsSize_JsonOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCardDetails_EnrollOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The blocking UpdateMainFile_CartNew_JalreDex call never touches this field; only its
        ''' background overloads read or set it, and the same holds for every callback field here.
        ''' </summary>
        Private UpdateMainFile_CartNew_JalreDexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadFinalOrder_RenreLixOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetcartfinalgogoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetcartfinaldetailgogoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRenreLixOrdersforDeliveryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRenreLixOrdersforDelivery_DetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetcartgogoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetcartgogoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Handlers attached to these events are held by this client object, so a subscriber stays
        ''' reachable for as long as the client does unless it is detached with RemoveHandler.
        ''' </summary>
        Public Event GetItemsMultiCompleted As GetItemsMultiCompletedEventHandler
        
        Public Event GetItemsMultiJsonCompleted As GetItemsMultiJsonCompletedEventHandler
        
        Public Event GetMultiSeriesJsonCompleted As GetMultiSeriesJsonCompletedEventHandler
        
        Public Event GetGodownJsonCompleted As GetGodownJsonCompletedEventHandler
        
        ''' <summary>
        ''' With the Literal and Wrapped binding, the request body is one element named after the
        ''' operation, in RequestNamespace. It holds one child element for each parameter, named
        ''' exactly as the VB parameter. Renaming a method or parameter changes the XML the service
        ''' receives, so these names must stay as the service defines them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.orderhub.example/v1/GetItems_CatWiseJson", RequestNamespace:="https://api.orderhub.example/v1/", ResponseNamespace:="https://api.orderhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItems_CatWiseJson(ByVal myJson As String) As System.Data.DataSet
            ' The string must equal this method's own name, because Invoke uses it to find the
            ' method's SOAP attribute and parameter list by reflection. A SOAP fault returned by
            ' the service is thrown here as a SoapException, and a transport failure as a
            ' WebException.
            Dim results() As Object = Me.Invoke("GetItems_CatWiseJson", New Object() {myJson})
            ' results(0) holds the return value. A null result from the service comes back as
            ' Nothing, so check it before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetItems_CatWiseJsonAsync(ByVal myJson As String)
            ' Passes Nothing as userState, so replies from overlapping calls cannot be told apart
            ' by state.
            Me.GetItems_CatWiseJsonAsync(myJson, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back unchanged in the completion event args. A caller with overlapping
        ''' requests to the same operation can use it to tell the replies apart.
        ''' </summary>
        Public Overloads Sub GetItems_CatWiseJsonAsync(ByVal myJson As String, ByVal userState As Object)
            If (Me.GetItems_CatWiseJsonOperationCompleted Is Nothing) Then
                ' InvokeAsync runs this callback through the synchronization context that was
                ' current when the call started. If the call starts on a Windows Forms UI thread,
                ' the completion handler runs on that thread and may update controls directly.
                Me.GetItems_CatWiseJsonOperationCompleted = AddressOf Me.OnGetItems_CatWiseJsonOperationCompleted
            End If
            ' This returns at once. The result, any error and the userState reach the caller only
            ' through the completion event, and errors are never thrown from this method.
            Me.InvokeAsync("GetItems_CatWiseJson", New Object() {myJson}, Me.GetItems_CatWiseJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItems_CatWiseJsonOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the reply is dropped, including any error. A background
            ' call started before a handler is attached therefore fails without notice.
            If (Not (Me.GetItems_CatWiseJsonCompletedEvent) Is Nothing) Then
                ' arg is typed as Object because SendOrPostCallback takes a single Object;
                ' InvokeAsync supplies an InvokeCompletedEventArgs, which is why this cast is
                ' expected to succeed.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed to the event args as
                ' received, so a failed call still raises the event, carrying its exception in
                ' Error.
                RaiseEvent GetItems_CatWiseJsonCompleted(Me, New GetItems_CatWiseJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The first attribute argument is sent as the SOAPAction HTTP header, and together with
        ''' the operation element in the body it tells the service which operation to run, so it
        ''' must match the service description rather than follow the VB method name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.orderhub.example/v1/GetItemsSize_Json", RequestNamespace:="https://api.orderhub.example/v1/", ResponseNamespace:="https://api.orderhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsSize_Json(ByVal myJson As String) As System.Data.DataSet
            ' myJson is written as the text of one element, so characters such as < and & in the
            ' JSON are escaped by the serializer and restored when the service parses the XML;
            ' callers pass plain JSON, not pre-escaped text.
            Dim results() As Object = Me.Invoke("GetItemsSize_Json", New Object() {myJson})
            ' The DataSet is rebuilt from the schema and rows carried in the reply, so its table
            ' and column names are the ones the service chose, and code that reads tables or
            ' columns by name depends on the service keeping those names.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Short form for callers that never have two GetItemsSize_Json calls outstanding at once
        ''' and so need no state to match replies with requests.
        ''' </summary>
        Public Overloads Sub GetItemsSize_JsonAsync(ByVal myJson As String)
            Me.GetItemsSize_JsonAsync(myJson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns before the request completes; the reply arrives later through
        ''' OnGetItemsSize_JsonOperationCompleted and then GetItemsSize_JsonCompleted.
        ''' </summary>
        Public Overloads Sub GetItemsSize_JsonAsync(ByVal myJson As String, ByVal userState As Object)
            ' The field is checked and set without a lock, so two threads making the first call
            ' together may both assign it; both writes store a delegate to the same method.
            If (Me.GetItemsSize_JsonOperationCompleted Is Nothing) Then
                Me.GetItemsSize_JsonOperationCompleted = AddressOf Me.OnGetItemsSize_JsonOperationCompleted
            End If
            ' The same userState object can later be passed to CancelAsync to stop this call, and
            ' the completion event then still fires, with Cancelled set to True.
            Me.InvokeAsync("GetItemsSize_Json", New Object() {myJson}, Me.GetItemsSize_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemsSize_JsonOperationCompleted(ByVal arg As Object)
            ' In VB the Event suffix names the delegate field behind GetItemsSize_JsonCompleted;
            ' testing it first avoids building event args that no handler would read.
            If (Not (Me.GetItemsSize_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed on as the whole array, with the return value at index 0 as in
                ' the blocking method, so the event args class must read the same position.
                RaiseEvent GetItemsSize_JsonCompleted(Me, New GetItemsSize_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Posts to the GetCardDetails_Enroll action; like the other single-string operations that
        ''' use myJson, the only request element has that exact name, and the service must read a
        ''' parameter of the same name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.orderhub.example/v1/GetCardDetails_Enroll", RequestNamespace:="https://api.orderhub.example/v1/", ResponseNamespace:="https://api.orderhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCardDetails_Enroll(ByVal myJson As String) As System.Data.DataSet
            ' Invoke blocks the calling thread until the reply is read or the client's Timeout
            ' passes, so calling this from a UI thread freezes the interface for the whole round
            ' trip; the background overloads avoid that.
            Dim results() As Object = Me.Invoke("GetCardDetails_Enroll", New Object() {myJson})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetCardDetails_EnrollAsync(ByVal myJson As String)
            Me.GetCardDetails_EnrollAsync(myJson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same shape as the other background overloads: set the callback once, then hand the
        ''' argument array, the callback and userState to InvokeAsync.
        ''' </summary>
        Public Overloads Sub GetCardDetails_EnrollAsync(ByVal myJson As String, ByVal userState As Object)
            If (Me.GetCardDetails_EnrollOperationCompleted Is Nothing) Then
                Me.GetCardDetails_EnrollOperationCompleted = AddressOf Me.OnGetCardDetails_EnrollOperationCompleted
            End If
            Me.InvokeAsync("GetCardDetails_Enroll", New Object() {myJson}, Me.GetCardDetails_EnrollOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the context captured when GetCardDetails_EnrollAsync started; if that thread had
        ''' no synchronization context, it runs on a thread-pool thread, and handlers touching UI
        ''' controls must then marshal back to the UI thread themselves.
        ''' </summary>
        Private Sub OnGetCardDetails_EnrollOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCardDetails_EnrollCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCardDetails_EnrollCompleted(Me, New GetCardDetails_EnrollCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Twenty-eight parameters become twenty-eight child elements, in declared order. The
        ''' Double amounts are written by XmlConvert in invariant form, so 1234.5 goes out as 1234.5
        ''' under any regional settings, and NaN or infinity go out as NaN or INF. serIp, serDb,
        ''' serUs and serPsw travel as plain element text, like the other strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.orderhub.example/v1/UpdateMainFile_CartNew_JalreDex", RequestNamespace:="https://api.orderhub.example/v1/", ResponseNamespace:="https://api.orderhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateMainFile_CartNew_JalreDex(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal custEmail As String, ByVal storeName As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal itemsDetail As String, ByVal amountAdd As Double, ByVal amountLessWallet As Double, ByVal amountLessCashBack As Double, ByVal Remr As String, ByVal Remr1 As String, ByVal Remr2 As String, ByVal Remr3 As String, ByVal Remr4 As String) As String
            ' Keep this array in exactly the order of the parameter list, 28 entries from serIp to
            ' Remr4. Invoke pairs values with parameters by position, so swapping two string
            ' arguments such as Remark1 and Remark2 still compiles but sends each value under the
            ' other's element name.
            Dim results() As Object = Me.Invoke("UpdateMainFile_CartNew_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, custEmail, storeName, Remark, Remark1, Remark2, Remark3, Remark4, itemsDetail, amountAdd, amountLessWallet, amountLessCashBack, Remr, Remr1, Remr2, Remr3, Remr4})
            ' The service's reply string is returned unparsed, so any status or message format
            ' inside it is left for the caller to read.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Short form for callers that need no userState; it only adds the trailing Nothing, so its
        ''' 28 parameters must stay identical in order and type to the blocking method's.
        ''' </summary>
        Public Overloads Sub UpdateMainFile_CartNew_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal custEmail As String, ByVal storeName As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal itemsDetail As String, ByVal amountAdd As Double, ByVal amountLessWallet As Double, ByVal amountLessCashBack As Double, ByVal Remr As String, ByVal Remr1 As String, ByVal Remr2 As String, ByVal Remr3 As String, ByVal Remr4 As String)
            Me.UpdateMainFile_CartNew_JalreDexAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, custEmail, storeName, Remark, Remark1, Remark2, Remark3, Remark4, itemsDetail, amountAdd, amountLessWallet, amountLessCashBack, Remr, Remr1, Remr2, Remr3, Remr4, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full background form; userState travels alongside the request and comes back in the
        ''' completion args unchanged.
        ''' </summary>
        Public Overloads Sub UpdateMainFile_CartNew_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal custEmail As String, ByVal storeName As String, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal itemsDetail As String, ByVal amountAdd As Double, ByVal amountLessWallet As Double, ByVal amountLessCashBack As Double, ByVal Remr As String, ByVal Remr1 As String, ByVal Remr2 As String, ByVal Remr3 As String, ByVal Remr4 As String, ByVal userState As Object)
            If (Me.UpdateMainFile_CartNew_JalreDexOperationCompleted Is Nothing) Then
                Me.UpdateMainFile_CartNew_JalreDexOperationCompleted = AddressOf Me.OnUpdateMainFile_CartNew_JalreDexOperationCompleted
            End If
            ' This array must match the one in the blocking UpdateMainFile_CartNew_JalreDex entry
            ' for entry. A change to one parameter list has to be made in the blocking method and
            ' in both background overloads.
            Me.InvokeAsync("UpdateMainFile_CartNew_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, custEmail, storeName, Remark, Remark1, Remark2, Remark3, Remark4, itemsDetail, amountAdd, amountLessWallet, amountLessCashBack, Remr, Remr1, Remr2, Remr3, Remr4}, Me.UpdateMainFile_CartNew_JalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Because the Async overloads are Subs, the String reply of this operation reaches the
        ''' caller only through the event args built here.
        ''' </summary>
        Private Sub OnUpdateMainFile_CartNew_JalreDexOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateMainFile_CartNew_JalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateMainFile_CartNew_JalreDexCompleted(Me, New UpdateMainFile_CartNew_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the whole order as one string, strs; the client does not look inside it, so its
        ''' format is agreed only between the caller and the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.orderhub.example/v1/UploadFinalOrder_RenreLix", RequestNamespace:="https://api.orderhub.example/v1/", ResponseNamespace:="https://api.orderhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadFinalOrder_RenreLix(ByVal strs As String) As String
            ' An error that the service reports as a SOAP fault reaches the caller as a
            ' SoapException, not as a returned string, so callers checking only the return value
            ' miss it.
            Dim results() As Object = Me.Invoke("UploadFinalOrder_RenreLix", New Object() {strs})
            ' The reply is cast straight to String, so a null result from the service comes back
            ' as Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UploadFinalOrder_RenreLixAsync(ByVal strs As String)
            Me.UploadFinalOrder_RenreLixAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub UploadFinalOrder_RenreLixAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.UploadFinalOrder_RenreLixOperationCompleted Is Nothing) Then
                Me.UploadFinalOrder_RenreLixOperationCompleted = AddressOf Me.OnUploadFinalOrder_RenreLixOperationCompleted
            End If
            Me.InvokeAsync("UploadFinalOrder_RenreLix", New Object() {strs}, Me.UploadFinalOrder_RenreLixOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' For a background upload, UploadFinalOrder_RenreLixCompleted is the only place its reply
        ''' or error can be seen, so a handler should check Error before using the result.
        ''' </summary>
        Private Sub OnUploadFinalOrder_RenreLixOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadFinalOrder_RenreLixCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadFinalOrder_RenreLixCompleted(Me, New UploadFinalOrder_RenreLixCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same single-string pattern as UploadFinalOrder_RenreLix, but the reply is a DataSet
        ''' rather than a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.orderhub.example/v1/Getcartfinalgogo", RequestNamespace:="https://api.orderhub.example/v1/", ResponseNamespace:="https://api.orderhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Getcartfinalgogo(ByVal strs As String) As System.Data.DataSet
            ' The request element is named strs here, not myJson; each operation's parameter name
            ' has to match the one the service declares for that operation.
            Dim results() As Object = Me.Invoke("Getcartfinalgogo", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetcartfinalgogoAsync(ByVal strs As String)
            Me.GetcartfinalgogoAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetcartfinalgogoAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetcartfinalgogoOperationCompleted Is Nothing) Then
                Me.GetcartfinalgogoOperationCompleted = AddressOf Me.OnGetcartfinalgogoOperationCompleted
            End If
            Me.InvokeAsync("Getcartfinalgogo", New Object() {strs}, Me.GetcartfinalgogoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetcartfinalgogoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetcartfinalgogoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetcartfinalgogoCompleted(Me, New GetcartfinalgogoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Getcartfinaldetailgogo and Getcartfinalgogo are separate operations with their own
        ''' callback fields and events, so background calls to both can be outstanding at once
        ''' without their replies being mixed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.orderhub.example/v1/Getcartfinaldetailgogo", RequestNamespace:="https://api.orderhub.example/v1/", ResponseNamespace:="https://api.orderhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Getcartfinaldetailgogo(ByVal strs As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("Getcartfinaldetailgogo", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetcartfinaldetailgogoAsync(ByVal strs As String)
            Me.GetcartfinaldetailgogoAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetcartfinaldetailgogoAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetcartfinaldetailgogoOperationCompleted Is Nothing) Then
                Me.GetcartfinaldetailgogoOperationCompleted = AddressOf Me.OnGetcartfinaldetailgogoOperationCompleted
            End If
            ' Passing the same userState object to two overlapping calls leaves the handler unable
            ' to tell which completion belongs to which request.
            Me.InvokeAsync("Getcartfinaldetailgogo", New Object() {strs}, Me.GetcartfinaldetailgogoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetcartfinaldetailgogoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetcartfinaldetailgogoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetcartfinaldetailgogoCompleted(Me, New GetcartfinaldetailgogoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a String, while GetRenreLixOrdersforDelivery_Details returns a DataSet; the two
        ''' calls are independent, and nothing here links their results.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.orderhub.example/v1/GetRenreLixOrdersforDelivery", RequestNamespace:="https://api.orderhub.example/v1/", ResponseNamespace:="https://api.orderhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRenreLixOrdersforDelivery(ByVal strs As String) As String
            Dim results() As Object = Me.Invoke("GetRenreLixOrdersforDelivery", New Object() {strs})
            ' The reply string is handed back as received, with no check of its content.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetRenreLixOrdersforDeliveryAsync(ByVal strs As String)
            Me.GetRenreLixOrdersforDeliveryAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetRenreLixOrdersforDeliveryAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetRenreLixOrdersforDeliveryOperationCompleted Is Nothing) Then
                Me.GetRenreLixOrdersforDeliveryOperationCompleted = AddressOf Me.OnGetRenreLixOrdersforDeliveryOperationCompleted
            End If
            Me.InvokeAsync("GetRenreLixOrdersforDelivery", New Object() {strs}, Me.GetRenreLixOrdersforDeliveryOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRenreLixOrdersforDeliveryOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRenreLixOrdersforDeliveryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRenreLixOrdersforDeliveryCompleted(Me, New GetRenreLixOrdersforDeliveryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The same strs text can be passed to this and to GetRenreLixOrdersforDelivery, but the
        ''' client keeps no state between the two calls, so any link between them lies in the
        ''' strings the caller builds.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.orderhub.example/v1/GetRenreLixOrdersforDelivery_Details", RequestNamespace:="https://api.orderhub.example/v1/", ResponseNamespace:="https://api.orderhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRenreLixOrdersforDelivery_Details(ByVal strs As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetRenreLixOrdersforDelivery_Details", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetRenreLixOrdersforDelivery_DetailsAsync(ByVal strs As String)
            Me.GetRenreLixOrdersforDelivery_DetailsAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetRenreLixOrdersforDelivery_DetailsAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetRenreLixOrdersforDelivery_DetailsOperationCompleted Is Nothing) Then
                Me.GetRenreLixOrdersforDelivery_DetailsOperationCompleted = AddressOf Me.OnGetRenreLixOrdersforDelivery_DetailsOperationCompleted
            End If
            Me.InvokeAsync("GetRenreLixOrdersforDelivery_Details", New Object() {strs}, Me.GetRenreLixOrdersforDelivery_DetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRenreLixOrdersforDelivery_DetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRenreLixOrdersforDelivery_DetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRenreLixOrdersforDelivery_DetailsCompleted(Me, New GetRenreLixOrdersforDelivery_DetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends cart data as one string and returns the service's String reply; Getcartgogo reads
        ''' cart data back as a DataSet, and this client holds no cart state of its own between the
        ''' two.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.orderhub.example/v1/Setcartgogo", RequestNamespace:="https://api.orderhub.example/v1/", ResponseNamespace:="https://api.orderhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Setcartgogo(ByVal strs As String) As String
            Dim results() As Object = Me.Invoke("Setcartgogo", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SetcartgogoAsync(ByVal strs As String)
            Me.SetcartgogoAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' The reply to a background Setcartgogo arrives only through SetcartgogoCompleted; a
        ''' Getcartgogo started before that event fires has no client-side guarantee that the write
        ''' has been applied.
        ''' </summary>
        Public Overloads Sub SetcartgogoAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.SetcartgogoOperationCompleted Is Nothing) Then
                Me.SetcartgogoOperationCompleted = AddressOf Me.OnSetcartgogoOperationCompleted
            End If
            Me.InvokeAsync("Setcartgogo", New Object() {strs}, Me.SetcartgogoOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetcartgogoOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetcartgogoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetcartgogoCompleted(Me, New SetcartgogoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the service's DataSet as is; if the reply carries no DataSet, the result is
        ''' Nothing rather than an empty DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.orderhub.example/v1/Getcartgogo", RequestNamespace:="https://api.orderhub.example/v1/", ResponseNamespace:="https://api.orderhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Getcartgogo(ByVal strs As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("Getcartgogo", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetcartgogoAsync(ByVal strs As String)
            Me.GetcartgogoAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetcartgogoAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetcartgogoOperationCompleted Is Nothing) Then
                Me.GetcartgogoOperationCompleted = AddressOf Me.OnGetcartgogoOperationCompleted
            End If
            Me.InvokeAsync("Getcartgogo", New Object() {strs}, Me.GetcartgogoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same wrap-and-raise steps as the other handlers: test for a subscriber, cast arg, and
        ''' copy Results, Error, Cancelled and UserState into the event args.
        ''' </summary>
        Private Sub OnGetcartgogoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetcartgogoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetcartgogoCompleted(Me, New GetcartgogoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shares serIp, serDb, serUs, serPsw, loginId, eDate, orderNo, amountAdd and Remark
        ''' through Remark4 with UpdateMainFile_CartNew_JalreDex, but adds mobileNo, tranNo,
        ''' amountLess and wlType, so argument lists for the two methods cannot be swapped by
        ''' position.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.orderhub.example/v1/LskjtWLTS_JalreDex", RequestNamespace:="https://api.orderhub.example/v1/", ResponseNamespace:="https://api.orderhub.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LskjtWLTS_JalreDex(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal eDate As String, ByVal orderNo As String, ByVal tranNo As String, ByVal amountAdd As Double, ByVal amountLess As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer) As String
            ' Keep these 17 entries in parameter order, from serIp to wlType. amountAdd and
            ' amountLess are sent as xs:double, and wlType is sent as xs:int.
            Dim results() As Object = Me.Invoke("LskjtWLTS_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo, eDate, orderNo, tranNo, amountAdd, amountLess, Remark, Remark1, Remark2, Remark3, Remark4, wlType})
            ' The reply string is returned unparsed, as in the other String operations.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards all 17 arguments unchanged, plus a trailing Nothing, so the overload it calls
        ''' must keep the same parameter order, with userState last.
        ''' </summary>
        Public Overloads Sub LskjtWLTS_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal eDate As String, ByVal orderNo As String, ByVal tranNo As String, ByVal amountAdd As Double, ByVal amountLess As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer)
            ' Passes Nothing as userState to the overload that takes one.
            Me.LskjtWLTS_JalreDexAsync(serIp, serDb, serUs, serPsw, loginId, mobileNo, eDate, orderNo, tranNo, amountAdd, amountLess, Remark, Remark1, Remark2, Remark3, Remark4, wlType, Nothing)
        End Sub
        
    End Class
    
End Namespace
