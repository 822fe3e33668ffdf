' A SOAP client proxy that sends each call as a document/literal, wrapped SOAP request to the
' service's namespace and converts the reply to a String or a DataSet. Each operation has three
' pieces that work together. A blocking method calls Invoke and returns the first result. A pair
' of Async overloads calls InvokeAsync, which uses a completion delegate created once per
' operation. A private completion handler turns the framework's InvokeCompletedEventArgs into the
' operation's own completed event. The proxy keeps no request data between calls; its only
' per-instance state is the cached delegates and the event subscriptions.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Xml.Serialization
Imports System

Namespace appLoginSer
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' The attribute sets the SOAPAction header and the XML namespaces. With Wrapped style, the
        ''' parameters travel as child elements of one element named after the operation, so each
        ''' element name comes from the VB parameter name. Renaming strs would change the request
        ''' the server receives, even though callers would still compile.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpservice.example/v1/SetFavorite_Json", RequestNamespace:="https://api.erpservice.example/v1/", ResponseNamespace:="https://api.erpservice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function SetFavorite_Json(ByVal strs As String) As String
            ' Invoke locates this method's serialization metadata by the name string, so the name
            ' must equal the VB method name exactly. The array must list the arguments in the
            ' declared parameter order. A SOAP fault or a transport failure surfaces here as an
            ' exception thrown on the caller's thread.
            Dim results() As Object = Me.Invoke("SetFavorite_Json", New Object() {strs})
            ' Invoke returns the deserialized return value at index 0. CType leaves an empty reply
            ' as Nothing and throws InvalidCastException if the reply element has a different
            ' type.
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub SetFavorite_JsonAsync(ByVal strs As String)
            ' Passing Nothing as userState marks the call as anonymous, so several of these calls
            ' can be in flight at once without colliding on state.
            Me.SetFavorite_JsonAsync(strs, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub SetFavorite_JsonAsync(ByVal strs As String, ByVal userState As Object)
            ' The completion delegate is created on first use and then reused for every later call
            ' on this proxy instance. All asynchronous calls of this operation therefore share one
            ' callback target.
            If (Me.SetFavorite_JsonOperationCompleted Is Nothing) Then
                Me.SetFavorite_JsonOperationCompleted = AddressOf Me.OnSetFavorite_JsonOperationCompleted
            End If
            ' InvokeAsync returns at once and captures the caller's synchronization context for
            ' the callback. When a non-Nothing userState is still attached to a pending call, the
            ' framework rejects a second call that uses the same state object, so overlapping
            ' calls need distinct state objects.
            Me.InvokeAsync("SetFavorite_Json", New Object() {strs}, Me.SetFavorite_JsonOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' The framework calls this handler on the context captured by InvokeAsync, such as the UI
        ''' thread of a forms client. It receives the outcome as a plain Object.
        ''' </summary>
        Private Sub OnSetFavorite_JsonOperationCompleted(ByVal arg As Object)
            ' SetFavorite_JsonCompletedEvent is the hidden field that VB creates for the
            ' SetFavorite_JsonCompleted event. When it is Nothing, no one has subscribed, and the
            ' reply is dropped silently, including any error it carries.
            If (Not (Me.SetFavorite_JsonCompletedEvent) Is Nothing) Then
                ' The framework always passes an InvokeCompletedEventArgs here. The cast only
                ' recovers that type, so it can read the results array, the error, the cancel flag
                ' and the user state.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four values are forwarded unchanged. A failed call therefore reaches
                ' subscribers through the Error value rather than as a thrown exception, and a
                ' subscriber must check Error and Cancelled before it reads any result.
                RaiseEvent SetFavorite_JsonCompleted(Me, New SetFavorite_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The same wrapped and literal settings apply, but this operation's reply element holds a
        ''' DataSet rather than a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpservice.example/v1/GetFavorite_Json", RequestNamespace:="https://api.erpservice.example/v1/", ResponseNamespace:="https://api.erpservice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function GetFavorite_Json(ByVal strs As String) As System.Data.DataSet
            ' The single strs argument goes out as one text element. Any structure inside it is
            ' opaque to the proxy and is left for the server to parse.
            Dim results() As Object = Me.Invoke("GetFavorite_Json", New Object() {strs})
            ' A DataSet reply carries its own schema together with the data, so the returned
            ' tables and columns are whatever the server sent. Callers should check for Nothing
            ' and for missing tables before they index into the DataSet.
            Return CType(results(0), System.Data.DataSet)
        End Function

        '''<remarks/>
        Public Overloads Sub GetFavorite_JsonAsync(ByVal strs As String)
            ' This overload delegates with a Nothing state, so the completion event will report
            ' UserState as Nothing.
            Me.GetFavorite_JsonAsync(strs, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub GetFavorite_JsonAsync(ByVal strs As String, ByVal userState As Object)
            ' This uses the same create-once caching as the other operations, with a separate
            ' delegate field, so handlers for different operations never cross.
            If (Me.GetFavorite_JsonOperationCompleted Is Nothing) Then
                Me.GetFavorite_JsonOperationCompleted = AddressOf Me.OnGetFavorite_JsonOperationCompleted
            End If
            ' The operation name string passed to InvokeAsync must match GetFavorite_Json. A
            ' different string would pick up another method's metadata or fail to find any.
            Me.InvokeAsync("GetFavorite_Json", New Object() {strs}, Me.GetFavorite_JsonOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' This handler is the only route from a finished GetFavorite_Json request back to
        ''' application code.
        ''' </summary>
        Private Sub OnGetFavorite_JsonOperationCompleted(ByVal arg As Object)
            ' Unsubscribed completions are ignored, so callers must attach to
            ' GetFavorite_JsonCompleted before they start the call, or they may miss a fast reply.
            If (Not (Me.GetFavorite_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array is passed whole, and the event args class is responsible for
                ' reading element 0 as the DataSet.
                RaiseEvent GetFavorite_JsonCompleted(Me, New GetFavorite_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This login operation follows the same wrapped and literal contract. Its one parameter is
        ''' sent as an element named info1.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpservice.example/v1/loginCustomer_Demo", RequestNamespace:="https://api.erpservice.example/v1/", ResponseNamespace:="https://api.erpservice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function loginCustomer_Demo(ByVal info1 As String) As System.Data.DataSet
            ' Example: loginCustomer_Demo("abc") sends a request body whose operation element
            ' contains a single info1 element with the text abc.
            Dim results() As Object = Me.Invoke("loginCustomer_Demo", New Object() {info1})
            ' If the reply is a DataSet, the caller decides success or failure by its contents.
            ' The proxy itself performs no check on the data.
            Return CType(results(0), System.Data.DataSet)
        End Function

        '''<remarks/>
        Public Overloads Sub loginCustomer_DemoAsync(ByVal info1 As String)
            ' Delegates with a Nothing state, so any number of these calls may overlap.
            Me.loginCustomer_DemoAsync(info1, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub loginCustomer_DemoAsync(ByVal info1 As String, ByVal userState As Object)
            ' Same lazy caching: the delegate is allocated once per proxy instance.
            If (Me.loginCustomer_DemoOperationCompleted Is Nothing) Then
                Me.loginCustomer_DemoOperationCompleted = AddressOf Me.OnloginCustomer_DemoOperationCompleted
            End If
            ' The request is queued with the cached callback, so completion is always routed
            ' through OnloginCustomer_DemoOperationCompleted.
            Me.InvokeAsync("loginCustomer_Demo", New Object() {info1}, Me.loginCustomer_DemoOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' This handler runs once for each loginCustomer_DemoAsync call, whether the call
        ''' succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnloginCustomer_DemoOperationCompleted(ByVal arg As Object)
            ' Without subscribers, nothing is raised, and an error from the server goes unnoticed.
            If (Not (Me.loginCustomer_DemoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The user state passed to the Async overload comes back unchanged here, which
                ' lets a caller match replies to requests when several calls overlap.
                RaiseEvent loginCustomer_DemoCompleted(Me, New loginCustomer_DemoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' From here on, the operations take the same first six strings in the same order: serIp,
        ''' serDb, serUs, serPsw, loginId and branch. Each operation sends them as separate elements
        ''' before its own parameters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpservice.example/v1/GetCatrgary", RequestNamespace:="https://api.erpservice.example/v1/", ResponseNamespace:="https://api.erpservice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function GetCatrgary(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String) As System.Data.DataSet
            ' Six values are sent. All are strings, so an absent value goes out as an empty or nil
            ' element, and no numeric or date checking happens on this side.
            Dim results() As Object = Me.Invoke("GetCatrgary", New Object() {serIp, serDb, serUs, serPsw, loginId, branch})
            ' The DataSet is cast directly, and a reply of any other type throws
            ' InvalidCastException on the caller's thread.
            Return CType(results(0), System.Data.DataSet)
        End Function

        '''<remarks/>
        Public Overloads Sub GetCatrgaryAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String)
            ' This overload forwards all six arguments and adds a Nothing state.
            Me.GetCatrgaryAsync(serIp, serDb, serUs, serPsw, loginId, branch, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub GetCatrgaryAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal userState As Object)
            ' A separate cached delegate is kept per operation, so GetCatrgary completions never
            ' fire another operation's event.
            If (Me.GetCatrgaryOperationCompleted Is Nothing) Then
                Me.GetCatrgaryOperationCompleted = AddressOf Me.OnGetCatrgaryOperationCompleted
            End If
            ' The argument array must mirror the parameter order, because the serializer pairs
            ' values with element names by position.
            Me.InvokeAsync("GetCatrgary", New Object() {serIp, serDb, serUs, serPsw, loginId, branch}, Me.GetCatrgaryOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' This handler converts the framework outcome into the GetCatrgaryCompleted event.
        ''' </summary>
        Private Sub OnGetCatrgaryOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCatrgaryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A cancelled call still raises the event, with Cancelled set, so subscribers must
                ' not read results in that case.
                RaiseEvent GetCatrgaryCompleted(Me, New GetCatrgaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This operation extends the common six values with four filters: categ, supcode, ptype
        ''' and deviceid.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpservice.example/v1/GetItems_CatWise", RequestNamespace:="https://api.erpservice.example/v1/", ResponseNamespace:="https://api.erpservice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function GetItems_CatWise(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal categ As String, ByVal supcode As String, ByVal ptype As String, ByVal deviceid As String) As System.Data.DataSet
            ' Ten values are sent. Example: an empty supcode is still sent in position 8, so
            ' leaving out a filter means passing an empty string, not dropping the argument.
            Dim results() As Object = Me.Invoke("GetItems_CatWise", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, categ, supcode, ptype, deviceid})
            ' The DataSet's content depends on the filter values. The proxy passes them through
            ' without inspecting them.
            Return CType(results(0), System.Data.DataSet)
        End Function

        '''<remarks/>
        Public Overloads Sub GetItems_CatWiseAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal categ As String, ByVal supcode As String, ByVal ptype As String, ByVal deviceid As String)
            ' This overload forwards all ten arguments unchanged and adds a Nothing state.
            Me.GetItems_CatWiseAsync(serIp, serDb, serUs, serPsw, loginId, branch, categ, supcode, ptype, deviceid, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub GetItems_CatWiseAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal categ As String, ByVal supcode As String, ByVal ptype As String, ByVal deviceid As String, ByVal userState As Object)
            ' The delegate is cached on first use. Concurrent first calls from several threads
            ' could each assign it, which is harmless because every copy points to the same
            ' handler.
            If (Me.GetItems_CatWiseOperationCompleted Is Nothing) Then
                Me.GetItems_CatWiseOperationCompleted = AddressOf Me.OnGetItems_CatWiseOperationCompleted
            End If
            ' The same ten-value array order as the blocking call keeps the two paths sending
            ' identical requests.
            Me.InvokeAsync("GetItems_CatWise", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, categ, supcode, ptype, deviceid}, Me.GetItems_CatWiseOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' This handler bridges the asynchronous result of GetItems_CatWise back to subscribers.
        ''' </summary>
        Private Sub OnGetItems_CatWiseOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetItems_CatWiseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array is passed through without inspection, so a Nothing DataSet
                ' arrives as Nothing.
                RaiseEvent GetItems_CatWiseCompleted(Me, New GetItems_CatWiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This is the widest operation: seventeen strings, the common six followed by eleven item
        ''' fields. eDate, rate and offer are sent as text, so their format is whatever the caller
        ''' supplies.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpservice.example/v1/AddItemsBySupplier", RequestNamespace:="https://api.erpservice.example/v1/", ResponseNamespace:="https://api.erpservice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function AddItemsBySupplier(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal categId As String, ByVal eDate As String, ByVal itemCode As String, ByVal itemName As String, ByVal sizes As String, ByVal setpcs As String, ByVal rate As String, ByVal offer As String, ByVal Remark As String, ByVal filename As String) As String
            ' The order must run from serIp through filename exactly. Swapping, for example, rate
            ' and offer would store each value in the other's field on the server without any
            ' error here.
            Dim results() As Object = Me.Invoke("AddItemsBySupplier", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, categId, eDate, itemCode, itemName, sizes, setpcs, rate, offer, Remark, filename})
            ' The reply is a single string. Its meaning, such as a status or an identifier, comes
            ' from the server.
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub AddItemsBySupplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal categId As String, ByVal eDate As String, ByVal itemCode As String, ByVal itemName As String, ByVal sizes As String, ByVal setpcs As String, ByVal rate As String, ByVal offer As String, ByVal Remark As String, ByVal filename As String)
            ' This overload forwards all seventeen values and a Nothing state.
            Me.AddItemsBySupplierAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, categId, eDate, itemCode, itemName, sizes, setpcs, rate, offer, Remark, filename, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub AddItemsBySupplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal categId As String, ByVal eDate As String, ByVal itemCode As String, ByVal itemName As String, ByVal sizes As String, ByVal setpcs As String, ByVal rate As String, ByVal offer As String, ByVal Remark As String, ByVal filename As String, ByVal userState As Object)
            ' This uses the same one-time creation of the completion delegate.
            If (Me.AddItemsBySupplierOperationCompleted Is Nothing) Then
                Me.AddItemsBySupplierOperationCompleted = AddressOf Me.OnAddItemsBySupplierOperationCompleted
            End If
            ' The queued request uses the same seventeen-element array layout as the blocking
            ' call.
            Me.InvokeAsync("AddItemsBySupplier", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, categId, eDate, itemCode, itemName, sizes, setpcs, rate, offer, Remark, filename}, Me.AddItemsBySupplierOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' This handler reports the string outcome of AddItemsBySupplier to subscribers.
        ''' </summary>
        Private Sub OnAddItemsBySupplierOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddItemsBySupplierCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are forwarded so that a caller can tell a failed
                ' upload from an empty reply.
                RaiseEvent AddItemsBySupplierCompleted(Me, New AddItemsBySupplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This favorite operation takes the common six plus custId, iCode and task. task is sent
        ''' as free text, so its allowed values are set by the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpservice.example/v1/set_favorite", RequestNamespace:="https://api.erpservice.example/v1/", ResponseNamespace:="https://api.erpservice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function set_favorite(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal iCode As String, ByVal task As String) As String
            ' Nine values are sent in declared order, and the string reply is returned as-is.
            Dim results() As Object = Me.Invoke("set_favorite", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, iCode, task})
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub set_favoriteAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal iCode As String, ByVal task As String)
            ' This overload delegates with a Nothing state.
            Me.set_favoriteAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, iCode, task, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub set_favoriteAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal iCode As String, ByVal task As String, ByVal userState As Object)
            ' The delegate is cached once per proxy instance.
            If (Me.set_favoriteOperationCompleted Is Nothing) Then
                Me.set_favoriteOperationCompleted = AddressOf Me.Onset_favoriteOperationCompleted
            End If
            ' The request is queued with the cached set_favorite callback.
            Me.InvokeAsync("set_favorite", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, iCode, task}, Me.set_favoriteOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' This handler runs on the captured context when set_favorite finishes.
        ''' </summary>
        Private Sub Onset_favoriteOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_favoriteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event receives the unmodified framework outcome.
                RaiseEvent set_favoriteCompleted(Me, New set_favoriteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This operation takes eight values, the common six plus custId and task, and returns a
        ''' DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpservice.example/v1/get_favorite", RequestNamespace:="https://api.erpservice.example/v1/", ResponseNamespace:="https://api.erpservice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function get_favorite(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String) As System.Data.DataSet
            ' There is no iCode here, unlike set_favorite, so the array has eight elements rather
            ' than nine.
            Dim results() As Object = Me.Invoke("get_favorite", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task})
            Return CType(results(0), System.Data.DataSet)
        End Function

        '''<remarks/>
        Public Overloads Sub get_favoriteAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String)
            ' This overload delegates with a Nothing state.
            Me.get_favoriteAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, task, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub get_favoriteAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String, ByVal userState As Object)
            ' The delegate is cached on first use.
            If (Me.get_favoriteOperationCompleted Is Nothing) Then
                Me.get_favoriteOperationCompleted = AddressOf Me.Onget_favoriteOperationCompleted
            End If
            ' The asynchronous request mirrors the eight-value blocking call.
            Me.InvokeAsync("get_favorite", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task}, Me.get_favoriteOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' This handler reports the get_favorite outcome.
        ''' </summary>
        Private Sub Onget_favoriteOperationCompleted(ByVal arg As Object)
            If (Not (Me.get_favoriteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the raw results array inside the completed event args.
                RaiseEvent get_favoriteCompleted(Me, New get_favoriteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This single-string variant sends strs as one element, like SetFavorite_Json, but under
        ''' its own operation name and SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpservice.example/v1/Set_Favorite_Solrilor_Json", RequestNamespace:="https://api.erpservice.example/v1/", ResponseNamespace:="https://api.erpservice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function Set_Favorite_Solrilor_Json(ByVal strs As String) As String
            ' The operation name string must match this method's name for Invoke to find the right
            ' metadata.
            Dim results() As Object = Me.Invoke("Set_Favorite_Solrilor_Json", New Object() {strs})
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub Set_Favorite_Solrilor_JsonAsync(ByVal strs As String)
            ' This overload delegates with a Nothing state.
            Me.Set_Favorite_Solrilor_JsonAsync(strs, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub Set_Favorite_Solrilor_JsonAsync(ByVal strs As String, ByVal userState As Object)
            ' The completion delegate is cached per operation.
            If (Me.Set_Favorite_Solrilor_JsonOperationCompleted Is Nothing) Then
                Me.Set_Favorite_Solrilor_JsonOperationCompleted = AddressOf Me.OnSet_Favorite_Solrilor_JsonOperationCompleted
            End If
            ' The request is queued using the Set_Favorite_Solrilor_Json callback.
            Me.InvokeAsync("Set_Favorite_Solrilor_Json", New Object() {strs}, Me.Set_Favorite_Solrilor_JsonOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' This handler runs when the call completes, fails or is cancelled.
        ''' </summary>
        Private Sub OnSet_Favorite_Solrilor_JsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.Set_Favorite_Solrilor_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The outcome is forwarded unchanged.
                RaiseEvent Set_Favorite_Solrilor_JsonCompleted(Me, New Set_Favorite_Solrilor_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This is the matching read operation for the same single-string variant, and it returns a
        ''' DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpservice.example/v1/Get_Favorite_Solrilor_Json", RequestNamespace:="https://api.erpservice.example/v1/", ResponseNamespace:="https://api.erpservice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function Get_Favorite_Solrilor_Json(ByVal strs As String) As System.Data.DataSet
            ' One element carries strs. The reply's tables depend entirely on the server.
            Dim results() As Object = Me.Invoke("Get_Favorite_Solrilor_Json", New Object() {strs})
            Return CType(results(0), System.Data.DataSet)
        End Function

        '''<remarks/>
        Public Overloads Sub Get_Favorite_Solrilor_JsonAsync(ByVal strs As String)
            ' This overload delegates with a Nothing state.
            Me.Get_Favorite_Solrilor_JsonAsync(strs, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub Get_Favorite_Solrilor_JsonAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate is created once and then reused.
            If (Me.Get_Favorite_Solrilor_JsonOperationCompleted Is Nothing) Then
                Me.Get_Favorite_Solrilor_JsonOperationCompleted = AddressOf Me.OnGet_Favorite_Solrilor_JsonOperationCompleted
            End If
            ' The request is queued with the cached callback.
            Me.InvokeAsync("Get_Favorite_Solrilor_Json", New Object() {strs}, Me.Get_Favorite_Solrilor_JsonOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' This handler reports the Get_Favorite_Solrilor_Json outcome.
        ''' </summary>
        Private Sub OnGet_Favorite_Solrilor_JsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_Favorite_Solrilor_JsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through unchanged.
                RaiseEvent Get_Favorite_Solrilor_JsonCompleted(Me, New Get_Favorite_Solrilor_JsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The cart write takes the common six plus custId, iCode and qty. qty is a string, so
        ''' quantity parsing and validation happen on the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpservice.example/v1/set_cart", RequestNamespace:="https://api.erpservice.example/v1/", ResponseNamespace:="https://api.erpservice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function set_cart(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal iCode As String, ByVal qty As String) As String
            ' Example: qty "3" for iCode "A1" is sent as the ninth and eighth elements
            ' respectively, and the returned string is passed back untouched.
            Dim results() As Object = Me.Invoke("set_cart", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, iCode, qty})
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub set_cartAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal iCode As String, ByVal qty As String)
            ' This overload delegates with a Nothing state.
            Me.set_cartAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, iCode, qty, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub set_cartAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal iCode As String, ByVal qty As String, ByVal userState As Object)
            ' The delegate is cached per proxy instance.
            If (Me.set_cartOperationCompleted Is Nothing) Then
                Me.set_cartOperationCompleted = AddressOf Me.Onset_cartOperationCompleted
            End If
            ' The nine-value array keeps the same order as the blocking call.
            Me.InvokeAsync("set_cart", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, iCode, qty}, Me.set_cartOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' This handler reports the set_cart outcome.
        ''' </summary>
        Private Sub Onset_cartOperationCompleted(ByVal arg As Object)
            If (Not (Me.set_cartCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failure reaches subscribers through Error, not as an exception.
                RaiseEvent set_cartCompleted(Me, New set_cartCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This is the first of four cart reads sharing one eight-value signature. Only the
        ''' operation name and SOAPAction tell them apart.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpservice.example/v1/get_cart", RequestNamespace:="https://api.erpservice.example/v1/", ResponseNamespace:="https://api.erpservice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function get_cart(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String) As System.Data.DataSet
            ' Because the four signatures are identical, a wrong operation name string here would
            ' still compile and would silently call another cart read.
            Dim results() As Object = Me.Invoke("get_cart", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task})
            Return CType(results(0), System.Data.DataSet)
        End Function

        '''<remarks/>
        Public Overloads Sub get_cartAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String)
            ' This overload delegates with a Nothing state.
            Me.get_cartAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, task, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub get_cartAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String, ByVal userState As Object)
            ' The delegate is cached on first use.
            If (Me.get_cartOperationCompleted Is Nothing) Then
                Me.get_cartOperationCompleted = AddressOf Me.Onget_cartOperationCompleted
            End If
            ' The request is queued with the get_cart callback.
            Me.InvokeAsync("get_cart", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task}, Me.get_cartOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' This handler reports the get_cart outcome.
        ''' </summary>
        Private Sub Onget_cartOperationCompleted(ByVal arg As Object)
            If (Not (Me.get_cartCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The outcome is forwarded unchanged.
                RaiseEvent get_cartCompleted(Me, New get_cartCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This read uses the same eight parameters as get_cart, but a distinct operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpservice.example/v1/get_cart_final", RequestNamespace:="https://api.erpservice.example/v1/", ResponseNamespace:="https://api.erpservice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function get_cart_final(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String) As System.Data.DataSet
            ' The name string selects get_cart_final's metadata and SOAPAction.
            Dim results() As Object = Me.Invoke("get_cart_final", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task})
            Return CType(results(0), System.Data.DataSet)
        End Function

        '''<remarks/>
        Public Overloads Sub get_cart_finalAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String)
            ' This overload delegates with a Nothing state.
            Me.get_cart_finalAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, task, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub get_cart_finalAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String, ByVal userState As Object)
            ' A separate delegate field keeps its completions apart from get_cart's.
            If (Me.get_cart_finalOperationCompleted Is Nothing) Then
                Me.get_cart_finalOperationCompleted = AddressOf Me.Onget_cart_finalOperationCompleted
            End If
            ' The request is queued with the get_cart_final callback.
            Me.InvokeAsync("get_cart_final", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task}, Me.get_cart_finalOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' This handler reports the get_cart_final outcome.
        ''' </summary>
        Private Sub Onget_cart_finalOperationCompleted(ByVal arg As Object)
            If (Not (Me.get_cart_finalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The outcome is forwarded unchanged.
                RaiseEvent get_cart_finalCompleted(Me, New get_cart_finalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This supplier-side cart read has the same eight-value signature.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpservice.example/v1/get_cart_supplier", RequestNamespace:="https://api.erpservice.example/v1/", ResponseNamespace:="https://api.erpservice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function get_cart_supplier(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String) As System.Data.DataSet
            ' The operation name must match exactly to reach the supplier variant.
            Dim results() As Object = Me.Invoke("get_cart_supplier", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task})
            Return CType(results(0), System.Data.DataSet)
        End Function

        '''<remarks/>
        Public Overloads Sub get_cart_supplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String)
            ' This overload delegates with a Nothing state.
            Me.get_cart_supplierAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, task, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub get_cart_supplierAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String, ByVal userState As Object)
            ' The delegate is cached per proxy instance.
            If (Me.get_cart_supplierOperationCompleted Is Nothing) Then
                Me.get_cart_supplierOperationCompleted = AddressOf Me.Onget_cart_supplierOperationCompleted
            End If
            ' The request is queued with the get_cart_supplier callback.
            Me.InvokeAsync("get_cart_supplier", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task}, Me.get_cart_supplierOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' This handler reports the get_cart_supplier outcome.
        ''' </summary>
        Private Sub Onget_cart_supplierOperationCompleted(ByVal arg As Object)
            If (Not (Me.get_cart_supplierCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The outcome is forwarded unchanged.
                RaiseEvent get_cart_supplierCompleted(Me, New get_cart_supplierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This is the final supplier cart read, again with the shared eight-value signature.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erpservice.example/v1/get_cart_supplier_final", RequestNamespace:="https://api.erpservice.example/v1/", ResponseNamespace:="https://api.erpservice.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function get_cart_supplier_final(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String) As System.Data.DataSet
            ' The eight values go out in declared order under the get_cart_supplier_final name.
            Dim results() As Object = Me.Invoke("get_cart_supplier_final", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task})
            Return CType(results(0), System.Data.DataSet)
        End Function

        '''<remarks/>
        Public Overloads Sub get_cart_supplier_finalAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String)
            ' This overload delegates with a Nothing state.
            Me.get_cart_supplier_finalAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, task, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub get_cart_supplier_finalAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal task As String, ByVal userState As Object)
            ' The delegate is created once and reused on later calls.
            If (Me.get_cart_supplier_finalOperationCompleted Is Nothing) Then
                Me.get_cart_supplier_finalOperationCompleted = AddressOf Me.Onget_cart_supplier_finalOperationCompleted
            End If
            ' The request is queued with the cached get_cart_supplier_final callback, using the
            ' same array layout as the blocking call.
            Me.InvokeAsync("get_cart_supplier_final", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, task}, Me.get_cart_supplier_finalOperationCompleted, userState)
        End Sub

    End Class

End Namespace
