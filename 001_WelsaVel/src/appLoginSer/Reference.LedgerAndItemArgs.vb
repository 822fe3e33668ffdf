' Carries results of asynchronous SOAP calls back to callers, and provides a SOAP client for three
' intent operations. Each completed-event-args class keeps the object array returned by the web
' service protocol, and hands the error, the cancellation flag and the user state to
' AsyncCompletedEventArgs. Its Result property rethrows any stored failure before casting element
' 0 to a String or a DataSet. The YesIntent client reads its endpoint from application settings
' and sends each operation either synchronously through Invoke or asynchronously through
' InvokeAsync. An async completion is turned into the matching args object and raised as an event,
' and a flag tracks whether default credentials were chosen by the caller or switched on
' automatically for a localhost endpoint.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    ''' <summary>
    ''' Wraps the outcome of the asynchronous GetUserPowers call for its completion event. The
    ''' constructor is Friend, so only code in this assembly can build one, and callers read the
    ''' outcome through Result, Error, Cancelled and UserState.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUserPowersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the values returned by the service call; this class reads only element 0, the
        ''' operation's return value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The base constructor stores exception, cancelled and userState, and those values back
        ''' the inherited Error, Cancelled and UserState properties that handlers inspect before
        ''' touching Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' AsyncCompletedEventArgs throws InvalidOperationException when the call was
                ' cancelled, or TargetInvocationException wrapping Error when the call failed, so
                ' a failed call never yields a misleading value here.
                Me.RaiseExceptionIfNecessary
                ' If results is Nothing this throws NullReferenceException, and if element 0 holds
                ' something other than a String the cast throws InvalidCastException; a Nothing
                ' element simply returns Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUpiPaymentResponceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The same four-part hand-off as the other args classes: the results array is kept here
        ''' and the rest goes to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Result can be read any number of times; each read repeats the failure check and
                ' returns the same first element as a String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetRegisterUpiIntentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Kept private so that handlers can reach the returned value only through Result, which
        ''' enforces the error and cancellation check.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result inside a handler without first checking Error or Cancelled
                ' therefore means the handler must be prepared to catch the exception raised here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetLtypeAppUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend visibility keeps construction inside this assembly, where the completion callback
        ''' supplies the service's result array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A string result is returned as the service sent it; no trimming or parsing
                ' happens at this layer.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLedgerStaticsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 of this array is the string the service returned for the GetLedgerStatics
        ''' call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' When Cancelled is True this throws even if results was filled, because the
                ' cancellation check runs before any array access.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateLedgersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The arguments map one to one onto the base class and the private field, with no
        ''' validation of their contents.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A cancelled or failed call can leave results as Nothing, so the guard on the
                ' previous line is what keeps this indexing from being reached in that case.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLedgersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Unlike the string-returning classes above, element 0 here is expected to hold a DataSet
        ''' built from the service response.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast returns the DataSet object held in the array; if the array holds a
                ' different type, InvalidCastException is thrown instead of a partial result.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCustomersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Receives the results array exactly as produced by the protocol layer for GetCustomers.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' A caller that gets Nothing here received a response with no data set, which
                ' differs from a failure: failures throw on the line above.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSupplierCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same single-slot layout as the other DataSet-returning args classes: index 0 holds the
        ''' supplier data set.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Tables and rows are whatever the service serialized; this class applies no
                ' schema checks.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetEmployeeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Error, Cancelled and UserState are not copied here; the base class owns them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The DataSet cast succeeds for a derived DataSet type as well, because CType
                ' permits widening to the base class.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetOtherLedgersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built once per completed GetOtherLedgers call and handed to every subscriber of that
        ''' call's event.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Like every Result getter in this file, access order matters: the failure check
                ' must come before the cast.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCustomersBalanceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The userState argument is the object the caller passed when starting the call, letting a
        ''' handler match overlapping requests.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the balance data set unchanged after confirming the call neither failed
                ' nor was cancelled.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPartyLedger_MonthlyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This type returns a String rather than a DataSet, so element 0 carries a text payload
        ''' from the service.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Casting Nothing to String is allowed, so an empty response surfaces as Nothing
                ' rather than as an exception.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTransactionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Stores the raw transaction results for later typed access through Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' An InvalidCastException here means the response type and the declared DataSet
                ' type disagree.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetOutStandingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Cancelled and exception are independent inputs; the base check treats cancellation first
        ''' when both are set.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Gives the handler the outstanding-entries data set only after the check on the
                ' line above passes.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPartyLedger_OfItemCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The string-result shape applies here as well: one object slot, read as text.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' If the array is empty rather than Nothing, indexing element 0 throws
                ' IndexOutOfRangeException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddItemCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Holds whatever text the service returned for an AddItem request.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The returned string is passed through unchanged, so any status or code format it
                ' carries is decided by the service.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetItemsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Stores the item query results; index 0 is expected to hold a DataSet.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Callers reading this after a cancelled call get an exception, not an empty
                ' DataSet.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetItemsJsonCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Despite the name, the declared result type is DataSet, so the value is typed by that
        ''' declaration rather than returned as raw JSON text.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' A string in element 0 would fail this cast, because CType does not convert text
                ' into a DataSet.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetWebItemsJsonCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The constructor shape is identical across all these classes, so the completion callback
        ''' can build any of them the same way.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the DataSet stored for the web-items call after the failure check.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetItemsMultiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the results array for the multi-item query until a handler reads Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads element 0 as a DataSet; any extra elements in the array are ignored.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetItemsMultiJsonCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' No copying or validation of results happens here; the array is stored as received.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The failure check runs on every read, so repeated reads after an error each
                ' throw again.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetMultiSeriesJsonCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Ties the multi-series results to the caller's userState for correlation in the handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Gives the series data set to the handler once the call is known to have
                ' succeeded.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetGodownJsonCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The last args type in this namespace follows the same pattern: results in the field,
        ''' status in the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the godown data set, or throws if the call was cancelled or reported an
                ' error.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
