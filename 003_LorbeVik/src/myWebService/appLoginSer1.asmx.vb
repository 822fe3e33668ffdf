' Wraps a remote SOAP service so the rest of the program can call its operations as ordinary
' methods. Each operation comes in three public forms. A blocking function sends the arguments and
' casts element 0 of the reply. A short Async overload forwards with a Nothing userState. A long
' Async overload binds a per-operation callback once and starts the request in the background.
' When a background request ends, the matching private On...OperationCompleted handler unpacks the
' base class's completion arguments and raises that operation's Completed event, if anyone has
' subscribed. Most operations lead with the same four strings serIp, serDb, serUs and serPsw,
' passed through unchanged on every call, while the rest take a single String or an Integer
' instead.
Imports System.Web.Services
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService

Partial Public Class appLoginSer1
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetSalesPurchaseByMe", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetSalesPurchaseByMe(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String) As System.Data.DataSet
        ' Invoke finds this method's SOAP metadata by the name given and writes the array into a
        ' wrapped, literal request element in the service namespace. It then posts the request
        ' with the attribute's action and blocks until the reply arrives. The array is matched to
        ' the declared parameters by position, so with five Strings a swapped pair still compiles
        ' but sends each value under the other's element name. Faults and transport errors are
        ' thrown from here rather than turned into a Nothing result.
        Dim results() As Object = Me.Invoke("GetSalesPurchaseByMe", New Object() {serIp, serDb, serUs, serPsw, typ})
        ' The reply array holds the return value at index 0, followed by any ByRef values. None
        ' are declared here, so it has exactly one element. CType only narrows that element to
        ' DataSet. An empty result comes back as Nothing, which callers should test before reading
        ' tables.
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetSalesPurchaseByMeAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String)
        ' With Nothing as userState, the completion carries no token of its own. When several
        ' calls of this operation are pending, their events cannot be told apart, so use the
        ' longer overload to tag each call.
        Me.GetSalesPurchaseByMeAsync(serIp, serDb, serUs, serPsw, typ, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetSalesPurchaseByMeAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal userState As Object)
        ' The callback field starts as Nothing and is filled on the first asynchronous call, then
        ' reused. Every completion of this operation is therefore routed through the same private
        ' handler.
        If (Me.GetSalesPurchaseByMeOperationCompleted Is Nothing) Then
            Me.GetSalesPurchaseByMeOperationCompleted = AddressOf Me.OnGetSalesPurchaseByMeOperationCompleted
        End If
        ' Returns at once without waiting for the reply. InvokeAsync captures the caller's
        ' synchronization context, so in a UI program the callback, and with it the Completed
        ' event, runs back on the thread that started the call. userState is carried untouched to
        ' the event arguments and can also be passed to CancelAsync to stop just this call.
        Me.InvokeAsync("GetSalesPurchaseByMe", New Object() {serIp, serDb, serUs, serPsw, typ}, Me.GetSalesPurchaseByMeOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Called by the base class once the background request has finished, whether it succeeded,
    ''' failed or was cancelled.
    ''' </summary>
    Private Sub OnGetSalesPurchaseByMeOperationCompleted(ByVal arg As Object)
        ' GetSalesPurchaseByMeCompletedEvent is the delegate field Visual Basic keeps behind the
        ' event. When nothing is subscribed, the outcome, including any Error, is dropped without
        ' notice.
        If (Not (Me.GetSalesPurchaseByMeCompletedEvent) Is Nothing) Then
            ' The base class hands this callback an InvokeCompletedEventArgs typed as Object; the
            ' cast gives typed access to Results, Error, Cancelled and UserState.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Unlike the blocking function, this passes on the whole Results array rather than
            ' element 0. Handlers should check Error and Cancelled before trusting any result.
            RaiseEvent GetSalesPurchaseByMeCompleted(Me, New GetSalesPurchaseByMeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetInventoryVoucherByMe", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetInventoryVoucherByMe(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String) As System.Data.DataSet
        ' Same call shape as GetSalesPurchaseByMe, but the fifth element is sent as voucher
        ' instead of typ. Calling the wrong one of the two compiles cleanly, and only the server
        ' can notice.
        Dim results() As Object = Me.Invoke("GetInventoryVoucherByMe", New Object() {serIp, serDb, serUs, serPsw, voucher})
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetInventoryVoucherByMeAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String)
        Me.GetInventoryVoucherByMeAsync(serIp, serDb, serUs, serPsw, voucher, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetInventoryVoucherByMeAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal voucher As String, ByVal userState As Object)
        If (Me.GetInventoryVoucherByMeOperationCompleted Is Nothing) Then
            Me.GetInventoryVoucherByMeOperationCompleted = AddressOf Me.OnGetInventoryVoucherByMeOperationCompleted
        End If
        ' This argument array is built separately from the one in the blocking function. If a
        ' parameter is added or reordered, both arrays and both Async overloads have to change in
        ' step.
        Me.InvokeAsync("GetInventoryVoucherByMe", New Object() {serIp, serDb, serUs, serPsw, voucher}, Me.GetInventoryVoucherByMeOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetInventoryVoucherByMeOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetInventoryVoucherByMeCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The constructor receives the same four values that every other handler here passes;
            ' only the event and the argument type differ per operation.
            RaiseEvent GetInventoryVoucherByMeCompleted(Me, New GetInventoryVoucherByMeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetSalesPurchase_OnlyLedger", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetSalesPurchase_OnlyLedger(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal custId As String) As System.Data.DataSet
        ' For example, GetSalesPurchase_OnlyLedger("a","b","c","d","S","42") builds
        ' {"a","b","c","d","S","42"}. The sixth element is written as the custId child and "S" as
        ' typ, both as text, so custId stays a String even when it holds a number.
        Dim results() As Object = Me.Invoke("GetSalesPurchase_OnlyLedger", New Object() {serIp, serDb, serUs, serPsw, typ, custId})
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetSalesPurchase_OnlyLedgerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal custId As String)
        ' Adds Nothing as the seventh argument, selecting the overload that takes userState.
        Me.GetSalesPurchase_OnlyLedgerAsync(serIp, serDb, serUs, serPsw, typ, custId, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetSalesPurchase_OnlyLedgerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal typ As String, ByVal custId As String, ByVal userState As Object)
        If (Me.GetSalesPurchase_OnlyLedgerOperationCompleted Is Nothing) Then
            Me.GetSalesPurchase_OnlyLedgerOperationCompleted = AddressOf Me.OnGetSalesPurchase_OnlyLedgerOperationCompleted
        End If
        ' The operation name string must be identical in the blocking and asynchronous paths,
        ' since both look up the same SOAP metadata by it.
        Me.InvokeAsync("GetSalesPurchase_OnlyLedger", New Object() {serIp, serDb, serUs, serPsw, typ, custId}, Me.GetSalesPurchase_OnlyLedgerOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetSalesPurchase_OnlyLedgerOperationCompleted(ByVal arg As Object)
        ' The subscriber check happens only now, at completion. A handler attached after the
        ' request started but before it finished still receives this result.
        If (Not (Me.GetSalesPurchase_OnlyLedgerCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetSalesPurchase_OnlyLedgerCompleted(Me, New GetSalesPurchase_OnlyLedgerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetReceipts_OnlyLedger", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetReceipts_OnlyLedger(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal custId As String) As System.Data.DataSet
        ' dFrom and dTo are Strings with no parsing or checking on this side, so their date format
        ' is whatever the caller produces. Swapping them compiles and reaches the server swapped.
        Dim results() As Object = Me.Invoke("GetReceipts_OnlyLedger", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo, custId})
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetReceipts_OnlyLedgerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal custId As String)
        Me.GetReceipts_OnlyLedgerAsync(serIp, serDb, serUs, serPsw, dFrom, dTo, custId, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetReceipts_OnlyLedgerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal custId As String, ByVal userState As Object)
        If (Me.GetReceipts_OnlyLedgerOperationCompleted Is Nothing) Then
            Me.GetReceipts_OnlyLedgerOperationCompleted = AddressOf Me.OnGetReceipts_OnlyLedgerOperationCompleted
        End If
        Me.InvokeAsync("GetReceipts_OnlyLedger", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo, custId}, Me.GetReceipts_OnlyLedgerOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetReceipts_OnlyLedgerOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetReceipts_OnlyLedgerCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetReceipts_OnlyLedgerCompleted(Me, New GetReceipts_OnlyLedgerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetPDC_OnlyLedger", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetPDC_OnlyLedger(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal custId As String) As System.Data.DataSet
        ' The signature matches GetReceipts_OnlyLedger exactly; only the name string and the SOAP
        ' action differ. The string must name this very method, because Invoke finds the metadata
        ' by it. Renaming the function without the string makes every call fail.
        Dim results() As Object = Me.Invoke("GetPDC_OnlyLedger", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo, custId})
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetPDC_OnlyLedgerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal custId As String)
        Me.GetPDC_OnlyLedgerAsync(serIp, serDb, serUs, serPsw, dFrom, dTo, custId, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetPDC_OnlyLedgerAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal dFrom As String, ByVal dTo As String, ByVal custId As String, ByVal userState As Object)
        If (Me.GetPDC_OnlyLedgerOperationCompleted Is Nothing) Then
            Me.GetPDC_OnlyLedgerOperationCompleted = AddressOf Me.OnGetPDC_OnlyLedgerOperationCompleted
        End If
        ' InvokeAsync does not throw for server faults here. A failed or cancelled request still
        ' reaches OnGetPDC_OnlyLedgerOperationCompleted and is reported through Error or
        ' Cancelled.
        Me.InvokeAsync("GetPDC_OnlyLedger", New Object() {serIp, serDb, serUs, serPsw, dFrom, dTo, custId}, Me.GetPDC_OnlyLedgerOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetPDC_OnlyLedgerOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetPDC_OnlyLedgerCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetPDC_OnlyLedgerCompleted(Me, New GetPDC_OnlyLedgerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetModifyAuthenticationBySuperWiser", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetModifyAuthenticationBySuperWiser(ByVal myjson As String) As String
        ' The whole request travels in the single myjson string. It is written as the text of an
        ' XML element, so the serializer escapes characters such as < and &. The caller must not
        ' escape them again.
        Dim results() As Object = Me.Invoke("GetModifyAuthenticationBySuperWiser", New Object() {myjson})
        ' The reply is a String returned unchanged; turning it into structured data is up to the
        ' caller.
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetModifyAuthenticationBySuperWiserAsync(ByVal myjson As String)
        Me.GetModifyAuthenticationBySuperWiserAsync(myjson, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetModifyAuthenticationBySuperWiserAsync(ByVal myjson As String, ByVal userState As Object)
        If (Me.GetModifyAuthenticationBySuperWiserOperationCompleted Is Nothing) Then
            Me.GetModifyAuthenticationBySuperWiserOperationCompleted = AddressOf Me.OnGetModifyAuthenticationBySuperWiserOperationCompleted
        End If
        Me.InvokeAsync("GetModifyAuthenticationBySuperWiser", New Object() {myjson}, Me.GetModifyAuthenticationBySuperWiserOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetModifyAuthenticationBySuperWiserOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetModifyAuthenticationBySuperWiserCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetModifyAuthenticationBySuperWiserCompleted(Me, New GetModifyAuthenticationBySuperWiserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetOnlineCustomers", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetOnlineCustomers(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As System.Data.DataSet
        ' Only the four leading strings are sent. DesignGraphs and GetCustomers_Array build the
        ' same array shape and differ from this call solely in operation name and return type.
        Dim results() As Object = Me.Invoke("GetOnlineCustomers", New Object() {serIp, serDb, serUs, serPsw})
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetOnlineCustomersAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
        Me.GetOnlineCustomersAsync(serIp, serDb, serUs, serPsw, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetOnlineCustomersAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
        If (Me.GetOnlineCustomersOperationCompleted Is Nothing) Then
            Me.GetOnlineCustomersOperationCompleted = AddressOf Me.OnGetOnlineCustomersOperationCompleted
        End If
        Me.InvokeAsync("GetOnlineCustomers", New Object() {serIp, serDb, serUs, serPsw}, Me.GetOnlineCustomersOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetOnlineCustomersOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetOnlineCustomersCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetOnlineCustomersCompleted(Me, New GetOnlineCustomersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/DesignGraphs", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function DesignGraphs(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As System.Data.DataSet
        Dim results() As Object = Me.Invoke("DesignGraphs", New Object() {serIp, serDb, serUs, serPsw})
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    '''<remarks/>
    Public Overloads Sub DesignGraphsAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
        Me.DesignGraphsAsync(serIp, serDb, serUs, serPsw, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub DesignGraphsAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
        If (Me.DesignGraphsOperationCompleted Is Nothing) Then
            Me.DesignGraphsOperationCompleted = AddressOf Me.OnDesignGraphsOperationCompleted
        End If
        ' A second DesignGraphsAsync issued before the first finishes runs concurrently. Each one
        ' reports separately through DesignGraphsCompleted, identified only by its userState.
        Me.InvokeAsync("DesignGraphs", New Object() {serIp, serDb, serUs, serPsw}, Me.DesignGraphsOperationCompleted, userState)
    End Sub
    
    Private Sub OnDesignGraphsOperationCompleted(ByVal arg As Object)
        If (Not (Me.DesignGraphsCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent DesignGraphsCompleted(Me, New DesignGraphsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/getVersion", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function getVersion(ByVal id As Integer) As String
        ' id is an Integer, placed into the Object array and written as an XML int. This is the
        ' only operation whose argument is not a String.
        Dim results() As Object = Me.Invoke("getVersion", New Object() {id})
        ' The version text is returned as received, with no parsing or comparison here.
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub getVersionAsync(ByVal id As Integer)
        Me.getVersionAsync(id, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub getVersionAsync(ByVal id As Integer, ByVal userState As Object)
        If (Me.getVersionOperationCompleted Is Nothing) Then
            Me.getVersionOperationCompleted = AddressOf Me.OngetVersionOperationCompleted
        End If
        Me.InvokeAsync("getVersion", New Object() {id}, Me.getVersionOperationCompleted, userState)
    End Sub
    
    Private Sub OngetVersionOperationCompleted(ByVal arg As Object)
        If (Not (Me.getVersionCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getVersionCompleted(Me, New getVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetCustomers_Array", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetCustomers_Array(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String) As Object()
        Dim results() As Object = Me.Invoke("GetCustomers_Array", New Object() {serIp, serDb, serUs, serPsw})
        ' The reply is cast to Object() rather than a DataSet. Each element's runtime type is
        ' whatever the XML serializer produced for it, so callers should test an element's type
        ' before casting it.
        Return CType(results(0),Object())
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetCustomers_ArrayAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String)
        Me.GetCustomers_ArrayAsync(serIp, serDb, serUs, serPsw, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetCustomers_ArrayAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal userState As Object)
        If (Me.GetCustomers_ArrayOperationCompleted Is Nothing) Then
            Me.GetCustomers_ArrayOperationCompleted = AddressOf Me.OnGetCustomers_ArrayOperationCompleted
        End If
        Me.InvokeAsync("GetCustomers_Array", New Object() {serIp, serDb, serUs, serPsw}, Me.GetCustomers_ArrayOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetCustomers_ArrayOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetCustomers_ArrayCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetCustomers_ArrayCompleted(Me, New GetCustomers_ArrayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/mySupport", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function mySupport(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String, ByVal typefrom As String, ByVal idfrom As String, ByVal tomob As String, ByVal totype As String, ByVal toid As String, ByVal msgtext As String, ByVal msgimage As String, ByVal msgdt As String) As String
        ' Fifteen Strings go in a fixed order: the four leading ones, then loginid, branch,
        ' mobfrom, typefrom, idfrom, tomob, totype, toid, msgtext, msgimage and msgdt. Because all
        ' are Strings, any misordering compiles. msgimage travels inline as text, so a large value
        ' makes the whole request large.
        Dim results() As Object = Me.Invoke("mySupport", New Object() {serIp, serDb, serUs, serPsw, loginid, branch, mobfrom, typefrom, idfrom, tomob, totype, toid, msgtext, msgimage, msgdt})
        ' The String reply is returned as-is, with no check of its content.
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub mySupportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String, ByVal typefrom As String, ByVal idfrom As String, ByVal tomob As String, ByVal totype As String, ByVal toid As String, ByVal msgtext As String, ByVal msgimage As String, ByVal msgdt As String)
        ' This parameter list is repeated in the forwarding call, both Async declarations, the
        ' blocking declaration and two arrays. A new parameter must be added to all of them.
        Me.mySupportAsync(serIp, serDb, serUs, serPsw, loginid, branch, mobfrom, typefrom, idfrom, tomob, totype, toid, msgtext, msgimage, msgdt, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub mySupportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String, ByVal typefrom As String, ByVal idfrom As String, ByVal tomob As String, ByVal totype As String, ByVal toid As String, ByVal msgtext As String, ByVal msgimage As String, ByVal msgdt As String, ByVal userState As Object)
        If (Me.mySupportOperationCompleted Is Nothing) Then
            Me.mySupportOperationCompleted = AddressOf Me.OnmySupportOperationCompleted
        End If
        ' The array must list the fifteen values in the same order as the blocking call above; the
        ' two lists are independent copies.
        Me.InvokeAsync("mySupport", New Object() {serIp, serDb, serUs, serPsw, loginid, branch, mobfrom, typefrom, idfrom, tomob, totype, toid, msgtext, msgimage, msgdt}, Me.mySupportOperationCompleted, userState)
    End Sub
    
    Private Sub OnmySupportOperationCompleted(ByVal arg As Object)
        If (Not (Me.mySupportCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent mySupportCompleted(Me, New mySupportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/MySupportJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function MySupportJson(ByVal strs As String) As String
        ' Takes the whole request as one string strs and returns a String. It is the
        ' single-argument counterpart of mySupport, and escaping of XML characters is done by the
        ' serializer.
        Dim results() As Object = Me.Invoke("MySupportJson", New Object() {strs})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub MySupportJsonAsync(ByVal strs As String)
        Me.MySupportJsonAsync(strs, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub MySupportJsonAsync(ByVal strs As String, ByVal userState As Object)
        If (Me.MySupportJsonOperationCompleted Is Nothing) Then
            Me.MySupportJsonOperationCompleted = AddressOf Me.OnMySupportJsonOperationCompleted
        End If
        Me.InvokeAsync("MySupportJson", New Object() {strs}, Me.MySupportJsonOperationCompleted, userState)
    End Sub
    
    Private Sub OnMySupportJsonOperationCompleted(ByVal arg As Object)
        If (Not (Me.MySupportJsonCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent MySupportJsonCompleted(Me, New MySupportJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetMySupport", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetMySupport(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String, ByVal mobto As String) As System.Data.DataSet
        ' Eight elements. Here mobto follows mobfrom, where mySupport sends typefrom next, so
        ' argument lists must not be copied between the two methods.
        Dim results() As Object = Me.Invoke("GetMySupport", New Object() {serIp, serDb, serUs, serPsw, loginid, branch, mobfrom, mobto})
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetMySupportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String, ByVal mobto As String)
        Me.GetMySupportAsync(serIp, serDb, serUs, serPsw, loginid, branch, mobfrom, mobto, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetMySupportAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String, ByVal mobto As String, ByVal userState As Object)
        If (Me.GetMySupportOperationCompleted Is Nothing) Then
            Me.GetMySupportOperationCompleted = AddressOf Me.OnGetMySupportOperationCompleted
        End If
        Me.InvokeAsync("GetMySupport", New Object() {serIp, serDb, serUs, serPsw, loginid, branch, mobfrom, mobto}, Me.GetMySupportOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetMySupportOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetMySupportCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetMySupportCompleted(Me, New GetMySupportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetMySupportJson", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetMySupportJson(ByVal strs As String) As System.Data.DataSet
        ' Sends a single strs value like MySupportJson, but the reply is cast to a DataSet instead
        ' of a String.
        Dim results() As Object = Me.Invoke("GetMySupportJson", New Object() {strs})
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetMySupportJsonAsync(ByVal strs As String)
        Me.GetMySupportJsonAsync(strs, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetMySupportJsonAsync(ByVal strs As String, ByVal userState As Object)
        If (Me.GetMySupportJsonOperationCompleted Is Nothing) Then
            Me.GetMySupportJsonOperationCompleted = AddressOf Me.OnGetMySupportJsonOperationCompleted
        End If
        Me.InvokeAsync("GetMySupportJson", New Object() {strs}, Me.GetMySupportJsonOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetMySupportJsonOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetMySupportJsonCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetMySupportJsonCompleted(Me, New GetMySupportJsonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://welsavel.com/GetMySupportList", RequestNamespace:="https://welsavel.com/", ResponseNamespace:="https://welsavel.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetMySupportList(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String) As System.Data.DataSet
        ' Seven elements: the same as GetMySupport without the trailing mobto.
        Dim results() As Object = Me.Invoke("GetMySupportList", New Object() {serIp, serDb, serUs, serPsw, loginid, branch, mobfrom})
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetMySupportListAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String)
        Me.GetMySupportListAsync(serIp, serDb, serUs, serPsw, loginid, branch, mobfrom, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetMySupportListAsync(ByVal serIp As String, ByVal serDb As String, ByVal serUs As String, ByVal serPsw As String, ByVal loginid As String, ByVal branch As String, ByVal mobfrom As String, ByVal userState As Object)
        If (Me.GetMySupportListOperationCompleted Is Nothing) Then
            Me.GetMySupportListOperationCompleted = AddressOf Me.OnGetMySupportListOperationCompleted
        End If
        Me.InvokeAsync("GetMySupportList", New Object() {serIp, serDb, serUs, serPsw, loginid, branch, mobfrom}, Me.GetMySupportListOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetMySupportListOperationCompleted(ByVal arg As Object)
        ' With no subscriber to GetMySupportListCompleted, the reply is discarded even though the
        ' request was fully sent and answered.
        If (Not (Me.GetMySupportListCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The event runs in the synchronization context captured when GetMySupportListAsync
            ' was called. In a UI program, a handler started from the UI thread can therefore
            ' touch controls directly.
            RaiseEvent GetMySupportListCompleted(Me, New GetMySupportListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
End Class

End Namespace
