' Declares one public handler delegate for each asynchronous web-service operation, fixing the
' signature a method must have to be attached to that operation's completion event. Every delegate
' has the same shape: a sender typed as Object and an args object whose type belongs to one
' operation, so the types differ only in their second parameter. None of them holds state or calls
' anything. A subscribed method runs only when the code that raises the event invokes the
' delegate, which then calls its invocation list in subscription order. In the event-based
' asynchronous pattern that System.Web.Services client proxies follow, a caller attaches a handler
' of the matching type, starts the call, and reads the outcome from e inside the handler.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    ''' <summary>
    ''' GeneratedCodeAttribute records only a tool name and a version string as metadata. It changes
    ''' no behavior, but analyzers and coverage tools read it to treat the declaration as
    ''' tool-produced. Visual Basic's relaxed delegate conversion also lets AddressOf name a method
    ''' with no parameters at all, which suits a handler that only needs to know the call finished.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSalesPurchaseSummaryCompletedEventHandler(ByVal sender As Object, ByVal e As GetSalesPurchaseSummaryCompletedEventArgs)
    
    ''' <summary>
    ''' In Visual Basic a Namespace statement is relative to the project's root namespace. Code
    ''' outside this project therefore reaches these types through that root namespace followed by
    ''' WelsaVel.appLoginSer, unless the root namespace is empty.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSalesPurchase_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetSalesPurchase_JsonCompletedEventArgs)
    
    ''' <summary>
    ''' AddHandler with a lambda works, but RemoveHandler with a second lambda of identical text
    ''' removes nothing, because each lambda becomes a new delegate instance. Keep the delegate in a
    ''' variable of this type when it must be detached later.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSalesPurchase_OnlyLedgerCompletedEventHandler(ByVal sender As Object, ByVal e As GetSalesPurchase_OnlyLedgerCompletedEventArgs)
    
    ''' <summary>
    ''' e arrives ByVal, so a handler may change members of the object it refers to but cannot make
    ''' the raiser's own variable point at another object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetStatusCustomerSalesMan_AppLoginCompletedEventHandler(ByVal sender As Object, ByVal e As GetStatusCustomerSalesMan_AppLoginCompletedEventArgs)
    
    ''' <summary>
    ''' Attaching the same method twice places it in the invocation list twice. It then runs twice
    ''' per completion, and each RemoveHandler call takes out only one copy, the last one added.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetStatusOfInvoiceCompletedEventHandler(ByVal sender As Object, ByVal e As GetStatusOfInvoiceCompletedEventArgs)
    
    ''' <summary>
    ''' When a method in the invocation list throws, the methods subscribed after it are skipped for
    ''' that completion, and the exception travels back to whatever code invoked the delegate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSupplierCompletedEventHandler(ByVal sender As Object, ByVal e As GetSupplierCompletedEventArgs)
    
    ''' <summary>
    ''' Because sender is typed Object, a handler that needs the raising object's members must cast
    ''' it. DirectCast throws InvalidCastException on a different type, while TryCast returns
    ''' Nothing and leaves the check to the handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTables_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetTables_JsonCompletedEventArgs)
    
    ''' <summary>
    ''' In the event-based asynchronous pattern one completion event serves every outstanding call
    ''' of an operation. When two GetTransaction calls overlap, the userState supplied as each
    ''' started, seen again as e.UserState, is what tells the handler which call finished.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As GetTransactionCompletedEventArgs)
    
    ''' <summary>
    ''' In that pattern, reading e.Result after a failed or cancelled call throws instead of
    ''' returning a value, so a handler tests e.Error and e.Cancelled before touching the result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetTransactionStatusPineLabsCompletedEventHandler(ByVal sender As Object, ByVal e As GetTransactionStatusPineLabsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetUpiPaymentResponceCompletedEventHandler(ByVal sender As Object, ByVal e As GetUpiPaymentResponceCompletedEventArgs)
    
    ''' <summary>
    ''' The Public modifier lets code in any project that references this assembly declare variables
    ''' and parameters of this type; those uses would stop compiling if the delegate were made
    ''' Friend.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetUserCollectionReportCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserCollectionReportCompletedEventArgs)
    
    ''' <summary>
    ''' A variable of this type with no subscribers is Nothing. RaiseEvent tests for that itself,
    ''' but code calling the variable directly must test first or it throws NullReferenceException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetUserPowersCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserPowersCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetUserPowersForEditCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserPowersForEditCompletedEventArgs)
    
    ''' <summary>
    ''' The delegate keeps a strong reference to the object behind each instance method it holds, so
    ''' a subscriber stays reachable as long as the event source is. Detaching from a long-lived
    ''' source lets short-lived subscribers be collected.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetVehicleDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As GetVehicleDetailsCompletedEventArgs)
    
    ''' <summary>
    ''' Delegate instances are immutable. AddHandler or Delegate.Combine builds a new combined
    ''' instance each time, so a copy of the delegate taken before a subscription never sees that
    ''' subscription.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetWavesAddressCompletedEventHandler(ByVal sender As Object, ByVal e As GetWavesAddressCompletedEventArgs)
    
    ''' <summary>
    ''' A method with a Handles clause on a WithEvents variable is attached when the variable is
    ''' assigned and detached when it is reassigned or set to Nothing, so replacing the variable
    ''' moves the subscription to the new object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetWavesApp_PlanesCompletedEventHandler(ByVal sender As Object, ByVal e As GetWavesApp_PlanesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetWavesOrdersforDeliveryCompletedEventHandler(ByVal sender As Object, ByVal e As GetWavesOrdersforDeliveryCompletedEventArgs)
    
    ''' <summary>
    ''' Handlers that update user-interface controls depend on running on the thread that owns them.
    ''' In the event-based asynchronous pattern the completion is posted through the synchronization
    ''' context captured when the call started, so a call started from a worker thread lacks that
    ''' guarantee.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetWavesOrdersforDelivery_DetailsCompletedEventHandler(ByVal sender As Object, ByVal e As GetWavesOrdersforDelivery_DetailsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetWebItemsJsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetWebItemsJsonCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetWhatsAppApi_BalanceCompletedEventHandler(ByVal sender As Object, ByVal e As GetWhatsAppApi_BalanceCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetWineStoreLiftingReportCompletedEventHandler(ByVal sender As Object, ByVal e As GetWineStoreLiftingReportCompletedEventArgs)
    
    ''' <summary>
    ''' Removing a handler while the event is being raised does not affect the raise already under
    ''' way, since that raise runs the list as it stood when it began; the removed method can still
    ''' run that one time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetWineStoreLiftingReport_ManufCompletedEventHandler(ByVal sender As Object, ByVal e As GetWineStoreLiftingReport_ManufCompletedEventArgs)
    
    ''' <summary>
    ''' A handler added during a raise likewise takes effect only from the next completion of this
    ''' operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetWineStoreLiftingReport_Manuf_TotalCompletedEventHandler(ByVal sender As Object, ByVal e As GetWineStoreLiftingReport_Manuf_TotalCompletedEventArgs)
    
    ''' <summary>
    ''' GetInvocationList splits a combined instance into single-method delegates, so code that must
    ''' keep calling the rest when one throws can invoke them one at a time inside its own Try
    ''' block.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_ApiUserBalanceCompletedEventHandler(ByVal sender As Object, ByVal e As Get_ApiUserBalanceCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_WeldaLioCustomerInfoCompletedEventHandler(ByVal sender As Object, ByVal e As Get_WeldaLioCustomerInfoCompletedEventArgs)
    
    ''' <summary>
    ''' Delegate equality compares the target object and the method. RemoveHandler with AddressOf
    ''' the same method on the same object therefore detaches it, although AddressOf creates a fresh
    ''' delegate on each use.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_DateTimeCurrentCompletedEventHandler(ByVal sender As Object, ByVal e As Get_DateTimeCurrentCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_EInvoiceLoginDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As Get_EInvoiceLoginDetailsCompletedEventArgs)
    
    ''' <summary>
    ''' AddressOf on an instance method captures the object at the moment AddHandler runs. Assigning
    ''' a different object to the variable named in that expression afterwards does not retarget the
    ''' subscription.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_EwayBillDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As Get_EwayBillDetailsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_Favorite_Solrilor_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As Get_Favorite_Solrilor_JsonCompletedEventArgs)
    
    ''' <summary>
    ''' A lambda attached here captures variables rather than copies of their values, so a variable
    ''' changed after subscription shows its new value when the handler eventually runs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_GSTRLoginDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As Get_GSTRLoginDetailsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_MasterOrdersCompletedEventHandler(ByVal sender As Object, ByVal e As Get_MasterOrdersCompletedEventArgs)
    
    ''' <summary>
    ''' The delegate is a Sub, so nothing a handler computes comes back to the raiser through the
    ''' call; results leave the handler only through fields, other calls or members of e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_MasterOrders_ChallanCompletedEventHandler(ByVal sender As Object, ByVal e As Get_MasterOrders_ChallanCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_MasterOrders_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As Get_MasterOrders_JsonCompletedEventArgs)
    
    ''' <summary>
    ''' An event declared As this delegate type takes its parameter list from it, so altering this
    ''' declaration changes the signature of every such event and of every handler attached to them
    ''' at once.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_SearchGSTINCompletedEventHandler(ByVal sender As Object, ByVal e As Get_SearchGSTINCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_SecondryOrders_ChallanCompletedEventHandler(ByVal sender As Object, ByVal e As Get_SecondryOrders_ChallanCompletedEventArgs)
    
    ''' <summary>
    ''' Delegate.Combine accepts only delegates of one type. Combining an instance of this type with
    ''' one of another delegate type throws ArgumentException at run time, even when the signatures
    ''' look alike.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_SecondryOrders_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As Get_SecondryOrders_JsonCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_ServerDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As Get_ServerDetailsCompletedEventArgs)
    
    ''' <summary>
    ''' Like every delegate type, this one is sealed and derives from System.MulticastDelegate, so
    ''' it cannot be inherited to add members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Get_ToolCalc_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As Get_ToolCalc_JsonCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetcartWavesCompletedEventHandler(ByVal sender As Object, ByVal e As GetcartWavesCompletedEventArgs)
    
    ''' <summary>
    ''' DynamicInvoke takes the two arguments as an Object array and checks them only at run time.
    ''' It throws on a wrong count or type that a direct call would reject at compile time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetcartfinaldetailgogoCompletedEventHandler(ByVal sender As Object, ByVal e As GetcartfinaldetailgogoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetcartfinalgogoCompletedEventHandler(ByVal sender As Object, ByVal e As GetcartfinalgogoCompletedEventArgs)
    
    ''' <summary>
    ''' handler?.Invoke(sender, e) skips the call when the variable is Nothing and reads the
    ''' variable only once. Another thread clearing it between the test and the call therefore
    ''' cannot cause NullReferenceException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetcartgogoCompletedEventHandler(ByVal sender As Object, ByVal e As GetcartgogoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Insert_NewBusinessfromAppCompletedEventHandler(ByVal sender As Object, ByVal e As Insert_NewBusinessfromAppCompletedEventArgs)
    
    ''' <summary>
    ''' An Async Sub attached here returns control to the raiser at its first Await. The raiser
    ''' cannot wait for the rest, and an exception thrown after that point never reaches it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub KOTPSendJalreDexCompletedEventHandler(ByVal sender As Object, ByVal e As KOTPSendJalreDexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub KOTPSendWavesCompletedEventHandler(ByVal sender As Object, ByVal e As KOTPSendWavesCompletedEventArgs)
    
    ''' <summary>
    ''' A handler that stores e beyond its own return keeps the args object, and everything e
    ''' references, reachable for as long as it is stored.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub KOTPSendNorriReloLDCompletedEventHandler(ByVal sender As Object, ByVal e As KOTPSendNorriReloLDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub KOTPSendWaves_EnrollJsonCompletedEventHandler(ByVal sender As Object, ByVal e As KOTPSendWaves_EnrollJsonCompletedEventArgs)
    
    ''' <summary>
    ''' A Shared method may be attached as well; its delegate has no target object, so the
    ''' subscription keeps no instance alive.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LoginJalreDexCompletedEventHandler(ByVal sender As Object, ByVal e As LoginJalreDexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LoginJalreDexNewCompletedEventHandler(ByVal sender As Object, ByVal e As LoginJalreDexNewCompletedEventArgs)
    
    ''' <summary>
    ''' Invoking the delegate is synchronous: the raiser waits until every subscribed method has
    ''' returned, so slow work inside a handler delays everything that follows the raise.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LoginJsonCompletedEventHandler(ByVal sender As Object, ByVal e As LoginJsonCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LoginListJsonCompletedEventHandler(ByVal sender As Object, ByVal e As LoginListJsonCompletedEventArgs)
    
    ''' <summary>
    ''' A lambda written as Sub(s, args) without parameter types takes Object and
    ''' LoginTokenWiseCompletedEventArgs from this delegate whenever the target type is known, as in
    ''' AddHandler or in assignment to a variable of this type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LoginTokenWiseCompletedEventHandler(ByVal sender As Object, ByVal e As LoginTokenWiseCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LskjpaystsCompletedEventHandler(ByVal sender As Object, ByVal e As LskjpaystsCompletedEventArgs)
    
    ''' <summary>
    ''' LskjtBalanceNew_JalreDex, LskjtBalanceOrder_JalreDex and LskjtBalance_JalreDex are three
    ''' separate types. In .NET a variable of one delegate type cannot hold an instance of another
    ''' delegate type, even when the parameter lists look alike.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LskjtBalanceNew_JalreDexCompletedEventHandler(ByVal sender As Object, ByVal e As LskjtBalanceNew_JalreDexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LskjtBalanceOrder_JalreDexCompletedEventHandler(ByVal sender As Object, ByVal e As LskjtBalanceOrder_JalreDexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LskjtBalance_JalreDexCompletedEventHandler(ByVal sender As Object, ByVal e As LskjtBalance_JalreDexCompletedEventArgs)
    
    ''' <summary>
    ''' A Custom Event declared As this type may keep its handlers in any store. RaiseEvent then
    ''' runs that event's RaiseEvent block rather than invoking a stored delegate directly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LskjtCodeValid_JalreDexCompletedEventHandler(ByVal sender As Object, ByVal e As LskjtCodeValid_JalreDexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LskjtCode_JalreDexCompletedEventHandler(ByVal sender As Object, ByVal e As LskjtCode_JalreDexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LskjtDelevery_JalreDexCompletedEventHandler(ByVal sender As Object, ByVal e As LskjtDelevery_JalreDexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LskjtPromoApply_RenreLixCompletedEventHandler(ByVal sender As Object, ByVal e As LskjtPromoApply_RenreLixCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LskjtStatement_renrelixCompletedEventHandler(ByVal sender As Object, ByVal e As LskjtStatement_renrelixCompletedEventArgs)
    
    ''' <summary>
    ''' The JalreDex and RenreLix forms of LskjtStores are distinct types. Subscribing one method to both
    ''' needs a parameter type that both args classes widen to.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LskjtStores_JalreDexCompletedEventHandler(ByVal sender As Object, ByVal e As LskjtStores_JalreDexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LskjtStores_RenreLixCompletedEventHandler(ByVal sender As Object, ByVal e As LskjtStores_RenreLixCompletedEventArgs)
    
    ''' <summary>
    ''' The same split applies to LskjtWLTS: its JalreDex and RenreLix forms do not share a handler type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LskjtWLTS_JalreDexCompletedEventHandler(ByVal sender As Object, ByVal e As LskjtWLTS_JalreDexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LskjtWLTS_RenreLixCompletedEventHandler(ByVal sender As Object, ByVal e As LskjtWLTS_RenreLixCompletedEventArgs)
    
    ''' <summary>
    ''' In that pattern completions are delivered on the thread of the captured context. A handler
    ''' on a user-interface thread that blocks while waiting for another call of the same kind can
    ''' therefore stall, since that call's completion would be queued behind the blocked handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LskjtknsCompletedEventHandler(ByVal sender As Object, ByVal e As LskjtknsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LskjwavespaystsCompletedEventHandler(ByVal sender As Object, ByVal e As LskjwavespaystsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub LskjwavestknsCompletedEventHandler(ByVal sender As Object, ByVal e As LskjwavestknsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub MyPrintSetupsCompletedEventHandler(ByVal sender As Object, ByVal e As MyPrintSetupsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub MySupportJsonCompletedEventHandler(ByVal sender As Object, ByVal e As MySupportJsonCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Mygogoupi_initiatedCompletedEventHandler(ByVal sender As Object, ByVal e As Mygogoupi_initiatedCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub OnlineConvertTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As OnlineConvertTransactionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub PrintInventoryVoucherCompletedEventHandler(ByVal sender As Object, ByVal e As PrintInventoryVoucherCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub PrintInventoryVoucherJsonCompletedEventHandler(ByVal sender As Object, ByVal e As PrintInventoryVoucherJsonCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub PrintOutStandingCompletedEventHandler(ByVal sender As Object, ByVal e As PrintOutStandingCompletedEventArgs)
    
    ''' <summary>
    ''' Subscribers are called in the order they were attached. Code that needs one handler to run
    ''' before another relies on that order, which Combine preserves.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub PrintSingleLedgerCompletedEventHandler(ByVal sender As Object, ByVal e As PrintSingleLedgerCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub RegisterJalreDexCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterJalreDexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub RemoveAppUserCompletedEventHandler(ByVal sender As Object, ByVal e As RemoveAppUserCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SendDisNotificationRenreLixCompletedEventHandler(ByVal sender As Object, ByVal e As SendDisNotificationRenreLixCompletedEventArgs)
    
    ''' <summary>
    ''' SendFCMDataNew and SendFCMData_RenrelixPaymentfromWaves are separate handler types, each with
    ''' its own args class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SendFCMDataNewCompletedEventHandler(ByVal sender As Object, ByVal e As SendFCMDataNewCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SendFCMData_RenrelixPaymentfromWavesCompletedEventHandler(ByVal sender As Object, ByVal e As SendFCMData_RenrelixPaymentfromWavesCompletedEventArgs)
    
    ''' <summary>
    ''' Completion arrives after the starting method has returned, so a handler must not rely on
    ''' state the starter released once the call was issued. Locals captured by a lambda stay alive
    ''' instead.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SendNorriRelMessageCompletedEventHandler(ByVal sender As Object, ByVal e As SendNorriRelMessageCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Send_WhatsApp_Template_BusinessApiCompletedEventHandler(ByVal sender As Object, ByVal e As Send_WhatsApp_Template_BusinessApiCompletedEventArgs)
    
    ''' <summary>
    ''' SetAppInvoiceDetailsTo_EVSANO and SetInvoiceDetailsTo_EVSANO differ only by the App prefix.
    ''' They are still separate types, and their handlers are not interchangeable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetAppInvoiceDetailsTo_EVSANOCompletedEventHandler(ByVal sender As Object, ByVal e As SetAppInvoiceDetailsTo_EVSANOCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetDeviceFcmIdCompletedEventHandler(ByVal sender As Object, ByVal e As SetDeviceFcmIdCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetDiscountStructureRenrelixCompletedEventHandler(ByVal sender As Object, ByVal e As SetDiscountStructureRenrelixCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetFavorite_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As SetFavorite_JsonCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetRenrelixPayKittyCompletedEventHandler(ByVal sender As Object, ByVal e As SetRenrelixPayKittyCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetInvoiceDetailsTo_EVSANOCompletedEventHandler(ByVal sender As Object, ByVal e As SetInvoiceDetailsTo_EVSANOCompletedEventArgs)
    
    ''' <summary>
    ''' Delegate.Remove, given an instance holding several methods, removes them only where they
    ''' appear as a contiguous run matching its list; otherwise the list is left unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetItemEnableRenrelixCompletedEventHandler(ByVal sender As Object, ByVal e As SetItemEnableRenrelixCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetItemSizeBarcode_jsonCompletedEventHandler(ByVal sender As Object, ByVal e As SetItemSizeBarcode_jsonCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetKitchensJson_StatusOfPendingCompletedEventHandler(ByVal sender As Object, ByVal e As SetKitchensJson_StatusOfPendingCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetLedgerQrJsonCompletedEventHandler(ByVal sender As Object, ByVal e As SetLedgerQrJsonCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetLtypeAppUserCompletedEventHandler(ByVal sender As Object, ByVal e As SetLtypeAppUserCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetMySupportStatusCompletedEventHandler(ByVal sender As Object, ByVal e As SetMySupportStatusCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetOTPStatusNorriRelCompletedEventHandler(ByVal sender As Object, ByVal e As SetOTPStatusNorriRelCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetRegisterUpiIntentCompletedEventHandler(ByVal sender As Object, ByVal e As SetRegisterUpiIntentCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetStoreCodeUserWiseRenrelixCompletedEventHandler(ByVal sender As Object, ByVal e As SetStoreCodeUserWiseRenrelixCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetUserSettingsEditedCompletedEventHandler(ByVal sender As Object, ByVal e As SetUserSettingsEditedCompletedEventArgs)
    
    ''' <summary>
    ''' The delegate checks nothing about its arguments. A raiser passing Nothing as e still reaches
    ''' every handler, and any handler reading e's members then throws NullReferenceException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetVersionCodeCompletedEventHandler(ByVal sender As Object, ByVal e As SetVersionCodeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetWavesAddressCompletedEventHandler(ByVal sender As Object, ByVal e As SetWavesAddressCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetWavesAddressDefaultCompletedEventHandler(ByVal sender As Object, ByVal e As SetWavesAddressDefaultCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Set_ApiConsumeEInvoiceCompletedEventHandler(ByVal sender As Object, ByVal e As Set_ApiConsumeEInvoiceCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Set_ApiConsumeEWBCompletedEventHandler(ByVal sender As Object, ByVal e As Set_ApiConsumeEWBCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Set_Favorite_Solrilor_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As Set_Favorite_Solrilor_JsonCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Set_WavesMacAddCompletedEventHandler(ByVal sender As Object, ByVal e As Set_WavesMacAddCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetcartWavesCompletedEventHandler(ByVal sender As Object, ByVal e As SetcartWavesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetcartgogoCompletedEventHandler(ByVal sender As Object, ByVal e As SetcartgogoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetgogopayCardStatusCompletedEventHandler(ByVal sender As Object, ByVal e As SetgogopayCardStatusCompletedEventArgs)
    
    ''' <summary>
    ''' Two instances of this type compare equal through Equals when their invocation lists hold the
    ''' same methods on the same targets in the same order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SetgogopaympinCompletedEventHandler(ByVal sender As Object, ByVal e As SetgogopaympinCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub SmsSendNorriRelCompletedEventHandler(ByVal sender As Object, ByVal e As SmsSendNorriRelCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UnSetKitchensFromKitchenDisplayCompletedEventHandler(ByVal sender As Object, ByVal e As UnSetKitchensFromKitchenDisplayCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateException_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateException_JsonCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateMainFileCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateMainFileCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateMainFile_AccountingVoucherCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateMainFile_AccountingVoucherCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateMainFile_AccountingVoucher_jsonCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateMainFile_AccountingVoucher_jsonCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateMainFile_CartNew_JalreDexCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateMainFile_CartNew_JalreDexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateMainFile_Cart_JalreDex_OldCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateMainFile_Cart_JalreDex_OldCompletedEventArgs)
    
    ''' <summary>
    ''' A multi-line Sub lambda can be attached as well. A Return inside it leaves the handler, not
    ''' the method that attached it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateMainFile_ChallanCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateMainFile_ChallanCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateMainFile_ChallanJsonCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateMainFile_ChallanJsonCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateProfileJalreDexCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateProfileJalreDexCompletedEventArgs)
    
    ''' <summary>
    ''' The two EVSANO barcode updates use mirrored names but separate types. Swapping which call is
    ''' made requires swapping the handler type as well.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateEVSANO_BarcodesToItemListCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateEVSANO_BarcodesToItemListCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateEVSANO_ItemListForBarcodesCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateEVSANO_ItemListForBarcodesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UpdateStatusOfInvoiceCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateStatusOfInvoiceCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Update_AcGroupsBalanceMethodCompletedEventHandler(ByVal sender As Object, ByVal e As Update_AcGroupsBalanceMethodCompletedEventArgs)
    
    ''' <summary>
    ''' Failures of the web call itself do not arrive through the delegate as thrown exceptions. In
    ''' the event-based asynchronous pattern they are carried in e.Error, so the handler is still
    ''' called when the call fails.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Update_WeldaLioBillingCompletedEventHandler(ByVal sender As Object, ByVal e As Update_WeldaLioBillingCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Update_Challan_To_BillCompletedEventHandler(ByVal sender As Object, ByVal e As Update_Challan_To_BillCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Update_Challan_To_Bill_jsonCompletedEventHandler(ByVal sender As Object, ByVal e As Update_Challan_To_Bill_jsonCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Update_LedgerBalanceMethodCompletedEventHandler(ByVal sender As Object, ByVal e As Update_LedgerBalanceMethodCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Update_NewCustomerfromAppCompletedEventHandler(ByVal sender As Object, ByVal e As Update_NewCustomerfromAppCompletedEventArgs)
    
    ''' <summary>
    ''' Method and Target on a single-method instance of this type report which method and object a
    ''' subscription points at, which helps trace an unexpected handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UploadCallLogCompletedEventHandler(ByVal sender As Object, ByVal e As UploadCallLogCompletedEventArgs)
    
End Namespace
