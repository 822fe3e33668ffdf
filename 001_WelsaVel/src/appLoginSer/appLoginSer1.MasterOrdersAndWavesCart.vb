' Wraps a set of remote SOAP operations, from UpdateMainFile and Get_MasterOrders through the
' cart, category, item and address calls, as methods on a client proxy derived from
' SoapHttpClientProtocol. Each operation comes in three forms. A blocking function calls Invoke
' and casts the first result. A short Async overload only supplies a Nothing userState. A full
' Async overload lazily creates that operation's completion delegate and calls InvokeAsync. When
' an asynchronous call ends, the matching private On...OperationCompleted handler repackages the
' base-class InvokeCompletedEventArgs into an operation-specific args object and raises that
' operation's Completed event. Every call goes through the inherited protocol, so the Url, Timeout
' and Credentials set on the instance apply to all of them. Option Strict Off makes the CType
' casts runtime conversions.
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
        ''' The attribute binds this method to one SOAP operation. Its first argument is sent as the
        ''' SOAPAction header. Wrapped style nests all parameters as child elements of one element
        ''' named after the operation in the request namespace. Literal use writes them as plain XML
        ''' with no SOAP encoding. All 27 parameters are strings, so the caller must format any
        ''' numeric values. The r-prefixed and l-prefixed groups carry seven values each, in the
        ''' same order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ordersvc.example/v1/UpdateMainFile", RequestNamespace:="https://api.ordersvc.example/v1/", ResponseNamespace:="https://api.ordersvc.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateMainFile(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal patName As String, ByVal patMobile As String, ByVal Remark As String, ByVal rCode As String, ByVal rDia As String, ByVal rSph As String, ByVal rCyl As String, ByVal rAxis As String, ByVal rAdd As String, ByVal rQty As String, ByVal lCode As String, ByVal lDia As String, ByVal lSph As String, ByVal lCyl As String, ByVal lAxis As String, ByVal lAdd As String, ByVal lQty As String, ByVal fCode As String) As String
            ' Invoke looks up this method's metadata by the name string, so the string must stay
            ' identical to the function name. The object array is serialized positionally against
            ' the parameter list, so reordering it would send each value under another parameter's
            ' element name. The call blocks until the response arrives. It throws if the service
            ' answers with a SOAP fault or the HTTP request fails.
            Dim results() As Object = Me.Invoke("UpdateMainFile", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, patName, patMobile, Remark, rCode, rDia, rSph, rCyl, rAxis, rAdd, rQty, lCode, lDia, lSph, lCyl, lAxis, lAdd, lQty, fCode})
            ' Invoke returns the response values as an array whose element 0 is the operation's
            ' return value. Because Option Strict is off, this CType is a runtime conversion. A
            ' nil return element becomes Nothing rather than raising an error.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload for callers that need no correlation token. It forwards every
        ''' argument unchanged and passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateMainFileAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal patName As String, ByVal patMobile As String, ByVal Remark As String, ByVal rCode As String, ByVal rDia As String, ByVal rSph As String, ByVal rCyl As String, ByVal rAxis As String, ByVal rAdd As String, ByVal rQty As String, ByVal lCode As String, ByVal lDia As String, ByVal lSph As String, ByVal lCyl As String, ByVal lAxis As String, ByVal lAdd As String, ByVal lQty As String, ByVal fCode As String)
            Me.UpdateMainFileAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, patName, patMobile, Remark, rCode, rDia, rSph, rCyl, rAxis, rAdd, rQty, lCode, lDia, lSph, lCyl, lAxis, lAdd, lQty, fCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the same operation without blocking and returns at once; the string reply is
        ''' delivered later through the UpdateMainFileCompleted event. userState comes back
        ''' untouched in the event args, so a caller issuing several calls on one instance can tell
        ''' the replies apart. The same token can be handed to CancelAsync to abandon that call.
        ''' </summary>
        Public Overloads Sub UpdateMainFileAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal patName As String, ByVal patMobile As String, ByVal Remark As String, ByVal rCode As String, ByVal rDia As String, ByVal rSph As String, ByVal rCyl As String, ByVal rAxis As String, ByVal rAdd As String, ByVal rQty As String, ByVal lCode As String, ByVal lDia As String, ByVal lSph As String, ByVal lCyl As String, ByVal lAxis As String, ByVal lAdd As String, ByVal lQty As String, ByVal fCode As String, ByVal userState As Object)
            ' The completion delegate is created on the first asynchronous call and then reused
            ' for every later call of this operation on this instance.
            If (Me.UpdateMainFileOperationCompleted Is Nothing) Then
                Me.UpdateMainFileOperationCompleted = AddressOf Me.OnUpdateMainFileOperationCompleted
            End If
            ' The argument array must match the synchronous version element for element, because
            ' both are serialized against the same method metadata found by the name string.
            ' InvokeAsync records the caller's synchronization context, so in a forms application
            ' the completion callback is posted back to the UI thread.
            Me.InvokeAsync("UpdateMainFile", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, patName, patMobile, Remark, rCode, rDia, rSph, rCyl, rAxis, rAdd, rQty, lCode, lDia, lSph, lCyl, lAxis, lAdd, lQty, fCode}, Me.UpdateMainFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous call finishes, whether it succeeded, failed or was cancelled.
        ''' arg is the InvokeCompletedEventArgs built by the base class, which is why the cast below
        ''' holds for calls started through the overload above.
        ''' </summary>
        Private Sub OnUpdateMainFileOperationCompleted(ByVal arg As Object)
            ' UpdateMainFileCompletedEvent is the backing field of the event. Testing it first
            ' skips building the args object when no handler is attached, and in that case the
            ' reply is dropped.
            If (Not (Me.UpdateMainFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the operation-specific
                ' args type. Handlers should check Error and Cancelled before reading the result,
                ' because a failed or cancelled call carries no usable reply.
                RaiseEvent UpdateMainFileCompleted(Me, New UpdateMainFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same binding style as UpdateMainFile. Its seven parameters repeat the first
        ''' seven of UpdateMainFile in the same order, and it returns a DataSet instead of a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ordersvc.example/v1/Get_MasterOrders", RequestNamespace:="https://api.ordersvc.example/v1/", ResponseNamespace:="https://api.ordersvc.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_MasterOrders(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String) As System.Data.DataSet
            ' Seven-element positional array. The name string ties it to this method's metadata,
            ' just as in UpdateMainFile.
            Dim results() As Object = Me.Invoke("Get_MasterOrders", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId})
            ' The XML serializer rebuilds the DataSet from the schema and rows in the response, so
            ' the caller gets a new, disconnected object. A nil reply yields Nothing, so callers
            ' should test for it before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards to the full overload with a Nothing userState.
        ''' </summary>
        Public Overloads Sub Get_MasterOrdersAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String)
            Me.Get_MasterOrdersAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form of Get_MasterOrders. The DataSet arrives through
        ''' Get_MasterOrdersCompleted instead of as a return value.
        ''' </summary>
        Public Overloads Sub Get_MasterOrdersAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal userState As Object)
            ' Each operation keeps its own delegate field, so this callback is never confused with
            ' another operation's callback, even when several different calls are in flight.
            If (Me.Get_MasterOrdersOperationCompleted Is Nothing) Then
                Me.Get_MasterOrdersOperationCompleted = AddressOf Me.OnGet_MasterOrdersOperationCompleted
            End If
            ' Same seven arguments in the same order as the blocking call. Changing one list
            ' without the other would make the two paths send different requests.
            Me.InvokeAsync("Get_MasterOrders", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId}, Me.Get_MasterOrdersOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base-class completion into the Get_MasterOrdersCompleted event. The args type
        ''' built here is where the DataSet reaches handlers.
        ''' </summary>
        Private Sub OnGet_MasterOrdersOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_MasterOrdersCompletedEvent) Is Nothing) Then
                ' The cast relies on InvokeAsync having been given the delegate stored above,
                ' which always passes InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_MasterOrdersCompleted(Me, New Get_MasterOrdersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the whole request as one string parameter named myjson, which is sent inside the
        ''' XML envelope as escaped element text. The proxy itself does not parse or validate this
        ''' string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ordersvc.example/v1/Get_MasterOrders_Json", RequestNamespace:="https://api.ordersvc.example/v1/", ResponseNamespace:="https://api.ordersvc.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_MasterOrders_Json(ByVal myjson As String) As System.Data.DataSet
            ' One-element array; the string is passed through unchanged.
            Dim results() As Object = Me.Invoke("Get_MasterOrders_Json", New Object() {myjson})
            ' As with Get_MasterOrders, the reply is cast to DataSet and may be Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub Get_MasterOrders_JsonAsync(ByVal myjson As String)
            Me.Get_MasterOrders_JsonAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form. The reply arrives through Get_MasterOrders_JsonCompleted on the
        ''' context that started the call.
        ''' </summary>
        Public Overloads Sub Get_MasterOrders_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' Lazy, one-time creation of this operation's delegate, reused by later calls on the
            ' instance.
            If (Me.Get_MasterOrders_JsonOperationCompleted Is Nothing) Then
                Me.Get_MasterOrders_JsonOperationCompleted = AddressOf Me.OnGet_MasterOrders_JsonOperationCompleted
            End If
            ' The operation name string here must match the one used in the blocking function, or
            ' the two paths would resolve different metadata.
            Me.InvokeAsync("Get_MasterOrders_Json", New Object() {myjson}, Me.Get_MasterOrders_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_MasterOrders_JsonOperationCompleted(ByVal arg As Object)
            ' Skips all work when nothing has subscribed to Get_MasterOrders_JsonCompleted.
            If (Not (Me.Get_MasterOrders_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the error and cancellation flags through, so a failed call is reported to
                ' handlers instead of thrown.
                RaiseEvent Get_MasterOrders_JsonCompleted(Me, New Get_MasterOrders_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as Get_MasterOrders_Json, with one string in and a DataSet out. Only the
        ''' operation name and SOAPAction differ, so editing one binding leaves the other untouched.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ordersvc.example/v1/Get_SecondryOrders_Json", RequestNamespace:="https://api.ordersvc.example/v1/", ResponseNamespace:="https://api.ordersvc.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_SecondryOrders_Json(ByVal myjson As String) As System.Data.DataSet
            ' Single argument, passed positionally.
            Dim results() As Object = Me.Invoke("Get_SecondryOrders_Json", New Object() {myjson})
            ' Cast of element 0; a nil reply gives Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub Get_SecondryOrders_JsonAsync(ByVal myjson As String)
            Me.Get_SecondryOrders_JsonAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form. The result is raised through Get_SecondryOrders_JsonCompleted.
        ''' </summary>
        Public Overloads Sub Get_SecondryOrders_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' The delegate is built once per instance, on the first call.
            If (Me.Get_SecondryOrders_JsonOperationCompleted Is Nothing) Then
                Me.Get_SecondryOrders_JsonOperationCompleted = AddressOf Me.OnGet_SecondryOrders_JsonOperationCompleted
            End If
            ' The array must stay identical to the blocking call's array.
            Me.InvokeAsync("Get_SecondryOrders_Json", New Object() {myjson}, Me.Get_SecondryOrders_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_SecondryOrders_JsonOperationCompleted(ByVal arg As Object)
            ' No handler attached means the completion is ignored.
            If (Not (Me.Get_SecondryOrders_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base-class results for this operation's event.
                RaiseEvent Get_SecondryOrders_JsonCompleted(Me, New Get_SecondryOrders_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a plain string rather than a DataSet, so the caller must interpret any structure
        ''' in the reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ordersvc.example/v1/Get_ToolCalc_Json", RequestNamespace:="https://api.ordersvc.example/v1/", ResponseNamespace:="https://api.ordersvc.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_ToolCalc_Json(ByVal myjson As String) As String
            ' Single string argument, sent unchanged.
            Dim results() As Object = Me.Invoke("Get_ToolCalc_Json", New Object() {myjson})
            ' The cast to String keeps whatever text the service returned; a nil reply becomes
            ' Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub Get_ToolCalc_JsonAsync(ByVal myjson As String)
            Me.Get_ToolCalc_JsonAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form. The string reply is raised through Get_ToolCalc_JsonCompleted.
        ''' </summary>
        Public Overloads Sub Get_ToolCalc_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' One-time delegate creation per instance.
            If (Me.Get_ToolCalc_JsonOperationCompleted Is Nothing) Then
                Me.Get_ToolCalc_JsonOperationCompleted = AddressOf Me.OnGet_ToolCalc_JsonOperationCompleted
            End If
            ' Same single-element array as the blocking call.
            Me.InvokeAsync("Get_ToolCalc_Json", New Object() {myjson}, Me.Get_ToolCalc_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_ToolCalc_JsonOperationCompleted(ByVal arg As Object)
            ' Checks for subscribers before allocating the event args.
            If (Not (Me.Get_ToolCalc_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState travel with the result to the handler.
                RaiseEvent Get_ToolCalc_JsonCompleted(Me, New Get_ToolCalc_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes six arguments, the same leading six as Get_MasterOrders without custId, and
        ''' returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ordersvc.example/v1/GetCategoryWithItems", RequestNamespace:="https://api.ordersvc.example/v1/", ResponseNamespace:="https://api.ordersvc.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCategoryWithItems(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String) As System.Data.DataSet
            ' The six values are serialized in exactly this order against the parameter list.
            Dim results() As Object = Me.Invoke("GetCategoryWithItems", New Object() {serIp, serDb, serUs, serPsw, loginId, branch})
            ' DataSet cast; a nil reply becomes Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetCategoryWithItemsAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String)
            Me.GetCategoryWithItemsAsync(serIp, serDb, serUs, serPsw, loginId, branch, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form. The DataSet arrives through GetCategoryWithItemsCompleted.
        ''' </summary>
        Public Overloads Sub GetCategoryWithItemsAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal userState As Object)
            ' Lazy, reused delegate for this operation only.
            If (Me.GetCategoryWithItemsOperationCompleted Is Nothing) Then
                Me.GetCategoryWithItemsOperationCompleted = AddressOf Me.OnGetCategoryWithItemsOperationCompleted
            End If
            ' Must list the same six values as the blocking call, in the same order.
            Me.InvokeAsync("GetCategoryWithItems", New Object() {serIp, serDb, serUs, serPsw, loginId, branch}, Me.GetCategoryWithItemsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCategoryWithItemsOperationCompleted(ByVal arg As Object)
            ' Skips building the args when nothing has subscribed.
            If (Not (Me.GetCategoryWithItemsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds the operation-specific args from the base-class completion data.
                RaiseEvent GetCategoryWithItemsCompleted(Me, New GetCategoryWithItemsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Related by name to GetCategoryWithItems, but it takes a single string and returns a
        ''' string. Moving a caller between the two changes both the request it builds and the type
        ''' it must handle.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ordersvc.example/v1/GetCategoryWithItems_Json", RequestNamespace:="https://api.ordersvc.example/v1/", ResponseNamespace:="https://api.ordersvc.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCategoryWithItems_Json(ByVal myjson As String) As String
            ' Single string passed through unchanged.
            Dim results() As Object = Me.Invoke("GetCategoryWithItems_Json", New Object() {myjson})
            ' The reply is returned as text; a nil reply becomes Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetCategoryWithItems_JsonAsync(ByVal myjson As String)
            Me.GetCategoryWithItems_JsonAsync(myjson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form. The text reply is raised through GetCategoryWithItems_JsonCompleted.
        ''' </summary>
        Public Overloads Sub GetCategoryWithItems_JsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' Delegate created on the first asynchronous call and reused afterwards.
            If (Me.GetCategoryWithItems_JsonOperationCompleted Is Nothing) Then
                Me.GetCategoryWithItems_JsonOperationCompleted = AddressOf Me.OnGetCategoryWithItems_JsonOperationCompleted
            End If
            ' Same name string and argument as the blocking call.
            Me.InvokeAsync("GetCategoryWithItems_Json", New Object() {myjson}, Me.GetCategoryWithItems_JsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCategoryWithItems_JsonOperationCompleted(ByVal arg As Object)
            ' Handlers are optional; without one the result is discarded.
            If (Not (Me.GetCategoryWithItems_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCategoryWithItems_JsonCompleted(Me, New GetCategoryWithItems_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' strs is the only argument. As with the other single-string operations, its layout is
        ''' agreed with the service and not checked here. The reply is a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ordersvc.example/v1/GetCategory_Waves", RequestNamespace:="https://api.ordersvc.example/v1/", ResponseNamespace:="https://api.ordersvc.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCategory_Waves(ByVal strs As String) As System.Data.DataSet
            ' One-element positional array.
            Dim results() As Object = Me.Invoke("GetCategory_Waves", New Object() {strs})
            ' DataSet cast; test for Nothing before reading tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetCategory_WavesAsync(ByVal strs As String)
            Me.GetCategory_WavesAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form, completed through GetCategory_WavesCompleted.
        ''' </summary>
        Public Overloads Sub GetCategory_WavesAsync(ByVal strs As String, ByVal userState As Object)
            ' One delegate per operation, created lazily.
            If (Me.GetCategory_WavesOperationCompleted Is Nothing) Then
                Me.GetCategory_WavesOperationCompleted = AddressOf Me.OnGetCategory_WavesOperationCompleted
            End If
            ' The array must match the blocking version.
            Me.InvokeAsync("GetCategory_Waves", New Object() {strs}, Me.GetCategory_WavesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCategory_WavesOperationCompleted(ByVal arg As Object)
            ' No subscriber means no args are allocated and the reply is dropped.
            If (Not (Me.GetCategory_WavesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCategory_WavesCompleted(Me, New GetCategory_WavesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single string in, DataSet out, following the same binding attributes as the other
        ''' operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ordersvc.example/v1/GetItemsNew", RequestNamespace:="https://api.ordersvc.example/v1/", ResponseNamespace:="https://api.ordersvc.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsNew(ByVal strs As String) As System.Data.DataSet
            ' The name string must equal the function name for Invoke to find its metadata.
            Dim results() As Object = Me.Invoke("GetItemsNew", New Object() {strs})
            ' A nil reply comes back as Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetItemsNewAsync(ByVal strs As String)
            Me.GetItemsNewAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form, completed through GetItemsNewCompleted.
        ''' </summary>
        Public Overloads Sub GetItemsNewAsync(ByVal strs As String, ByVal userState As Object)
            ' Delegate built once and reused.
            If (Me.GetItemsNewOperationCompleted Is Nothing) Then
                Me.GetItemsNewOperationCompleted = AddressOf Me.OnGetItemsNewOperationCompleted
            End If
            ' Same argument array as the blocking call.
            Me.InvokeAsync("GetItemsNew", New Object() {strs}, Me.GetItemsNewOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemsNewOperationCompleted(ByVal arg As Object)
            ' Skips all work when no handler is attached.
            If (Not (Me.GetItemsNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemsNewCompleted(Me, New GetItemsNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SetcartWaves returns a string reply, while GetcartWaves below returns a DataSet. Each
        ''' has its own action name, delegate field and Completed event, so their asynchronous calls
        ''' do not share callbacks.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ordersvc.example/v1/SetcartWaves", RequestNamespace:="https://api.ordersvc.example/v1/", ResponseNamespace:="https://api.ordersvc.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetcartWaves(ByVal strs As String) As String
            ' Single string argument, passed through unchanged.
            Dim results() As Object = Me.Invoke("SetcartWaves", New Object() {strs})
            ' String cast of element 0; Nothing if the reply is nil.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub SetcartWavesAsync(ByVal strs As String)
            Me.SetcartWavesAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form, completed through SetcartWavesCompleted.
        ''' </summary>
        Public Overloads Sub SetcartWavesAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazy delegate creation, reused for later calls.
            If (Me.SetcartWavesOperationCompleted Is Nothing) Then
                Me.SetcartWavesOperationCompleted = AddressOf Me.OnSetcartWavesOperationCompleted
            End If
            ' The array matches the blocking call.
            Me.InvokeAsync("SetcartWaves", New Object() {strs}, Me.SetcartWavesOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetcartWavesOperationCompleted(ByVal arg As Object)
            ' Completion is dropped when nothing has subscribed.
            If (Not (Me.SetcartWavesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetcartWavesCompleted(Me, New SetcartWavesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a DataSet built from the response XML.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ordersvc.example/v1/GetcartWaves", RequestNamespace:="https://api.ordersvc.example/v1/", ResponseNamespace:="https://api.ordersvc.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetcartWaves(ByVal strs As String) As System.Data.DataSet
            ' One-element positional array.
            Dim results() As Object = Me.Invoke("GetcartWaves", New Object() {strs})
            ' Callers should handle a Nothing result.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetcartWavesAsync(ByVal strs As String)
            Me.GetcartWavesAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form, completed through GetcartWavesCompleted.
        ''' </summary>
        Public Overloads Sub GetcartWavesAsync(ByVal strs As String, ByVal userState As Object)
            ' One delegate per operation, created on first use.
            If (Me.GetcartWavesOperationCompleted Is Nothing) Then
                Me.GetcartWavesOperationCompleted = AddressOf Me.OnGetcartWavesOperationCompleted
            End If
            ' The name string and array match the blocking call.
            Me.InvokeAsync("GetcartWaves", New Object() {strs}, Me.GetcartWavesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetcartWavesOperationCompleted(ByVal arg As Object)
            ' Checks for subscribers before building the args.
            If (Not (Me.GetcartWavesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetcartWavesCompleted(Me, New GetcartWavesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a string reply, while GetWavesAddress returns a DataSet and
        ''' SetWavesAddressDefault returns a string. Each binding must keep its own return type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ordersvc.example/v1/SetWavesAddress", RequestNamespace:="https://api.ordersvc.example/v1/", ResponseNamespace:="https://api.ordersvc.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetWavesAddress(ByVal strs As String) As String
            ' Single string passed positionally.
            Dim results() As Object = Me.Invoke("SetWavesAddress", New Object() {strs})
            ' A nil reply becomes Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub SetWavesAddressAsync(ByVal strs As String)
            Me.SetWavesAddressAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form, completed through SetWavesAddressCompleted.
        ''' </summary>
        Public Overloads Sub SetWavesAddressAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazy delegate reused across calls on the instance.
            If (Me.SetWavesAddressOperationCompleted Is Nothing) Then
                Me.SetWavesAddressOperationCompleted = AddressOf Me.OnSetWavesAddressOperationCompleted
            End If
            ' Same array as the blocking call.
            Me.InvokeAsync("SetWavesAddress", New Object() {strs}, Me.SetWavesAddressOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetWavesAddressOperationCompleted(ByVal arg As Object)
            ' Completion is ignored without a handler.
            If (Not (Me.SetWavesAddressCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetWavesAddressCompleted(Me, New SetWavesAddressCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' DataSet-returning counterpart of SetWavesAddress.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ordersvc.example/v1/GetWavesAddress", RequestNamespace:="https://api.ordersvc.example/v1/", ResponseNamespace:="https://api.ordersvc.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWavesAddress(ByVal strs As String) As System.Data.DataSet
            ' One-element array sent under this operation's name.
            Dim results() As Object = Me.Invoke("GetWavesAddress", New Object() {strs})
            ' DataSet cast; test for Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetWavesAddressAsync(ByVal strs As String)
            Me.GetWavesAddressAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form, completed through GetWavesAddressCompleted.
        ''' </summary>
        Public Overloads Sub GetWavesAddressAsync(ByVal strs As String, ByVal userState As Object)
            ' Delegate built once per instance.
            If (Me.GetWavesAddressOperationCompleted Is Nothing) Then
                Me.GetWavesAddressOperationCompleted = AddressOf Me.OnGetWavesAddressOperationCompleted
            End If
            ' The array matches the blocking version.
            Me.InvokeAsync("GetWavesAddress", New Object() {strs}, Me.GetWavesAddressOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWavesAddressOperationCompleted(ByVal arg As Object)
            ' No subscriber means no args allocation.
            If (Not (Me.GetWavesAddressCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWavesAddressCompleted(Me, New GetWavesAddressCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single string in, string reply out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ordersvc.example/v1/SetWavesAddressDefault", RequestNamespace:="https://api.ordersvc.example/v1/", ResponseNamespace:="https://api.ordersvc.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetWavesAddressDefault(ByVal strs As String) As String
            ' Passed through unchanged.
            Dim results() As Object = Me.Invoke("SetWavesAddressDefault", New Object() {strs})
            ' String cast of element 0.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub SetWavesAddressDefaultAsync(ByVal strs As String)
            Me.SetWavesAddressDefaultAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form, completed through SetWavesAddressDefaultCompleted.
        ''' </summary>
        Public Overloads Sub SetWavesAddressDefaultAsync(ByVal strs As String, ByVal userState As Object)
            ' One-time delegate creation.
            If (Me.SetWavesAddressDefaultOperationCompleted Is Nothing) Then
                Me.SetWavesAddressDefaultOperationCompleted = AddressOf Me.OnSetWavesAddressDefaultOperationCompleted
            End If
            ' Same array and name as the blocking call.
            Me.InvokeAsync("SetWavesAddressDefault", New Object() {strs}, Me.SetWavesAddressDefaultOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetWavesAddressDefaultOperationCompleted(ByVal arg As Object)
            ' Completion is dropped when nothing has subscribed.
            If (Not (Me.SetWavesAddressDefaultCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetWavesAddressDefaultCompleted(Me, New SetWavesAddressDefaultCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a String, whereas GetWavesOrdersforDelivery_Details returns a DataSet. Their
        ''' action names differ only by a suffix, so copying one binding onto the other must keep
        ''' each return type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ordersvc.example/v1/GetWavesOrdersforDelivery", RequestNamespace:="https://api.ordersvc.example/v1/", ResponseNamespace:="https://api.ordersvc.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWavesOrdersforDelivery(ByVal strs As String) As String
            ' Single argument under this operation's own name string.
            Dim results() As Object = Me.Invoke("GetWavesOrdersforDelivery", New Object() {strs})
            ' A nil reply becomes Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetWavesOrdersforDeliveryAsync(ByVal strs As String)
            Me.GetWavesOrdersforDeliveryAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form, completed through GetWavesOrdersforDeliveryCompleted.
        ''' </summary>
        Public Overloads Sub GetWavesOrdersforDeliveryAsync(ByVal strs As String, ByVal userState As Object)
            ' Lazy, reused delegate for this operation.
            If (Me.GetWavesOrdersforDeliveryOperationCompleted Is Nothing) Then
                Me.GetWavesOrdersforDeliveryOperationCompleted = AddressOf Me.OnGetWavesOrdersforDeliveryOperationCompleted
            End If
            ' The array matches the blocking call.
            Me.InvokeAsync("GetWavesOrdersforDelivery", New Object() {strs}, Me.GetWavesOrdersforDeliveryOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWavesOrdersforDeliveryOperationCompleted(ByVal arg As Object)
            ' Skips building the args when no handler is attached.
            If (Not (Me.GetWavesOrdersforDeliveryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWavesOrdersforDeliveryCompleted(Me, New GetWavesOrdersforDeliveryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same single-string request shape as GetWavesOrdersforDelivery, but the reply is
        ''' deserialized into a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ordersvc.example/v1/GetWavesOrdersforDelivery_Details", RequestNamespace:="https://api.ordersvc.example/v1/", ResponseNamespace:="https://api.ordersvc.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWavesOrdersforDelivery_Details(ByVal strs As String) As System.Data.DataSet
            ' The name string must stay identical to the function name so Invoke resolves this
            ' method's metadata.
            Dim results() As Object = Me.Invoke("GetWavesOrdersforDelivery_Details", New Object() {strs})
            ' DataSet cast; callers should test for Nothing before reading tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards to the full overload with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetWavesOrdersforDelivery_DetailsAsync(ByVal strs As String)
            Me.GetWavesOrdersforDelivery_DetailsAsync(strs, Nothing)
        End Sub
        
    End Class
    
End Namespace