End Namespace

Namespace YesIntent
    
    ''' <summary>
    ''' SOAP client for the YesIntent service with three operations: Encrypt, RegisterUpiIntent and
    ''' CheckUpiIntentStatus. Each operation has a blocking method plus two async overloads that
    ''' report through an event; the binding attribute fixes the SOAP binding name and namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="YesIntentSoap", [Namespace]:="https://api.ledgerhost.example/v1/")>  _
    Public Class YesIntent
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion delegates are created lazily on the first async call and then reused for
        ''' every later call of the same operation.
        ''' </summary>
        Private EncryptOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegisterUpiIntentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckUpiIntentStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has chosen UseDefaultCredentials, or when the constructor set an
        ''' endpoint that is not local. False only after the constructor switched credentials on for
        ''' a localhost endpoint, which lets the Url setter undo that automatic choice.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings, so changing the setting moves new
            ' instances to a different server without code changes.
            Me.Url = My.MySettings.Default.WelsaVel_YesIntent_YesIntent
            ' For a local endpoint, such as localhost on port 8080, default credentials are
            ' switched on automatically and marked as not chosen by the caller.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Any other endpoint counts as an explicit choice, so later Url changes never
                ' touch the credentials setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving away from an automatically credentialed localhost
        ''' endpoint also drops those credentials; code holding a base-class reference bypasses this
        ''' logic.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: the constructor targets localhost on port 8080, so the flag is False;
                ' setting Url to a remote host makes all three conditions true and credentials are
                ' cleared. If the caller had set UseDefaultCredentials first, the flag is True and
                ' nothing changes.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly, so the flag stays False and a later
                    ' return to localhost is still treated as automatic.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new URL is stored after the credentials decision, because that decision
                ' compares the old and new values.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment through this type records that the
        ''' caller chose the setting explicitly.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Once set, the flag never returns to False, so the Url setter will no longer
                ' override the caller's choice.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event EncryptCompleted As EncryptCompletedEventHandler
        
        '''<remarks/>
        Public Event RegisterUpiIntentCompleted As RegisterUpiIntentCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckUpiIntentStatusCompleted As CheckUpiIntentStatusCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/Encrypt", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Encrypt(ByVal plainPartnerKey As String, ByVal plainRequestBody As String, ByVal partnerPrivateKey As String, ByVal bankPublicKey As String) As EncryptRequestDto
            ' Blocks until the service replies. Arguments are serialized in this order to match
            ' the wrapped document-style request, and a SOAP fault surfaces as an exception thrown
            ' from Invoke.
            Dim results() As Object = Me.Invoke("Encrypt", New Object() {plainPartnerKey, plainRequestBody, partnerPrivateKey, bankPublicKey})
            ' Element 0 of the response array is the return value, deserialized into an
            ' EncryptRequestDto.
            Return CType(results(0),EncryptRequestDto)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EncryptAsync(ByVal plainPartnerKey As String, ByVal plainRequestBody As String, ByVal partnerPrivateKey As String, ByVal bankPublicKey As String)
            ' Passing Nothing as userState gives the call no identifying state, so handlers cannot
            ' tell overlapping calls apart and CancelAsync has nothing to target.
            Me.EncryptAsync(plainPartnerKey, plainRequestBody, partnerPrivateKey, bankPublicKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EncryptAsync(ByVal plainPartnerKey As String, ByVal plainRequestBody As String, ByVal partnerPrivateKey As String, ByVal bankPublicKey As String, ByVal userState As Object)
            ' Creating the delegate once avoids allocating a new callback on every call; all
            ' Encrypt calls share it.
            If (Me.EncryptOperationCompleted Is Nothing) Then
                Me.EncryptOperationCompleted = AddressOf Me.OnEncryptOperationCompleted
            End If
            ' Returns immediately; the protocol later invokes the stored callback with
            ' InvokeCompletedEventArgs carrying results, error, cancelled flag and userState.
            Me.InvokeAsync("Encrypt", New Object() {plainPartnerKey, plainRequestBody, partnerPrivateKey, bankPublicKey}, Me.EncryptOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when an Encrypt call finishes. It converts the protocol's completion data into
        ''' EncryptCompletedEventArgs and raises EncryptCompleted.
        ''' </summary>
        Private Sub OnEncryptOperationCompleted(ByVal arg As Object)
            ' EncryptCompletedEvent is the hidden delegate field behind the event; when nobody has
            ' subscribed, the args object is never built and the result is dropped.
            If (Not (Me.EncryptCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw results array, error, cancellation flag and user state are passed
                ' through unchanged, so failures reach the handler through the args object instead
                ' of being thrown here.
                RaiseEvent EncryptCompleted(Me, New EncryptCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/RegisterUpiIntent", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegisterUpiIntent(ByVal orderId As String, ByVal sellerIdentifier As String, ByVal amount As Decimal, ByVal expiryInMinutes As Integer) As String
            ' amount travels as a Decimal and expiryInMinutes as an Integer, so the request
            ' carries exact decimal values rather than floating-point ones.
            Dim results() As Object = Me.Invoke("RegisterUpiIntent", New Object() {orderId, sellerIdentifier, amount, expiryInMinutes})
            ' The service's reply is returned as a String, or Nothing when the response has no
            ' value.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RegisterUpiIntentAsync(ByVal orderId As String, ByVal sellerIdentifier As String, ByVal amount As Decimal, ByVal expiryInMinutes As Integer)
            ' The four-argument overload delegates to the five-argument one, so both share one
            ' code path.
            Me.RegisterUpiIntentAsync(orderId, sellerIdentifier, amount, expiryInMinutes, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegisterUpiIntentAsync(ByVal orderId As String, ByVal sellerIdentifier As String, ByVal amount As Decimal, ByVal expiryInMinutes As Integer, ByVal userState As Object)
            If (Me.RegisterUpiIntentOperationCompleted Is Nothing) Then
                Me.RegisterUpiIntentOperationCompleted = AddressOf Me.OnRegisterUpiIntentOperationCompleted
            End If
            ' The argument order must match the synchronous RegisterUpiIntent call, because both
            ' serialize the same request message.
            Me.InvokeAsync("RegisterUpiIntent", New Object() {orderId, sellerIdentifier, amount, expiryInMinutes}, Me.RegisterUpiIntentOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegisterUpiIntentOperationCompleted(ByVal arg As Object)
            ' As with Encrypt, completion data is discarded when RegisterUpiIntentCompleted has no
            ' subscribers.
            If (Not (Me.RegisterUpiIntentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the caller's userState back, which is how they can match this
                ' completion to a particular order request.
                RaiseEvent RegisterUpiIntentCompleted(Me, New RegisterUpiIntentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://api.ledgerhost.example/v1/CheckUpiIntentStatus", RequestNamespace:="https://api.ledgerhost.example/v1/", ResponseNamespace:="https://api.ledgerhost.example/v1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckUpiIntentStatus(ByVal orderId As String) As String
            ' Sends only the order identifier and blocks until the status string comes back.
            Dim results() As Object = Me.Invoke("CheckUpiIntentStatus", New Object() {orderId})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckUpiIntentStatusAsync(ByVal orderId As String)
            ' Starts a status check with no user state attached.
            Me.CheckUpiIntentStatusAsync(orderId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckUpiIntentStatusAsync(ByVal orderId As String, ByVal userState As Object)
            If (Me.CheckUpiIntentStatusOperationCompleted Is Nothing) Then
                Me.CheckUpiIntentStatusOperationCompleted = AddressOf Me.OnCheckUpiIntentStatusOperationCompleted
            End If
            ' Each status check starts a separate async operation; completions arrive
            ' independently and may come back in a different order.
            Me.InvokeAsync("CheckUpiIntentStatus", New Object() {orderId}, Me.CheckUpiIntentStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckUpiIntentStatusOperationCompleted(ByVal arg As Object)
            ' A status result that completes with no CheckUpiIntentStatusCompleted subscribers is
            ' dropped silently.
            If (Not (Me.CheckUpiIntentStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler must check Error and Cancelled, or catch, before reading Result,
                ' because the args class rethrows failures on access.
                RaiseEvent CheckUpiIntentStatusCompleted(Me, New CheckUpiIntentStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending async call that was started with this userState; its completion
            ' then reports Cancelled, and reading Result throws.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an endpoint counts as local: the host must be localhost, compared
        ''' without regard to case, and the port must be 1024 or higher. Example: localhost on port
        ''' 8080 gives True; localhost with no port uses the scheme default of 80 and gives False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL is treated as not local instead of being passed to the Uri
            ' constructor.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes the Uri constructor throw
            ' UriFormatException, which propagates to the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both conditions must hold. A remote host on port 9000 fails the host check, and
            ' localhost on port 443 fails the port check.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
