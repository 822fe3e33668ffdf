' Declares one completion delegate for each asynchronous operation of the appLoginSer web service.
' Every delegate has the same shape: a Sub that takes the sender as Object and that operation's
' own CompletedEventArgs type. An operation is started asynchronously, and when it ends, its
' Completed event invokes whatever handlers were attached through the delegate declared here,
' passing the outcome in e. The declarations share no state and hold no logic, so their order here
' has no meaning. They relate to one another only through their names. Option Strict On and Option
' Explicit On apply to this file only; handler code elsewhere follows the options of its own file.
Option Strict On
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer

    ''' <summary>
    ''' Every delegate in this file is tool-generated from the service description. Hand edits are
    ''' lost when the reference is regenerated, so change the service and regenerate instead. The
    ''' attribute only labels the code for tools and has no effect at run time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub AddAppUserCompletedEventHandler(ByVal sender As Object, ByVal e As AddAppUserCompletedEventArgs)

    ''' <summary>
    ''' Each delegate is the type of the matching XxxCompleted event on the proxy. Renaming a
    ''' delegate or changing its args type breaks that event declaration and every handler attached
    ''' to it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub AddItemCompletedEventHandler(ByVal sender As Object, ByVal e As AddItemCompletedEventArgs)

    ''' <summary>
    ''' A completion is raised for failed and cancelled calls as well as successful ones. Check the
    ''' error and cancelled state on e before reading the result, because the result is not usable
    ''' after a failure.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub AddItemsBySupplierCompletedEventHandler(ByVal sender As Object, ByVal e As AddItemsBySupplierCompletedEventArgs)

    ''' <summary>
    ''' AddAppUser and AppUsersList complete independently, so a list started alongside an add may
    ''' come back without the new user. Start the refresh from the AddAppUser handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub AppUsersListCompletedEventHandler(ByVal sender As Object, ByVal e As AppUsersListCompletedEventArgs)

    ''' <summary>
    ''' Because these delegates are Subs, a handler returns nothing to the code that started the
    ''' call. Any value it needs to pass on must be stored where later code reads it after the event
    ''' fires. Under Option Strict On, calling a member of sender needs an explicit cast first,
    ''' because sender is typed Object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub BalanceNorriRelMessageCompletedEventHandler(ByVal sender As Object, ByVal e As BalanceNorriRelMessageCompletedEventArgs)

    ''' <summary>
    ''' Completions of separate async calls arrive in no fixed order, so this cancel may complete
    ''' before the matching CreateTransactionPineLabs completion. Do not let either handler assume
    ''' the other has already run.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CancleTransactionPineLabsCompletedEventHandler(ByVal sender As Object, ByVal e As CancleTransactionPineLabsCompletedEventArgs)

    ''' <summary>
    ''' ChangeStatusRegistration_New and DownloadRegistration_New complete independently. A download
    ''' started before the status change has completed can return the old status.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub ChangeStatusRegistration_NewCompletedEventHandler(ByVal sender As Object, ByVal e As ChangeStatusRegistration_NewCompletedEventArgs)

    ''' <summary>
    ''' The outcome of this check is known only once the handler runs. Any step that depends on it
    ''' has to be started from the handler, not on the line straight after the asynchronous call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Check_InvoiceNoCompletedEventHandler(ByVal sender As Object, ByVal e As Check_InvoiceNoCompletedEventArgs)

    ''' <summary>
    ''' A delegate is multicast, so several handlers may be attached to the event of this type. They
    ''' run one after another in the order they were attached, and an exception thrown by one stops
    ''' the later ones from running.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateCompanyCompletedEventHandler(ByVal sender As Object, ByVal e As CreateCompanyCompletedEventArgs)

    ''' <summary>
    ''' Create, delete and status-list calls for this login each have their own delegate (this one,
    ''' DeleteCustomerSalesMan_AppLogin and GetListStatusCustomerSalesMan_AppLogin). A screen that
    ''' does all three needs three separate subscriptions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateCustomerSalesMan_AppLoginCompletedEventHandler(ByVal sender As Object, ByVal e As CreateCustomerSalesMan_AppLoginCompletedEventArgs)

    ''' <summary>
    ''' Visual Basic relaxed delegate conversion lets a handler with no parameters at all be
    ''' attached to this or any delegate here. That is enough when the handler only needs to know
    ''' that the call ended and never reads e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateLedgersCompletedEventHandler(ByVal sender As Object, ByVal e As CreateLedgersCompletedEventArgs)

    ''' <summary>
    ''' The transaction create and cancel operations have separate delegates with separate args
    ''' types. One handler method can serve both only if its e parameter is widened to Object and it
    ''' tests the runtime type before reading e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateTransactionPineLabsCompletedEventHandler(ByVal sender As Object, ByVal e As CreateTransactionPineLabsCompletedEventArgs)

    ''' <summary>
    ''' The send and verify steps each raise their own completion. A verify result only arrives
    ''' through CreditBillOTP_VarifyCompletedEventHandler, and only after a verify call has been
    ''' started.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreditBillOTP_SendCompletedEventHandler(ByVal sender As Object, ByVal e As CreditBillOTP_SendCompletedEventArgs)

    ''' <summary>
    ''' A verify handler receives only its own call's e. Any data from the earlier send step that it
    ''' needs must be kept by the caller or carried as the user state of the verify call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreditBillOTP_VarifyCompletedEventHandler(ByVal sender As Object, ByVal e As CreditBillOTP_VarifyCompletedEventArgs)

    ''' <summary>
    ''' When the proxy call starts on the Windows Forms UI thread, the completion is raised back
    ''' through that thread's synchronization context, so the handler may touch controls. A call
    ''' started from a worker thread gives no such guarantee.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CustLoginUsesCompletedEventHandler(ByVal sender As Object, ByVal e As CustLoginUsesCompletedEventArgs)

    ''' <summary>
    ''' Raising this completion starts nothing else. If a status list shown elsewhere must reflect
    ''' the delete, request that list again from this handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub DeleteCustomerSalesMan_AppLoginCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteCustomerSalesMan_AppLoginCompletedEventArgs)

    ''' <summary>
    ''' The _Addvertise image delete and the _Addvertise image fetch further down use separate
    ''' delegates. Neither event fires for the other's calls.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub DeleteImagefile_AddvertiseCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteImagefile_AddvertiseCompletedEventArgs)

    ''' <summary>
    ''' Deletion and the GetMyTrans_WelsaVel listing are separate calls. Reload the listing from
    ''' this handler so it reflects the delete.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub DeleteMyTrans_WelsaVelCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteMyTrans_WelsaVelCompletedEventArgs)

    ''' <summary>
    ''' With Option Strict On, a handler whose e parameter is a wider type than
    ''' DesignGraphsCompletedEventArgs still binds through widening. One declared with an unrelated
    ''' type is rejected at compile time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub DesignGraphsCompletedEventHandler(ByVal sender As Object, ByVal e As DesignGraphsCompletedEventArgs)

    ''' <summary>
    ''' This is the read side of the _New registration pair; the status change has its own delegate
    ''' above. Keep both handlers in step when the code that uses them changes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub DownloadRegistration_NewCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadRegistration_NewCompletedEventArgs)

    ''' <summary>
    ''' Balance results come back through several unrelated delegates, including this one and
    ''' BalanceNorriRelMessageCompletedEventHandler. Each reports only its own operation's result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub EWB_EINV_BalanceCompletedEventHandler(ByVal sender As Object, ByVal e As EWB_EINV_BalanceCompletedEventArgs)

    ''' <summary>
    ''' Each started call produces its own completion. Starting this operation twice runs its
    ''' handler twice, once per call, unless the caller stops the second start.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub ForgotSendWavesCompletedEventHandler(ByVal sender As Object, ByVal e As ForgotSendWavesCompletedEventArgs)

    ''' <summary>
    ''' Accounting vouchers and inventory vouchers come from different operations with different
    ''' delegates. The inventory ones appear further down in three forms: plain, by-me and _Json.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetAccountingVoucherCompletedEventHandler(ByVal sender As Object, ByVal e As GetAccountingVoucherCompletedEventArgs)

    ''' <summary>
    ''' The args type fixes what e can expose. A handler here can reach only the outcome of the
    ''' GetAddOnn_VariFication call that raised the event, never data from another operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetAddOnn_VariFicationCompletedEventHandler(ByVal sender As Object, ByVal e As GetAddOnn_VariFicationCompletedEventArgs)

    ''' <summary>
    ''' Message fetches such as this one, GetMyMessage and GetRenreLixReferEarnMessage each have
    ''' their own completion. Subscribing to one leaves the others unobserved.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetAppShareMessageCompletedEventHandler(ByVal sender As Object, ByVal e As GetAppShareMessageCompletedEventArgs)

    ''' <summary>
    ''' GetAppUsersList is a different operation from AppUsersList declared earlier and has a
    ''' different args type. A handler written for one cannot be attached to the other's event
    ''' without changing its e parameter.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetAppUsersListCompletedEventHandler(ByVal sender As Object, ByVal e As GetAppUsersListCompletedEventArgs)

    ''' <summary>
    ''' The Json and non-Json operations are separate service methods with separate args types.
    ''' Attach the handler whose args type matches the event you subscribe to.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetBillsNotSaveInInventoryJsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetBillsNotSaveInInventoryJsonCompletedEventArgs)

    ''' <summary>
    ''' RemoveHandler needs the same delegate target that was attached. A lambda attached inline
    ''' cannot be removed later unless it was first kept in a variable of this delegate type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCallLogCompletedEventHandler(ByVal sender As Object, ByVal e As GetCallLogCompletedEventArgs)

    ''' <summary>
    ''' A handler that is attached and never removed stays referenced by the event source. The
    ''' object that owns the handler therefore stays alive as long as that source does.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCardDetails_EnrollCompletedEventHandler(ByVal sender As Object, ByVal e As GetCardDetails_EnrollCompletedEventArgs)

    ''' <summary>
    ''' GetCategoryWithItems and its _Json variant below are separate operations. Each one reaches
    ''' only its own handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCategoryWithItemsCompletedEventHandler(ByVal sender As Object, ByVal e As GetCategoryWithItemsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCategoryWithItems_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetCategoryWithItems_JsonCompletedEventArgs)

    ''' <summary>
    ''' Three more category operations follow: the _refresh variant, _Waves and GetCatrgary. Each
    ''' has its own delegate type, and none of their events shares handlers unless a method is
    ''' attached to each one explicitly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCategory_RENRELIXCompletedEventHandler(ByVal sender As Object, ByVal e As GetCategory_RENRELIXCompletedEventArgs)

    ''' <summary>
    ''' The refresh variant has its own event, so a handler attached to GetCategory_RENRELIX does not
    ''' fire for it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCategory_RENRELIX_refreshCompletedEventHandler(ByVal sender As Object, ByVal e As GetCategory_RENRELIX_refreshCompletedEventArgs)

    ''' <summary>
    ''' GetCategory_Waves is linked to ForgotSendWaves only by the shared name fragment. The two
    ''' events are raised by different operations and carry different args types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCategory_WavesCompletedEventHandler(ByVal sender As Object, ByVal e As GetCategory_WavesCompletedEventArgs)

    ''' <summary>
    ''' GetCatrgary is a different operation from the GetCategory ones above, despite the similar
    ''' name. Its event and its args type are its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCatrgaryCompletedEventHandler(ByVal sender As Object, ByVal e As GetCatrgaryCompletedEventArgs)

    ''' <summary>
    ''' The _EVSANO fetches are separate operations: closing stock here, then invoice details, MRP
    ''' list, price list and purchase below. Loading several of them needs one handler per delegate
    ''' and a way to tell when the last one has arrived.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetClosingStockFrom_EVSANOCompletedEventHandler(ByVal sender As Object, ByVal e As GetClosingStockFrom_EVSANOCompletedEventArgs)

    ''' <summary>
    ''' Customer balance and customer list are separate calls. A screen that shows both must not
    ''' assume the balance arrives after the list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCustomersBalanceCompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomersBalanceCompletedEventArgs)

    ''' <summary>
    ''' GetCustomers and GetCustomers_Array return through different args types. Code that reads the
    ''' result has to be written for whichever of the two events it handles.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCustomersCompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomersCompletedEventArgs)

    ''' <summary>
    ''' The _Array variant is its own operation, so a handler on the GetCustomers event never sees
    ''' its completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetCustomers_ArrayCompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomers_ArrayCompletedEventArgs)

    ''' <summary>
    ''' Lookup by mobile and lookup by QR code are distinct operations with distinct delegates. A
    ''' screen that offers both lookups needs a handler on each event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDetailByMobileCompletedEventHandler(ByVal sender As Object, ByVal e As GetDetailByMobileCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDetailByQrCodeCompletedEventHandler(ByVal sender As Object, ByVal e As GetDetailByQrCodeCompletedEventArgs)

    ''' <summary>
    ''' The five discount report variants are distinct operations, each with its own completion.
    ''' Subscribing to one does not observe calls made through another.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDiscountReportCompletedEventHandler(ByVal sender As Object, ByVal e As GetDiscountReportCompletedEventArgs)

    ''' <summary>
    ''' The _Json variant reports through GetDiscountReport_JsonCompletedEventArgs, not the args
    ''' type of GetDiscountReport. Its handler is therefore typed separately.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDiscountReport_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetDiscountReport_JsonCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDiscountReport_NewJsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetDiscountReport_NewJsonCompletedEventArgs)

    ''' <summary>
    ''' _NewJson and _NewJson_GroupWise are two more distinct operations. A group-wise call does not
    ''' also raise the _NewJson event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDiscountReport_NewJson_GroupWiseCompletedEventHandler(ByVal sender As Object, ByVal e As GetDiscountReport_NewJson_GroupWiseCompletedEventArgs)

    ''' <summary>
    ''' The _OLD operation has its own delegate like the others. A handler typed to it breaks if
    ''' this delegate disappears from the reference.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDiscountReport_OLDCompletedEventHandler(ByVal sender As Object, ByVal e As GetDiscountReport_OLDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetDiscountStructureRenrelix_WeldaLioCompletedEventHandler(ByVal sender As Object, ByVal e As GetDiscountStructureRenrelix_WeldaLioCompletedEventArgs)

    ''' <summary>
    ''' Handlers run synchronously on the thread that raises the event. A slow handler here holds up
    ''' that thread, which is the UI thread when the call was started there.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetEmployeeCompletedEventHandler(ByVal sender As Object, ByVal e As GetEmployeeCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetEntryBooksCompletedEventHandler(ByVal sender As Object, ByVal e As GetEntryBooksCompletedEventArgs)

    ''' <summary>
    ''' GetFavorite_Json has no non-Json twin among these delegates. This is the only completion
    ''' that reports that operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetFavorite_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetFavorite_JsonCompletedEventArgs)

    ''' <summary>
    ''' The delivery orders list and its _Details call are two separate operations. Details arrive
    ''' through the next delegate and never through this one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetRenreLixOrdersforDeliveryCompletedEventHandler(ByVal sender As Object, ByVal e As GetRenreLixOrdersforDeliveryCompletedEventArgs)

    ''' <summary>
    ''' A details handler gets no list context from e beyond its own call's outcome. The caller has
    ''' to track which order a given details completion belongs to, for example through the user
    ''' state.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetRenreLixOrdersforDelivery_DetailsCompletedEventHandler(ByVal sender As Object, ByVal e As GetRenreLixOrdersforDelivery_DetailsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetRenreLixReferEarnMessageCompletedEventHandler(ByVal sender As Object, ByVal e As GetRenreLixReferEarnMessageCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetGoGopay_CardPlanesCompletedEventHandler(ByVal sender As Object, ByVal e As GetGoGopay_CardPlanesCompletedEventArgs)

    ''' <summary>
    ''' The Json godown and group lookups are separate operations. Each needs its own handler, even
    ''' when both feed the same screen.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetGodownJsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetGodownJsonCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetGroupsJsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetGroupsJsonCompletedEventArgs)

    ''' <summary>
    ''' A remotely computed calculation becomes available only in this handler. Code that shows a
    ''' figure before the handler runs is showing a value the service has not yet returned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetGstCalculationCompletedEventHandler(ByVal sender As Object, ByVal e As GetGstCalculationCompletedEventArgs)

    ''' <summary>
    ''' GetHomeData and GetHomeDataNew are separate operations with separate delegates. Moving a
    ''' screen from one to the other means changing both the event it subscribes to and the e type
    ''' its handler takes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetHomeDataCompletedEventHandler(ByVal sender As Object, ByVal e As GetHomeDataCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetHomeDataNewCompletedEventHandler(ByVal sender As Object, ByVal e As GetHomeDataNewCompletedEventArgs)

    ''' <summary>
    ''' This fetch and the _Addvertise delete above complete independently. A fetch started before
    ''' the delete finishes can still return the deleted image.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetImagefile_AddvertiseCompletedEventHandler(ByVal sender As Object, ByVal e As GetImagefile_AddvertiseCompletedEventArgs)

    ''' <summary>
    ''' The three inventory voucher operations (by-me, plain and _Json) each raise only their own
    ''' event. A handler on the plain event does not see by-me or _Json calls.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetInventoryVoucherByMeCompletedEventHandler(ByVal sender As Object, ByVal e As GetInventoryVoucherByMeCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetInventoryVoucherCompletedEventHandler(ByVal sender As Object, ByVal e As GetInventoryVoucherCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetInventoryVoucher_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetInventoryVoucher_JsonCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetInvoiceDetailsFrom_EVSANOCompletedEventHandler(ByVal sender As Object, ByVal e As GetInvoiceDetailsFrom_EVSANOCompletedEventArgs)

    ''' <summary>
    ''' Item profile comes in plain and Json forms with separate delegates. Both can be subscribed
    ''' at the same time without either handler receiving the other's results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemProfileCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemProfileCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemProfileJsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemProfileJsonCompletedEventArgs)

    ''' <summary>
    ''' Four item transaction operations follow: with and without Batch, each with and without
    ''' _json. Each has its own delegate type, so there are four events to handle, not two.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemTransactionBatchCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemTransactionBatchCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemTransactionBatch_jsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemTransactionBatch_jsonCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemTransactionCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemTransaction_jsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemTransaction_jsonCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemsBatchCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemsBatchCompletedEventArgs)

    ''' <summary>
    ''' Starting the same operation twice before the first completes raises this event once per
    ''' call. Pass a distinct user state with each call and read it back from e to tell the results
    ''' apart.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemsCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemsCompletedEventArgs)

    ''' <summary>
    ''' The Json and non-Json item calls each raise only their own event, so a screen that uses both
    ''' needs both handlers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemsJsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemsJsonCompletedEventArgs)

    ''' <summary>
    ''' The matrix operations return through their own args types. Code that reads matrix results
    ''' must handle this event or the master-details one, whichever matches the call it started.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemsMatrixCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemsMatrixCompletedEventArgs)

    ''' <summary>
    ''' GetItemsMatrixMasterDetails is separate from GetItemsMatrix. A master-details call does not
    ''' raise the matrix event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemsMatrixMasterDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemsMatrixMasterDetailsCompletedEventArgs)

    ''' <summary>
    ''' GetItemsMulti and GetItemsMultiJson are separate operations, each with its own completion. A
    ''' handler attached to one ignores calls made through the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemsMultiCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemsMultiCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemsMultiJsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemsMultiJsonCompletedEventArgs)

    ''' <summary>
    ''' GetItemsNew is a separate operation from GetItems. A handler attached to the GetItems event
    ''' sees no completion when GetItemsNew is called.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemsNewCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemsNewCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemsOrderCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemsOrderCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemsSizeCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemsSizeCompletedEventArgs)

    ''' <summary>
    ''' There are three size operations: GetItemsSize, GetItemsSizeJson and GetItemsSize_Json. The
    ''' last two differ only by an underscore, and each has its own args type, so check which of the
    ''' two a handler is typed for before attaching it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemsSizeJsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemsSizeJsonCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItemsSize_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetItemsSize_JsonCompletedEventArgs)

    ''' <summary>
    ''' The category-wise item fetch comes in plain and Json forms, declared here and on the next
    ''' delegate. Each form raises only its own event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItems_CatWiseCompletedEventHandler(ByVal sender As Object, ByVal e As GetItems_CatWiseCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItems_CatWiseJsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetItems_CatWiseJsonCompletedEventArgs)

    ''' <summary>
    ''' The price list fetch and its _Size variant further down are separate operations. A size
    ''' price list arrives only through GetItems_Size_RenreLixPriceListCompletedEventHandler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItems_RenreLixPriceListCompletedEventHandler(ByVal sender As Object, ByVal e As GetItems_RenreLixPriceListCompletedEventArgs)

    ''' <summary>
    ''' A rate fetch reports only through this delegate. Rates shown from any other item operation
    ''' come from a different call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItems_RateCompletedEventHandler(ByVal sender As Object, ByVal e As GetItems_RateCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetItems_Size_RenreLixPriceListCompletedEventHandler(ByVal sender As Object, ByVal e As GetItems_Size_RenreLixPriceListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetKitchensJsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetKitchensJsonCompletedEventArgs)

    ''' <summary>
    ''' The pending list is a separate call from the kitchens list. Showing pending items per
    ''' kitchen needs both completions, which may arrive in either order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetKitchensPendingListJsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetKitchensPendingListJsonCompletedEventArgs)

    ''' <summary>
    ''' The ledger profile and ledger statistics fetches raise separate events. A screen that shows
    ''' both has to wait for each completion independently.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetLedgerProfileCompletedEventHandler(ByVal sender As Object, ByVal e As GetLedgerProfileCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetLedgerStaticsCompletedEventHandler(ByVal sender As Object, ByVal e As GetLedgerStaticsCompletedEventArgs)

    ''' <summary>
    ''' Several ledger queries share a prefix but not an event. Each handler below is tied to
    ''' exactly one operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetLedgersCompletedEventHandler(ByVal sender As Object, ByVal e As GetLedgersCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetLedgersOrderCompletedEventHandler(ByVal sender As Object, ByVal e As GetLedgersOrderCompletedEventArgs)

    ''' <summary>
    ''' _WithStatus is a separate operation. Its handler receives
    ''' GetLedgers_WithStatusCompletedEventArgs, not the args type of GetLedgers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetLedgers_WithStatusCompletedEventHandler(ByVal sender As Object, ByVal e As GetLedgers_WithStatusCompletedEventArgs)

    ''' <summary>
    ''' This status list completes independently of the create and delete calls for the same login.
    ''' To see their effect, request the list from inside their handlers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetListStatusCustomerSalesMan_AppLoginCompletedEventHandler(ByVal sender As Object, ByVal e As GetListStatusCustomerSalesMan_AppLoginCompletedEventArgs)

    ''' <summary>
    ''' Nothing in this declaration shows what the operation returns. Its args type alone defines
    ''' what e offers to the handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetLskjtconusCompletedEventHandler(ByVal sender As Object, ByVal e As GetLskjtconusCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetModifyAuthenticationBySuperWiserCompletedEventHandler(ByVal sender As Object, ByVal e As GetModifyAuthenticationBySuperWiserCompletedEventArgs)

    ''' <summary>
    ''' Every Json variant in this file has its own delegate, and this one is no exception. Only
    ''' calls to GetMultiSeriesJson raise it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMultiSeriesJsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetMultiSeriesJsonCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMyMessageCompletedEventHandler(ByVal sender As Object, ByVal e As GetMyMessageCompletedEventArgs)

    ''' <summary>
    ''' Four support operations follow: GetMySupport and GetMySupportList, each with a Json twin.
    ''' Each of the four raises only its own event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMySupportCompletedEventHandler(ByVal sender As Object, ByVal e As GetMySupportCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMySupportJsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetMySupportJsonCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMySupportListCompletedEventHandler(ByVal sender As Object, ByVal e As GetMySupportListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMySupportListJsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetMySupportListJsonCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetMyTrans_WelsaVelCompletedEventHandler(ByVal sender As Object, ByVal e As GetMyTrans_WelsaVelCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetNewMrpListFrom_EVSANOCompletedEventHandler(ByVal sender As Object, ByVal e As GetNewMrpListFrom_EVSANOCompletedEventArgs)

    ''' <summary>
    ''' This status query is separate from the BalanceNorriRelMessage operation near the top. The
    ''' two can complete in either order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetOTPStatusNorriRelCompletedEventHandler(ByVal sender As Object, ByVal e As GetOTPStatusNorriRelCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetOnlineCustomersCompletedEventHandler(ByVal sender As Object, ByVal e As GetOnlineCustomersCompletedEventArgs)

    ''' <summary>
    ''' Other ledgers come from their own operation. Handlers on the GetLedgers family do not
    ''' receive this completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetOtherLedgersCompletedEventHandler(ByVal sender As Object, ByVal e As GetOtherLedgersCompletedEventArgs)

    ''' <summary>
    ''' Outstanding, receipt and cheque queries may complete in any order when started together.
    ''' Build combined totals only after all of the needed completions have arrived.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetOutStandingCompletedEventHandler(ByVal sender As Object, ByVal e As GetOutStandingCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPDCCompletedEventHandler(ByVal sender As Object, ByVal e As GetPDCCompletedEventArgs)

    ''' <summary>
    ''' GetPDC and GetPDC_OnlyLedger are distinct operations. The _OnlyLedger variant has its own
    ''' args type and its own event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPDC_OnlyLedgerCompletedEventHandler(ByVal sender As Object, ByVal e As GetPDC_OnlyLedgerCompletedEventArgs)

    ''' <summary>
    ''' The three GetParchaDetail operations (plain, Json and New) each have their own delegate. A
    ''' screen that moves from one to another must move its subscription as well.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetParchaDetailCompletedEventHandler(ByVal sender As Object, ByVal e As GetParchaDetailCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetParchaDetailJsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetParchaDetailJsonCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetParchaDetailNewCompletedEventHandler(ByVal sender As Object, ByVal e As GetParchaDetailNewCompletedEventArgs)

    ''' <summary>
    ''' The _Monthly and _OfItem party ledger fetches are separate operations with separate args
    ''' types. A handler typed for one does not match the other's event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPartyLedger_MonthlyCompletedEventHandler(ByVal sender As Object, ByVal e As GetPartyLedger_MonthlyCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPartyLedger_OfItemCompletedEventHandler(ByVal sender As Object, ByVal e As GetPartyLedger_OfItemCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPriceListFrom_EVSANOCompletedEventHandler(ByVal sender As Object, ByVal e As GetPriceListFrom_EVSANOCompletedEventArgs)

    ''' <summary>
    ''' The token-based product fetch reports only here. Starting it several times produces one
    ''' completion per call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetProductsByTokenCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductsByTokenCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPurchaseFrom_EVSANOCompletedEventHandler(ByVal sender As Object, ByVal e As GetPurchaseFrom_EVSANOCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPurchaseFrom_EVSANO_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetPurchaseFrom_EVSANO_JsonCompletedEventArgs)

    ''' <summary>
    ''' These purchase fetches are independent calls. Merging their results must wait for every
    ''' completion that is being relied on.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetPurchaseFrom_WelsaVelCompletedEventHandler(ByVal sender As Object, ByVal e As GetPurchaseFrom_WelsaVelCompletedEventArgs)

    ''' <summary>
    ''' The RD report comes in plain and _Json forms, declared here and on the next delegate, and
    ''' each raises only its own event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetRDreportCompletedEventHandler(ByVal sender As Object, ByVal e As GetRDreportCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetRDreport_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetRDreport_JsonCompletedEventArgs)

    ''' <summary>
    ''' GetEVSANO_LicDetail has its own completion, separate from the _EVSANO data fetches. It can
    ''' finish before or after any of them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetEVSANO_LicDetailCompletedEventHandler(ByVal sender As Object, ByVal e As GetEVSANO_LicDetailCompletedEventArgs)

    ''' <summary>
    ''' The reorder report has a single delegate, with no Json twin among these declarations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetReOrderReportCompletedEventHandler(ByVal sender As Object, ByVal e As GetReOrderReportCompletedEventArgs)

    ''' <summary>
    ''' GetReceipts and GetReceipts_OnlyLedger mirror the PDC pair: two operations, two args types
    ''' and two events.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetReceiptsCompletedEventHandler(ByVal sender As Object, ByVal e As GetReceiptsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetReceipts_OnlyLedgerCompletedEventHandler(ByVal sender As Object, ByVal e As GetReceipts_OnlyLedgerCompletedEventArgs)

    ''' <summary>
    ''' Discounted sales come in plain and _Json forms with separate delegates. Each reports only
    ''' the call that started it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSalesDiscountedCompletedEventHandler(ByVal sender As Object, ByVal e As GetSalesDiscountedCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSalesDiscounted_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetSalesDiscounted_JsonCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSalesPurchaseByMeCompletedEventHandler(ByVal sender As Object, ByVal e As GetSalesPurchaseByMeCompletedEventArgs)

    ''' <summary>
    ''' Day, month and by-me sales queries each raise their own completion. A handler for one period
    ''' is never called for another.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSalesPurchaseCompletedEventHandler(ByVal sender As Object, ByVal e As GetSalesPurchaseCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSalesPurchaseForDayCompletedEventHandler(ByVal sender As Object, ByVal e As GetSalesPurchaseForDayCompletedEventArgs)

    ''' <summary>
    ''' Each period has a Json twin: ForDay with ForDay_Json, and ForMonth with ForMonth_Json, which
    ''' makes four events in all. Json and plain handlers for the same period are attached
    ''' separately.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSalesPurchaseForDay_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetSalesPurchaseForDay_JsonCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSalesPurchaseForMonthCompletedEventHandler(ByVal sender As Object, ByVal e As GetSalesPurchaseForMonthCompletedEventArgs)

    ''' <summary>
    ''' Handlers for any of these delegates can share one method body only if its e parameter is
    ''' widened to Object. The method then has to test the runtime type of e before reading it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetSalesPurchaseForMonth_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As GetSalesPurchaseForMonth_JsonCompletedEventArgs)

End Namespace
