' Exposes remote SOAP web methods as ordinary calls on a SoapHttpClientProtocol subclass, covering
' kitchen lists and status, item sizes and barcodes, item and ledger profiles, products by token,
' and several reports. Each operation follows the same path. A blocking function packs its
' arguments into an object array, passes it to Invoke under the method's own name, and casts the
' first result to DataSet or String. An Async pair adds an optional userState. The longer overload
' creates a per-operation completion delegate once, stores it in a field and hands it to
' InvokeAsync, and the matching On...Completed handler turns the base class's
' InvokeCompletedEventArgs into a typed Completed event. Callers must subscribe to that event
' before starting an async call, or the result is dropped.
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
        ''' Starts the call without blocking, and the outcome arrives only through
        ''' LskjtWLTS_JalreDexCompleted. A non-null userState tags the call and must not be reused
        ''' while an earlier call with the same object is still pending. Reusing it makes
        ''' InvokeAsync throw InvalidOperationException.
        ''' </summary>
        Public Overloads Sub LskjtWLTS_JalreDexAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal mobileNo As String, ByVal eDate As String, ByVal orderNo As String, ByVal tranNo As String, ByVal amountAdd As Double, ByVal amountLess As Double, ByVal Remark As String, ByVal Remark1 As String, ByVal Remark2 As String, ByVal Remark3 As String, ByVal Remark4 As String, ByVal wlType As Integer, ByVal userState As Object)
            ' The delegate is built only on the first async call and then reused. Without this
            ' assignment InvokeAsync would receive Nothing as its callback, and the Completed
            ' event would never be raised.
            If (Me.LskjtWLTS_JalreDexOperationCompleted Is Nothing) Then
                Me.LskjtWLTS_JalreDexOperationCompleted = AddressOf Me.OnLskjtWLTS_JalreDexOperationCompleted
            End If
            ' The 17 values must keep the exact order of the parameters of the method named
            ' "LskjtWLTS_JalreDex", because the serializer maps each array position to the
            ' parameter at that position. amountAdd and amountLess go out as doubles and wlType as
            ' an integer. Swapping two string arguments would not fail; the values would simply
            ' arrive under the wrong element names.
            Me.InvokeAsync("LskjtWLTS_JalreDex", New Object() {serIp, serDb, serUs, serPsw, loginId, mobileNo, eDate, orderNo, tranNo, amountAdd, amountLess, Remark, Remark1, Remark2, Remark3, Remark4, wlType}, Me.LskjtWLTS_JalreDexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished call. InvokeAsync posts it through the asynchronous operation
        ''' captured when the call started, so in a Windows Forms or WPF client it runs on the
        ''' thread that made the call.
        ''' </summary>
        Private Sub OnLskjtWLTS_JalreDexOperationCompleted(ByVal arg As Object)
            ' The Event's backing field is Nothing when no handler is attached. In that case the
            ' cast and the event-args allocation are skipped and the reply is lost, so nothing can
            ' read it afterwards.
            If (Not (Me.LskjtWLTS_JalreDexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error carries any SOAP fault or transport exception, and when it is set the
                ' Results are not a valid reply. Cancelled becomes True after CancelAsync is
                ' called with the same userState. UserState is whatever object the caller passed,
                ' which lets one handler tell parallel calls apart.
                RaiseEvent LskjtWLTS_JalreDexCompleted(Me, New LskjtWLTS_JalreDexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' With Literal use and Wrapped style, the single strs value is written as one child
        ''' element inside an element named GetKitchensJson in the request namespace. The
        ''' attribute's first argument is sent as the SOAPAction header, and the server uses it to
        ''' pick the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetKitchensJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetKitchensJson(ByVal strs As String) As System.Data.DataSet
            ' Blocks the calling thread until the reply arrives or the base class's Timeout
            ' expires. A server fault surfaces as SoapException and a network failure as
            ' WebException. The name string must equal this function's name, because Invoke uses
            ' it to find the attribute and the parameter metadata above.
            Dim results() As Object = Me.Invoke("GetKitchensJson", New Object() {strs})
            ' results(0) is the web method's return value, with no out parameters after it. The
            ' DataSet is rebuilt from the schema and data in the reply. A nil reply becomes
            ' Nothing, so callers should test for that before touching Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState, so the Completed event carries no caller token.
        ''' Starting a second call before the first finishes leaves the handler with no way to match
        ''' replies to requests.
        ''' </summary>
        Public Overloads Sub GetKitchensJsonAsync(ByVal strs As String)
            Me.GetKitchensJsonAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetKitchensJsonAsync(ByVal strs As String, ByVal userState As Object)
            ' This check works like the one in the other async starters: the shared field is
            ' filled on first use, and later calls from any overload reuse the same delegate.
            If (Me.GetKitchensJsonOperationCompleted Is Nothing) Then
                Me.GetKitchensJsonOperationCompleted = AddressOf Me.OnGetKitchensJsonOperationCompleted
            End If
            ' Returns at once. The single-element array must line up with the one parameter of
            ' GetKitchensJson, and the reply comes back only through
            ' OnGetKitchensJsonOperationCompleted.
            Me.InvokeAsync("GetKitchensJson", New Object() {strs}, Me.GetKitchensJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetKitchensJsonOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the finished reply is discarded here, including any error
            ' it carried.
            If (Not (Me.GetKitchensJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the same four values from the base class result into the operation's own
                ' event-args type, so subscribers get a type tied to this one operation.
                RaiseEvent GetKitchensJsonCompleted(Me, New GetKitchensJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wire shape as GetKitchensJson, a single strs element inside a wrapper named after
        ''' the method, but with a different SOAPAction. The server therefore tells the two apart by
        ''' the header and wrapper name, not by the argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetKitchensPendingListJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetKitchensPendingListJson(ByVal strs As String) As System.Data.DataSet
            ' The string passed to Invoke doubles as the wrapper element name. Renaming this
            ' function without changing the string, or the reverse, breaks the lookup at run time
            ' rather than at compile time.
            Dim results() As Object = Me.Invoke("GetKitchensPendingListJson", New Object() {strs})
            ' The cast fails with InvalidCastException only if the deserialized object is not a
            ' DataSet. A nil reply becomes Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload with no userState, for callers that start at most one pending-list
        ''' request at a time.
        ''' </summary>
        Public Overloads Sub GetKitchensPendingListJsonAsync(ByVal strs As String)
            Me.GetKitchensPendingListJsonAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetKitchensPendingListJsonAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate field is per operation, so the kitchen list and the pending list never
            ' share a completion handler even though their requests look alike.
            If (Me.GetKitchensPendingListJsonOperationCompleted Is Nothing) Then
                Me.GetKitchensPendingListJsonOperationCompleted = AddressOf Me.OnGetKitchensPendingListJsonOperationCompleted
            End If
            ' The request goes on the base class's asynchronous path; any exception from the
            ' exchange is reported through Error in the event args rather than thrown here.
            Me.InvokeAsync("GetKitchensPendingListJson", New Object() {strs}, Me.GetKitchensPendingListJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetKitchensPendingListJsonOperationCompleted(ByVal arg As Object)
            ' Skips the work when no one listens, as the other completion handlers do.
            If (Not (Me.GetKitchensPendingListJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is True only when the caller cancelled with the userState it passed
                ' when starting this request.
                RaiseEvent GetKitchensPendingListJsonCompleted(Me, New GetKitchensPendingListJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a String rather than a DataSet, so the reply is whatever text the server writes;
        ''' this code gives it no format and does not check it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SetKitchensJson_StatusOfPending", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetKitchensJson_StatusOfPending(ByVal strs As String) As String
            ' Blocks like the other synchronous calls. Faults raised on the server arrive as
            ' SoapException, not as the returned string.
            Dim results() As Object = Me.Invoke("SetKitchensJson_StatusOfPending", New Object() {strs})
            ' A nil string element becomes Nothing, and an empty element becomes an empty string,
            ' so callers that compare the reply should handle both.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SetKitchensJson_StatusOfPendingAsync(ByVal strs As String)
            ' Forwards with Nothing as userState; starting this twice leaves two requests in
            ' flight that the handler cannot tell apart.
            Me.SetKitchensJson_StatusOfPendingAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub SetKitchensJson_StatusOfPendingAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.SetKitchensJson_StatusOfPendingOperationCompleted Is Nothing) Then
                Me.SetKitchensJson_StatusOfPendingOperationCompleted = AddressOf Me.OnSetKitchensJson_StatusOfPendingOperationCompleted
            End If
            ' The array order must follow the parameter list of SetKitchensJson_StatusOfPending,
            ' which here is the single strs value.
            Me.InvokeAsync("SetKitchensJson_StatusOfPending", New Object() {strs}, Me.SetKitchensJson_StatusOfPendingOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetKitchensJson_StatusOfPendingOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the returned status text is lost once the call completes.
            If (Not (Me.SetKitchensJson_StatusOfPendingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetKitchensJson_StatusOfPendingCompleted(Me, New SetKitchensJson_StatusOfPendingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation shares the single-string request and string reply shape of
        ''' SetKitchensJson_StatusOfPending, but goes out under its own SOAPAction and wrapper name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/UnSetKitchensFromKitchenDisplay", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UnSetKitchensFromKitchenDisplay(ByVal strs As String) As String
            ' The same blocking path: the request is built from the metadata of the function named
            ' by this string.
            Dim results() As Object = Me.Invoke("UnSetKitchensFromKitchenDisplay", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UnSetKitchensFromKitchenDisplayAsync(ByVal strs As String)
            ' Forwards with Nothing as userState.
            Me.UnSetKitchensFromKitchenDisplayAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub UnSetKitchensFromKitchenDisplayAsync(ByVal strs As String, ByVal userState As Object)
            ' The completion delegate is created lazily, once per client instance, and then kept
            ' in its own field.
            If (Me.UnSetKitchensFromKitchenDisplayOperationCompleted Is Nothing) Then
                Me.UnSetKitchensFromKitchenDisplayOperationCompleted = AddressOf Me.OnUnSetKitchensFromKitchenDisplayOperationCompleted
            End If
            Me.InvokeAsync("UnSetKitchensFromKitchenDisplay", New Object() {strs}, Me.UnSetKitchensFromKitchenDisplayOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called when the request finishes, fails or is cancelled. All three cases end in the same
        ''' event, and the caller tells them apart by Error and Cancelled.
        ''' </summary>
        Private Sub OnUnSetKitchensFromKitchenDisplayOperationCompleted(ByVal arg As Object)
            If (Not (Me.UnSetKitchensFromKitchenDisplayCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UnSetKitchensFromKitchenDisplayCompleted(Me, New UnSetKitchensFromKitchenDisplayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the single-string operations, this one sends seven separate string elements, each
        ''' named after its parameter, inside the GetItemsSize wrapper.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetItemsSize", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsSize(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal code As String) As System.Data.DataSet
            ' The array order, serIp, serDb, serUs, serPsw, loginId, branch, code, must match the
            ' parameter list above. Passing code where branch is expected would send each value
            ' under the other's name.
            Dim results() As Object = Me.Invoke("GetItemsSize", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, code})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetItemsSizeAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal code As String)
            ' All seven values pass through unchanged, with Nothing as userState.
            Me.GetItemsSizeAsync(serIp, serDb, serUs, serPsw, loginId, branch, code, Nothing)
        End Sub
        
        Public Overloads Sub GetItemsSizeAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal code As String, ByVal userState As Object)
            If (Me.GetItemsSizeOperationCompleted Is Nothing) Then
                Me.GetItemsSizeOperationCompleted = AddressOf Me.OnGetItemsSizeOperationCompleted
            End If
            ' The array built here must match the one in GetItemsSize element for element, because
            ' both are serialized against the same method metadata.
            Me.InvokeAsync("GetItemsSize", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, code}, Me.GetItemsSizeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemsSizeOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItemsSizeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap the raw Results array from the base class.
                RaiseEvent GetItemsSizeCompleted(Me, New GetItemsSizeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes its input as one string, unlike GetItemsSize, which takes seven separate fields,
        ''' yet returns the same DataSet type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetItemsSizeJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemsSizeJson(ByVal strs As String) As System.Data.DataSet
            ' One string goes out as the only child of the GetItemsSizeJson wrapper.
            Dim results() As Object = Me.Invoke("GetItemsSizeJson", New Object() {strs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetItemsSizeJsonAsync(ByVal strs As String)
            Me.GetItemsSizeJsonAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetItemsSizeJsonAsync(ByVal strs As String, ByVal userState As Object)
            ' The lazy delegate setup runs only on this operation's first async call and is
            ' skipped after that.
            If (Me.GetItemsSizeJsonOperationCompleted Is Nothing) Then
                Me.GetItemsSizeJsonOperationCompleted = AddressOf Me.OnGetItemsSizeJsonOperationCompleted
            End If
            Me.InvokeAsync("GetItemsSizeJson", New Object() {strs}, Me.GetItemsSizeJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemsSizeJsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItemsSizeJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemsSizeJsonCompleted(Me, New GetItemsSizeJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter is named myjson, so its request element is also named myjson. Renaming the
        ''' parameter changes the XML the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/SetItemSizeBarcode_json", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetItemSizeBarcode_json(ByVal myjson As String) As String
            ' Sends the single myjson value and blocks for the string reply.
            Dim results() As Object = Me.Invoke("SetItemSizeBarcode_json", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SetItemSizeBarcode_jsonAsync(ByVal myjson As String)
            ' Forwards with Nothing as userState.
            Me.SetItemSizeBarcode_jsonAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub SetItemSizeBarcode_jsonAsync(ByVal myjson As String, ByVal userState As Object)
            If (Me.SetItemSizeBarcode_jsonOperationCompleted Is Nothing) Then
                Me.SetItemSizeBarcode_jsonOperationCompleted = AddressOf Me.OnSetItemSizeBarcode_jsonOperationCompleted
            End If
            ' The request goes out asynchronously with the same single-element array that the
            ' blocking call uses.
            Me.InvokeAsync("SetItemSizeBarcode_json", New Object() {myjson}, Me.SetItemSizeBarcode_jsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetItemSizeBarcode_jsonOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached; the server's reply text is then discarded.
            If (Not (Me.SetItemSizeBarcode_jsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetItemSizeBarcode_jsonCompleted(Me, New SetItemSizeBarcode_jsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends only the four values serIp, serDb, serUs and serPsw, with no loginId or branch,
        ''' and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetParchaDetail", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetParchaDetail(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As System.Data.DataSet
            ' Four-element array in parameter order.
            Dim results() As Object = Me.Invoke("GetParchaDetail", New Object() {serIp, serDb, serUs, serPsw})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetParchaDetailAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            ' Forwards the four values with Nothing as userState.
            Me.GetParchaDetailAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub
        
        Public Overloads Sub GetParchaDetailAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            If (Me.GetParchaDetailOperationCompleted Is Nothing) Then
                Me.GetParchaDetailOperationCompleted = AddressOf Me.OnGetParchaDetailOperationCompleted
            End If
            ' The same four values in the same order as the blocking call.
            Me.InvokeAsync("GetParchaDetail", New Object() {serIp, serDb, serUs, serPsw}, Me.GetParchaDetailOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetParchaDetailOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetParchaDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the raw reply array, whose first element is the DataSet that the
                ' blocking version returns.
                RaiseEvent GetParchaDetailCompleted(Me, New GetParchaDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Eight string elements. dtype comes before code in both the wrapper and the array, which
        ''' differs from GetItemsSize, where code follows branch directly.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetItemProfile", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemProfile(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal dtype As String, ByVal code As String) As System.Data.DataSet
            ' For example, GetItemProfile with branch "B1", dtype "T" and code "C1" places them at
            ' array positions 5, 6 and 7, and each is written under its own parameter name.
            Dim results() As Object = Me.Invoke("GetItemProfile", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, dtype, code})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetItemProfileAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal dtype As String, ByVal code As String)
            ' Passes all eight values through in order, with Nothing as userState.
            Me.GetItemProfileAsync(serIp, serDb, serUs, serPsw, loginId, branch, dtype, code, Nothing)
        End Sub
        
        Public Overloads Sub GetItemProfileAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal dtype As String, ByVal code As String, ByVal userState As Object)
            If (Me.GetItemProfileOperationCompleted Is Nothing) Then
                Me.GetItemProfileOperationCompleted = AddressOf Me.OnGetItemProfileOperationCompleted
            End If
            ' Eight elements that must stay in step with the GetItemProfile signature.
            Me.InvokeAsync("GetItemProfile", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, dtype, code}, Me.GetItemProfileOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemProfileOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItemProfileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemProfileCompleted(Me, New GetItemProfileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike GetItemProfile, this variant takes one string and returns a String rather than a
        ''' DataSet, so callers must read the reply text themselves.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetItemProfileJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemProfileJson(ByVal myjson As String) As String
            ' One element, named myjson on the wire.
            Dim results() As Object = Me.Invoke("GetItemProfileJson", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetItemProfileJsonAsync(ByVal myjson As String)
            Me.GetItemProfileJsonAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub GetItemProfileJsonAsync(ByVal myjson As String, ByVal userState As Object)
            ' The delegate is filled on first use and shared by later GetItemProfileJson calls on
            ' this instance.
            If (Me.GetItemProfileJsonOperationCompleted Is Nothing) Then
                Me.GetItemProfileJsonOperationCompleted = AddressOf Me.OnGetItemProfileJsonOperationCompleted
            End If
            Me.InvokeAsync("GetItemProfileJson", New Object() {myjson}, Me.GetItemProfileJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetItemProfileJsonOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the reply text is lost.
            If (Not (Me.GetItemProfileJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetItemProfileJsonCompleted(Me, New GetItemProfileJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One myjson string in, and a String reply out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetLedgerProfile", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLedgerProfile(ByVal myjson As String) As String
            ' Blocks until the reply arrives. The Timeout and Url set on this client instance
            ' apply here as they do to every other operation.
            Dim results() As Object = Me.Invoke("GetLedgerProfile", New Object() {myjson})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetLedgerProfileAsync(ByVal myjson As String)
            Me.GetLedgerProfileAsync(myjson, Nothing)
        End Sub
        
        Public Overloads Sub GetLedgerProfileAsync(ByVal myjson As String, ByVal userState As Object)
            ' The delegate field is set once and reused.
            If (Me.GetLedgerProfileOperationCompleted Is Nothing) Then
                Me.GetLedgerProfileOperationCompleted = AddressOf Me.OnGetLedgerProfileOperationCompleted
            End If
            Me.InvokeAsync("GetLedgerProfile", New Object() {myjson}, Me.GetLedgerProfileOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLedgerProfileOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, nothing is raised and the reply is discarded.
            If (Not (Me.GetLedgerProfileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLedgerProfileCompleted(Me, New GetLedgerProfileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The strs value goes in a single element, and the reply is returned as text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetProductsByToken", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProductsByToken(ByVal strs As String) As String
            ' Blocking call, with the same failure surfaces as the other synchronous methods.
            Dim results() As Object = Me.Invoke("GetProductsByToken", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetProductsByTokenAsync(ByVal strs As String)
            ' Forwards with Nothing as userState.
            Me.GetProductsByTokenAsync(strs, Nothing)
        End Sub
        
        Public Overloads Sub GetProductsByTokenAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetProductsByTokenOperationCompleted Is Nothing) Then
                Me.GetProductsByTokenOperationCompleted = AddressOf Me.OnGetProductsByTokenOperationCompleted
            End If
            ' Asynchronous start with the same single-element array as the blocking call.
            Me.InvokeAsync("GetProductsByToken", New Object() {strs}, Me.GetProductsByTokenOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProductsByTokenOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetProductsByTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProductsByTokenCompleted(Me, New GetProductsByTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same four parameters as GetParchaDetail. The two differ only by SOAPAction and wrapper
        ''' name, so the server picks which one answers.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetParchaDetailNew", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetParchaDetailNew(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As System.Data.DataSet
            ' The method name here selects GetParchaDetailNew's own metadata, even though its
            ' parameter list matches GetParchaDetail.
            Dim results() As Object = Me.Invoke("GetParchaDetailNew", New Object() {serIp, serDb, serUs, serPsw})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetParchaDetailNewAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
            ' Forwards the four values with Nothing as userState.
            Me.GetParchaDetailNewAsync(serIp, serDb, serUs, serPsw, Nothing)
        End Sub
        
        Public Overloads Sub GetParchaDetailNewAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
            If (Me.GetParchaDetailNewOperationCompleted Is Nothing) Then
                Me.GetParchaDetailNewOperationCompleted = AddressOf Me.OnGetParchaDetailNewOperationCompleted
            End If
            ' Four-element array in parameter order.
            Me.InvokeAsync("GetParchaDetailNew", New Object() {serIp, serDb, serUs, serPsw}, Me.GetParchaDetailNewOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetParchaDetailNewOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetParchaDetailNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when a handler is attached.
                RaiseEvent GetParchaDetailNewCompleted(Me, New GetParchaDetailNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes one value named mystrs, not strs or myjson, and that name becomes its element name
        ''' in the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetParchaDetailJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetParchaDetailJson(ByVal mystrs As String) As System.Data.DataSet
            ' Blocks for the reply and returns its first result as a DataSet.
            Dim results() As Object = Me.Invoke("GetParchaDetailJson", New Object() {mystrs})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetParchaDetailJsonAsync(ByVal mystrs As String)
            ' Forwards with Nothing as userState.
            Me.GetParchaDetailJsonAsync(mystrs, Nothing)
        End Sub
        
        Public Overloads Sub GetParchaDetailJsonAsync(ByVal mystrs As String, ByVal userState As Object)
            If (Me.GetParchaDetailJsonOperationCompleted Is Nothing) Then
                Me.GetParchaDetailJsonOperationCompleted = AddressOf Me.OnGetParchaDetailJsonOperationCompleted
            End If
            ' Asynchronous start; the element order follows the single mystrs parameter.
            Me.InvokeAsync("GetParchaDetailJson", New Object() {mystrs}, Me.GetParchaDetailJsonOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetParchaDetailJsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetParchaDetailJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetParchaDetailJsonCompleted(Me, New GetParchaDetailJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the four values shared by the report calls, then datestr as a fifth element;
        ''' datestr is sent as a string, and this code does not check or format it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetRDreport", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRDreport(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String) As System.Data.DataSet
            ' Five-element array. datestr must stay last to match the parameter list.
            Dim results() As Object = Me.Invoke("GetRDreport", New Object() {serIp, serDb, serUs, serPsw, datestr})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetRDreportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String)
            ' Forwards all five values with Nothing as userState.
            Me.GetRDreportAsync(serIp, serDb, serUs, serPsw, datestr, Nothing)
        End Sub
        
        Public Overloads Sub GetRDreportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String, ByVal userState As Object)
            If (Me.GetRDreportOperationCompleted Is Nothing) Then
                Me.GetRDreportOperationCompleted = AddressOf Me.OnGetRDreportOperationCompleted
            End If
            ' Same five values and order as the blocking call.
            Me.InvokeAsync("GetRDreport", New Object() {serIp, serDb, serUs, serPsw, datestr}, Me.GetRDreportOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRDreportOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the report DataSet is discarded.
            If (Not (Me.GetRDreportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRDreportCompleted(Me, New GetRDreportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same five-parameter shape as GetRDreport, told apart on the server only by SOAPAction
        ''' and wrapper name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetDiscountReport", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDiscountReport(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String) As System.Data.DataSet
            ' Blocks until the report arrives. A nil reply becomes Nothing after the cast.
            Dim results() As Object = Me.Invoke("GetDiscountReport", New Object() {serIp, serDb, serUs, serPsw, datestr})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetDiscountReportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal datestr As String)
            ' Forwards the same five values in order with Nothing as userState, so the Completed
            ' event carries no caller token.
            Me.GetDiscountReportAsync(serIp, serDb, serUs, serPsw, datestr, Nothing)
        End Sub
        
    End Class
    
End Namespace
