' Declares twenty public events on a partial class derived from SoapHttpClientProtocol, one per
' named operation result, with each event typed by its own delegate so handlers must match that
' delegate's signature. Code outside appLoginSer1 can only subscribe with AddHandler or
' WithEvents, while only code inside the class can raise them with RaiseEvent.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Raising an event that has no attached handler does nothing, so a subscriber must attach
        ''' before it expects to be notified.
        ''' </summary>
        Public Event GetItemTransaction_jsonCompleted As GetItemTransaction_jsonCompletedEventHandler
        
        Public Event GetItemTransactionBatch_jsonCompleted As GetItemTransactionBatch_jsonCompletedEventHandler
        
        Public Event GetReceiptsCompleted As GetReceiptsCompletedEventHandler
        
        Public Event GetEntryBooksCompleted As GetEntryBooksCompletedEventHandler
        
        Public Event GetPDCCompleted As GetPDCCompletedEventHandler
        
        Public Event GetInventoryVoucherCompleted As GetInventoryVoucherCompletedEventHandler
        
        ''' <summary>
        ''' Several operations come in plain and _Json pairs with separate events, so a handler
        ''' attached to one never receives the other's notifications.
        ''' </summary>
        Public Event GetInventoryVoucher_JsonCompleted As GetInventoryVoucher_JsonCompletedEventHandler
        
        Public Event GetAccountingVoucherCompleted As GetAccountingVoucherCompletedEventHandler
        
        Public Event GetSalesPurchaseCompleted As GetSalesPurchaseCompletedEventHandler
        
        Public Event GetSalesPurchase_JsonCompleted As GetSalesPurchase_JsonCompletedEventHandler
        
        Public Event GetSalesPurchaseForDayCompleted As GetSalesPurchaseForDayCompletedEventHandler
        
        Public Event GetSalesPurchaseForDay_JsonCompleted As GetSalesPurchaseForDay_JsonCompletedEventHandler
        
        Public Event GetSalesPurchaseForMonthCompleted As GetSalesPurchaseForMonthCompletedEventHandler
        
        Public Event GetSalesPurchaseForMonth_JsonCompleted As GetSalesPurchaseForMonth_JsonCompletedEventHandler
        
        Public Event GetSalesDiscountedCompleted As GetSalesDiscountedCompletedEventHandler
        
        Public Event GetSalesDiscounted_JsonCompleted As GetSalesDiscounted_JsonCompletedEventHandler
        
        Public Event GetSalesPurchaseSummaryCompleted As GetSalesPurchaseSummaryCompletedEventHandler
        
        Public Event GetSalesPurchaseByMeCompleted As GetSalesPurchaseByMeCompletedEventHandler
        
        Public Event GetInventoryVoucherByMeCompleted As GetInventoryVoucherByMeCompletedEventHandler
        
        ''' <summary>
        ''' A handler attached twice runs twice per raise, and each RemoveHandler call drops only
        ''' one of those attachments.
        ''' </summary>
        Public Event GetSalesPurchase_OnlyLedgerCompleted As GetSalesPurchase_OnlyLedgerCompletedEventHandler
        
    End Class
    
End Namespace
