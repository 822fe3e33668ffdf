' Wraps a set of remote SOAP web-service operations so callers can run each one either
' synchronously or in the background. Each operation follows one pattern. A synchronous function
' passes its arguments to the inherited Invoke and casts the first returned value to a String or a
' DataSet. An Async overload without a user state forwards Nothing to a fuller overload, which
' creates a completion delegate once, stores it in a per-operation field and calls InvokeAsync. A
' private handler then converts the library's completion arguments into the operation's own event
' arguments and raises its Completed event.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts GetWavesOrdersforDelivery_Details without blocking the caller and returns at
        ''' once; the outcome arrives only through the GetWavesOrdersforDelivery_DetailsCompleted
        ''' event. userState is handed back unchanged in that event, so a caller with several calls
        ''' in flight can tell them apart. It is also the value the inherited CancelAsync takes to
        ''' cancel this call.
        ''' </summary>
        Public Overloads Sub GetWavesOrdersforDelivery_DetailsAsync(ByVal strs As String, ByVal userState As Object)
            ' The delegate is built only on the first call and stored, so every later call reuses
            ' the same instance instead of allocating a new one.
            If (Me.GetWavesOrdersforDelivery_DetailsOperationCompleted Is Nothing) Then
                Me.GetWavesOrdersforDelivery_DetailsOperationCompleted = AddressOf Me.OnGetWavesOrdersforDelivery_DetailsOperationCompleted
            End If
            ' The operation name must match a method of this class that carries the SOAP method
            ' attribute, because the request shape is read from that method's metadata. The
            ' one-element array must follow that method's parameter order.
            Me.InvokeAsync("GetWavesOrdersforDelivery_Details", New Object() {strs}, Me.GetWavesOrdersforDelivery_DetailsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync runs this callback through the synchronization context captured when the
        ''' call started, so in a UI application subscribers run on the thread that began the call.
        ''' When no handler is attached, nothing is built or raised.
        ''' </summary>
        Private Sub OnGetWavesOrdersforDelivery_DetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWavesOrdersforDelivery_DetailsCompletedEvent) Is Nothing) Then
                ' InvokeAsync always passes an InvokeCompletedEventArgs here; any other object
                ' would make this cast throw InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are copied across unchanged, so subscribers must
                ' check Error and Cancelled before trusting the values in Results.
                RaiseEvent GetWavesOrdersforDelivery_DetailsCompleted(Me, New GetWavesOrdersforDelivery_DetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action string becomes the SOAPAction header. With Literal use and Wrapped style, the
        ''' request body is a single element named after the operation in the request namespace, and
        ''' myJson becomes its child element. The response is unwrapped the same way in the response
        ''' namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-host.example/v1/GetGstCalculation", RequestNamespace:="https://api.erp-host.example/v1/", ResponseNamespace:="https://api.erp-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGstCalculation(ByVal myJson As String) As String
            ' Invoke blocks the calling thread until a reply arrives or the inherited Timeout
            ' expires. A fault returned by the service surfaces as a SoapException, and a
            ' transport failure as a WebException; neither is caught here.
            Dim results() As Object = Me.Invoke("GetGstCalculation", New Object() {myJson})
            ' results(0) holds the deserialized return value. If it is Nothing, CType passes
            ' Nothing through instead of throwing, so callers should handle a Nothing string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as the user state keeps this overload usable when the caller does not
        ''' need to tell concurrent GetGstCalculation calls apart.
        ''' </summary>
        Public Overloads Sub GetGstCalculationAsync(ByVal myJson As String)
            Me.GetGstCalculationAsync(myJson, Nothing)
        End Sub
        
        ''' <summary>
        ''' The JSON text travels as an ordinary string element, which the XML serializer escapes.
        ''' Nothing on the client checks that it is valid JSON.
        ''' </summary>
        Public Overloads Sub GetGstCalculationAsync(ByVal myJson As String, ByVal userState As Object)
            If (Me.GetGstCalculationOperationCompleted Is Nothing) Then
                Me.GetGstCalculationOperationCompleted = AddressOf Me.OnGetGstCalculationOperationCompleted
            End If
            ' The string name and the array's single element must stay aligned with the
            ' GetGstCalculation function above, since InvokeAsync serializes the array by position
            ' against that function's parameters.
            Me.InvokeAsync("GetGstCalculation", New Object() {myJson}, Me.GetGstCalculationOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler raises GetGstCalculationCompleted only when a handler is attached, and it
        ''' forwards the library's result array without reading it.
        ''' </summary>
        Private Sub OnGetGstCalculationOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGstCalculationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetGstCalculationCompleted(Me, New GetGstCalculationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' With the Wrapped parameter style, each of the fourteen parameter names becomes an XML
        ''' element name on the wire, so renaming a parameter changes what the service receives even
        ''' though callers still compile.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-host.example/v1/UpdateMainFile_Challan", RequestNamespace:="https://api.erp-host.example/v1/", ResponseNamespace:="https://api.erp-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateMainFile_Challan(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal Remark As String, ByVal itemsDetail As String) As String
            ' Values are serialized by position against the parameter list. For example, swapping
            ' custName and custMobile in this array would send the mobile value inside the
            ' custName element, with no error raised on the client.
            Dim results() As Object = Me.Invoke("UpdateMainFile_Challan", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, Remark, itemsDetail})
            ' The service's reply is returned as a plain string; this method does not interpret
            ' its content. A Nothing reply passes through as Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload forwards all fourteen values in the same order and adds a Nothing user
        ''' state.
        ''' </summary>
        Public Overloads Sub UpdateMainFile_ChallanAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal Remark As String, ByVal itemsDetail As String)
            Me.UpdateMainFile_ChallanAsync(serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, Remark, itemsDetail, Nothing)
        End Sub
        
        ''' <summary>
        ''' The user state is appended as the final argument and does not go into the request
        ''' payload. Only the fourteen values in the array are serialized.
        ''' </summary>
        Public Overloads Sub UpdateMainFile_ChallanAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal branch As String, ByVal custId As String, ByVal eDate As String, ByVal orderNo As String, ByVal custName As String, ByVal custMobile As String, ByVal custAdd As String, ByVal Remark As String, ByVal itemsDetail As String, ByVal userState As Object)
            If (Me.UpdateMainFile_ChallanOperationCompleted Is Nothing) Then
                Me.UpdateMainFile_ChallanOperationCompleted = AddressOf Me.OnUpdateMainFile_ChallanOperationCompleted
            End If
            ' The array here must stay identical in order to the one in UpdateMainFile_Challan. If
            ' the two drift apart, the synchronous and background paths send different requests
            ' for the same arguments.
            Me.InvokeAsync("UpdateMainFile_Challan", New Object() {serIp, serDb, serUs, serPsw, loginId, branch, custId, eDate, orderNo, custName, custMobile, custAdd, Remark, itemsDetail}, Me.UpdateMainFile_ChallanOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler raises UpdateMainFile_ChallanCompleted only when a handler is attached. The
        ''' cast relies on InvokeAsync always supplying InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OnUpdateMainFile_ChallanOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateMainFile_ChallanCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateMainFile_ChallanCompleted(Me, New UpdateMainFile_ChallanCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation sends its whole payload as one string instead of fourteen separate
        ''' elements, so fields are added or reordered inside the JSON text rather than in this
        ''' signature.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-host.example/v1/UpdateMainFile_ChallanJson", RequestNamespace:="https://api.erp-host.example/v1/", ResponseNamespace:="https://api.erp-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateMainFile_ChallanJson(ByVal myJson As String) As String
            ' The call blocks until the service replies. Faults propagate to the caller as
            ' exceptions.
            Dim results() As Object = Me.Invoke("UpdateMainFile_ChallanJson", New Object() {myJson})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state to the full overload below.
        ''' </summary>
        Public Overloads Sub UpdateMainFile_ChallanJsonAsync(ByVal myJson As String)
            Me.UpdateMainFile_ChallanJsonAsync(myJson, Nothing)
        End Sub
        
        ''' <summary>
        ''' Reuses one stored completion delegate across calls. Results are delivered only through
        ''' UpdateMainFile_ChallanJsonCompleted.
        ''' </summary>
        Public Overloads Sub UpdateMainFile_ChallanJsonAsync(ByVal myJson As String, ByVal userState As Object)
            If (Me.UpdateMainFile_ChallanJsonOperationCompleted Is Nothing) Then
                Me.UpdateMainFile_ChallanJsonOperationCompleted = AddressOf Me.OnUpdateMainFile_ChallanJsonOperationCompleted
            End If
            Me.InvokeAsync("UpdateMainFile_ChallanJson", New Object() {myJson}, Me.UpdateMainFile_ChallanJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler skips building event arguments when no handler is attached, so a background
        ''' call with no subscriber ends without any notification.
        ''' </summary>
        Private Sub OnUpdateMainFile_ChallanJsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateMainFile_ChallanJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateMainFile_ChallanJsonCompleted(Me, New UpdateMainFile_ChallanJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return type is a DataSet, so the serializer rebuilds tables from the schema and rows
        ''' carried in the response. The tables and columns depend entirely on what the service
        ''' sends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-host.example/v1/PrintInventoryVoucher", RequestNamespace:="https://api.erp-host.example/v1/", ResponseNamespace:="https://api.erp-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PrintInventoryVoucher(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal Branch As String, ByVal dtype As String, ByVal voucher As String) As Global.System.Data.DataSet
            ' The eight values must stay in the same order as the parameters above, because
            ' serialization is positional against this method's signature.
            Dim results() As Object = Me.Invoke("PrintInventoryVoucher", New Object() {serIp, serDb, serUs, serPsw, loginId, Branch, dtype, voucher})
            ' A Nothing result stays Nothing after the cast, so callers should check for Nothing
            ' before reading Tables.
            Return CType(results(0),Global.System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards all eight values unchanged and adds a Nothing user state.
        ''' </summary>
        Public Overloads Sub PrintInventoryVoucherAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal Branch As String, ByVal dtype As String, ByVal voucher As String)
            Me.PrintInventoryVoucherAsync(serIp, serDb, serUs, serPsw, loginId, Branch, dtype, voucher, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the voucher request in the background. The DataSet reaches the caller only
        ''' through the completed event's results.
        ''' </summary>
        Public Overloads Sub PrintInventoryVoucherAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginId As String, ByVal Branch As String, ByVal dtype As String, ByVal voucher As String, ByVal userState As Object)
            If (Me.PrintInventoryVoucherOperationCompleted Is Nothing) Then
                Me.PrintInventoryVoucherOperationCompleted = AddressOf Me.OnPrintInventoryVoucherOperationCompleted
            End If
            ' The operation name and argument order here must match PrintInventoryVoucher exactly,
            ' or the background call sends a different request from the synchronous one.
            Me.InvokeAsync("PrintInventoryVoucher", New Object() {serIp, serDb, serUs, serPsw, loginId, Branch, dtype, voucher}, Me.PrintInventoryVoucherOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises PrintInventoryVoucherCompleted with the rebuilt results, error, cancel flag and
        ''' user state when a handler is attached.
        ''' </summary>
        Private Sub OnPrintInventoryVoucherOperationCompleted(ByVal arg As Object)
            If (Not (Me.PrintInventoryVoucherCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PrintInventoryVoucherCompleted(Me, New PrintInventoryVoucherCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes a single string in place of the eight separate parameters of
        ''' PrintInventoryVoucher but returns the same DataSet type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-host.example/v1/PrintInventoryVoucherJson", RequestNamespace:="https://api.erp-host.example/v1/", ResponseNamespace:="https://api.erp-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PrintInventoryVoucherJson(ByVal strs As String) As Global.System.Data.DataSet
            ' The strs text is sent as one element named after the parameter, so renaming the
            ' parameter changes the element name the service sees.
            Dim results() As Object = Me.Invoke("PrintInventoryVoucherJson", New Object() {strs})
            Return CType(results(0),Global.System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub PrintInventoryVoucherJsonAsync(ByVal strs As String)
            Me.PrintInventoryVoucherJsonAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the completion delegate once and reuses it for every later
        ''' PrintInventoryVoucherJson call on this instance.
        ''' </summary>
        Public Overloads Sub PrintInventoryVoucherJsonAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.PrintInventoryVoucherJsonOperationCompleted Is Nothing) Then
                Me.PrintInventoryVoucherJsonOperationCompleted = AddressOf Me.OnPrintInventoryVoucherJsonOperationCompleted
            End If
            Me.InvokeAsync("PrintInventoryVoucherJson", New Object() {strs}, Me.PrintInventoryVoucherJsonOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The handler forwards everything the library supplies; it does not check Error itself.
        ''' </summary>
        Private Sub OnPrintInventoryVoucherJsonOperationCompleted(ByVal arg As Object)
            If (Not (Me.PrintInventoryVoucherJsonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PrintInventoryVoucherJsonCompleted(Me, New PrintInventoryVoucherJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes one string in and returns a DataSet rebuilt from the response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-host.example/v1/PrintSingleLedger", RequestNamespace:="https://api.erp-host.example/v1/", ResponseNamespace:="https://api.erp-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PrintSingleLedger(ByVal strs As String) As Global.System.Data.DataSet
            ' The call blocks until the service answers or the inherited Timeout expires.
            Dim results() As Object = Me.Invoke("PrintSingleLedger", New Object() {strs})
            Return CType(results(0),Global.System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state, so overlapping calls started through this overload
        ''' cannot be told apart in the completed event.
        ''' </summary>
        Public Overloads Sub PrintSingleLedgerAsync(ByVal strs As String)
            Me.PrintSingleLedgerAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts PrintSingleLedger in the background and returns at once.
        ''' </summary>
        Public Overloads Sub PrintSingleLedgerAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.PrintSingleLedgerOperationCompleted Is Nothing) Then
                Me.PrintSingleLedgerOperationCompleted = AddressOf Me.OnPrintSingleLedgerOperationCompleted
            End If
            Me.InvokeAsync("PrintSingleLedger", New Object() {strs}, Me.PrintSingleLedgerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises PrintSingleLedgerCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnPrintSingleLedgerOperationCompleted(ByVal arg As Object)
            If (Not (Me.PrintSingleLedgerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PrintSingleLedgerCompleted(Me, New PrintSingleLedgerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like PrintSingleLedger, this operation maps one string parameter to a returned DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-host.example/v1/PrintOutStanding", RequestNamespace:="https://api.erp-host.example/v1/", ResponseNamespace:="https://api.erp-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PrintOutStanding(ByVal strs As String) As Global.System.Data.DataSet
            ' The operation name string must match this function's name, because Invoke looks up
            ' the SOAP metadata by that name.
            Dim results() As Object = Me.Invoke("PrintOutStanding", New Object() {strs})
            Return CType(results(0),Global.System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub PrintOutStandingAsync(ByVal strs As String)
            Me.PrintOutStandingAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts PrintOutStanding in the background and returns at once. The DataSet arrives
        ''' through PrintOutStandingCompleted.
        ''' </summary>
        Public Overloads Sub PrintOutStandingAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.PrintOutStandingOperationCompleted Is Nothing) Then
                Me.PrintOutStandingOperationCompleted = AddressOf Me.OnPrintOutStandingOperationCompleted
            End If
            Me.InvokeAsync("PrintOutStanding", New Object() {strs}, Me.PrintOutStandingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The handler passes the library's results through unchanged to the operation's own event
        ''' arguments.
        ''' </summary>
        Private Sub OnPrintOutStandingOperationCompleted(ByVal arg As Object)
            If (Not (Me.PrintOutStandingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PrintOutStandingCompleted(Me, New PrintOutStandingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation returns a string reply instead of a DataSet. This method only passes the
        ''' reply on and does not inspect it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-host.example/v1/Update_LedgerBalanceMethod", RequestNamespace:="https://api.erp-host.example/v1/", ResponseNamespace:="https://api.erp-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Update_LedgerBalanceMethod(ByVal strs As String) As String
            ' The call blocks until the service answers. Faults surface as SoapException.
            Dim results() As Object = Me.Invoke("Update_LedgerBalanceMethod", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub Update_LedgerBalanceMethodAsync(ByVal strs As String)
            Me.Update_LedgerBalanceMethodAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate field is filled on the first call and kept for the life of the instance.
        ''' </summary>
        Public Overloads Sub Update_LedgerBalanceMethodAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.Update_LedgerBalanceMethodOperationCompleted Is Nothing) Then
                Me.Update_LedgerBalanceMethodOperationCompleted = AddressOf Me.OnUpdate_LedgerBalanceMethodOperationCompleted
            End If
            Me.InvokeAsync("Update_LedgerBalanceMethod", New Object() {strs}, Me.Update_LedgerBalanceMethodOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises Update_LedgerBalanceMethodCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnUpdate_LedgerBalanceMethodOperationCompleted(ByVal arg As Object)
            If (Not (Me.Update_LedgerBalanceMethodCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Update_LedgerBalanceMethodCompleted(Me, New Update_LedgerBalanceMethodCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation has the same one-string-in, string-out shape as
        ''' Update_LedgerBalanceMethod but targets its own action and element names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-host.example/v1/Update_AcGroupsBalanceMethod", RequestNamespace:="https://api.erp-host.example/v1/", ResponseNamespace:="https://api.erp-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Update_AcGroupsBalanceMethod(ByVal strs As String) As String
            ' The operation name string must match this function's name, because Invoke uses it to
            ' find the request's metadata.
            Dim results() As Object = Me.Invoke("Update_AcGroupsBalanceMethod", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub Update_AcGroupsBalanceMethodAsync(ByVal strs As String)
            Me.Update_AcGroupsBalanceMethodAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts Update_AcGroupsBalanceMethod in the background. The reply arrives through
        ''' Update_AcGroupsBalanceMethodCompleted.
        ''' </summary>
        Public Overloads Sub Update_AcGroupsBalanceMethodAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.Update_AcGroupsBalanceMethodOperationCompleted Is Nothing) Then
                Me.Update_AcGroupsBalanceMethodOperationCompleted = AddressOf Me.OnUpdate_AcGroupsBalanceMethodOperationCompleted
            End If
            Me.InvokeAsync("Update_AcGroupsBalanceMethod", New Object() {strs}, Me.Update_AcGroupsBalanceMethodOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The handler builds the operation's own event arguments from the library's results.
        ''' </summary>
        Private Sub OnUpdate_AcGroupsBalanceMethodOperationCompleted(ByVal arg As Object)
            If (Not (Me.Update_AcGroupsBalanceMethodCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Update_AcGroupsBalanceMethodCompleted(Me, New Update_AcGroupsBalanceMethodCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation sends one string and returns the service's string reply unchanged. A
        ''' Nothing reply comes back as Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-host.example/v1/GetAddOnn_VariFication", RequestNamespace:="https://api.erp-host.example/v1/", ResponseNamespace:="https://api.erp-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAddOnn_VariFication(ByVal strs As String) As String
            ' The call blocks the calling thread until the reply arrives or the inherited Timeout
            ' expires.
            Dim results() As Object = Me.Invoke("GetAddOnn_VariFication", New Object() {strs})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub GetAddOnn_VariFicationAsync(ByVal strs As String)
            Me.GetAddOnn_VariFicationAsync(strs, Nothing)
        End Sub
        
        ''' <summary>
        ''' Reuses the stored completion delegate and starts GetAddOnn_VariFication in the
        ''' background.
        ''' </summary>
        Public Overloads Sub GetAddOnn_VariFicationAsync(ByVal strs As String, ByVal userState As Object)
            If (Me.GetAddOnn_VariFicationOperationCompleted Is Nothing) Then
                Me.GetAddOnn_VariFicationOperationCompleted = AddressOf Me.OnGetAddOnn_VariFicationOperationCompleted
            End If
            Me.InvokeAsync("GetAddOnn_VariFication", New Object() {strs}, Me.GetAddOnn_VariFicationOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetAddOnn_VariFicationCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnGetAddOnn_VariFicationOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAddOnn_VariFicationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAddOnn_VariFicationCompleted(Me, New GetAddOnn_VariFicationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both parameters become child elements named info1 and info2 inside the wrapper element,
        ''' and the reply is a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-host.example/v1/Get_ServerDetails", RequestNamespace:="https://api.erp-host.example/v1/", ResponseNamespace:="https://api.erp-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_ServerDetails(ByVal info1 As String, ByVal info2 As String) As Global.System.Data.DataSet
            ' The array order must match info1 and then info2. Swapping them sends each value
            ' under the other's element name.
            Dim results() As Object = Me.Invoke("Get_ServerDetails", New Object() {info1, info2})
            Return CType(results(0),Global.System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards both values with a Nothing user state.
        ''' </summary>
        Public Overloads Sub Get_ServerDetailsAsync(ByVal info1 As String, ByVal info2 As String)
            Me.Get_ServerDetailsAsync(info1, info2, Nothing)
        End Sub
        
        ''' <summary>
        ''' The two-value array here must keep the same order as in Get_ServerDetails.
        ''' </summary>
        Public Overloads Sub Get_ServerDetailsAsync(ByVal info1 As String, ByVal info2 As String, ByVal userState As Object)
            If (Me.Get_ServerDetailsOperationCompleted Is Nothing) Then
                Me.Get_ServerDetailsOperationCompleted = AddressOf Me.OnGet_ServerDetailsOperationCompleted
            End If
            Me.InvokeAsync("Get_ServerDetails", New Object() {info1, info2}, Me.Get_ServerDetailsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises Get_ServerDetailsCompleted with the rebuilt DataSet results when a handler is
        ''' attached.
        ''' </summary>
        Private Sub OnGet_ServerDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_ServerDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_ServerDetailsCompleted(Me, New Get_ServerDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation sends one string and returns a DataSet whose tables come entirely from
        ''' the service's response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-host.example/v1/Get_EwayBillDetails", RequestNamespace:="https://api.erp-host.example/v1/", ResponseNamespace:="https://api.erp-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_EwayBillDetails(ByVal info As String) As Global.System.Data.DataSet
            ' The call blocks until the service answers. Faults surface as SoapException.
            Dim results() As Object = Me.Invoke("Get_EwayBillDetails", New Object() {info})
            Return CType(results(0),Global.System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub Get_EwayBillDetailsAsync(ByVal info As String)
            Me.Get_EwayBillDetailsAsync(info, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts Get_EwayBillDetails in the background using the stored completion delegate.
        ''' </summary>
        Public Overloads Sub Get_EwayBillDetailsAsync(ByVal info As String, ByVal userState As Object)
            If (Me.Get_EwayBillDetailsOperationCompleted Is Nothing) Then
                Me.Get_EwayBillDetailsOperationCompleted = AddressOf Me.OnGet_EwayBillDetailsOperationCompleted
            End If
            Me.InvokeAsync("Get_EwayBillDetails", New Object() {info}, Me.Get_EwayBillDetailsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises Get_EwayBillDetailsCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnGet_EwayBillDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_EwayBillDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_EwayBillDetailsCompleted(Me, New Get_EwayBillDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation follows the same one-string-in, DataSet-out pattern under its own action
        ''' and element names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-host.example/v1/Get_GSTRLoginDetails", RequestNamespace:="https://api.erp-host.example/v1/", ResponseNamespace:="https://api.erp-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_GSTRLoginDetails(ByVal info As String) As Global.System.Data.DataSet
            ' The operation name string must match this function's name, because Invoke uses it to
            ' find the request's metadata.
            Dim results() As Object = Me.Invoke("Get_GSTRLoginDetails", New Object() {info})
            Return CType(results(0),Global.System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub Get_GSTRLoginDetailsAsync(ByVal info As String)
            Me.Get_GSTRLoginDetailsAsync(info, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts Get_GSTRLoginDetails in the background and returns at once.
        ''' </summary>
        Public Overloads Sub Get_GSTRLoginDetailsAsync(ByVal info As String, ByVal userState As Object)
            If (Me.Get_GSTRLoginDetailsOperationCompleted Is Nothing) Then
                Me.Get_GSTRLoginDetailsOperationCompleted = AddressOf Me.OnGet_GSTRLoginDetailsOperationCompleted
            End If
            Me.InvokeAsync("Get_GSTRLoginDetails", New Object() {info}, Me.Get_GSTRLoginDetailsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises Get_GSTRLoginDetailsCompleted with the library's results, error, cancel flag and
        ''' user state.
        ''' </summary>
        Private Sub OnGet_GSTRLoginDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_GSTRLoginDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_GSTRLoginDetailsCompleted(Me, New Get_GSTRLoginDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation sends one string and returns a DataSet. Callers should check for Nothing
        ''' before reading its tables.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-host.example/v1/Get_EInvoiceLoginDetails", RequestNamespace:="https://api.erp-host.example/v1/", ResponseNamespace:="https://api.erp-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_EInvoiceLoginDetails(ByVal info As String) As Global.System.Data.DataSet
            ' The call blocks the calling thread until the reply arrives or the inherited Timeout
            ' expires.
            Dim results() As Object = Me.Invoke("Get_EInvoiceLoginDetails", New Object() {info})
            Return CType(results(0),Global.System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub Get_EInvoiceLoginDetailsAsync(ByVal info As String)
            Me.Get_EInvoiceLoginDetailsAsync(info, Nothing)
        End Sub
        
        ''' <summary>
        ''' Reuses the stored delegate and starts Get_EInvoiceLoginDetails in the background.
        ''' </summary>
        Public Overloads Sub Get_EInvoiceLoginDetailsAsync(ByVal info As String, ByVal userState As Object)
            If (Me.Get_EInvoiceLoginDetailsOperationCompleted Is Nothing) Then
                Me.Get_EInvoiceLoginDetailsOperationCompleted = AddressOf Me.OnGet_EInvoiceLoginDetailsOperationCompleted
            End If
            Me.InvokeAsync("Get_EInvoiceLoginDetails", New Object() {info}, Me.Get_EInvoiceLoginDetailsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises Get_EInvoiceLoginDetailsCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnGet_EInvoiceLoginDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_EInvoiceLoginDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_EInvoiceLoginDetailsCompleted(Me, New Get_EInvoiceLoginDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation returns the service's reply as a plain string, not a DataSet, so any
        ''' structure in that text is left to the caller to read.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.erp-host.example/v1/Get_SearchGSTIN", RequestNamespace:="https://api.erp-host.example/v1/", ResponseNamespace:="https://api.erp-host.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_SearchGSTIN(ByVal info As String) As String
            ' The call blocks until the service answers. Faults and transport errors propagate to
            ' the caller.
            Dim results() As Object = Me.Invoke("Get_SearchGSTIN", New Object() {info})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub Get_SearchGSTINAsync(ByVal info As String)
            Me.Get_SearchGSTINAsync(info, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts Get_SearchGSTIN in the background; the string reply arrives only through
        ''' Get_SearchGSTINCompleted.
        ''' </summary>
        Public Overloads Sub Get_SearchGSTINAsync(ByVal info As String, ByVal userState As Object)
            If (Me.Get_SearchGSTINOperationCompleted Is Nothing) Then
                Me.Get_SearchGSTINOperationCompleted = AddressOf Me.OnGet_SearchGSTINOperationCompleted
            End If
            Me.InvokeAsync("Get_SearchGSTIN", New Object() {info}, Me.Get_SearchGSTINOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This is the last completion handler in the class. Like the others, it raises its event
        ''' only when a handler is attached and forwards the library's results unchanged.
        ''' </summary>
        Private Sub OnGet_SearchGSTINOperationCompleted(ByVal arg As Object)
            If (Not (Me.Get_SearchGSTINCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_SearchGSTINCompleted(Me, New Get_SearchGSTINCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
    End Class
    
End Namespace
